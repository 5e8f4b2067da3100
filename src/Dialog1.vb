Imports System.IO.Ports

''' <summary>
''' 通信設定ダイアログ。Form1 から workParam(使用中の設定) と ports(ポート名一覧) を受け取り、
''' OK の時だけ画面の値を workParam に書き戻す。キャンセルでは何も変えない。
''' </summary>
Public Class Dialog1

    Public workParam As paramClass
    Public ports As String()

    Private Sub Dialog1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ComboBoxPort.Items.AddRange(ports)
        ' ポート名はデバイスのパスでもよいので、一覧に無い名前も入力できる
        ComboBoxPort.Text = workParam.PortName
        ' SelectOrAdd lets a stored value that the list lacks, such as a baud rate of 250000,
        ' still show as the selected item.
        SelectOrAdd(ComboBoxBaud, CStr(workParam.BaudRate))
        SelectOrAdd(ComboBoxDataBits, CStr(workParam.DataBits))
        SelectOrAdd(ComboBoxParity, workParam.Parity.ToString())
        ' Stop bits index 1 means Two and index 0 means One, so any other stored value shows as
        ' One and is saved as One on OK.
        If workParam.StopBits = StopBits.Two Then
            ComboBoxStopBits.SelectedIndex = 1
        Else
            ComboBoxStopBits.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' The value is added first so that it is in Items when SelectedItem is set.
    ''' </summary>
    Private Sub SelectOrAdd(ByVal cb As ComboBox, ByVal value As String)
        If Not cb.Items.Contains(value) Then cb.Items.Add(value)
        cb.SelectedItem = value
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        workParam.PortName = ComboBoxPort.Text
        ' CInt and Enum.Parse throw on text that is not a number or a Parity name, so the handler
        ' stops before DialogResult is set.
        workParam.BaudRate = CInt(ComboBoxBaud.Text)
        workParam.DataBits = CInt(ComboBoxDataBits.Text)
        workParam.Parity = CType([Enum].Parse(GetType(Parity), ComboBoxParity.Text), Parity)
        If ComboBoxStopBits.SelectedIndex = 1 Then
            workParam.StopBits = StopBits.Two
        Else
            workParam.StopBits = StopBits.One
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
