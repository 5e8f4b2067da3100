Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.再接続ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.バージョンToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.終了xToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.StatusLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelCts = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelDsr = New System.Windows.Forms.ToolStripStatusLabel()
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MsgText = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ComboBoxSetDp = New System.Windows.Forms.ComboBox()
        Me.ComboBoxSetFunc = New System.Windows.Forms.ComboBox()
        Me.ComboBoxSetSclId = New System.Windows.Forms.ComboBox()
        Me.DataGridViewScale = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ButtonSetOk = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.LabelListUnit6 = New System.Windows.Forms.Label()
        Me.LabelListUnit5 = New System.Windows.Forms.Label()
        Me.LabelListUnit4 = New System.Windows.Forms.Label()
        Me.LabelListUnit3 = New System.Windows.Forms.Label()
        Me.LabelListUnit2 = New System.Windows.Forms.Label()
        Me.TextBoxListItem6 = New System.Windows.Forms.TextBox()
        Me.TextBoxListItem5 = New System.Windows.Forms.TextBox()
        Me.TextBoxListItem4 = New System.Windows.Forms.TextBox()
        Me.TextBoxListItem3 = New System.Windows.Forms.TextBox()
        Me.TextBoxListItem2 = New System.Windows.Forms.TextBox()
        Me.LabelListItem3 = New System.Windows.Forms.Label()
        Me.ComboBoxListFunc = New System.Windows.Forms.ComboBox()
        Me.ComboBoxListDp = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ComboBoxListSclId = New System.Windows.Forms.ComboBox()
        Me.DataGridViewList = New System.Windows.Forms.DataGridView()
        Me.TextBoxListCnt = New System.Windows.Forms.TextBox()
        Me.LabelListItemNo = New System.Windows.Forms.Label()
        Me.LabelListItemName = New System.Windows.Forms.Label()
        Me.LabelListItem1 = New System.Windows.Forms.Label()
        Me.LabelListItem2 = New System.Windows.Forms.Label()
        Me.LabelListItem4 = New System.Windows.Forms.Label()
        Me.LabelListItem5 = New System.Windows.Forms.Label()
        Me.LabelListItem6 = New System.Windows.Forms.Label()
        Me.TextBoxListNo = New System.Windows.Forms.TextBox()
        Me.TextBoxListName = New System.Windows.Forms.TextBox()
        Me.TextBoxListItem1 = New System.Windows.Forms.TextBox()
        Me.LabelListUnit1 = New System.Windows.Forms.Label()
        Me.ButtonListRead = New System.Windows.Forms.Button()
        Me.ButtonListWrite = New System.Windows.Forms.Button()
        Me.ButtonListDel = New System.Windows.Forms.Button()
        Me.LabelListUnitName = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.ButtonClrCpyLogClr = New System.Windows.Forms.Button()
        Me.TextBoxClrCpyLog = New System.Windows.Forms.TextBox()
        Me.ButtonTargCopy = New System.Windows.Forms.Button()
        Me.TextBoxCpyCnt = New System.Windows.Forms.TextBox()
        Me.TextBoxCpyDp = New System.Windows.Forms.TextBox()
        Me.TextBoxCpyFunc = New System.Windows.Forms.TextBox()
        Me.ComboBoxCpySclId = New System.Windows.Forms.ComboBox()
        Me.TextBoxTargCnt = New System.Windows.Forms.TextBox()
        Me.TextBoxTargDp = New System.Windows.Forms.TextBox()
        Me.TextBoxTargFunc = New System.Windows.Forms.TextBox()
        Me.ComboBoxTargSclId = New System.Windows.Forms.ComboBox()
        Me.LabelCpyCnt = New System.Windows.Forms.Label()
        Me.LabelCPyDp = New System.Windows.Forms.Label()
        Me.LabelCpyFunc = New System.Windows.Forms.Label()
        Me.LabelCpySclId = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RadioButtonCopy = New System.Windows.Forms.RadioButton()
        Me.RadioButtonClr = New System.Windows.Forms.RadioButton()
        Me.LabelCpyTo = New System.Windows.Forms.Label()
        Me.ButtonTargClr = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxSendNo = New System.Windows.Forms.TextBox()
        Me.ComboBoxSendSclId = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CheckBoxSendSpc = New System.Windows.Forms.CheckBox()
        Me.ButtonPluSend = New System.Windows.Forms.Button()
        Me.TextBoxSendLog = New System.Windows.Forms.TextBox()
        Me.TextBoxSendFunc = New System.Windows.Forms.TextBox()
        Me.TextBoxSendDp = New System.Windows.Forms.TextBox()
        Me.TextBoxSendMax = New System.Windows.Forms.TextBox()
        Me.ButtonSendLogClr = New System.Windows.Forms.Button()
        Me.ButtonSendCan = New System.Windows.Forms.Button()
        Me.CheckBoxSendAllScl = New System.Windows.Forms.CheckBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel5 = New System.Windows.Forms.TableLayoutPanel()
        Me.TextBoxRcvNo = New System.Windows.Forms.TextBox()
        Me.CheckBoxRcvAllUpdate = New System.Windows.Forms.CheckBox()
        Me.TextBoxRcvCnt = New System.Windows.Forms.TextBox()
        Me.TextBoxRcvDp = New System.Windows.Forms.TextBox()
        Me.TextBoxRcvFunc = New System.Windows.Forms.TextBox()
        Me.ComboBoxRcvSclId = New System.Windows.Forms.ComboBox()
        Me.LabelRcvNo = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ButtonRcvStart = New System.Windows.Forms.Button()
        Me.ButtonRcvEnd = New System.Windows.Forms.Button()
        Me.CheckBoxRcvStartClr = New System.Windows.Forms.CheckBox()
        Me.DataGridViewRcv = New System.Windows.Forms.DataGridView()
        Me.CheckBoxRcvDel = New System.Windows.Forms.CheckBox()
        Me.ButtonRcvUpdate = New System.Windows.Forms.Button()
        Me.DataGridViewRcvScl = New System.Windows.Forms.DataGridView()
        Me.Sid = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Func = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Cnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.DataGridViewScale, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        CType(Me.DataGridViewList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TableLayoutPanel5.SuspendLayout()
        CType(Me.DataGridViewRcv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridViewRcvScl, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(534, 26)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.設定ToolStripMenuItem, Me.再接続ToolStripMenuItem, Me.バージョンToolStripMenuItem, Me.終了xToolStripMenuItem})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(85, 22)
        Me.ファイルToolStripMenuItem.Text = "ファイル(&F)"
        '
        '設定ToolStripMenuItem
        '
        Me.設定ToolStripMenuItem.Name = "設定ToolStripMenuItem"
        Me.設定ToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.設定ToolStripMenuItem.Text = "設定(&S)"
        '
        '再接続ToolStripMenuItem
        '
        Me.再接続ToolStripMenuItem.Name = "再接続ToolStripMenuItem"
        Me.再接続ToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.再接続ToolStripMenuItem.Text = "再接続(&C)"
        '
        'バージョンToolStripMenuItem
        '
        Me.バージョンToolStripMenuItem.Name = "バージョンToolStripMenuItem"
        Me.バージョンToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.バージョンToolStripMenuItem.Text = "バージョン表示(&V)"
        '
        '終了xToolStripMenuItem
        '
        Me.終了xToolStripMenuItem.Name = "終了xToolStripMenuItem"
        Me.終了xToolStripMenuItem.Size = New System.Drawing.Size(178, 22)
        Me.終了xToolStripMenuItem.Text = "終了(&X)"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel, Me.StatusLabelCts, Me.StatusLabelDsr})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 395)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(534, 27)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel
        '
        Me.StatusLabel.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.StatusLabel.Name = "StatusLabel"
        Me.StatusLabel.Size = New System.Drawing.Size(81, 22)
        Me.StatusLabel.Text = "StatusLabel"
        '
        'StatusLabelCts
        '
        Me.StatusLabelCts.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.StatusLabelCts.Name = "StatusLabelCts"
        Me.StatusLabelCts.Size = New System.Drawing.Size(53, 22)
        Me.StatusLabelCts.Text = "CTS:－"
        '
        'StatusLabelDsr
        '
        Me.StatusLabelDsr.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.StatusLabelDsr.Name = "StatusLabelDsr"
        Me.StatusLabelDsr.Size = New System.Drawing.Size(54, 22)
        Me.StatusLabelDsr.Text = "DSR:－"
        '
        'MsgText
        '
        Me.MsgText.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.MsgText.Location = New System.Drawing.Point(0, 376)
        Me.MsgText.Name = "MsgText"
        Me.MsgText.ReadOnly = True
        Me.MsgText.Size = New System.Drawing.Size(534, 19)
        Me.MsgText.TabIndex = 7
        Me.MsgText.TabStop = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 26)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(534, 350)
        Me.TabControl1.TabIndex = 8
        Me.TabControl1.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(526, 324)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "はかり設定"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 6
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 280.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 90.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxSetDp, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxSetFunc, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.ComboBoxSetSclId, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.DataGridViewScale, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.ButtonSetOk, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.GroupBox1, 2, 6)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 8
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(520, 318)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'ComboBoxSetDp
        '
        Me.ComboBoxSetDp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxSetDp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSetDp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxSetDp.FormattingEnabled = True
        Me.ComboBoxSetDp.Items.AddRange(New Object() {"0", "1", "2", "3"})
        Me.ComboBoxSetDp.Location = New System.Drawing.Point(368, 95)
        Me.ComboBoxSetDp.MaxDropDownItems = 4
        Me.ComboBoxSetDp.MaxLength = 1
        Me.ComboBoxSetDp.Name = "ComboBoxSetDp"
        Me.ComboBoxSetDp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxSetDp.Size = New System.Drawing.Size(84, 20)
        Me.ComboBoxSetDp.TabIndex = 2
        '
        'ComboBoxSetFunc
        '
        Me.ComboBoxSetFunc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxSetFunc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSetFunc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxSetFunc.FormattingEnabled = True
        Me.ComboBoxSetFunc.Items.AddRange(New Object() {"未使用", "定量", "チェッカ", "計数"})
        Me.ComboBoxSetFunc.Location = New System.Drawing.Point(368, 71)
        Me.ComboBoxSetFunc.MaxDropDownItems = 4
        Me.ComboBoxSetFunc.MaxLength = 1
        Me.ComboBoxSetFunc.Name = "ComboBoxSetFunc"
        Me.ComboBoxSetFunc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxSetFunc.Size = New System.Drawing.Size(84, 20)
        Me.ComboBoxSetFunc.TabIndex = 1
        '
        'ComboBoxSetSclId
        '
        Me.ComboBoxSetSclId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxSetSclId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSetSclId.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxSetSclId.FormattingEnabled = True
        Me.ComboBoxSetSclId.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBoxSetSclId.Location = New System.Drawing.Point(368, 47)
        Me.ComboBoxSetSclId.MaxDropDownItems = 10
        Me.ComboBoxSetSclId.MaxLength = 1
        Me.ComboBoxSetSclId.Name = "ComboBoxSetSclId"
        Me.ComboBoxSetSclId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxSetSclId.Size = New System.Drawing.Size(84, 20)
        Me.ComboBoxSetSclId.TabIndex = 0
        '
        'DataGridViewScale
        '
        Me.DataGridViewScale.AllowUserToAddRows = False
        Me.DataGridViewScale.AllowUserToDeleteRows = False
        Me.DataGridViewScale.AllowUserToResizeColumns = False
        Me.DataGridViewScale.AllowUserToResizeRows = False
        Me.DataGridViewScale.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DataGridViewScale.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewScale.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3})
        Me.DataGridViewScale.Location = New System.Drawing.Point(8, 23)
        Me.DataGridViewScale.Name = "DataGridViewScale"
        Me.DataGridViewScale.ReadOnly = True
        Me.DataGridViewScale.RowHeadersVisible = False
        Me.TableLayoutPanel1.SetRowSpan(Me.DataGridViewScale, 6)
        Me.DataGridViewScale.RowTemplate.Height = 21
        Me.DataGridViewScale.Size = New System.Drawing.Size(269, 272)
        Me.DataGridViewScale.TabIndex = 0
        Me.DataGridViewScale.TabStop = False
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column1.HeaderText = "はかり ID"
        Me.Column1.MaxInputLength = 1
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.ToolTipText = "ロガーで管理する０～９の、はかりID"
        Me.Column1.Width = 75
        '
        'Column2
        '
        Me.Column2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column2.HeaderText = "機能"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        Me.Column2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column2.ToolTipText = "未使用、定量、チェッカ、計数を選択"
        '
        'Column3
        '
        Me.Column3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column3.HeaderText = "小数点以下"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        Me.Column3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.Column3.ToolTipText = "質量表示する際の小数点以下の桁数"
        Me.Column3.Width = 90
        '
        'Label4
        '
        Me.Label4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(309, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "はかりID"
        '
        'Label5
        '
        Me.Label5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(333, 74)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(29, 12)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "機能"
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(297, 98)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 12)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "小数点以下"
        '
        'ButtonSetOk
        '
        Me.ButtonSetOk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSetOk.Enabled = False
        Me.ButtonSetOk.Location = New System.Drawing.Point(368, 119)
        Me.ButtonSetOk.Name = "ButtonSetOk"
        Me.ButtonSetOk.Size = New System.Drawing.Size(84, 22)
        Me.ButtonSetOk.TabIndex = 8
        Me.ButtonSetOk.Text = "登録"
        Me.ButtonSetOk.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.GroupBox1, 3)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.GrayText
        Me.GroupBox1.Location = New System.Drawing.Point(288, 147)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(214, 80)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "備考"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 123)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(155, 22)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "　但しデータ更新の際に、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　丸めが発生する可能性があります"
        Me.Label15.Visible = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(169, 11)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "小数点の変更でデータは変更しません"
        Me.Label14.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 81)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(185, 22)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "　但しチェッカで設定した「単重」は、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　定量に切り替えた場合、保証されません"
        Me.Label13.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 56)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(154, 11)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "定量とチェッカはデータを共有します"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(9, 25)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(146, 22)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "　機能を変更しても品種データの" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　クリアは行いません"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 14)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(94, 11)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "機能の変更について"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.Transparent
        Me.TabPage2.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(526, 324)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "品種データ"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 9
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListUnit6, 7, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListUnit5, 7, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListUnit4, 7, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListUnit3, 7, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListUnit2, 7, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxListItem6, 6, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxListItem5, 6, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxListItem4, 6, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxListItem3, 6, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxListItem2, 6, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListItem3, 5, 7)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxListFunc, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxListDp, 3, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label3, 3, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.ComboBoxListSclId, 1, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.DataGridViewList, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxListCnt, 1, 14)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListItemNo, 5, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListItemName, 5, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListItem1, 5, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListItem2, 5, 6)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListItem4, 5, 8)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListItem5, 5, 9)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListItem6, 5, 10)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxListNo, 6, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxListName, 6, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.TextBoxListItem1, 6, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListUnit1, 7, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonListRead, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonListWrite, 6, 12)
        Me.TableLayoutPanel2.Controls.Add(Me.ButtonListDel, 7, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.LabelListUnitName, 7, 4)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 15
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 5.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(520, 318)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'LabelListUnit6
        '
        Me.LabelListUnit6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelListUnit6.AutoSize = True
        Me.LabelListUnit6.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListUnit6.Location = New System.Drawing.Point(473, 244)
        Me.LabelListUnit6.Name = "LabelListUnit6"
        Me.LabelListUnit6.Size = New System.Drawing.Size(17, 11)
        Me.LabelListUnit6.TabIndex = 29
        Me.LabelListUnit6.Text = "kg"
        '
        'LabelListUnit5
        '
        Me.LabelListUnit5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelListUnit5.AutoSize = True
        Me.LabelListUnit5.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListUnit5.Location = New System.Drawing.Point(473, 220)
        Me.LabelListUnit5.Name = "LabelListUnit5"
        Me.LabelListUnit5.Size = New System.Drawing.Size(17, 11)
        Me.LabelListUnit5.TabIndex = 28
        Me.LabelListUnit5.Text = "kg"
        '
        'LabelListUnit4
        '
        Me.LabelListUnit4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelListUnit4.AutoSize = True
        Me.LabelListUnit4.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListUnit4.Location = New System.Drawing.Point(473, 196)
        Me.LabelListUnit4.Name = "LabelListUnit4"
        Me.LabelListUnit4.Size = New System.Drawing.Size(17, 11)
        Me.LabelListUnit4.TabIndex = 27
        Me.LabelListUnit4.Text = "kg"
        '
        'LabelListUnit3
        '
        Me.LabelListUnit3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelListUnit3.AutoSize = True
        Me.LabelListUnit3.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListUnit3.Location = New System.Drawing.Point(473, 172)
        Me.LabelListUnit3.Name = "LabelListUnit3"
        Me.LabelListUnit3.Size = New System.Drawing.Size(17, 11)
        Me.LabelListUnit3.TabIndex = 26
        Me.LabelListUnit3.Text = "kg"
        '
        'LabelListUnit2
        '
        Me.LabelListUnit2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelListUnit2.AutoSize = True
        Me.LabelListUnit2.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListUnit2.Location = New System.Drawing.Point(473, 148)
        Me.LabelListUnit2.Name = "LabelListUnit2"
        Me.LabelListUnit2.Size = New System.Drawing.Size(17, 11)
        Me.LabelListUnit2.TabIndex = 25
        Me.LabelListUnit2.Text = "kg"
        '
        'TextBoxListItem6
        '
        Me.TextBoxListItem6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxListItem6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxListItem6.Location = New System.Drawing.Point(393, 234)
        Me.TextBoxListItem6.Name = "TextBoxListItem6"
        Me.TextBoxListItem6.Size = New System.Drawing.Size(74, 19)
        Me.TextBoxListItem6.TabIndex = 7
        Me.TextBoxListItem6.Text = "0.00"
        Me.TextBoxListItem6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxListItem5
        '
        Me.TextBoxListItem5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxListItem5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxListItem5.Location = New System.Drawing.Point(393, 210)
        Me.TextBoxListItem5.Name = "TextBoxListItem5"
        Me.TextBoxListItem5.Size = New System.Drawing.Size(74, 19)
        Me.TextBoxListItem5.TabIndex = 6
        Me.TextBoxListItem5.Text = "0.00"
        Me.TextBoxListItem5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxListItem4
        '
        Me.TextBoxListItem4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxListItem4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxListItem4.Location = New System.Drawing.Point(393, 186)
        Me.TextBoxListItem4.Name = "TextBoxListItem4"
        Me.TextBoxListItem4.Size = New System.Drawing.Size(74, 19)
        Me.TextBoxListItem4.TabIndex = 5
        Me.TextBoxListItem4.Text = "0.00"
        Me.TextBoxListItem4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxListItem3
        '
        Me.TextBoxListItem3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxListItem3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxListItem3.Location = New System.Drawing.Point(393, 162)
        Me.TextBoxListItem3.Name = "TextBoxListItem3"
        Me.TextBoxListItem3.Size = New System.Drawing.Size(74, 19)
        Me.TextBoxListItem3.TabIndex = 4
        Me.TextBoxListItem3.Text = "0.00"
        Me.TextBoxListItem3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxListItem2
        '
        Me.TextBoxListItem2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxListItem2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxListItem2.Location = New System.Drawing.Point(393, 138)
        Me.TextBoxListItem2.Name = "TextBoxListItem2"
        Me.TextBoxListItem2.Size = New System.Drawing.Size(74, 19)
        Me.TextBoxListItem2.TabIndex = 3
        Me.TextBoxListItem2.Text = "0.00"
        Me.TextBoxListItem2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelListItem3
        '
        Me.LabelListItem3.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelListItem3.AutoSize = True
        Me.LabelListItem3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListItem3.Location = New System.Drawing.Point(352, 165)
        Me.LabelListItem3.Name = "LabelListItem3"
        Me.LabelListItem3.Size = New System.Drawing.Size(35, 12)
        Me.LabelListItem3.TabIndex = 12
        Me.LabelListItem3.Text = "項目3"
        '
        'ComboBoxListFunc
        '
        Me.ComboBoxListFunc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxListFunc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxListFunc.Enabled = False
        Me.ComboBoxListFunc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxListFunc.FormattingEnabled = True
        Me.ComboBoxListFunc.Items.AddRange(New Object() {"未使用", "定量", "チェッカ", "計数"})
        Me.ComboBoxListFunc.Location = New System.Drawing.Point(73, 33)
        Me.ComboBoxListFunc.MaxDropDownItems = 4
        Me.ComboBoxListFunc.MaxLength = 1
        Me.ComboBoxListFunc.Name = "ComboBoxListFunc"
        Me.ComboBoxListFunc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxListFunc.Size = New System.Drawing.Size(79, 20)
        Me.ComboBoxListFunc.TabIndex = 5
        Me.ComboBoxListFunc.TabStop = False
        '
        'ComboBoxListDp
        '
        Me.ComboBoxListDp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxListDp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxListDp.Enabled = False
        Me.ComboBoxListDp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxListDp.FormattingEnabled = True
        Me.ComboBoxListDp.Items.AddRange(New Object() {"0", "1", "2", "3"})
        Me.ComboBoxListDp.Location = New System.Drawing.Point(158, 33)
        Me.ComboBoxListDp.MaxDropDownItems = 4
        Me.ComboBoxListDp.MaxLength = 1
        Me.ComboBoxListDp.Name = "ComboBoxListDp"
        Me.ComboBoxListDp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxListDp.Size = New System.Drawing.Size(59, 20)
        Me.ComboBoxListDp.TabIndex = 4
        Me.ComboBoxListDp.TabStop = False
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(44, 12)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "はかりID"
        '
        'Label2
        '
        Me.Label2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(98, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "機能"
        '
        'Label3
        '
        Me.Label3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(167, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 12)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "小数点"
        '
        'ComboBoxListSclId
        '
        Me.ComboBoxListSclId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxListSclId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxListSclId.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxListSclId.FormattingEnabled = True
        Me.ComboBoxListSclId.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBoxListSclId.Location = New System.Drawing.Point(13, 33)
        Me.ComboBoxListSclId.MaxDropDownItems = 10
        Me.ComboBoxListSclId.MaxLength = 1
        Me.ComboBoxListSclId.Name = "ComboBoxListSclId"
        Me.ComboBoxListSclId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxListSclId.Size = New System.Drawing.Size(54, 20)
        Me.ComboBoxListSclId.TabIndex = 3
        Me.ComboBoxListSclId.TabStop = False
        '
        'DataGridViewList
        '
        Me.DataGridViewList.AllowUserToAddRows = False
        Me.DataGridViewList.AllowUserToDeleteRows = False
        Me.DataGridViewList.AllowUserToResizeColumns = False
        Me.DataGridViewList.AllowUserToResizeRows = False
        Me.DataGridViewList.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel2.SetColumnSpan(Me.DataGridViewList, 4)
        Me.DataGridViewList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewList.Location = New System.Drawing.Point(13, 66)
        Me.DataGridViewList.Name = "DataGridViewList"
        Me.DataGridViewList.ReadOnly = True
        Me.DataGridViewList.RowHeadersVisible = False
        Me.TableLayoutPanel2.SetRowSpan(Me.DataGridViewList, 11)
        Me.DataGridViewList.RowTemplate.Height = 21
        Me.DataGridViewList.Size = New System.Drawing.Size(294, 225)
        Me.DataGridViewList.TabIndex = 6
        Me.DataGridViewList.TabStop = False
        '
        'TextBoxListCnt
        '
        Me.TextBoxListCnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxListCnt.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxListCnt.Location = New System.Drawing.Point(13, 297)
        Me.TextBoxListCnt.Name = "TextBoxListCnt"
        Me.TextBoxListCnt.ReadOnly = True
        Me.TextBoxListCnt.Size = New System.Drawing.Size(54, 19)
        Me.TextBoxListCnt.TabIndex = 7
        Me.TextBoxListCnt.TabStop = False
        Me.TextBoxListCnt.Text = "0"
        Me.TextBoxListCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelListItemNo
        '
        Me.LabelListItemNo.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelListItemNo.AutoSize = True
        Me.LabelListItemNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListItemNo.Location = New System.Drawing.Point(358, 69)
        Me.LabelListItemNo.Name = "LabelListItemNo"
        Me.LabelListItemNo.Size = New System.Drawing.Size(29, 12)
        Me.LabelListItemNo.TabIndex = 8
        Me.LabelListItemNo.Text = "品番"
        '
        'LabelListItemName
        '
        Me.LabelListItemName.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelListItemName.AutoSize = True
        Me.LabelListItemName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListItemName.Location = New System.Drawing.Point(358, 93)
        Me.LabelListItemName.Name = "LabelListItemName"
        Me.LabelListItemName.Size = New System.Drawing.Size(29, 12)
        Me.LabelListItemName.TabIndex = 9
        Me.LabelListItemName.Text = "品名"
        '
        'LabelListItem1
        '
        Me.LabelListItem1.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelListItem1.AutoSize = True
        Me.LabelListItem1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListItem1.Location = New System.Drawing.Point(352, 117)
        Me.LabelListItem1.Name = "LabelListItem1"
        Me.LabelListItem1.Size = New System.Drawing.Size(35, 12)
        Me.LabelListItem1.TabIndex = 10
        Me.LabelListItem1.Text = "項目1"
        '
        'LabelListItem2
        '
        Me.LabelListItem2.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelListItem2.AutoSize = True
        Me.LabelListItem2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListItem2.Location = New System.Drawing.Point(352, 141)
        Me.LabelListItem2.Name = "LabelListItem2"
        Me.LabelListItem2.Size = New System.Drawing.Size(35, 12)
        Me.LabelListItem2.TabIndex = 11
        Me.LabelListItem2.Text = "項目2"
        '
        'LabelListItem4
        '
        Me.LabelListItem4.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelListItem4.AutoSize = True
        Me.LabelListItem4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListItem4.Location = New System.Drawing.Point(352, 189)
        Me.LabelListItem4.Name = "LabelListItem4"
        Me.LabelListItem4.Size = New System.Drawing.Size(35, 12)
        Me.LabelListItem4.TabIndex = 13
        Me.LabelListItem4.Text = "項目4"
        '
        'LabelListItem5
        '
        Me.LabelListItem5.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelListItem5.AutoSize = True
        Me.LabelListItem5.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListItem5.Location = New System.Drawing.Point(352, 213)
        Me.LabelListItem5.Name = "LabelListItem5"
        Me.LabelListItem5.Size = New System.Drawing.Size(35, 12)
        Me.LabelListItem5.TabIndex = 14
        Me.LabelListItem5.Text = "項目5"
        '
        'LabelListItem6
        '
        Me.LabelListItem6.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LabelListItem6.AutoSize = True
        Me.LabelListItem6.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListItem6.Location = New System.Drawing.Point(352, 237)
        Me.LabelListItem6.Name = "LabelListItem6"
        Me.LabelListItem6.Size = New System.Drawing.Size(35, 12)
        Me.LabelListItem6.TabIndex = 15
        Me.LabelListItem6.Text = "項目6"
        '
        'TextBoxListNo
        '
        Me.TextBoxListNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxListNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxListNo.Location = New System.Drawing.Point(393, 66)
        Me.TextBoxListNo.Name = "TextBoxListNo"
        Me.TextBoxListNo.Size = New System.Drawing.Size(74, 19)
        Me.TextBoxListNo.TabIndex = 0
        Me.TextBoxListNo.Text = "0"
        Me.TextBoxListNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TextBoxListName
        '
        Me.TextBoxListName.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxListName.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxListName.Location = New System.Drawing.Point(393, 90)
        Me.TextBoxListName.Name = "TextBoxListName"
        Me.TextBoxListName.Size = New System.Drawing.Size(74, 19)
        Me.TextBoxListName.TabIndex = 1
        Me.TextBoxListName.Text = "ABCD5678"
        '
        'TextBoxListItem1
        '
        Me.TextBoxListItem1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxListItem1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxListItem1.Location = New System.Drawing.Point(393, 114)
        Me.TextBoxListItem1.Name = "TextBoxListItem1"
        Me.TextBoxListItem1.Size = New System.Drawing.Size(74, 19)
        Me.TextBoxListItem1.TabIndex = 2
        Me.TextBoxListItem1.Text = "0.00"
        Me.TextBoxListItem1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabelListUnit1
        '
        Me.LabelListUnit1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelListUnit1.AutoSize = True
        Me.LabelListUnit1.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListUnit1.Location = New System.Drawing.Point(473, 124)
        Me.LabelListUnit1.Name = "LabelListUnit1"
        Me.LabelListUnit1.Size = New System.Drawing.Size(17, 11)
        Me.LabelListUnit1.TabIndex = 24
        Me.LabelListUnit1.Text = "kg"
        '
        'ButtonListRead
        '
        Me.ButtonListRead.Location = New System.Drawing.Point(393, 33)
        Me.ButtonListRead.Name = "ButtonListRead"
        Me.ButtonListRead.Size = New System.Drawing.Size(74, 22)
        Me.ButtonListRead.TabIndex = 30
        Me.ButtonListRead.TabStop = False
        Me.ButtonListRead.Text = "読み出し"
        Me.ButtonListRead.UseVisualStyleBackColor = True
        '
        'ButtonListWrite
        '
        Me.ButtonListWrite.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonListWrite.Location = New System.Drawing.Point(393, 263)
        Me.ButtonListWrite.Name = "ButtonListWrite"
        Me.ButtonListWrite.Size = New System.Drawing.Size(74, 22)
        Me.ButtonListWrite.TabIndex = 8
        Me.ButtonListWrite.Text = "登録"
        Me.ButtonListWrite.UseVisualStyleBackColor = True
        '
        'ButtonListDel
        '
        Me.ButtonListDel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonListDel.Location = New System.Drawing.Point(473, 33)
        Me.ButtonListDel.Name = "ButtonListDel"
        Me.ButtonListDel.Size = New System.Drawing.Size(34, 22)
        Me.ButtonListDel.TabIndex = 31
        Me.ButtonListDel.TabStop = False
        Me.ButtonListDel.Text = "削"
        Me.ButtonListDel.UseVisualStyleBackColor = True
        '
        'LabelListUnitName
        '
        Me.LabelListUnitName.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabelListUnitName.AutoSize = True
        Me.LabelListUnitName.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelListUnitName.Location = New System.Drawing.Point(473, 100)
        Me.LabelListUnitName.Name = "LabelListUnitName"
        Me.LabelListUnitName.Size = New System.Drawing.Size(33, 11)
        Me.LabelListUnitName.TabIndex = 32
        Me.LabelListUnitName.Text = "(半角)"
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.Transparent
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(526, 324)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "全体操作"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 8
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonClrCpyLogClr, 6, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxClrCpyLog, 1, 8)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonTargCopy, 5, 4)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxCpyCnt, 4, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxCpyDp, 3, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxCpyFunc, 2, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxCpySclId, 1, 7)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxTargCnt, 4, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxTargDp, 3, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.TextBoxTargFunc, 2, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.ComboBoxTargSclId, 1, 2)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelCpyCnt, 4, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelCPyDp, 3, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelCpyFunc, 2, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelCpySclId, 1, 6)
        Me.TableLayoutPanel3.Controls.Add(Me.Label16, 4, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label9, 3, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label8, 2, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.Label7, 1, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.GroupBox2, 1, 3)
        Me.TableLayoutPanel3.Controls.Add(Me.LabelCpyTo, 1, 5)
        Me.TableLayoutPanel3.Controls.Add(Me.ButtonTargClr, 5, 3)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 9
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(520, 318)
        Me.TableLayoutPanel3.TabIndex = 0
        '
        'ButtonClrCpyLogClr
        '
        Me.ButtonClrCpyLogClr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClrCpyLogClr.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonClrCpyLogClr.Location = New System.Drawing.Point(452, 169)
        Me.ButtonClrCpyLogClr.Name = "ButtonClrCpyLogClr"
        Me.ButtonClrCpyLogClr.Size = New System.Drawing.Size(55, 18)
        Me.ButtonClrCpyLogClr.TabIndex = 22
        Me.ButtonClrCpyLogClr.Text = "ログ消去"
        Me.ButtonClrCpyLogClr.UseVisualStyleBackColor = True
        '
        'TextBoxClrCpyLog
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.TextBoxClrCpyLog, 6)
        Me.TextBoxClrCpyLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxClrCpyLog.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxClrCpyLog.Location = New System.Drawing.Point(13, 193)
        Me.TextBoxClrCpyLog.Multiline = True
        Me.TextBoxClrCpyLog.Name = "TextBoxClrCpyLog"
        Me.TextBoxClrCpyLog.ReadOnly = True
        Me.TextBoxClrCpyLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxClrCpyLog.Size = New System.Drawing.Size(494, 122)
        Me.TextBoxClrCpyLog.TabIndex = 21
        '
        'ButtonTargCopy
        '
        Me.ButtonTargCopy.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonTargCopy.Enabled = False
        Me.ButtonTargCopy.Location = New System.Drawing.Point(288, 93)
        Me.ButtonTargCopy.Name = "ButtonTargCopy"
        Me.ButtonTargCopy.Size = New System.Drawing.Size(54, 26)
        Me.ButtonTargCopy.TabIndex = 20
        Me.ButtonTargCopy.Text = "コピー"
        Me.ButtonTargCopy.UseVisualStyleBackColor = True
        '
        'TextBoxCpyCnt
        '
        Me.TextBoxCpyCnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxCpyCnt.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxCpyCnt.Location = New System.Drawing.Point(223, 165)
        Me.TextBoxCpyCnt.Name = "TextBoxCpyCnt"
        Me.TextBoxCpyCnt.ReadOnly = True
        Me.TextBoxCpyCnt.Size = New System.Drawing.Size(59, 19)
        Me.TextBoxCpyCnt.TabIndex = 18
        Me.TextBoxCpyCnt.TabStop = False
        Me.TextBoxCpyCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBoxCpyCnt.Visible = False
        '
        'TextBoxCpyDp
        '
        Me.TextBoxCpyDp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxCpyDp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxCpyDp.Location = New System.Drawing.Point(158, 165)
        Me.TextBoxCpyDp.Name = "TextBoxCpyDp"
        Me.TextBoxCpyDp.ReadOnly = True
        Me.TextBoxCpyDp.Size = New System.Drawing.Size(59, 19)
        Me.TextBoxCpyDp.TabIndex = 17
        Me.TextBoxCpyDp.TabStop = False
        Me.TextBoxCpyDp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBoxCpyDp.Visible = False
        '
        'TextBoxCpyFunc
        '
        Me.TextBoxCpyFunc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxCpyFunc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxCpyFunc.Location = New System.Drawing.Point(73, 165)
        Me.TextBoxCpyFunc.Name = "TextBoxCpyFunc"
        Me.TextBoxCpyFunc.ReadOnly = True
        Me.TextBoxCpyFunc.Size = New System.Drawing.Size(79, 19)
        Me.TextBoxCpyFunc.TabIndex = 16
        Me.TextBoxCpyFunc.TabStop = False
        Me.TextBoxCpyFunc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.TextBoxCpyFunc.Visible = False
        '
        'ComboBoxCpySclId
        '
        Me.ComboBoxCpySclId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxCpySclId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCpySclId.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxCpySclId.FormattingEnabled = True
        Me.ComboBoxCpySclId.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBoxCpySclId.Location = New System.Drawing.Point(13, 165)
        Me.ComboBoxCpySclId.MaxDropDownItems = 10
        Me.ComboBoxCpySclId.MaxLength = 1
        Me.ComboBoxCpySclId.Name = "ComboBoxCpySclId"
        Me.ComboBoxCpySclId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxCpySclId.Size = New System.Drawing.Size(54, 20)
        Me.ComboBoxCpySclId.TabIndex = 15
        Me.ComboBoxCpySclId.TabStop = False
        Me.ComboBoxCpySclId.Visible = False
        '
        'TextBoxTargCnt
        '
        Me.TextBoxTargCnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxTargCnt.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxTargCnt.Location = New System.Drawing.Point(223, 33)
        Me.TextBoxTargCnt.Name = "TextBoxTargCnt"
        Me.TextBoxTargCnt.ReadOnly = True
        Me.TextBoxTargCnt.Size = New System.Drawing.Size(59, 19)
        Me.TextBoxTargCnt.TabIndex = 14
        Me.TextBoxTargCnt.TabStop = False
        Me.TextBoxTargCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxTargDp
        '
        Me.TextBoxTargDp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxTargDp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxTargDp.Location = New System.Drawing.Point(158, 33)
        Me.TextBoxTargDp.Name = "TextBoxTargDp"
        Me.TextBoxTargDp.ReadOnly = True
        Me.TextBoxTargDp.Size = New System.Drawing.Size(59, 19)
        Me.TextBoxTargDp.TabIndex = 13
        Me.TextBoxTargDp.TabStop = False
        Me.TextBoxTargDp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxTargFunc
        '
        Me.TextBoxTargFunc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxTargFunc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxTargFunc.Location = New System.Drawing.Point(73, 33)
        Me.TextBoxTargFunc.Name = "TextBoxTargFunc"
        Me.TextBoxTargFunc.ReadOnly = True
        Me.TextBoxTargFunc.Size = New System.Drawing.Size(79, 19)
        Me.TextBoxTargFunc.TabIndex = 12
        Me.TextBoxTargFunc.TabStop = False
        Me.TextBoxTargFunc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBoxTargSclId
        '
        Me.ComboBoxTargSclId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxTargSclId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTargSclId.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxTargSclId.FormattingEnabled = True
        Me.ComboBoxTargSclId.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBoxTargSclId.Location = New System.Drawing.Point(13, 33)
        Me.ComboBoxTargSclId.MaxDropDownItems = 10
        Me.ComboBoxTargSclId.MaxLength = 1
        Me.ComboBoxTargSclId.Name = "ComboBoxTargSclId"
        Me.ComboBoxTargSclId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxTargSclId.Size = New System.Drawing.Size(54, 20)
        Me.ComboBoxTargSclId.TabIndex = 11
        Me.ComboBoxTargSclId.TabStop = False
        '
        'LabelCpyCnt
        '
        Me.LabelCpyCnt.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelCpyCnt.AutoSize = True
        Me.LabelCpyCnt.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelCpyCnt.Location = New System.Drawing.Point(226, 150)
        Me.LabelCpyCnt.Name = "LabelCpyCnt"
        Me.LabelCpyCnt.Size = New System.Drawing.Size(53, 12)
        Me.LabelCpyCnt.TabIndex = 9
        Me.LabelCpyCnt.Text = "品種件数"
        Me.LabelCpyCnt.Visible = False
        '
        'LabelCPyDp
        '
        Me.LabelCPyDp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelCPyDp.AutoSize = True
        Me.LabelCPyDp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelCPyDp.Location = New System.Drawing.Point(167, 150)
        Me.LabelCPyDp.Name = "LabelCPyDp"
        Me.LabelCPyDp.Size = New System.Drawing.Size(41, 12)
        Me.LabelCPyDp.TabIndex = 8
        Me.LabelCPyDp.Text = "小数点"
        Me.LabelCPyDp.Visible = False
        '
        'LabelCpyFunc
        '
        Me.LabelCpyFunc.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelCpyFunc.AutoSize = True
        Me.LabelCpyFunc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelCpyFunc.Location = New System.Drawing.Point(98, 150)
        Me.LabelCpyFunc.Name = "LabelCpyFunc"
        Me.LabelCpyFunc.Size = New System.Drawing.Size(29, 12)
        Me.LabelCpyFunc.TabIndex = 7
        Me.LabelCpyFunc.Text = "機能"
        Me.LabelCpyFunc.Visible = False
        '
        'LabelCpySclId
        '
        Me.LabelCpySclId.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelCpySclId.AutoSize = True
        Me.LabelCpySclId.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelCpySclId.Location = New System.Drawing.Point(18, 150)
        Me.LabelCpySclId.Name = "LabelCpySclId"
        Me.LabelCpySclId.Size = New System.Drawing.Size(44, 12)
        Me.LabelCpySclId.TabIndex = 6
        Me.LabelCpySclId.Text = "はかりID"
        Me.LabelCpySclId.Visible = False
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(226, 18)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(53, 12)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "品種件数"
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(167, 18)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 12)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "小数点"
        '
        'Label8
        '
        Me.Label8.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(98, 18)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 12)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "機能"
        '
        'Label7
        '
        Me.Label7.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(18, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(44, 12)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "はかりID"
        '
        'GroupBox2
        '
        Me.TableLayoutPanel3.SetColumnSpan(Me.GroupBox2, 4)
        Me.GroupBox2.Controls.Add(Me.RadioButtonCopy)
        Me.GroupBox2.Controls.Add(Me.RadioButtonClr)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(13, 61)
        Me.GroupBox2.Name = "GroupBox2"
        Me.TableLayoutPanel3.SetRowSpan(Me.GroupBox2, 2)
        Me.GroupBox2.Size = New System.Drawing.Size(269, 58)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "操作"
        '
        'RadioButtonCopy
        '
        Me.RadioButtonCopy.AutoSize = True
        Me.RadioButtonCopy.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonCopy.Location = New System.Drawing.Point(29, 38)
        Me.RadioButtonCopy.Name = "RadioButtonCopy"
        Me.RadioButtonCopy.Size = New System.Drawing.Size(172, 16)
        Me.RadioButtonCopy.TabIndex = 1
        Me.RadioButtonCopy.Text = "はかり設定と品種データのコピー"
        Me.RadioButtonCopy.UseVisualStyleBackColor = True
        '
        'RadioButtonClr
        '
        Me.RadioButtonClr.AutoSize = True
        Me.RadioButtonClr.Checked = True
        Me.RadioButtonClr.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.RadioButtonClr.Location = New System.Drawing.Point(29, 17)
        Me.RadioButtonClr.Name = "RadioButtonClr"
        Me.RadioButtonClr.Size = New System.Drawing.Size(109, 16)
        Me.RadioButtonClr.TabIndex = 0
        Me.RadioButtonClr.TabStop = True
        Me.RadioButtonClr.Text = "品種データの消去"
        Me.RadioButtonClr.UseVisualStyleBackColor = True
        '
        'LabelCpyTo
        '
        Me.LabelCpyTo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelCpyTo.AutoSize = True
        Me.LabelCpyTo.Location = New System.Drawing.Point(18, 130)
        Me.LabelCpyTo.Name = "LabelCpyTo"
        Me.LabelCpyTo.Size = New System.Drawing.Size(44, 12)
        Me.LabelCpyTo.TabIndex = 10
        Me.LabelCpyTo.Text = "コピー先"
        Me.LabelCpyTo.Visible = False
        '
        'ButtonTargClr
        '
        Me.ButtonTargClr.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonTargClr.Enabled = False
        Me.ButtonTargClr.Location = New System.Drawing.Point(288, 61)
        Me.ButtonTargClr.Name = "ButtonTargClr"
        Me.ButtonTargClr.Size = New System.Drawing.Size(54, 26)
        Me.ButtonTargClr.TabIndex = 19
        Me.ButtonTargClr.Text = "消去"
        Me.ButtonTargClr.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.BackColor = System.Drawing.Color.Transparent
        Me.TabPage4.Controls.Add(Me.TableLayoutPanel4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(526, 324)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "ＰＣ → ロガー"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel4
        '
        Me.TableLayoutPanel4.ColumnCount = 7
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 85.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxSendNo, 4, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.ComboBoxSendSclId, 1, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.Label21, 4, 3)
        Me.TableLayoutPanel4.Controls.Add(Me.Label20, 4, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label19, 3, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label18, 2, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.Label17, 1, 1)
        Me.TableLayoutPanel4.Controls.Add(Me.CheckBoxSendSpc, 5, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonPluSend, 2, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxSendLog, 1, 5)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxSendFunc, 2, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxSendDp, 3, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.TextBoxSendMax, 4, 2)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonSendLogClr, 5, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.ButtonSendCan, 3, 4)
        Me.TableLayoutPanel4.Controls.Add(Me.CheckBoxSendAllScl, 1, 3)
        Me.TableLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel4.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        Me.TableLayoutPanel4.RowCount = 7
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 32.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel4.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel4.Size = New System.Drawing.Size(520, 318)
        Me.TableLayoutPanel4.TabIndex = 0
        '
        'TextBoxSendNo
        '
        Me.TextBoxSendNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxSendNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxSendNo.Location = New System.Drawing.Point(223, 85)
        Me.TextBoxSendNo.Name = "TextBoxSendNo"
        Me.TextBoxSendNo.ReadOnly = True
        Me.TextBoxSendNo.Size = New System.Drawing.Size(59, 19)
        Me.TextBoxSendNo.TabIndex = 14
        Me.TextBoxSendNo.TabStop = False
        Me.TextBoxSendNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBoxSendSclId
        '
        Me.ComboBoxSendSclId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxSendSclId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxSendSclId.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxSendSclId.FormattingEnabled = True
        Me.ComboBoxSendSclId.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBoxSendSclId.Location = New System.Drawing.Point(13, 33)
        Me.ComboBoxSendSclId.MaxDropDownItems = 10
        Me.ComboBoxSendSclId.MaxLength = 1
        Me.ComboBoxSendSclId.Name = "ComboBoxSendSclId"
        Me.ComboBoxSendSclId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxSendSclId.Size = New System.Drawing.Size(54, 20)
        Me.ComboBoxSendSclId.TabIndex = 10
        Me.ComboBoxSendSclId.TabStop = False
        '
        'Label21
        '
        Me.Label21.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.Location = New System.Drawing.Point(238, 70)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(29, 12)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "品番"
        '
        'Label20
        '
        Me.Label20.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.Location = New System.Drawing.Point(238, 18)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 12)
        Me.Label20.TabIndex = 5
        Me.Label20.Text = "件数"
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.Location = New System.Drawing.Point(167, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(41, 12)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "小数点"
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.Location = New System.Drawing.Point(98, 18)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(29, 12)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "機能"
        '
        'Label17
        '
        Me.Label17.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.Location = New System.Drawing.Point(18, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 12)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "はかりID"
        '
        'CheckBoxSendSpc
        '
        Me.CheckBoxSendSpc.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.CheckBoxSendSpc.AutoSize = True
        Me.CheckBoxSendSpc.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxSendSpc.Location = New System.Drawing.Point(288, 36)
        Me.CheckBoxSendSpc.Name = "CheckBoxSendSpc"
        Me.CheckBoxSendSpc.Size = New System.Drawing.Size(130, 15)
        Me.CheckBoxSendSpc.TabIndex = 6
        Me.CheckBoxSendSpc.Text = "未登録データも送信する"
        Me.CheckBoxSendSpc.UseVisualStyleBackColor = True
        '
        'ButtonPluSend
        '
        Me.ButtonPluSend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonPluSend.Enabled = False
        Me.ButtonPluSend.Location = New System.Drawing.Point(73, 85)
        Me.ButtonPluSend.Name = "ButtonPluSend"
        Me.ButtonPluSend.Size = New System.Drawing.Size(79, 26)
        Me.ButtonPluSend.TabIndex = 7
        Me.ButtonPluSend.Text = "送信"
        Me.ButtonPluSend.UseVisualStyleBackColor = True
        '
        'TextBoxSendLog
        '
        Me.TableLayoutPanel4.SetColumnSpan(Me.TextBoxSendLog, 5)
        Me.TextBoxSendLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxSendLog.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxSendLog.Location = New System.Drawing.Point(13, 117)
        Me.TextBoxSendLog.Multiline = True
        Me.TextBoxSendLog.Name = "TextBoxSendLog"
        Me.TextBoxSendLog.ReadOnly = True
        Me.TextBoxSendLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBoxSendLog.Size = New System.Drawing.Size(494, 188)
        Me.TextBoxSendLog.TabIndex = 9
        '
        'TextBoxSendFunc
        '
        Me.TextBoxSendFunc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxSendFunc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxSendFunc.Location = New System.Drawing.Point(73, 33)
        Me.TextBoxSendFunc.Name = "TextBoxSendFunc"
        Me.TextBoxSendFunc.ReadOnly = True
        Me.TextBoxSendFunc.Size = New System.Drawing.Size(79, 19)
        Me.TextBoxSendFunc.TabIndex = 11
        Me.TextBoxSendFunc.TabStop = False
        Me.TextBoxSendFunc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSendDp
        '
        Me.TextBoxSendDp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxSendDp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxSendDp.Location = New System.Drawing.Point(158, 33)
        Me.TextBoxSendDp.Name = "TextBoxSendDp"
        Me.TextBoxSendDp.ReadOnly = True
        Me.TextBoxSendDp.Size = New System.Drawing.Size(59, 19)
        Me.TextBoxSendDp.TabIndex = 12
        Me.TextBoxSendDp.TabStop = False
        Me.TextBoxSendDp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxSendMax
        '
        Me.TextBoxSendMax.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxSendMax.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxSendMax.Location = New System.Drawing.Point(223, 33)
        Me.TextBoxSendMax.Name = "TextBoxSendMax"
        Me.TextBoxSendMax.ReadOnly = True
        Me.TextBoxSendMax.Size = New System.Drawing.Size(59, 19)
        Me.TextBoxSendMax.TabIndex = 13
        Me.TextBoxSendMax.TabStop = False
        Me.TextBoxSendMax.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ButtonSendLogClr
        '
        Me.ButtonSendLogClr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonSendLogClr.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ButtonSendLogClr.Location = New System.Drawing.Point(452, 85)
        Me.ButtonSendLogClr.Name = "ButtonSendLogClr"
        Me.ButtonSendLogClr.Size = New System.Drawing.Size(55, 26)
        Me.ButtonSendLogClr.TabIndex = 15
        Me.ButtonSendLogClr.Text = "ログ消去"
        Me.ButtonSendLogClr.UseVisualStyleBackColor = True
        '
        'ButtonSendCan
        '
        Me.ButtonSendCan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonSendCan.Enabled = False
        Me.ButtonSendCan.Location = New System.Drawing.Point(158, 85)
        Me.ButtonSendCan.Name = "ButtonSendCan"
        Me.ButtonSendCan.Size = New System.Drawing.Size(59, 26)
        Me.ButtonSendCan.TabIndex = 16
        Me.ButtonSendCan.Text = "中止"
        Me.ButtonSendCan.UseVisualStyleBackColor = True
        '
        'CheckBoxSendAllScl
        '
        Me.CheckBoxSendAllScl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxSendAllScl.AutoSize = True
        Me.TableLayoutPanel4.SetColumnSpan(Me.CheckBoxSendAllScl, 2)
        Me.CheckBoxSendAllScl.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxSendAllScl.Location = New System.Drawing.Point(13, 64)
        Me.CheckBoxSendAllScl.Name = "CheckBoxSendAllScl"
        Me.CheckBoxSendAllScl.Size = New System.Drawing.Size(60, 15)
        Me.CheckBoxSendAllScl.TabIndex = 17
        Me.CheckBoxSendAllScl.Text = "全はかり"
        Me.CheckBoxSendAllScl.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Transparent
        Me.TabPage5.Controls.Add(Me.TableLayoutPanel5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(526, 324)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "ロガー → ＰＣ"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel5
        '
        Me.TableLayoutPanel5.ColumnCount = 8
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 60.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 75.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 65.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxRcvNo, 5, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.CheckBoxRcvAllUpdate, 4, 8)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxRcvCnt, 4, 7)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxRcvDp, 4, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.TextBoxRcvFunc, 2, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.ComboBoxRcvSclId, 1, 3)
        Me.TableLayoutPanel5.Controls.Add(Me.LabelRcvNo, 5, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.Label24, 4, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.Label23, 2, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.Label22, 1, 2)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonRcvStart, 1, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonRcvEnd, 4, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.CheckBoxRcvStartClr, 6, 1)
        Me.TableLayoutPanel5.Controls.Add(Me.DataGridViewRcv, 4, 5)
        Me.TableLayoutPanel5.Controls.Add(Me.CheckBoxRcvDel, 6, 7)
        Me.TableLayoutPanel5.Controls.Add(Me.ButtonRcvUpdate, 5, 7)
        Me.TableLayoutPanel5.Controls.Add(Me.DataGridViewRcvScl, 1, 5)
        Me.TableLayoutPanel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel5.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel5.Name = "TableLayoutPanel5"
        Me.TableLayoutPanel5.RowCount = 9
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 8.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 3.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 28.0!))
        Me.TableLayoutPanel5.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel5.Size = New System.Drawing.Size(520, 318)
        Me.TableLayoutPanel5.TabIndex = 0
        '
        'TextBoxRcvNo
        '
        Me.TextBoxRcvNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxRcvNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxRcvNo.Location = New System.Drawing.Point(223, 59)
        Me.TextBoxRcvNo.Name = "TextBoxRcvNo"
        Me.TextBoxRcvNo.ReadOnly = True
        Me.TextBoxRcvNo.Size = New System.Drawing.Size(59, 19)
        Me.TextBoxRcvNo.TabIndex = 20
        Me.TextBoxRcvNo.TabStop = False
        Me.TextBoxRcvNo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBoxRcvAllUpdate
        '
        Me.CheckBoxRcvAllUpdate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxRcvAllUpdate.AutoSize = True
        Me.TableLayoutPanel5.SetColumnSpan(Me.CheckBoxRcvAllUpdate, 3)
        Me.CheckBoxRcvAllUpdate.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxRcvAllUpdate.Location = New System.Drawing.Point(158, 301)
        Me.CheckBoxRcvAllUpdate.Name = "CheckBoxRcvAllUpdate"
        Me.CheckBoxRcvAllUpdate.Size = New System.Drawing.Size(121, 14)
        Me.CheckBoxRcvAllUpdate.TabIndex = 18
        Me.CheckBoxRcvAllUpdate.Text = "全はかりを一括で登録"
        Me.CheckBoxRcvAllUpdate.UseVisualStyleBackColor = True
        Me.CheckBoxRcvAllUpdate.Visible = False
        '
        'TextBoxRcvCnt
        '
        Me.TextBoxRcvCnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxRcvCnt.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxRcvCnt.Location = New System.Drawing.Point(158, 273)
        Me.TextBoxRcvCnt.Name = "TextBoxRcvCnt"
        Me.TextBoxRcvCnt.ReadOnly = True
        Me.TextBoxRcvCnt.Size = New System.Drawing.Size(59, 19)
        Me.TextBoxRcvCnt.TabIndex = 14
        Me.TextBoxRcvCnt.TabStop = False
        Me.TextBoxRcvCnt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxRcvDp
        '
        Me.TextBoxRcvDp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxRcvDp.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxRcvDp.Location = New System.Drawing.Point(158, 59)
        Me.TextBoxRcvDp.Name = "TextBoxRcvDp"
        Me.TextBoxRcvDp.ReadOnly = True
        Me.TextBoxRcvDp.Size = New System.Drawing.Size(59, 19)
        Me.TextBoxRcvDp.TabIndex = 13
        Me.TextBoxRcvDp.TabStop = False
        Me.TextBoxRcvDp.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TextBoxRcvFunc
        '
        Me.TextBoxRcvFunc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBoxRcvFunc.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TextBoxRcvFunc.Location = New System.Drawing.Point(73, 59)
        Me.TextBoxRcvFunc.Name = "TextBoxRcvFunc"
        Me.TextBoxRcvFunc.ReadOnly = True
        Me.TextBoxRcvFunc.Size = New System.Drawing.Size(69, 19)
        Me.TextBoxRcvFunc.TabIndex = 12
        Me.TextBoxRcvFunc.TabStop = False
        Me.TextBoxRcvFunc.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ComboBoxRcvSclId
        '
        Me.ComboBoxRcvSclId.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ComboBoxRcvSclId.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxRcvSclId.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ComboBoxRcvSclId.FormattingEnabled = True
        Me.ComboBoxRcvSclId.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"})
        Me.ComboBoxRcvSclId.Location = New System.Drawing.Point(13, 59)
        Me.ComboBoxRcvSclId.MaxDropDownItems = 10
        Me.ComboBoxRcvSclId.MaxLength = 1
        Me.ComboBoxRcvSclId.Name = "ComboBoxRcvSclId"
        Me.ComboBoxRcvSclId.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ComboBoxRcvSclId.Size = New System.Drawing.Size(54, 20)
        Me.ComboBoxRcvSclId.TabIndex = 11
        Me.ComboBoxRcvSclId.TabStop = False
        '
        'LabelRcvNo
        '
        Me.LabelRcvNo.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LabelRcvNo.AutoSize = True
        Me.LabelRcvNo.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.LabelRcvNo.Location = New System.Drawing.Point(238, 44)
        Me.LabelRcvNo.Name = "LabelRcvNo"
        Me.LabelRcvNo.Size = New System.Drawing.Size(29, 12)
        Me.LabelRcvNo.TabIndex = 6
        Me.LabelRcvNo.Text = "品番"
        Me.LabelRcvNo.Visible = False
        '
        'Label24
        '
        Me.Label24.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.Location = New System.Drawing.Point(167, 44)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(41, 12)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "小数点"
        '
        'Label23
        '
        Me.Label23.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.Location = New System.Drawing.Point(93, 44)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(29, 12)
        Me.Label23.TabIndex = 4
        Me.Label23.Text = "機能"
        '
        'Label22
        '
        Me.Label22.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.Location = New System.Drawing.Point(18, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(44, 12)
        Me.Label22.TabIndex = 3
        Me.Label22.Text = "はかりID"
        '
        'ButtonRcvStart
        '
        Me.TableLayoutPanel5.SetColumnSpan(Me.ButtonRcvStart, 2)
        Me.ButtonRcvStart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonRcvStart.Location = New System.Drawing.Point(13, 11)
        Me.ButtonRcvStart.Name = "ButtonRcvStart"
        Me.ButtonRcvStart.Size = New System.Drawing.Size(129, 22)
        Me.ButtonRcvStart.TabIndex = 0
        Me.ButtonRcvStart.Text = "受信待ち受け開始"
        Me.ButtonRcvStart.UseVisualStyleBackColor = True
        '
        'ButtonRcvEnd
        '
        Me.ButtonRcvEnd.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonRcvEnd.Enabled = False
        Me.ButtonRcvEnd.Location = New System.Drawing.Point(158, 11)
        Me.ButtonRcvEnd.Name = "ButtonRcvEnd"
        Me.ButtonRcvEnd.Size = New System.Drawing.Size(59, 22)
        Me.ButtonRcvEnd.TabIndex = 1
        Me.ButtonRcvEnd.Text = "終了"
        Me.ButtonRcvEnd.UseVisualStyleBackColor = True
        '
        'CheckBoxRcvStartClr
        '
        Me.CheckBoxRcvStartClr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxRcvStartClr.AutoSize = True
        Me.CheckBoxRcvStartClr.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxRcvStartClr.Location = New System.Drawing.Point(288, 18)
        Me.CheckBoxRcvStartClr.Name = "CheckBoxRcvStartClr"
        Me.CheckBoxRcvStartClr.Size = New System.Drawing.Size(182, 15)
        Me.CheckBoxRcvStartClr.TabIndex = 15
        Me.CheckBoxRcvStartClr.Text = "待ち受け開始時に、一時データ消去"
        Me.CheckBoxRcvStartClr.UseVisualStyleBackColor = True
        '
        'DataGridViewRcv
        '
        Me.DataGridViewRcv.AllowUserToAddRows = False
        Me.DataGridViewRcv.AllowUserToDeleteRows = False
        Me.DataGridViewRcv.AllowUserToResizeRows = False
        Me.DataGridViewRcv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableLayoutPanel5.SetColumnSpan(Me.DataGridViewRcv, 3)
        Me.DataGridViewRcv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewRcv.Location = New System.Drawing.Point(158, 90)
        Me.DataGridViewRcv.Name = "DataGridViewRcv"
        Me.DataGridViewRcv.ReadOnly = True
        Me.DataGridViewRcv.RowHeadersVisible = False
        Me.DataGridViewRcv.RowTemplate.Height = 21
        Me.DataGridViewRcv.Size = New System.Drawing.Size(349, 174)
        Me.DataGridViewRcv.TabIndex = 16
        Me.DataGridViewRcv.TabStop = False
        '
        'CheckBoxRcvDel
        '
        Me.CheckBoxRcvDel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CheckBoxRcvDel.AutoSize = True
        Me.CheckBoxRcvDel.Checked = True
        Me.CheckBoxRcvDel.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxRcvDel.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.CheckBoxRcvDel.Location = New System.Drawing.Point(288, 280)
        Me.CheckBoxRcvDel.Name = "CheckBoxRcvDel"
        Me.CheckBoxRcvDel.Size = New System.Drawing.Size(160, 15)
        Me.CheckBoxRcvDel.TabIndex = 17
        Me.CheckBoxRcvDel.Text = "登録時、未受信レコードを削除"
        Me.CheckBoxRcvDel.UseVisualStyleBackColor = True
        '
        'ButtonRcvUpdate
        '
        Me.ButtonRcvUpdate.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ButtonRcvUpdate.Enabled = False
        Me.ButtonRcvUpdate.Location = New System.Drawing.Point(223, 273)
        Me.ButtonRcvUpdate.Name = "ButtonRcvUpdate"
        Me.ButtonRcvUpdate.Size = New System.Drawing.Size(59, 22)
        Me.ButtonRcvUpdate.TabIndex = 19
        Me.ButtonRcvUpdate.Text = "登録"
        Me.ButtonRcvUpdate.UseVisualStyleBackColor = True
        '
        'DataGridViewRcvScl
        '
        Me.DataGridViewRcvScl.AllowUserToAddRows = False
        Me.DataGridViewRcvScl.AllowUserToDeleteRows = False
        Me.DataGridViewRcvScl.AllowUserToResizeRows = False
        Me.DataGridViewRcvScl.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.DataGridViewRcvScl.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewRcvScl.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Sid, Me.Func, Me.Cnt})
        Me.TableLayoutPanel5.SetColumnSpan(Me.DataGridViewRcvScl, 2)
        Me.DataGridViewRcvScl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewRcvScl.Location = New System.Drawing.Point(13, 90)
        Me.DataGridViewRcvScl.Name = "DataGridViewRcvScl"
        Me.DataGridViewRcvScl.ReadOnly = True
        Me.DataGridViewRcvScl.RowHeadersVisible = False
        Me.TableLayoutPanel5.SetRowSpan(Me.DataGridViewRcvScl, 4)
        Me.DataGridViewRcvScl.RowTemplate.Height = 21
        Me.DataGridViewRcvScl.Size = New System.Drawing.Size(129, 225)
        Me.DataGridViewRcvScl.TabIndex = 21
        Me.DataGridViewRcvScl.TabStop = False
        '
        'Sid
        '
        Me.Sid.HeaderText = "ID"
        Me.Sid.Name = "Sid"
        Me.Sid.ReadOnly = True
        Me.Sid.Width = 22
        '
        'Func
        '
        Me.Func.HeaderText = "機能"
        Me.Func.Name = "Func"
        Me.Func.ReadOnly = True
        Me.Func.Width = 72
        '
        'Cnt
        '
        Me.Cnt.HeaderText = "件"
        Me.Cnt.Name = "Cnt"
        Me.Cnt.ReadOnly = True
        Me.Cnt.Width = 32
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 422)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.MsgText)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(550, 460)
        Me.Name = "Form1"
        Me.Text = "YL100Ex 品種データ管理"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.DataGridViewScale, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        CType(Me.DataGridViewList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.DataGridViewRcv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridViewRcvScl, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
