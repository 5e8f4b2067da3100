<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog1
    Inherits System.Windows.Forms.Form

    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents ComboBoxPort As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxBaud As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxDataBits As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxParity As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxStopBits As System.Windows.Forms.ComboBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBoxPort = New System.Windows.Forms.ComboBox()
        Me.ComboBoxBaud = New System.Windows.Forms.ComboBox()
        Me.ComboBoxDataBits = New System.Windows.Forms.ComboBox()
        Me.ComboBoxParity = New System.Windows.Forms.ComboBox()
        Me.ComboBoxStopBits = New System.Windows.Forms.ComboBox()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Padding = New System.Windows.Forms.Padding(8)
        Dim labels As String() = {"ポート", "ボーレート", "データビット", "パリティ", "ストップビット"}
        Dim combos As System.Windows.Forms.ComboBox() = {Me.ComboBoxPort, Me.ComboBoxBaud, Me.ComboBoxDataBits, Me.ComboBoxParity, Me.ComboBoxStopBits}
        For i As Integer = 0 To labels.Length - 1
            Me.TableLayoutPanel1.Controls.Add(New System.Windows.Forms.Label With {.Text = labels(i), .AutoSize = True, .Anchor = System.Windows.Forms.AnchorStyles.Left}, 0, i)
            combos(i).DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            combos(i).Width = 160
            Me.TableLayoutPanel1.Controls.Add(combos(i), 1, i)
        Next
        Me.ComboBoxPort.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.ComboBoxBaud.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "57600", "115200"})
        Me.ComboBoxDataBits.Items.AddRange(New Object() {"7", "8"})
        Me.ComboBoxParity.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.ComboBoxStopBits.Items.AddRange(New Object() {"1", "2"})
        '
        'OK_Button
        '
        Me.OK_Button.Text = "OK"
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, labels.Length)
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Text = "キャンセル"
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, labels.Length)
        '
        'Dialog1
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(280, 200)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
