''' <summary> The start, and the ファイル menu: 設定, 再接続, バージョン表示, 終了. </summary>
Public Class StartTests
    Inherits FormTest

    ''' <summary>
    ''' xUnit builds a new instance for every test, so this runs before each one and no test sees
    ''' another's form or files.
    ''' </summary>
    Public Sub New()
        Fresh()
    End Sub

    <Fact>
    Public Sub FirstStartWritesDefaultsAndMakesTheDatabase()
        f = StartForm()

        ' On a first start the second tab is the one selected.
        Assert.Same(f.TabPage2, f.TabControl1.SelectedTab)
        ' The status label reads port:baud,data bits,parity,stop bits, so this is the default COM1
        ' at 57600, 8, None, 1.
        Assert.Equal("COM1:57600,8,None,1", f.StatusLabel.Text)
        Assert.Contains("<param key=""PortName"" value=""COM1"" />", File.ReadAllText(ConfigFile))
        ' Each name-table row is joined with spaces, and only 計数 carries True.
        Assert.Equal({"0 無し False", "1 定量 False", "2 チェッカ False", "3 計数 True"},
                     Query("SELECT * FROM 機能名テーブル ORDER BY 機能ID").Select(Function(r) String.Join(" ", r)))
        ' All ten scale rows start with 機能 0 and 小数点以下 3.
        Assert.Equal(10, Query("SELECT * FROM はかり設定 WHERE 機能 = @p0 AND 小数点以下 = @p1", 0, 3).Count)
        Assert.Empty(Query("SELECT * FROM 品種テーブル"))
        Assert.Equal(10, f.DataGridViewScale.Rows.Count)
        ' Row index 9 is the tenth, and last, scale.
        Assert.Equal("未使用", f.DataGridViewScale.Rows(9).Cells(1).Value)
    End Sub

    <Fact>
    Public Sub AnExistingDatabaseIsUsedAsItIs()
        ' The first start creates the database, and closing it lets the next start find it already
        ' there.
        StartForm().Dispose()
        Query("UPDATE はかり設定 SET 機能 = @p0, 小数点以下 = @p1 WHERE はかりID = @p2", 2, 1, 4)

        f = StartForm()

        ' Grid row 4 shows scale ID 4, with its function ID 2 shown by name.
        Assert.Equal("チェッカ", f.DataGridViewScale.Rows(4).Cells(1).Value)
        ' The cell holds a Byte, so the expected value must be a Byte too for Assert.Equal to
        ' match.
        Assert.Equal(CByte(1), f.DataGridViewScale.Rows(4).Cells(2).Value)
        ' Exactly one row with 機能 2 proves the database was not rebuilt on the second start.
        Assert.Equal(1, Query("SELECT * FROM はかり設定 WHERE 機能 = @p0", 2).Count)
    End Sub

    <Fact>
    Public Sub AConfigFileMissingKeysKeepsTheirDefaults()
        ' Only BaudRate is given, so the port, data bits, parity and stop bits must keep their
        ' defaults.
        File.WriteAllText(ConfigFile, "<configuration><serialSettings><param key=""BaudRate"" value=""9600"" /></serialSettings></configuration>")

        f = StartForm()

        Assert.Equal("COM1:9600,8,None,1", f.StatusLabel.Text)
    End Sub

    <Fact>
    Public Sub SettingsOkSavesReopensAndLastsAfterARestart()
        Using pty As New PtyPair()
            f = StartForm()
            Dim shown() As String = Nothing
            ' The handler is set before the click because the dialog blocks until it closes.
            WhenModal(Sub(d)
                          Dim dlg As Dialog1 = CType(d, Dialog1)
                          ' The values are captured before they are changed, to check what the
                          ' dialog first shows.
                          shown = {dlg.ComboBoxPort.Text, dlg.ComboBoxBaud.Text, dlg.ComboBoxDataBits.Text, dlg.ComboBoxParity.Text, dlg.ComboBoxStopBits.Text,
                                   String.Join(" ", dlg.ComboBoxPort.Items.Cast(Of String)())}
                          dlg.ComboBoxPort.Text = pty.A
                          dlg.ComboBoxBaud.SelectedItem = "9600"
                          dlg.ComboBoxDataBits.SelectedItem = "7"
                          dlg.ComboBoxParity.SelectedItem = "Even"
                          dlg.ComboBoxStopBits.SelectedItem = "2"
                          dlg.OK_Button.PerformClick()
                      End Sub)
            f.設定ToolStripMenuItem.PerformClick()

            ' The port list in the dialog must equal what SerialPort.GetPortNames returns.
            Dim ports As String() = GetType(Form1).Assembly.GetType("System.IO.Ports.SerialPort").GetMethod("GetPortNames").Invoke(Nothing, Nothing)
            Assert.Equal({"COM1", "57600", "8", "None", "1", String.Join(" ", ports)}, shown)
            Assert.Equal(pty.A & ":9600,7,Even,2", f.StatusLabel.Text)
            Assert.Equal("通信ポートを開きました", f.MsgText.Text)
            Assert.Contains("<param key=""Parity"" value=""Even"" />", File.ReadAllText(ConfigFile))
            f.Dispose()

            ' A second start reads the saved file back.
            f = StartForm()
            Assert.Equal(pty.A & ":9600,7,Even,2", f.StatusLabel.Text)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsCancelChangesNothing()
        f = StartForm()
        ' The file is read now so any write on cancel shows up as a difference.
        Dim before As String = File.ReadAllText(ConfigFile)
        WhenModal(Sub(d)
                      Dim dlg As Dialog1 = CType(d, Dialog1)
                      dlg.ComboBoxBaud.SelectedItem = "9600"
                      dlg.Cancel_Button.PerformClick()
                  End Sub)
        f.設定ToolStripMenuItem.PerformClick()

        Assert.Equal("COM1:57600,8,None,1", f.StatusLabel.Text)
        Assert.Equal(before, File.ReadAllText(ConfigFile))
    End Sub

    <Fact>
    Public Sub ReconnectOpensTheSavedPortOrSaysWhyNot()
        Using pty As New PtyPair()
            UsePort(pty.A)
            f = StartForm()
            f.再接続ToolStripMenuItem.PerformClick()
            Assert.Equal("通信ポートを開きました", f.MsgText.Text)
        End Using
        ' The pair is gone by now, and the path named here never existed.
        UsePort("/dev/no-such-port")
        f.Dispose()
        f = StartForm()
        f.再接続ToolStripMenuItem.PerformClick()
        ' The exception text follows the prefix after the full-width colon.
        Assert.Equal("ポートが無効あるいは設定に失敗：The port '/dev/no-such-port' does not exist.", f.MsgText.Text)
    End Sub

    <Fact>
    Public Sub VersionShowsTheVersion()
        f = StartForm()
        Dim shown As String = Nothing
        WhenModal(Sub(d)
                      shown = CType(d, Dialog2).LabelVersion.Text
                      CType(d, Dialog2).OK_Button.PerformClick()
                  End Sub)
        f.バージョンToolStripMenuItem.PerformClick()

        ' The spaces inside and at the end are part of the expected text.
        Assert.Equal("バージョン  V1.01 ", shown)
    End Sub

    <Fact>
    Public Sub ExitEndsTheProgram()
        f = StartForm()
        f.終了xToolStripMenuItem.PerformClick()
        ' Exit leaves the form disposed.
        Assert.True(f.IsDisposed)
    End Sub

End Class
