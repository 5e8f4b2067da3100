' Drives a serial link to scales: the form opens and configures SerialPort1 from paramData, shows
' the CTS and DSR line state, and turns received bytes into per-scale item records. Bytes go from
' the DataReceived handler, on the port's worker thread, into Rcvプロトコル, which frames them and
' checks the BCC. From there they go to Rcvデータ解析, which splits the text into two-letter fields,
' and on to Rcvデータ格納, which runs on the UI thread and fills RcvSclData and RcvPluData. RcvMode,
' RcvBcc, bAryRcv and bAryRcvLen persist across events, so one frame may arrive in several pieces.
' Form1_Load must read the parameters and build file paths before the port and the database are
' used.
Imports System.IO.Ports
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Can be called from any thread. Off the UI thread it calls itself again through Invoke, so
    ''' the text box is only written on the thread that owns the form.
    ''' </summary>
    Private Sub DispMessage(s As String)
        If Me.InvokeRequired Then
            Me.Invoke(New DispMessageDelegate(AddressOf DispMessage), New Object() {s})
        Else
            MsgText.Text = s
        End If
    End Sub

    Private Sub DispPinStatus()
        ' Returns early until Form1_Load sets fAlreadyInit, so the serialInit call made during
        ' loading leaves the CTS and DSR labels as they are. Later calls from the port's event
        ' threads are marshalled back through Invoke.
        If fAlreadyInit = False Then Exit Sub
        '---CTS,DSR状態表示-------------------------------------
        If Me.InvokeRequired Then
            Me.Invoke(New DispPinStatusDelegate(AddressOf DispPinStatus))
        Else
            ' A closed port, for example after a failed open in serialInit, shows both lines as
            ' off.
            If SerialPort1.IsOpen Then
                If SerialPort1.CtsHolding Then
                    StatusLabelCts.Text = "CTS:○"
                Else
                    StatusLabelCts.Text = "CTS:－"
                End If
                If SerialPort1.DsrHolding Then
                    StatusLabelDsr.Text = "DSR:○"
                Else
                    StatusLabelDsr.Text = "DSR:－"
                End If
            Else
                StatusLabelCts.Text = "CTS:－"
                StatusLabelDsr.Text = "DSR:－"
            End If
        End If
    End Sub

    Public ReadOnly Property Version() As String
        Get
            Return strVersion
        End Get
    End Property

    ''' <summary>
    ''' Hands paramData and the port names present on this machine to Dialog1. On OK the dialog's
    ''' parameters replace paramData, are saved, and the port is reopened with them.
    ''' </summary>
    Private Sub 設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 設定ToolStripMenuItem.Click
        Using dlg = New Dialog1()
            dlg.workParam = paramData
            dlg.ports = SerialPort.GetPortNames()
            If dlg.ShowDialog() = DialogResult.OK Then
                paramData = dlg.workParam
                ' A save failure is only reported. serialInit still runs with the new values, so
                ' the port can be in use with settings that were not written.
                If paramData.WriteParameter() = False Then
                    MsgText.Text = paramData.errMessage
                End If
                serialInit()
            End If
        End Using
    End Sub

    Private Sub 再接続ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 再接続ToolStripMenuItem.Click

        serialInit()

    End Sub

    Private Sub バージョンToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles バージョンToolStripMenuItem.Click
        Using dlg = New Dialog2()
            dlg.ShowDialog()
        End Using

    End Sub

    Private Sub 終了xToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 終了xToolStripMenuItem.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Order matters here. The parameters must be read before serialInit uses them, and
    ''' fAlreadyInit is set only after serialInit, so its DispPinStatus call is skipped while the
    ''' form is still loading.
    ''' </summary>
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        paramData = New paramClass

        'app.configの設定値を読み出し
        With paramData
            If Not .ReadParameter() Then
                MsgText.Text = .errMessage
            End If

            TabControl1.SelectTab(TabPage2)
            serialInit()
            cntAftRcv = 0
            Timer1.Interval = 45
            Timer1.Start()

            fAlreadyInit = True

        End With

        'CSVファイルパス作成
        Call MakeFilePath()

        DataGridViewList.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 9)
        DataGridViewRcv.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 9)
        DataGridViewRcvScl.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 9)


        DataGridViewScale.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        DataGridViewRcvScl.SelectionMode = DataGridViewSelectionMode.FullRowSelect

        For Each col As DataGridViewColumn In DataGridViewScale.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        For Each col As DataGridViewColumn In DataGridViewRcvScl.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' MakeFilePath must have run first because it sets strDbFile. When the database file is
        ' absent it is created and its tables seeded before はかり情報読み込み reads from it.
        If System.IO.File.Exists(strDbFile) = False Then
            Db新規作成()
            Db機能名テーブル初期値()
            Dbはかり設定テーブル初期値()
        End If

        はかり情報読み込み()

        PluSclData.fn = 0

        EditUiSet()

        ' Clears the receive arrays before the received-data view is first drawn.
        Rcvデータ初期化()

        受信データはかり表示()

        fSclIdChange = False
        fInitUi = False


    End Sub


    ''' <summary>
    ''' Reopens SerialPort1 with the saved settings and reports the outcome in MsgText and
    ''' StatusLabel. It is called at load, after a settings change and from the reconnect menu.
    ''' </summary>
    Private Sub serialInit()

        Dim strPar As String
        Dim strBit As String


        ' Closing first lets the port properties be changed, since SerialPort rejects a new
        ' PortName while it is open.
        If SerialPort1.IsOpen Then
            SerialPort1.Close()
        End If

        ' Any partly received frame is dropped: in ANY mode Rcvプロトコル ignores bytes until the next
        ' ENQ or SOH.
        RcvMode = RCV_MODE.ANY

        '------シリアルポート初期設定------------------------------

        With paramData
            SerialPort1.PortName = .PortName
            SerialPort1.BaudRate = .BaudRate
            SerialPort1.DataBits = .DataBits
            SerialPort1.Parity = .Parity
            SerialPort1.StopBits = .StopBits
            ' No handshake is used; DTR is raised and RTS is held low.
            SerialPort1.Handshake = System.IO.Ports.Handshake.None
            SerialPort1.DtrEnable = True
            SerialPort1.RtsEnable = False


            MsgText.Text = "通信ポートを開きます"
            ' Open failures are reported by exception type but not rethrown, so the status bar is
            ' filled even when the port stayed closed.
            Try
                SerialPort1.Open()
                MsgText.Text = "通信ポートを開きました"
            Catch ex As InvalidOperationException
                MsgText.Text = "既に…" + ex.Message
            Catch ex As ArgumentOutOfRangeException
                MsgText.Text = "ﾌﾟﾛﾊﾟﾃｨが無効：" + ex.Message
            Catch ex As ArgumentException
                MsgText.Text = "ポート名が？" + ex.Message
            Catch ex As System.IO.IOException
                MsgText.Text = "ポートが無効あるいは設定に失敗：" + ex.Message
            Catch ex As UnauthorizedAccessException
                MsgText.Text = "ポートへのアクセス拒否：" + ex.Message
            Catch ex As Exception
                MsgText.Text = ex.Message
            End Try

            Select Case .Parity
                Case Parity.Odd : strPar = "Odd"
                Case Parity.Even : strPar = "Even"
                Case Else : strPar = "None"
            End Select
            ' Any stop-bit setting other than One is shown as 2.
            If .StopBits = StopBits.One Then
                strBit = "1"
            Else
                strBit = "2"
            End If
            ' For example, COM1 at 9600 baud with 8 data bits, even parity and one stop bit gives
            ' "COM1:9600,8,Even,1".
            StatusLabel.Text = .PortName & ":" & .BaudRate & "," & .DataBits & "," & strPar & "," & strBit
            Call DispPinStatus()

        End With

    End Sub

    ''' <summary>
    ''' Raised on a worker thread. It reads what is waiting, hands it to the frame parser and
    ''' updates the pin display, which marshals itself to the UI thread.
    ''' </summary>
    Private Sub SerialPort1_DataReceived(sender As Object, e As SerialDataReceivedEventArgs) Handles SerialPort1.DataReceived
        Dim bufCnt As Integer
        ' The array has RCV_BUFSIZE + 1 elements, but at most RCV_BUFSIZE bytes are taken per
        ' event; anything beyond that stays unread in the port.
        Dim bArrayRcv(RCV_BUFSIZE) As Byte

        bufCnt = 0
        ' A read error ends the loop, but the bytes already read are still passed to Rcvプロトコル
        ' below.
        Try
            While SerialPort1.BytesToRead > 0
                If bufCnt < RCV_BUFSIZE Then
                    bArrayRcv(bufCnt) = CByte(SerialPort1.ReadByte())
                    bufCnt += 1
                Else
                    Exit While
                End If
            End While
        Catch ex As Exception
            'イベントハンドラ内の例外は無視する
        End Try

        Call Rcvプロトコル(bArrayRcv, bufCnt)
        ' cntAftRcv is reloaded to 30 after each batch of bytes; Form1_Load starts it at 0 when it
        ' starts Timer1.
        cntAftRcv = 30
        Call DispPinStatus()
    End Sub

    Private Sub SerialPort1_PinChanged(sender As Object, e As SerialPinChangedEventArgs) Handles SerialPort1.PinChanged
        Call DispPinStatus()
    End Sub

    Private Sub MakeFilePath()
        '-----ベースパスとCSVファイル名のフルパスの作成--------
        Dim asm As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()

        strBasePath = System.IO.Path.GetDirectoryName(asm.Location)
        strCsvFile = ""
        strDbFile = strBasePath + "\YL100_mst.mdb"

    End Sub

    ''' <summary>
    ''' Byte-level framing state machine. A frame starts at ENQ or SOH, which is not stored, then
    ''' collects bytes up to and including ETX while XORing each into RcvBcc, then takes one BCC
    ''' byte. Because the BCC byte is XORed in too, RcvBcc ends at 0 exactly when it equals the XOR
    ''' of the stored bytes. For example, stored bytes XORing to &amp;H35 followed by a BCC of
    ''' &amp;H35 give 0.
    ''' </summary>
    Private Sub Rcvプロトコル(bBuf() As Byte, bLen As Integer)
        Dim i As Integer
        Dim b As Byte

        For i = 0 To bLen - 1
            b = bBuf(i)

            ' In BCC mode the byte is always taken as the check byte, even if it equals ENQ or
            ' SOH. In every other mode those two bytes restart the frame.
            Select Case RcvMode
                Case RCV_MODE.BCC
                    RcvBcc = RcvBcc Xor b
                    RcvMode = RCV_MODE.CR
                    Exit Select
                Case Else
                    If b = ENQ Or b = SOH Then
                        bAryRcvLen = 0
                        RcvBcc = 0
                        RcvMode = RCV_MODE.ETX
                    Else
                        Select Case RcvMode
                            Case RCV_MODE.ETX
                                ' Once the buffer is full, further bytes are dropped, ETX
                                ' included, so the mode stays ETX until the next ENQ or SOH.
                                If bAryRcvLen < RCV_BUFSIZE Then
                                    bAryRcv(bAryRcvLen) = b
                                    RcvBcc = RcvBcc Xor b
                                    bAryRcvLen += 1
                                    If b = ETX Then RcvMode = RCV_MODE.BCC
                                End If
                            Case RCV_MODE.CR
                                ' The frame is checked once, on the first byte after the BCC,
                                ' whatever that byte is; its length is then cleared, so further
                                ' bytes (a LF after the CR) are passed over until the next ENQ or
                                ' SOH. If that byte is ENQ or SOH, the branch above restarts the
                                ' frame instead and this check never runs.
                                If bAryRcvLen = 0 Then Exit Select
                                If RcvBcc = 0 Then
                                    Call Rcvデータ解析(bAryRcv, bAryRcvLen)
                                Else
                                    ' A BCC mismatch is answered with a single NAK and the frame
                                    ' is discarded. Frames that pass get their ACK or CAN from
                                    ' Rcvデータ解析.
                                    SerialPort1.Write(Chr(NAK))
                                End If
                                bAryRcvLen = 0
                            ' While a reply to a sent frame is awaited, ACK and CAN only raise
                            ' flags. NAK resends bArySend and decrements RcvRetry while it is
                            ' above 0, and sets fRcvErr once the retries run out. Other bytes are
                            ' ignored.
                            Case RCV_MODE.ACK
                                Select b
                                    Case ACK
                                        fRcvAck = True
                                    Case NAK
                                        If RcvRetry > 0 Then
                                            SerialPort1.Write(bArySend, 0, bArySendLen)
                                            RcvRetry -= 1
                                        Else
                                            fRcvErr = True
                                        End If
                                    Case CAN
                                        fRcvCan = True
                                    Case Else


                                End Select
                            Case Else
                        End Select
                    End If
            End Select
        Next
    End Sub

    ''' <summary>
    ''' Parses one checked frame. It skips to STX, then reads comma-separated fields, each a
    ''' two-character header followed by data, into RcvDataAry. For "MM3,CD05,PL1.25," it stores
    ''' (MM,"3",0), (CD,"05",0) and (PL,"1.25",2). On ETX it stores the result and answers ACK; if
    ''' no STX is found it answers CAN.
    ''' </summary>
    Private Sub Rcvデータ解析(bBuf() As Byte, bBufLen As Integer)
        Dim bufp As Integer
        Dim strBuf As String
        Dim buf As Integer
        Dim dp As Integer
        Dim shosuu As Integer
        Dim fData As Boolean

        bufp = 0

        ' Reaching position bBufLen without finding STX sends CAN and stops, leaving RcvDataAry
        ' and RcvDataAryCnt untouched.
        While bBuf(bufp) <> STX
            If bufp >= bBufLen Then
                SerialPort1.Write(Chr(CAN))
                Exit Sub
            End If
            bufp += 1
        End While
        bufp += 1 'STX
        RcvDataAryCnt = 0

        strBuf = ""
        buf = 0
        shosuu = 0
        dp = 0
        fData = True

        ' A field is stored only when its closing comma arrives, so text between the last comma
        ' and ETX is not kept. A comma that arrives while a header is still being read is skipped.
        While bufp < bBufLen
            If bBuf(bufp) = ETX Then
                Call Rcvデータ格納()
                SerialPort1.Write(Chr(ACK))
                Exit Sub
            End If

            If bBuf(bufp) = &H2C Then   'カンマ
                If fData = False Then
                    RcvDataAry(RcvDataAryCnt).data = strBuf
                    RcvDataAry(RcvDataAryCnt).dp = dp
                    RcvDataAryCnt += 1
                    fData = True
                    strBuf = ""
                    shosuu = 0
                    dp = 0
                End If
            Else
                strBuf += Chr(bBuf(bufp))

                If fData Then
                    ' The first two characters after a comma form the header; everything after
                    ' them up to the next comma is data.
                    If strBuf.Length = 2 Then
                        RcvDataAry(RcvDataAryCnt).hd = strBuf
                        fData = False
                        strBuf = ""
                    End If
                Else
                    ' dp counts the digits after the decimal point. shosuu becomes 1 at the '.',
                    ' and each later character adds it to dp, so "1.25" gives dp 2 and "125" gives
                    ' 0.
                    If bBuf(bufp) = &H2E Then   '小数点
                        shosuu = 1
                    Else
                        dp = dp + shosuu
                    End If
                End If
            End If
            bufp += 1
        End While
    End Sub


    '****************************************************************
    '* プログラム名     計量情報データ初期化処理
    '*
    '* 機能詳細         初期化もしくは電源投入時の使用
    '*
    '* ----------------------------------------------------------------
    '* 改訂             令和 3年11月30日(火)(新規)
    '****************************************************************
    Public Sub Rcvデータ初期化()
        ' Builds one blank item template. Each of the 10 scales × 100 items receives it, with No
        ' set to the item's index.
        Dim pluData As PluInfo

        With pluData
            .Use = False
            .No = 0
            .Name = ""
            .Lo = 0.0
            .Hi = 0.0
            .Pa = 0.0
            .Jb = 0
            .Pt = 0.0
            .Uw = 0.0
        End With


        For sclId As Byte = 0 To 9

            ' &HFF matches none of the scale ids 0 to 9 that Rcvデータ格納 stores.
            RcvSclData(sclId).id = &HFF
            RcvSclData(sclId).fn = 0
            RcvSclData(sclId).fname = ""
            RcvSclData(sclId).dp = 0
            For pno As Byte = 0 To 99
                pluData.No = pno
                RcvPluData(sclId, pno) = pluData
            Next
            RcvPluCnt(sclId) = 0
        Next

    End Sub

    '****************************************************************
    '* プログラム名     計量情報データ初期化処理（はかり指定）
    '*
    '* 機能詳細         初期化もしくは電源投入時の使用
    '*
    '* ----------------------------------------------------------------
    '* 改訂             令和 3年11月30日(火)(新規)
    '****************************************************************
    Public Sub Rcvデータ初期化はかり指定(sclId As Byte)
        Dim pluData As PluInfo

        ' Ids above 9 are ignored, matching the 10 scales held by the arrays. Otherwise this does
        ' the same reset as Rcvデータ初期化, for one scale only.
        If sclId > 9 Then Return

        With pluData
            .Use = False
            .No = 0
            .Name = ""
            .Lo = 0.0
            .Hi = 0.0
            .Pa = 0.0
            .Jb = 0
            .Pt = 0.0
            .Uw = 0.0
        End With


        RcvSclData(sclId).id = &HFF
        RcvSclData(sclId).fn = 0
        RcvSclData(sclId).fname = ""
        RcvSclData(sclId).dp = 0
        For pno As Byte = 0 To 99
            pluData.No = pno
            RcvPluData(sclId, pno) = pluData
        Next
        RcvPluCnt(sclId) = 0

    End Sub

    '****************************************************************
    '* プログラム名     計量情報データ格納処理
    '*
    '* 機能詳細         受信情報のデータを識別して格納する
    '*
    '* ----------------------------------------------------------------
    '* 改訂             令和 3年11月30日(火)(新規)
    '****************************************************************
    Public Sub Rcvデータ格納()
        Dim pno As Byte
        Dim fno As Byte
        Dim idx As Byte
        Dim sclId As Byte
        Dim ldp As Byte      'リミット上下限位置
        Dim wdp As Byte     '目方小数点位置

        ' Reached from the serial worker thread through Rcvデータ解析, so it calls itself again on the
        ' UI thread before touching the arrays and controls. It reads RcvDataAry and RcvDataAryCnt
        ' from there, so they must not change until Invoke returns.
        If Me.InvokeRequired Then
            Me.Invoke(New Rcvデータ格納Delegate(AddressOf Rcvデータ格納))
        Else

            sclId = 0
            fno = 0
            pno = 0
            ldp = 0
            wdp = 0

            ' Fields are applied in arrival order. MM must come before CD, and CD before the
            ' per-item fields, because sclId and pno start at 0 and keep their last value. A frame
            ' with no field, or for a scale above 9 or an item above 99, is ignored: the arrays
            ' hold scales 0 to 9 and items 0 to 99.
            If RcvDataAryCnt = 0 Then Exit Sub
            For idx = 0 To CByte(RcvDataAryCnt - 1)

                Select Case RcvDataAry(idx).hd
                    Case "MM"
                        If CInt(RcvDataAry(idx).data) > 9 Then Exit Sub
                        sclId = CByte(RcvDataAry(idx).data)
                    Case "KF"
                        Select Case RcvDataAry(idx).data
                            Case "21" : fno = FN_KF21
                            Case "22" : fno = FN_KF22
                            Case "23" : fno = FN_KF23
                            Case Else : fno = 0
                        End Select
                    Case "CD"
                        If CInt(RcvDataAry(idx).data) > 99 Then Exit Sub
                        pno = CByte(RcvDataAry(idx).data)
                        ' A CD field marks the item as in use; a later limit or weight of 0 can
                        ' clear that again.
                        RcvPluData(sclId, pno).No = pno
                        RcvPluData(sclId, pno).Use = True

                    Case "NN" : RcvPluData(sclId, pno).Name = RcvDataAry(idx).data
                    Case "PL"
                        RcvPluData(sclId, pno).Lo = CSng(RcvDataAry(idx).data)
                        ldp = CByte(RcvDataAry(idx).dp)
                        ' A zero lower limit (PL or LL), a zero upper limit (LH) or, under KF23, a
                        ' zero unit weight marks the item unused.
                        If RcvPluData(sclId, pno).Lo = 0 Then RcvPluData(sclId, pno).Use = False

                    Case "PH" : RcvPluData(sclId, pno).Hi = CSng(RcvDataAry(idx).data)
                    Case "LL"
                        RcvPluData(sclId, pno).Lo = CSng(RcvDataAry(idx).data)
                        ldp = CByte(RcvDataAry(idx).dp)
                        If RcvPluData(sclId, pno).Lo = 0 Then RcvPluData(sclId, pno).Use = False

                    Case "LH"
                        RcvPluData(sclId, pno).Hi = CSng(RcvDataAry(idx).data)
                        If RcvPluData(sclId, pno).Hi = 0 Then RcvPluData(sclId, pno).Use = False

                    Case "VL" : RcvPluData(sclId, pno).Lo = CSng(RcvDataAry(idx).data)
                    Case "VH" : RcvPluData(sclId, pno).Hi = CSng(RcvDataAry(idx).data)
                    Case "LN" : RcvPluData(sclId, pno).Pa = CSng(RcvDataAry(idx).data)
                    Case "LJ" : RcvPluData(sclId, pno).Jb = CInt(RcvDataAry(idx).data)
                    Case "PT" : RcvPluData(sclId, pno).Pt = CSng(RcvDataAry(idx).data)
                    Case "UW"
                        RcvPluData(sclId, pno).Uw = CSng(RcvDataAry(idx).data)
                        wdp = CByte(RcvDataAry(idx).dp)
                        ' fno is checked as it stands when UW arrives, so the KF field must come
                        ' before UW for this rule to apply.
                        If fno = FN_KF23 Then
                            If RcvPluData(sclId, pno).Uw = 0 Then RcvPluData(sclId, pno).Use = False
                        End If

                End Select
            Next

            ' Scale-level data is refreshed only when the received scale differs from the one
            ' selected in ComboBoxRcvSclId. The per-scale counter then restarts, so consecutive
            ' frames for one scale count 1, 2, 3 and so on.
            If ComboBoxRcvSclId.SelectedIndex <> sclId Then
                RcvSclData(sclId).id = sclId
                RcvSclData(sclId).fn = fno
                Select Case fno
                    Case FN_KF21
                        RcvSclData(sclId).fname = "定量"
                    Case FN_KF22
                        RcvSclData(sclId).fname = "チェッカ"
                    Case FN_KF23
                        RcvSclData(sclId).fname = "計数"
                    Case Else
                        RcvSclData(sclId).fname = "未使用"
                End Select
                ' Under KF23 the decimal places come from the unit weight minus one: a UW of
                ' "12.345" gives wdp 3 and dp 2. Otherwise they come from the last PL or LL lower
                ' limit.
                If fno = FN_KF23 And wdp > 0 Then
                    RcvSclData(sclId).dp = wdp - 1
                Else
                    RcvSclData(sclId).dp = ldp
                End If

                ComboBoxRcvSclId.SelectedIndex = sclId
                TextBoxRcvFunc.Text = RcvSclData(sclId).fname
                TextBoxRcvDp.Text = CStr(RcvSclData(sclId).dp)
                RcvPluCnt(sclId) = 0
            End If
            RcvPluCnt(sclId) += 1
            ' Shows the last item number of the frame, zero-padded to two digits, so 5 appears as
            ' "05".
            TextBoxRcvNo.Text = pno.ToString("00")

        End If
    End Sub


End Class
