''' <summary> Sending presets to the logger (ＰＣ → ロガー) and reading them back (ロガー → ＰＣ). </summary>
Public Class LoggerTests
    Inherits FormTest
    ''' <summary>
    ''' NAK is the ASCII refusal byte of the link, and 6 (ACK) is its acceptance.
    ''' </summary>
    Private Const NAK As Byte = &H15

    ''' <summary>
    ''' These are the lines the logger should hold, in scale then number order. KF is 20 plus the
    ''' scale's function index, MM the scale, CD the two-digit number and NN the name, and each
    ''' value is right-aligned in six places (LJ in three). 定量 uses PL/PH with no UW, チェッカ uses
    ''' LL/LH and 計数 uses VL/VH, so 定量 records have nine fields and the others ten.
    ''' </summary>
    Private ReadOnly sent() As String = {
        "KF21,MM0,CD01,NNｱｲｳ,PL 100.5,PH   105,LN    90,LJ  3,PT   1.5,",
        "KF21,MM0,CD02,NNB,PL    10,PH    11,LN     9,LJ  0,PT     0,",
        "KF22,MM1,CD05,NNCHK,LL  1.25,LH   1.5,LN     1,LJ  2,PT   0.1,UW  0.05,",
        "KF23,MM2,CD07,NNCNT,VL    10,VH    20,LN     8,LJ  1,PT   0.5,UW  1.25,"}

    ''' <summary> Scales 0 (定量), 1 (チェッカ) and 2 (計数), with the presets that are sent as above. </summary>
    Public Sub New()
        ' Each test starts from a new database, sets the functions of scales 0 to 2 and stores the
        ' presets that the lines above describe.
        Fresh()
        StartForm().Dispose()
        SetScale(0, 1, 1)
        SetScale(1, 2, 2)
        SetScale(2, 3, 1)
        AddPreset(0, False, 1, "ｱｲｳ", 100.5, 105, 90, 3, 1.5, 0)
        AddPreset(0, False, 2, "B", 10, 11, 9, 0, 0, 0)
        AddPreset(1, False, 5, "CHK", 1.25, 1.5, 1, 2, 0.1, 0.05)
        AddPreset(2, True, 7, "CNT", 10, 20, 8, 1, 0.5, 1.25)
    End Sub

    Private Const SendTab As Integer = 3       ' ＰＣ → ロガー
    Private Const ReceiveTab As Integer = 4    ' ロガー → ＰＣ

    ''' <summary>
    ''' The config naming the port is written before the form is created, and then the wanted tab is
    ''' selected.
    ''' </summary>
    Private Sub StartOn(ByVal port As String, ByVal tab As Integer)
        UsePort(port)
        f = StartForm()
        f.TabControl1.SelectedIndex = tab
    End Sub

    Private Sub Send(Optional ByVal scale As Integer = -1)
        ' A negative scale ticks the all-scales box instead of choosing one scale.
        If scale < 0 Then f.CheckBoxSendAllScl.Checked = True Else f.ComboBoxSendSclId.SelectedIndex = scale
        f.ButtonPluSend.PerformClick()
    End Sub

    <Fact>
    Public Sub SendingAScaleLeavesExactlyItsPresetsInTheLogger()
        Using lg As New LoggerStandIn()
            StartOn(lg.Port, SendTab)
            Send(0)

            ' Only scale 0's two records reach the logger, and the number box ends on 02, the last
            ' number sent.
            Assert.Equal(sent.Take(2), lg.Records())
            Assert.Equal("はかりID:0 品種 2件、送信しました" & vbCrLf, f.TextBoxSendLog.Text)
            Assert.Equal("02", f.TextBoxSendNo.Text)
            f.ButtonSendLogClr.PerformClick()
            Assert.Equal("", f.TextBoxSendLog.Text)
        End Using
    End Sub

    <Fact>
    Public Sub AllScalesAreSentInTurn()
        Using lg As New LoggerStandIn()
            StartOn(lg.Port, SendTab)
            Send()

            ' Scales go out in id order, each with its own log line.
            Assert.Equal(sent, lg.Records())
            Assert.Equal("はかりID:0 品種 2件、送信しました" & vbCrLf & "はかりID:1 品種 1件、送信しました" & vbCrLf &
                         "はかりID:2 品種 1件、送信しました" & vbCrLf, f.TextBoxSendLog.Text)
        End Using
    End Sub

    <Fact>
    Public Sub UnusedNumbersAreSentTooWhenAsked()
        Using lg As New LoggerStandIn()
            StartOn(lg.Port, SendTab)
            ' With unused numbers included, all 99 numbers of scale 1 are sent. Record i holds
            ' number i+1, so record 3 is the empty CD04 with every value 0, and record 4 is stored
            ' preset 5.
            f.CheckBoxSendSpc.Checked = True
            Send(1)

            Assert.Equal("99", f.TextBoxSendMax.Text)
            Assert.Equal(99, lg.Records().Length)
            Assert.Equal("KF22,MM1,CD04,NN,LL     0,LH     0,LN     0,LJ  0,PT     0,UW     0,", lg.Records()(3))
            Assert.Equal(sent(2), lg.Records()(4))
        End Using
    End Sub

    <Fact>
    Public Sub CancelStopsASendAndTheTabsStayPut()
        Using peer As New RawPeer()
            ' The peer never answers, so the program is left waiting after its first frame.
            peer.Answer = Function(i) Nothing
            StartOn(peer.Pair.A, SendTab)
            Dim tabWhileSending As Integer = -1
            ' While the program waits, a switch to tab 0 is refused with a message, and cancel
            ' ends the send with a log line. Only one frame was written, and the send button is
            ' enabled again.
            WhenSending(Sub()
                            f.TabControl1.SelectedIndex = 0
                            tabWhileSending = f.TabControl1.SelectedIndex
                            f.ButtonSendCan.PerformClick()
                        End Sub)
            Send(0)

            Assert.Equal(SendTab, tabWhileSending)
            Assert.Equal("通信中はタブ切替できません", f.MsgText.Text)
            Assert.EndsWith("中止しました" & vbCrLf, f.TextBoxSendLog.Text)
            Assert.Single(peer.Frames)
            Assert.True(f.ButtonPluSend.Enabled)
        End Using
    End Sub

    ''' <summary> Runs act once the program is waiting for the logger's answer. </summary>
    Private Sub WhenSending(ByVal act As Action)
        ' A WinForms timer ticks only while messages are pumped, so this fires during Send's
        ' PerformClick only because the program runs messages while it waits. It is stopped first
        ' so act runs once.
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               t.Stop()
                               act()
                           End Sub
        t.Start()
    End Sub

    <Fact>
    Public Sub ARecordTheLoggerCannotReadStopsTheSend()
        ' Preset number 1 exists only on scale 0. A comma in its name stops the send with a data
        ' error before the logger stores anything, not even preset 2.
        Query("UPDATE 品種テーブル SET 品名 = @p0 WHERE 品種番号 = @p1", "A,B", 1)
        Using lg As New LoggerStandIn()
            StartOn(lg.Port, SendTab)
            Send(0)

            Assert.EndsWith("中止しました" & vbCrLf & "送信データエラー" & vbCrLf, f.TextBoxSendLog.Text)
            Assert.Empty(lg.Records())
        End Using
    End Sub

    <Fact>
    Public Sub ControlHeldLogsEachFrameReadably()
        Using lg As New LoggerStandIn()
            StartOn(lg.Port, SendTab)
            ' xdotool holds the real Control key down, and the loop waits up to five seconds for
            ' the form to see it. Finally releases the key even if the send fails.
            Process.Start("xdotool", "mousemove --sync 200 200 keydown Control_L").WaitForExit()
            Try
                Dim limit As Date = Now.AddSeconds(5)
                While Control.ModifierKeys <> Keys.Control And Now < limit
                    Application.DoEvents()
                End While
                Send(1)
            Finally
                Process.Start("xdotool", "keyup Control_L").WaitForExit()
            End Try

            ' With Control held, each frame is logged with its control bytes named in angle
            ' brackets. The body starts '0', then the field count as 48 + 10 = ':', then two
            ' spaces.
            Assert.StartsWith("送信<SOH><SOH>0:  <STX>" & sent(2) & "<ETX>", f.TextBoxSendLog.Text)
            Assert.EndsWith("<CR>" & vbCrLf & "はかりID:1 品種 1件、送信しました" & vbCrLf, f.TextBoxSendLog.Text)
        End Using
    End Sub

    <Fact>
    Public Sub EachFunctionsFrameHasItsFieldsAndBcc()
        Using peer As New RawPeer()
            StartOn(peer.Pair.A, SendTab)
            Send()

            ' The peer acknowledges each frame by default, so all four go out in order. 定量 frames
            ' declare 9 fields and the others 10, each closed by ETX, its BCC and CR, as Frame
            ' builds them.
            Assert.Equal({RawPeer.Frame(9, sent(0)), RawPeer.Frame(9, sent(1)), RawPeer.Frame(10, sent(2)), RawPeer.Frame(10, sent(3))}, peer.Frames)
        End Using
    End Sub

    <Fact>
    Public Sub NakIsAnsweredByResendingUntilTheRetriesRunOut()
        Using peer As New RawPeer()
            ' Only the first frame is refused, so the program sends the same bytes again and
            ' finishes normally.
            peer.Answer = Function(i) If(i = 0, NAK, CByte(6))
            StartOn(peer.Pair.A, SendTab)
            Send(1)
            Assert.Equal({RawPeer.Frame(10, sent(2)), RawPeer.Frame(10, sent(2))}, peer.Frames)
            Assert.Equal("はかりID:1 品種 1件、送信しました" & vbCrLf, f.TextBoxSendLog.Text)

            ' When every answer is NAK, Frames, which still holds the first two, gains four copies
            ' of the one frame before the send stops with a send error.
            peer.Answer = Function(i) NAK
            Send(1)
            Assert.Equal(2 + 4, peer.Frames.Count)
            Assert.EndsWith("中止しました" & vbCrLf & "送信エラー" & vbCrLf, f.TextBoxSendLog.Text)
        End Using
    End Sub

    ''' <summary> Receives from the logger what it holds: starts receiving, has the logger send, ends. </summary>
    Private Sub Receive(ByVal lg As LoggerStandIn)
        ' The logger is told to send everything, and its output must report 送信完了 before receiving
        ' is ended. A timeout returns Nothing and fails the check.
        f.ButtonRcvStart.PerformClick()
        lg.Send("")
        Assert.StartsWith("送信完了", lg.WaitLine("送信"))
        f.ButtonRcvEnd.PerformClick()
    End Sub

    <Fact>
    Public Sub ReceivingShowsWhatTheLoggerSent()
        ' The stored lines give MM before KF. Scale 3 holds two 計数 presets, and scale 1 one チェッカ
        ' preset.
        Using lg As New LoggerStandIn("MM1,KF22,CD05,NNCHK,LL  1.25,LH   1.5,LN     1,LJ  2,PT   0.1,UW  0.05,",
                                      "MM3,KF23,CD01,NNX,VL    10,VH    20,LN     5,LJ  1,PT     0,UW  1.25,",
                                      "MM3,KF23,CD02,NNY,VL     1,VH     2,LN     0,LJ  0,PT     0,UW     2,")
            StartOn(lg.Port, ReceiveTab)
            f.ButtonRcvStart.PerformClick()
            ' Switching tabs is refused while receiving, as it is while sending.
            f.TabControl1.SelectedIndex = 0
            Assert.Equal(ReceiveTab, f.TabControl1.SelectedIndex)
            lg.Send("")
            lg.WaitLine("送信完了")
            ' The boxes show the last frame received, number 02 of scale 3.
            Assert.Equal({"計数", "1", "02"}, {f.TextBoxRcvFunc.Text, f.TextBoxRcvDp.Text, f.TextBoxRcvNo.Text})
            f.ButtonRcvEnd.PerformClick()

            ' The scale grid has a row for each id from 0, with a blank function and 0 presets
            ' where nothing came. Take(5) keeps the header and ids 0 to 3.
            Assert.Equal({"ID|機能|件", "0||0", "1|チェッカ|1", "2||0", "3|計数|2"}, Shown(f.DataGridViewRcvScl).Take(5))
            Assert.Equal({"品種番号|品名|単重|下限個数|上限個数|適量前|適量直前|Ｐ風袋値",
                          "1|X|1.25|10|20|5|1|0.0", "2|Y|2.00|1|2|0|0|0.0"}, Shown(f.DataGridViewRcv))
            ' Clicking scale 1's row shows its function, decimals and count and lists its preset,
            ' with Hi shown as 1.50 rather than a tolerance.
            ClickCell(f.DataGridViewRcvScl, 0, 1)
            Assert.Equal({"チェッカ", "2", "1"}, {f.TextBoxRcvFunc.Text, f.TextBoxRcvDp.Text, f.TextBoxRcvCnt.Text})
            Assert.Equal("5|CHK|1.25|1.50|1.00|2|0.10|0.050", Shown(f.DataGridViewRcv)(1))

            ' With the clear box ticked, starting again empties what was received, so scale 3
            ' reads blank and 0.
            f.CheckBoxRcvStartClr.Checked = True
            f.ButtonRcvStart.PerformClick()
            Assert.Equal("3||0", Shown(f.DataGridViewRcvScl)(4))
            f.ButtonRcvEnd.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub RegisteringStoresTheReceivedScaleAndPresets()
        ' Scale 2 already holds count preset 9, which the logger does not have.
        AddPreset(2, True, 9, "OLD", 1, 2, 0, 0, 0, 1)
        Using lg As New LoggerStandIn("MM2,KF23,CD07,NNNEW,VL    30,VH    40,LN     8,LJ  1,PT   0.5,UW  1.5,",
                                      "MM4,KF21,CD03,NNT,PL  2.25,PH   2.5,LN     2,LJ  0,PT     0,")
            StartOn(lg.Port, ReceiveTab)
            Receive(lg)
            ' Without the delete box, registering the selected scale 2 adds NEW beside OLD.
            f.CheckBoxRcvDel.Checked = False
            ClickCell(f.DataGridViewRcvScl, 0, 2)
            f.ButtonRcvUpdate.PerformClick()
            Assert.Equal({"True 7 NEW 30 40 8 1 0.5 1.5", "True 9 OLD 1 2 0 0 0 1"}, Presets(2))
            Assert.Equal("はかりID:2 の品種データを更新しました", f.MsgText.Text)

            Receive(lg)
            ' With delete and all-scales ticked, scale 2 keeps only what was received, and scale 4
            ' gains T with its function set to 定量 (KF21) and two decimals. The list shows T's
            ' tolerance as 2.5 − 2.25 = 0.25.
            f.CheckBoxRcvDel.Checked = True
            f.CheckBoxRcvAllUpdate.Checked = True
            f.ButtonRcvUpdate.PerformClick()
            Assert.Equal({"True 7 NEW 30 40 8 1 0.5 1.5"}, Presets(2))
            Assert.Equal({"False 3 T 2.25 2.5 2 0 0 0"}, Presets(4))
            Assert.Equal("4|定量|2", Shown(f.DataGridViewScale)(5))
            f.TabControl1.SelectedIndex = 1
            f.ComboBoxListSclId.SelectedIndex = 4
            Assert.Equal("3|T|2.25|0.25|2.00|0|0.00", Shown(f.DataGridViewList)(1))
        End Using
    End Sub

    <Fact>
    Public Sub AFrameCutShortOrWithABadBccIsNotTaken()
        Using peer As New RawPeer()
            StartOn(peer.Pair.A, ReceiveTab)
            f.ButtonRcvStart.PerformClick()
            Dim frame() As Byte = RawPeer.Frame(9, "MM0,KF21,CD01,NNA,PL    10,PH    11,LN     9,LJ  0,PT     0,")
            ' Only the first 20 bytes are written, cutting the frame short, and the program must
            ' report the break within three seconds.
            peer.Write(frame.Take(20).ToArray())
            Dim limit As Date = Now.AddSeconds(3)
            While f.MsgText.Text = "" And Now < limit
                Application.DoEvents()
            End While
            Assert.Equal("受信中断 ※一旦[終了]して再送してください。", f.MsgText.Text)

            ' The second-last byte is the BCC, just before CR. Flipping its low bit makes the
            ' program reply NAK and leave the number box empty.
            frame(frame.Length - 2) = frame(frame.Length - 2) Xor CByte(1)
            peer.Write(frame)
            Dim reply As Byte
            Assert.True(peer.Replies.TryTake(reply, 3000))
            Assert.Equal(NAK, reply)
            Assert.Equal("", f.TextBoxRcvNo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub WhatIsSentComesBackTheSame()
        ' The first preset of each scale is taken before the round trip and compared after it,
        ' once the Using has closed the logger.
        Dim before() As String = {Presets(0)(0), Presets(1)(0), Presets(2)(0)}
        Using lg As New LoggerStandIn()
            StartOn(lg.Port, SendTab)
            Send()
            ' All presets are deleted so that registering can only bring them back from the
            ' logger.
            Query("DELETE FROM 品種テーブル")
            f.TabControl1.SelectedIndex = ReceiveTab
            Receive(lg)
            f.CheckBoxRcvAllUpdate.Checked = True
            f.ButtonRcvUpdate.PerformClick()
        End Using

        Assert.Equal(before, {Presets(0)(0), Presets(1)(0), Presets(2)(0)})
    End Sub

    <Fact>
    Public Sub AFrameIsTakenOnceAndOneThatCannotBeStoredIsPassedOver()
        Using peer As New RawPeer()
            StartOn(peer.Pair.A, ReceiveTab)
            f.ButtonRcvStart.PerformClick()
            ' An empty payload, scale 12, number 100 and one valid preset each get a single ACK,
            ' and an LF follows each frame's CR. The 500 ms wait shows nothing more is answered,
            ' and only the valid preset shows, under scale 3.
            For Each payload As String In {"", "MM12,KF21,CD01,NNB,", "MM3,KF21,CD100,NNC,", "MM3,KF21,CD01,NNA,PL    10,PH    11,LN     9,LJ  0,PT     0,"}
                peer.Write(RawPeer.Frame(9, payload).Concat({CByte(10)}).ToArray())
                Assert.Equal(CType(6, Byte?), NextReply(peer, 3000))
            Next
            Assert.Null(NextReply(peer, 500))
            f.ButtonRcvEnd.PerformClick()

            Assert.Equal({"ID|機能|件", "0||0", "1||0", "2||0", "3|定量|1"}, Shown(f.DataGridViewRcvScl).Take(5))
        End Using
    End Sub

    ''' <summary> The program's next reply to peer within ms, the form running meanwhile; Nothing if none came. </summary>
    Private Function NextReply(ByVal peer As RawPeer, ByVal ms As Integer) As Byte?
        ' NextReply polls in 10 ms steps and pumps messages between them, so the form can handle
        ' the peer's bytes while the test waits.
        Dim b As Byte
        Dim limit As Date = Now.AddMilliseconds(ms)
        While Now < limit
            If peer.Replies.TryTake(b, 10) Then Return b
            Application.DoEvents()
        End While
        Return Nothing
    End Function

End Class
