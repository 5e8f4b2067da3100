' Drives the serial exchange of per-scale product (PLU) records and manages received and stored
' scale data. On send, it walks one scale ID or all of 0-9 and builds a comma-field body for each
' chosen PLU slot 1-99. It frames that body with a header, an XOR checksum, ETX and CR, writes it
' to SerialPort1 and pumps the message loop until an ack, cancel, error or user-abort flag ends
' the wait. On receive, the start and end buttons toggle fReceive and RTS, and while fReceive is
' set the selection handlers ignore input. The end button redraws both receive grids, and the
' update button commits received data to stored data. The clear/copy section erases or copies a
' scale's stored data after confirmation, reusing the SndSclData, SndPluData and SndPluDataCnt
' buffers that the send path also fills.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Text.Encoding
Imports System.Math
Imports System.Drawing.Color

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends one frame per PLU and waits for its reply before the next; the outer While walks scale
    ''' IDs and the inner For walks PLU numbers 1-99. The wait loop calls Application.DoEvents, so
    ''' UI events run during the send. That is why the send button stays disabled for the whole run
    ''' and only the cancel button stays live.
    ''' </summary>
    Private Sub ButtonPluSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPluSend.Click
        Dim maxSclId As Byte
        Dim maxPluno As Integer
        Dim bTestDisp As Boolean
        Dim sSndwk As String
        Dim byLen As Byte
        Dim sclid, pluno As Byte

        ' Holding Ctrl while clicking turns on the per-frame dump to the send log via
        ' Test用送信データ表示; the key state is read once, at click time.
        bTestDisp = (Control.ModifierKeys And Keys.Control) = Keys.Control

        ' If the port is still closed after serialInit, nothing has been changed yet, so returning
        ' here leaves flags and buttons untouched.
        If Not SerialPort1.IsOpen Then
            Call serialInit()
            If Not SerialPort1.IsOpen Then
                Exit Sub
            End If
        End If

        fSending = True
        ButtonPluSend.Enabled = False
        ButtonSendCan.Enabled = True
        ButtonPluSend.BackColor = YellowGreen
        SerialPort1.RtsEnable = True

        If CheckBoxSendAllScl.Checked = False Then
            ' Single-scale mode needs a scale chosen in ComboBoxSendSclId, because the index is
            ' stored in a Byte and -1 does not fit.
            sclid = ComboBoxSendSclId.SelectedIndex
            maxSclId = sclid
        Else
            sclid = 0
            ' All-scales mode covers IDs 0 to 9 inclusive, ten scales in order.
            maxSclId = 9
        End If

        While (sclid <= maxSclId)
            ' Keeps the combo and the function and decimal text boxes in step with the scale
            ' currently being sent.
            ComboBoxSendSclId.SelectedIndex = sclid

            TextBoxSendFunc.Text = SclData(sclid).fname
            TextBoxSendDp.Text = SclData(sclid).dp

            ' SndSclData feeds Plu送信データ作成: id becomes the MM field and fn picks the record type
            ' and the low/high field names.
            SndSclData.id = sclid
            SndSclData.fn = SclData(sclid).fn
            SndSclData.dp = SclData(sclid).dp

            品種データ読み込み送信用(sclid)

            ' maxPluno is only displayed; the loop below always scans 1-99.
            If CheckBoxSendSpc.Checked = False Then maxPluno = SndPluDataCnt Else maxPluno = 99

            TextBoxSendMax.Text = maxPluno

            Dim sndcnt As Integer = 0

            For pluno = 1 To 99
                ' With CheckBoxSendSpc checked, slots whose Use flag is off are sent as well, so
                ' all 99 numbers go out; otherwise only used slots are sent.
                If CheckBoxSendSpc.Checked = True Or SndPluData(pluno).Use = True Then

                    TextBoxSendNo.Text = pluno.ToString("00")

                    sSndwk = Plu送信データ作成(pluno)

                    ' The length digit matches the number of comma-terminated fields built by
                    ' Plu送信データ作成: nine for KF21, ten for KF22/KF23, which add UW.
                    If SndSclData.fn = FN_KF22 Or SndSclData.fn = FN_KF23 Then
                        byLen = 10
                    Else
                        byLen = 9
                    End If

                    bArySend = 送信データ変換(sSndwk, byLen)
                    bArySendLen = bArySend.Length

                    If bTestDisp = True Then
                        Test用送信データ表示()
                    End If

                    ' Reply state is reset before each write so that flags left from the previous
                    ' frame cannot end this frame's wait early.
                    RcvRetry = 3
                    RcvMode = RCV_MODE.ACK

                    fRcvAck = False
                    fRcvCan = False
                    fRcvErr = False

                    SerialPort1.Write(bArySend, 0, bArySendLen)
                    ' The wait ends on ack, on the cancel or error reply flag, or on a user cancel
                    ' request. The loop itself has no time limit, so it runs until one of these
                    ' four flags becomes True.
                    While fRcvAck = False
                        If fRcvCan = True Then Exit While
                        If fRcvErr = True Then Exit While
                        If fSendCanReq = True Then Exit While
                        Application.DoEvents()
                    End While

                    ' The count also includes a frame whose wait ended on cancel or error, because
                    ' it is incremented before the abort check.
                    sndcnt += 1

                    ' Leaving the For here, and the While at the matching check below, stops at
                    ' the first failed or cancelled frame, so the remaining PLUs and scales are
                    ' not sent.
                    If fSendCanReq = True Or fRcvCan = True Or fRcvErr = True Then Exit For     ' 中止要求・エラーならfor抜ける

                End If
            Next

            ' A scale with nothing sent writes no log line.
            If sndcnt > 0 Then
                SendLogAddStr("はかりID:" & sclid & " 品種 " & sndcnt & "件、送信しました" & vbCrLf)
            End If

            If fSendCanReq = True Or fRcvCan = True Or fRcvErr = True Then Exit While       ' 中止要求ならwhile抜ける

            sclid += 1
        End While

        ' Only fSendCanReq is cleared here; fRcvCan and fRcvErr are reset at the start of each
        ' frame. When a reply flag and a cancel request are both set, the reply's error message is
        ' the one logged.
        If fSendCanReq = True Or fRcvCan = True Or fRcvErr = True Then
            SendLogAddStr("中止しました" & vbCrLf)
            fSendCanReq = False

            If fRcvCan = True Then
                SendLogAddStr("送信データエラー" & vbCrLf)
            ElseIf fRcvErr = True Then
                SendLogAddStr("送信エラー" & vbCrLf)
            Else
                ' 中止要求
            End If
        Else
            ' 正常終了
        End If

        ' RTS is dropped and the buttons restored on both the normal and the abort path.
        SerialPort1.RtsEnable = False

        fSending = False

        ButtonPluSend.BackColor = SystemColors.Control
        ButtonPluSend.Enabled = True
        ButtonSendCan.Enabled = False
    End Sub

    ''' <summary>
    ''' Only raises a flag; the send loop sees it on its next DoEvents pass and stops after the
    ''' current frame. Disabling the button prevents a repeat request.
    ''' </summary>
    Private Sub ButtonSendCan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSendCan.Click
        fSendCanReq = True
        ButtonSendCan.Enabled = False
    End Sub

    ''' <summary>
    ''' Builds the comma-separated body for one PLU. Numeric fields are right-aligned by prefixing
    ''' eight spaces and keeping the last 6 characters (3 for LJ). For example, Lo = 1234 gives "PL
    ''' 1234," and 1234567 gives "234567", losing its leftmost digit. The name is inserted unpadded.
    ''' </summary>
    Private Function Plu送信データ作成(ByVal no As Byte) As String
        Dim sData As String = ""

        ' An fn other than the three known values leaves no record-type prefix here and no
        ' low/high pair below.
        Select Case SndSclData.fn
            Case FN_KF21
                sData = "KF21,"
            Case FN_KF22
                sData = "KF22,"
            Case FN_KF23
                sData = "KF23,"
        End Select

        ' MM carries the scale ID unpadded; for IDs 0-9 it is a single digit.
        sData &= "MM" & SndSclData.id & ","


        sData &= "CD" & SndPluData(no).No.ToString("00") & ","
        sData &= "NN" & SndPluData(no).Name & ","
        ' The low/high pair is PL/PH for KF21, LL/LH for KF22 and VL/VH for KF23, all filled from
        ' the same Lo and Hi fields.
        Select Case SndSclData.fn
            Case FN_KF21
                sData &= "PL" & Strings.Right("        " & SndPluData(no).Lo, 6) & ","
                sData &= "PH" & Strings.Right("        " & SndPluData(no).Hi, 6) & ","
            Case FN_KF22
                sData &= "LL" & Strings.Right("        " & SndPluData(no).Lo, 6) & ","
                sData &= "LH" & Strings.Right("        " & SndPluData(no).Hi, 6) & ","
            Case FN_KF23
                sData &= "VL" & Strings.Right("        " & SndPluData(no).Lo, 6) & ","
                sData &= "VH" & Strings.Right("        " & SndPluData(no).Hi, 6) & ","
        End Select
        sData &= "LN" & Strings.Right("        " & SndPluData(no).Pa, 6) & ","
        sData &= "LJ" & Strings.Right("        " & SndPluData(no).Jb, 3) & ","
        sData &= "PT" & Strings.Right("        " & SndPluData(no).Pt, 6) & ","
        If SndSclData.fn = FN_KF22 Or SndSclData.fn = FN_KF23 Then
            sData &= "UW" & Strings.Right("        " & SndPluData(no).Uw, 6) & ","
        End If

        Return sData
    End Function

    ''' <summary>
    ''' Frames the body as two SOH bytes, "0", a length digit, two SP bytes, STX, the body bytes,
    ''' ETX, an XOR checksum and CR. The length digit is 48 + n, and Asc("0") is 48, so n = 9 gives
    ''' "9" and n = 10 gives ":".
    ''' </summary>
    Private Function 送信データ変換(ByVal sBuf As String, ByVal n As Byte) As Byte()
        Dim work() As Byte
        Dim chksum As Byte
        Dim j As Integer
        Dim bydat As Byte
        Dim wk() As Byte

        ' Encoding.Default is the system ANSI code page, not ASCII. Names may therefore become
        ' several bytes per character, and each byte goes into the checksum.
        wk = Encoding.Default.GetBytes(sBuf)
        ' work holds indices 0 to 512; with 7 header bytes and 3 trailer bytes, the encoded body
        ' can be at most 503 bytes.
        ReDim work(512)

        work(0) = SOH
        work(1) = SOH
        work(2) = Asc("0")
        work(3) = 48 + n
        work(4) = SP
        work(5) = SP
        work(6) = STX

        ' The checksum starts at byte 2, so both SOH bytes are left out; it then takes in every
        ' body byte and ETX, but not itself or CR.
        chksum = work(2) Xor work(3) Xor work(4) Xor work(5) Xor work(6)

        j = 7
        For Each bydat In wk
            work(j) = bydat
            chksum = chksum Xor bydat
            j += 1
        Next

        work(j) = ETX
        chksum = chksum Xor ETX
        j += 1
        work(j) = chksum
        j += 1
        work(j) = CR

        ' Trims the array to j + 1 elements, so the result length is body length + 10;
        ' ButtonPluSend_Click uses that Length as the byte count to write.
        ReDim Preserve work(j)

        Return (work)
    End Function

    ''' <summary>
    ''' Renders the last framed bytes as text for the log. Bytes below SP appear as &lt;name&gt;
    ''' from aryCtrlStr, and other bytes as one Chr each. A multibyte name therefore shows byte by
    ''' byte rather than as the name's characters, and the checksum byte can also fall below SP and
    ''' show as a name.
    ''' </summary>
    Private Sub Test用送信データ表示()
        Dim i As Integer
        Dim sHex As String
        Dim s As String = ""

        For i = 0 To bArySendLen - 1
            If bArySend(i) < SP Then
                sHex = aryCtrlStr(bArySend(i))
                s = s & "<" & sHex & ">"
            Else

                s = s & Chr(bArySend(i))
            End If
        Next
        SendLogAddStr("送信" & s & vbCrLf)
    End Sub



    ''' <summary>
    ''' fReceive is set before the combo is reset to -1, so ComboBoxRcvSclId_SelectedIndexChanged
    ''' sees it and skips redrawing.
    ''' </summary>
    Private Sub ButtonRcvStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRcvStart.Click
        If Not SerialPort1.IsOpen Then
            Call serialInit()
            If Not SerialPort1.IsOpen Then
                Exit Sub
            End If
        End If

        fReceive = True
        ButtonRcvStart.Enabled = False
        ButtonRcvEnd.Enabled = True
        ButtonRcvStart.BackColor = YellowGreen
        LabelRcvNo.Visible = True
        ComboBoxRcvSclId.Enabled = False
        ' Update stays off while receiving; only 受信データ表示 re-enables it once a received scale is
        ' shown.
        ButtonRcvUpdate.Enabled = False

        ' The optional clear of earlier received data is followed at once by rebuilding the scale
        ' grid, so its counts match the cleared state.
        If CheckBoxRcvStartClr.Checked = True Then
            Rcvデータ初期化()
            受信データはかり表示()
        End If
        DataGridViewRcv.Columns.Clear()
        ComboBoxRcvSclId.SelectedIndex = -1
        DataGridViewRcvScl.CurrentCell = Nothing
        TextBoxRcvFunc.Text = ""
        TextBoxRcvDp.Text = ""
        TextBoxRcvNo.Text = ""

        SerialPort1.RtsEnable = True
    End Sub

    ''' <summary>
    ''' RTS is lowered first, then fReceive is cleared before the display routines run, so the combo
    ''' and grid handlers respond again.
    ''' </summary>
    Private Sub ButtonRcvEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRcvEnd.Click
        Dim sid As Byte

        SerialPort1.RtsEnable = False

        fReceive = False
        ButtonRcvStart.BackColor = SystemColors.Control
        ButtonRcvStart.Enabled = True
        ButtonRcvEnd.Enabled = False
        LabelRcvNo.Visible = False
        TextBoxRcvNo.Text = ""
        ComboBoxRcvSclId.Enabled = True
        MsgText.Text = ""

        受信データ表示()
        受信データはかり表示()

        ' Row index equals scale ID in DataGridViewRcvScl, so the grid follows the combo. Checking
        ' Selected first leaves the current cell alone when that row is already selected.
        If ComboBoxRcvSclId.SelectedIndex <> -1 Then
            sid = ComboBoxRcvSclId.SelectedIndex
            If DataGridViewRcvScl.Item(0, sid).Selected = False Then
                DataGridViewRcvScl.CurrentCell = DataGridViewRcvScl.Item(0, sid)
            End If
        Else
            DataGridViewRcvScl.CurrentCell = Nothing
        End If
    End Sub

    Private Sub ComboBoxRcvSclId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxRcvSclId.SelectedIndexChanged
        Dim sid As Byte

        ' Ignored while receiving, so selection changes do not redraw data that is still arriving.
        If fReceive = False Then
            受信データ表示()

            If ComboBoxRcvSclId.SelectedIndex <> -1 Then
                sid = ComboBoxRcvSclId.SelectedIndex
                If DataGridViewRcvScl.Item(0, sid).Selected = False Then
                    DataGridViewRcvScl.CurrentCell = DataGridViewRcvScl.Item(0, sid)
                End If
            Else
                DataGridViewRcvScl.CurrentCell = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Commits received data to stored data, either for the chosen scale or for every scale 0-9
    ''' that has received data. For each scale it writes scale info first, then PLU data, then
    ''' clears the received copy for that scale and refreshes its grid row.
    ''' </summary>
    Private Sub ButtonRcvUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRcvUpdate.Click
        Dim sidFirst, sidLast As Byte
        Dim sid As Byte

        If CheckBoxRcvAllUpdate.Checked = False Then

            If ComboBoxRcvSclId.SelectedIndex < 0 Or ComboBoxRcvSclId.SelectedIndex > 9 Then
                MsgText.Text = "はかりIDを選択してください"
                Exit Sub
            Else
                sid = ComboBoxRcvSclId.SelectedIndex
                ' An id of 10 or more in RcvSclData marks a slot with nothing received; 0-9 means
                ' data is present.
                If RcvSclData(sid).id >= 10 Then
                    MsgText.Text = "未受信です"
                    Exit Sub
                End If
            End If

            sidFirst = sid
            sidLast = sid
        Else
            sidFirst = 0
            sidLast = 9
        End If

        For sid = sidFirst To sidLast
            If RcvSclData(sid).id <= 9 Then

                ' In all-scales mode the combo is moved to each scale in turn, so the grid shows
                ' what is being committed.
                If CheckBoxRcvAllUpdate.Checked = True Then
                    If sid <> ComboBoxRcvSclId.SelectedIndex Then
                        ComboBoxRcvSclId.SelectedIndex = sid
                        受信データ表示()
                    End If
                End If

                はかり情報書き込み受信用(sid)

                ' 受信用クリア
                ComboBoxSetSclId.SelectedIndex = -1
                ComboBoxSetFunc.SelectedIndex = -1
                ComboBoxSetDp.SelectedIndex = -1
                ButtonSetOk.Enabled = False
                DataGridViewScale.CurrentCell = Nothing

                品種データ書き込み受信用(sid)

                MsgText.Text = "はかりID:" & sid & " の品種データを更新しました"

                ' Runs after both writes; the UI clear below applies only when the updated scale
                ' is the one on display.
                Rcvデータ初期化はかり指定(sid)

                If sid = ComboBoxRcvSclId.SelectedIndex Then      ' UI更新
                    TextBoxRcvFunc.Clear()
                    TextBoxRcvDp.Clear()
                    DataGridViewRcv.Columns.Clear()
                    TextBoxRcvCnt.Clear()
                    ButtonRcvUpdate.Enabled = False
                End If

                受信データはかり指定表示(sid)
            End If
        Next

        ' 送信UI初期化
        fInitUi = True
        ' Resetting these selections runs their SelectedIndexChanged handlers; the target and copy
        ' ones clear their text boxes, so no counts from before the update stay on screen.
        ComboBoxTargSclId.SelectedIndex = -1
        ComboBoxCpySclId.SelectedIndex = -1
        ComboBoxSendSclId.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' Rebuilds DataGridViewRcv for the scale chosen in the combo. An out-of-range selection or an
    ''' unreceived scale (id above 9) empties the view and disables update.
    ''' </summary>
    Private Sub 受信データ表示()
        Dim sty1 As New DataGridViewCellStyle
        Dim sty2 As New DataGridViewCellStyle
        Dim fnno, dp As Byte
        Dim valDecimal As Boolean
        Dim p As Byte
        Dim sid As Integer

        If ComboBoxRcvSclId.SelectedIndex < 0 Or ComboBoxRcvSclId.SelectedIndex > 9 Then
            TextBoxRcvFunc.Text = ""
            TextBoxRcvDp.Text = ""
            TextBoxRcvCnt.Text = ""
            DataGridViewRcv.Columns.Clear()
            ButtonRcvUpdate.Enabled = False
            Exit Sub
        Else
            sid = ComboBoxRcvSclId.SelectedIndex
            If RcvSclData(sid).id > 9 Then
                TextBoxRcvFunc.Text = ""
                TextBoxRcvDp.Text = ""
                TextBoxRcvCnt.Text = ""
                DataGridViewRcv.Columns.Clear()
                ButtonRcvUpdate.Enabled = False
                Exit Sub
            End If
        End If

        TextBoxRcvFunc.Text = RcvSclData(sid).fname
        TextBoxRcvDp.Text = RcvSclData(sid).dp

        fnno = RcvSclData(sid).fn
        dp = RcvSclData(sid).dp
        ' sty1 shows dp decimals and sty2 one more. In "N" & dp + 1 the addition binds tighter
        ' than &, so dp = 2 gives "N2" and "N3".
        sty1.Format = "N" & dp
        sty2.Format = "N" & dp + 1

        DataGridViewRcv.Columns.Clear()
        ' Each function gets its own column set; the Jb column (index 5 for KF21/KF22, 6 for KF23)
        ' gets no format, and neither do KF23's two count columns.
        Select Case fnno
            Case FN_KF21
                DataGridViewRcv.Columns.Add("Column1", "品種番号")
                DataGridViewRcv.Columns.Add("Column2", "品名")
                DataGridViewRcv.Columns.Add("Column3", "目標値")
                DataGridViewRcv.Columns.Add("Column4", "許容値")
                DataGridViewRcv.Columns.Add("Column5", "適量前")
                DataGridViewRcv.Columns.Add("Column6", "適量直前")
                DataGridViewRcv.Columns.Add("Column7", "Ｐ風袋値")
                DataGridViewRcv.Columns(2).DefaultCellStyle = sty1
                DataGridViewRcv.Columns(3).DefaultCellStyle = sty1
                DataGridViewRcv.Columns(4).DefaultCellStyle = sty1
                DataGridViewRcv.Columns(6).DefaultCellStyle = sty1
                valDecimal = False
            Case FN_KF22
                DataGridViewRcv.Columns.Add("Column1", "品種番号")
                DataGridViewRcv.Columns.Add("Column2", "品名")
                DataGridViewRcv.Columns.Add("Column3", "下限値")
                DataGridViewRcv.Columns.Add("Column4", "上限値")
                DataGridViewRcv.Columns.Add("Column5", "適量前")
                DataGridViewRcv.Columns.Add("Column6", "適量直前")
                DataGridViewRcv.Columns.Add("Column7", "Ｐ風袋値")
                DataGridViewRcv.Columns.Add("Column8", "単重")
                DataGridViewRcv.Columns(2).DefaultCellStyle = sty1
                DataGridViewRcv.Columns(3).DefaultCellStyle = sty1
                DataGridViewRcv.Columns(4).DefaultCellStyle = sty1
                DataGridViewRcv.Columns(6).DefaultCellStyle = sty1
                DataGridViewRcv.Columns(7).DefaultCellStyle = sty2
                valDecimal = False
            Case FN_KF23
                DataGridViewRcv.Columns.Add("Column1", "品種番号")
                DataGridViewRcv.Columns.Add("Column2", "品名")
                DataGridViewRcv.Columns.Add("Column3", "単重")
                DataGridViewRcv.Columns.Add("Column4", "下限個数")
                DataGridViewRcv.Columns.Add("Column5", "上限個数")
                DataGridViewRcv.Columns.Add("Column6", "適量前")
                DataGridViewRcv.Columns.Add("Column7", "適量直前")
                DataGridViewRcv.Columns.Add("Column8", "Ｐ風袋値")
                DataGridViewRcv.Columns(2).DefaultCellStyle = sty2
                DataGridViewRcv.Columns(7).DefaultCellStyle = sty1
                valDecimal = True
            ' An unknown fn leaves no columns and does not touch the update button.
            Case Else
                TextBoxRcvCnt.Text = ""
                Exit Sub
        End Select

        For p = 1 To 99
            If RcvPluData(sid, p).Use = True Then
                Select Case fnno
                    Case FN_KF21
                        ' For KF21 the target shown is Lo and the tolerance is Hi - Lo, so Lo 500
                        ' and Hi 520 display as 500 and 20.
                        DataGridViewRcv.Rows.Add(New Object() {p, RcvPluData(sid, p).Name, RcvPluData(sid, p).Lo, RcvPluData(sid, p).Hi - RcvPluData(sid, p).Lo, RcvPluData(sid, p).Pa, RcvPluData(sid, p).Jb, RcvPluData(sid, p).Pt})
                    Case FN_KF22
                        DataGridViewRcv.Rows.Add(New Object() {p, RcvPluData(sid, p).Name, RcvPluData(sid, p).Lo, RcvPluData(sid, p).Hi, RcvPluData(sid, p).Pa, RcvPluData(sid, p).Jb, RcvPluData(sid, p).Pt, RcvPluData(sid, p).Uw})
                    Case FN_KF23
                        DataGridViewRcv.Rows.Add(New Object() {p, RcvPluData(sid, p).Name, RcvPluData(sid, p).Uw, RcvPluData(sid, p).Lo, RcvPluData(sid, p).Hi, RcvPluData(sid, p).Pa, RcvPluData(sid, p).Jb, RcvPluData(sid, p).Pt})
                End Select
            End If
        Next

        TextBoxRcvCnt.Text = DataGridViewRcv.Rows.Count
        ButtonRcvUpdate.Enabled = True
    End Sub

    ''' <summary>
    ''' Builds exactly one row per scale ID 0-9 in order, so a row index equals the scale ID;
    ''' ButtonRcvEnd_Click, ComboBoxRcvSclId_SelectedIndexChanged and 受信データはかり指定表示 rely on
    ''' this. Scales with nothing received show a count of 0.
    ''' </summary>
    Private Sub 受信データはかり表示()
        Dim sid As Byte
        Dim pcnt As Byte
        Dim pluno As Byte

        ' Clearing and re-adding rows drops any selection, which is why ButtonRcvEnd_Click sets
        ' CurrentCell again afterwards.
        DataGridViewRcvScl.Rows.Clear()

        For sid = 0 To 9
            pcnt = 0
            If RcvSclData(sid).id <= 9 Then
                For pluno = 1 To 99
                    If RcvPluData(sid, pluno).Use = True Then pcnt += 1
                Next
            End If
            DataGridViewRcvScl.Rows.Add(New Object() {sid, RcvSclData(sid).fname, pcnt})
        Next
    End Sub

    ''' <summary>
    ''' Updates one row in place instead of rebuilding, so the selection survives. It uses the same
    ''' counting rule as 受信データはかり表示 and needs the ten-row grid to exist already.
    ''' </summary>
    Private Sub 受信データはかり指定表示(ByVal sid As Byte)
        Dim pcnt As Byte
        Dim pluno As Byte

        pcnt = 0
        If RcvSclData(sid).id <= 9 Then
            For pluno = 1 To 99
                If RcvPluData(sid, pluno).Use = True Then pcnt += 1
            Next
        End If
        DataGridViewRcvScl.Rows.Item(sid).Cells(1).Value = RcvSclData(sid).fname
        DataGridViewRcvScl.Rows.Item(sid).Cells(2).Value = pcnt
    End Sub

    ''' <summary>
    ''' Cell 0 holds the scale ID. Setting the combo runs its handler, which redraws the detail
    ''' grid. Clicks outside cells, such as on headers, fail the Cell check, and all clicks are
    ''' ignored while receiving.
    ''' </summary>
    Private Sub DataGridViewRcvScl_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DataGridViewRcvScl.MouseClick
        Dim info As DataGridView.HitTestInfo = DataGridViewRcvScl.HitTest(e.X, e.Y)
        Dim sid As Byte

        If fReceive = False Then
            If info.Type = DataGridViewHitTestType.Cell Then
                sid = DataGridViewRcvScl.Rows(info.RowIndex).Cells(0).Value
                ComboBoxRcvSclId.SelectedIndex = sid
            End If
        End If
    End Sub

    ''' <summary>
    ''' In clear mode the destination controls are hidden and clear needs a target 0-9. In copy mode
    ''' they are shown and copy needs a target and a destination both in 0-9 and different from each
    ''' other. Each mode disables the other mode's button.
    ''' </summary>
    Private Sub 全体操作ボタン判断()
        If RadioButtonClr.Checked = True Then
            LabelCpyTo.Visible = False
            LabelCpySclId.Visible = False
            LabelCpyFunc.Visible = False
            LabelCPyDp.Visible = False
            LabelCpyCnt.Visible = False
            ComboBoxCpySclId.Visible = False
            TextBoxCpyFunc.Visible = False
            TextBoxCpyDp.Visible = False
            TextBoxCpyCnt.Visible = False
            If ComboBoxTargSclId.SelectedIndex >= 0 And ComboBoxTargSclId.SelectedIndex <= 9 Then
                ButtonTargClr.Enabled = True
            Else
                ButtonTargClr.Enabled = False
            End If
            ButtonTargCopy.Enabled = False
        Else
            LabelCpyTo.Visible = True
            LabelCpySclId.Visible = True
            LabelCpyFunc.Visible = True
            LabelCPyDp.Visible = True
            LabelCpyCnt.Visible = True
            ComboBoxCpySclId.Visible = True
            TextBoxCpyFunc.Visible = True
            TextBoxCpyDp.Visible = True
            TextBoxCpyCnt.Visible = True
            If ComboBoxTargSclId.SelectedIndex >= 0 And _
                ComboBoxTargSclId.SelectedIndex <= 9 And _
                ComboBoxCpySclId.SelectedIndex >= 0 And _
                ComboBoxCpySclId.SelectedIndex <= 9 And _
                ComboBoxTargSclId.SelectedIndex <> ComboBoxCpySclId.SelectedIndex Then
                ButtonTargCopy.Enabled = True
            Else
                ButtonTargCopy.Enabled = False
            End If
            ButtonTargClr.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' CheckedChanged fires on both checking and unchecking, so this handler also runs when
    ''' RadioButtonClr loses its check.
    ''' </summary>
    Private Sub RadioButtonClr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonClr.CheckedChanged
        全体操作ボタン判断()
    End Sub

    Private Sub RadioButtonCopy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonCopy.CheckedChanged
    End Sub

    ''' <summary>
    ''' Loads the target's stored PLU data into the shared send buffers only to show its count;
    ''' SndPluData and SndPluDataCnt are overwritten.
    ''' </summary>
    Private Sub ComboBoxTargSclId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTargSclId.SelectedIndexChanged
        Dim sid As Byte

        全体操作ボタン判断()

        If ComboBoxTargSclId.SelectedIndex <> -1 Then
            sid = ComboBoxTargSclId.SelectedIndex
            TextBoxTargFunc.Text = SclData(sid).fname
            TextBoxTargDp.Text = SclData(sid).dp
            品種データ読み込み送信用(sid)
            TextBoxTargCnt.Text = SndPluDataCnt
        Else
            TextBoxTargFunc.Clear()
            TextBoxTargDp.Clear()
            TextBoxTargCnt.Clear()
        End If
    End Sub

    Private Sub ComboBoxCpySclId_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCpySclId.SelectedIndexChanged
        Dim sid As Byte

        全体操作ボタン判断()


        If ComboBoxCpySclId.SelectedIndex <> -1 Then
            sid = ComboBoxCpySclId.SelectedIndex
            TextBoxCpyFunc.Text = SclData(sid).fname
            TextBoxCpyDp.Text = SclData(sid).dp
            品種データ読み込み送信用(sid)
            TextBoxCpyCnt.Text = SndPluDataCnt
        Else
            TextBoxCpyFunc.Clear()
            TextBoxCpyDp.Clear()
            TextBoxCpyCnt.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The range check repeats the one in 全体操作ボタン判断, so nothing is deleted without a target 0-9 and
    ''' an OK from the dialog.
    ''' </summary>
    Private Sub ButtonTargClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTargClr.Click
        Dim sid As Integer
        Dim result As DialogResult

        If ComboBoxTargSclId.SelectedIndex >= 0 And _
            ComboBoxTargSclId.SelectedIndex <= 9 Then

            sid = ComboBoxTargSclId.SelectedIndex

            result = MessageBox.Show("はかりID:" & sid & " の品種を消去します",
             "品種消去",
             MessageBoxButtons.OKCancel,
             MessageBoxIcon.Exclamation)

            Select Case result
                Case DialogResult.OK
                    品種データ全件削除(sid)
                    TextBoxTargCnt.Text = "0"
                    TextBoxClrCpyLog.AppendText("はかりID:" & sid & " の品種を消去しました" & vbCrLf)
                    ' fInitUi is set only when the list view is showing the scale just cleared.
                    If ComboBoxListSclId.SelectedIndex = sid Then fInitUi = True    '戻らない UI表示更新

                    ' 送信UI初期化
                    ComboBoxTargSclId.SelectedIndex = -1
                    ' The target reset just above runs ComboBoxTargSclId_SelectedIndexChanged,
                    ' which clears the target text boxes, including the "0" count, and through
                    ' 全体操作ボタン判断 disables ButtonTargClr.
                    ComboBoxCpySclId.SelectedIndex = -1
                    ComboBoxSendSclId.SelectedIndex = -1
                Case DialogResult.Cancel
            End Select
        End If
    End Sub

    ''' <summary>
    ''' ComboBoxTargSclId is the source and ComboBoxCpySclId the destination, as the "targ → copy"
    ''' message shows. Scale settings travel through SndSclData and get the destination ID. PLU data
    ''' is loaded from the source into the send buffers first, then written to the destination, so
    ''' that order must be kept.
    ''' </summary>
    Private Sub ButtonTargCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTargCopy.Click
        Dim targ, copy As Integer
        Dim result As DialogResult

        If ComboBoxTargSclId.SelectedIndex >= 0 And _
                ComboBoxTargSclId.SelectedIndex <= 9 And _
                ComboBoxCpySclId.SelectedIndex >= 0 And _
                ComboBoxCpySclId.SelectedIndex <= 9 And _
                ComboBoxTargSclId.SelectedIndex <> ComboBoxCpySclId.SelectedIndex Then

            targ = ComboBoxTargSclId.SelectedIndex
            copy = ComboBoxCpySclId.SelectedIndex

            result = MessageBox.Show("はかりID:" & targ & " → " & copy & " へ、はかり設定、品種をコピーします",
             "品種コピー",
             MessageBoxButtons.OKCancel,
             MessageBoxIcon.Exclamation)

            Select Case result
                Case DialogResult.OK
                    ' SndSclData, which the send path also uses for its header, is reused here as
                    ' the carrier.
                    SndSclData = SclData(targ)                              ' 送信用データ データのスケール→コピープルー
                    SclData(copy) = SndSclData                  ' 送信用 データのスケール（コピー先）ID以外同じ
                    ' The destination keeps its own ID; every other setting comes from the source.
                    SclData(copy).id = copy

                    はかり情報書き込み()

                    品種データ読み込み送信用(targ)          ' データのプルー(ターゲット)をコピープルーへ
                    品種データ書き込みコピー用(copy)
                    TextBoxClrCpyLog.AppendText("はかりID:" & targ & " → " & copy & " へ、はかり設定、品種をコピーしました" & vbCrLf)

                    ' Re-reads the destination after the write, so the displayed count reflects
                    ' what was actually stored.
                    TextBoxCpyFunc.Text = SclData(copy).fname
                    TextBoxCpyDp.Text = SclData(copy).dp
                    品種データ読み込み送信用(copy)
                    TextBoxCpyCnt.Text = SndPluDataCnt

                    If ComboBoxListSclId.SelectedIndex = copy Then fInitUi = True         '戻らない UI表示更新

                    ' UI初期化
                    ComboBoxSendSclId.SelectedIndex = -1

                    ' Clears the scale-setting controls so they do not go on showing the
                    ' destination's previous settings.
                    ComboBoxSetSclId.SelectedIndex = -1
                    ComboBoxSetFunc.SelectedIndex = -1
                    ComboBoxSetDp.SelectedIndex = -1
                    ButtonSetOk.Enabled = False

                Case DialogResult.Cancel
            End Select
        End If
    End Sub

    Private Sub ButtonClrCpyLogClr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClrCpyLogClr.Click
        TextBoxClrCpyLog.Clear()
    End Sub
End Class
