' Declares the state of a Windows Forms window that combines a serial port, a Jet database and
' arrays of scale (秤) and PLU records. It holds the designer's controls, fixed-size send and
' receive byte buffers with the control characters of the line protocol, the OLE DB connection
' objects, and parallel arrays for data being edited, sent and received. These are ordinary
' private fields, so every method of the form works on one shared copy of each buffer, flag and
' array. The constructor builds the controls, and Dispose releases the designer's component
' container before handing off to the base form.
Option Strict On
Option Explicit On

Imports System
Imports System.IO.Ports
Imports System.Threading
Imports System.Text
Imports ADOX                            ' 要 Com参照＞Microsoft ADO Ext. *.* for DDL and Security 追加
Imports System.Data
Imports System.Data.OleDb


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers attach through Handles clauses. Assigning a new object to one of
    ''' these fields moves those handlers to the new instance, so replacing a control at run time
    ''' keeps its handlers wired only through that field.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 再接続ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 終了xToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabelCts As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabelDsr As System.Windows.Forms.ToolStripStatusLabel
    ''' <summary>
    ''' SerialPort raises DataReceived and ErrorReceived on a worker thread rather than the UI
    ''' thread. Handlers that touch controls or the shared buffers and flags below therefore have to
    ''' marshal to the form, for example with Invoke.
    ''' </summary>
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    ''' <summary>
    ''' A Forms timer raises Tick on the UI thread, so its handler runs between other UI events and
    ''' never overlaps them.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MsgText As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DataGridViewScale As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxListSclId As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxListFunc As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxListDp As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridViewList As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSetDp As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSetFunc As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSetSclId As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonSetOk As System.Windows.Forms.Button
    Friend WithEvents TextBoxListCnt As System.Windows.Forms.TextBox
    Friend WithEvents LabelListItemNo As System.Windows.Forms.Label
    Friend WithEvents LabelListItemName As System.Windows.Forms.Label
    Friend WithEvents LabelListItem1 As System.Windows.Forms.Label
    Friend WithEvents LabelListItem3 As System.Windows.Forms.Label
    Friend WithEvents LabelListItem2 As System.Windows.Forms.Label
    Friend WithEvents LabelListItem4 As System.Windows.Forms.Label
    Friend WithEvents LabelListItem5 As System.Windows.Forms.Label
    Friend WithEvents LabelListItem6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxListNo As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxListName As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxListItem6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxListItem5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxListItem4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxListItem3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxListItem2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxListItem1 As System.Windows.Forms.TextBox
    Friend WithEvents LabelListUnit1 As System.Windows.Forms.Label
    Friend WithEvents LabelListUnit6 As System.Windows.Forms.Label
    Friend WithEvents LabelListUnit5 As System.Windows.Forms.Label
    Friend WithEvents LabelListUnit4 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxCpySclId As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxTargCnt As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTargDp As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxTargFunc As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCpyCnt As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCpyDp As System.Windows.Forms.TextBox
    Friend WithEvents ButtonTargCopy As System.Windows.Forms.Button
    Friend WithEvents ButtonTargClr As System.Windows.Forms.Button
    Friend WithEvents TextBoxClrCpyLog As System.Windows.Forms.TextBox
    Friend WithEvents ButtonClrCpyLogClr As System.Windows.Forms.Button
    Friend WithEvents バージョンToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewRcvScl As System.Windows.Forms.DataGridView
    Friend WithEvents Sid As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Func As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Cnt As System.Windows.Forms.DataGridViewTextBoxColumn

    '****************************************************************************
    ' 定数定義
    '****************************************************************************
    Public Const strVersion As String = "バージョン  V1.01 "

    ''' <summary> 1単位の全体情報[該当] </summary>
    Private paramData As paramClass

    ''' <summary> イメージ選択状態 </summary>
    Private DispImageBuf As String

    ''' <summary> 再初期化動作チェック　True:再初期化済み　False:通常 </summary>
    Private fAlreadyInit As Boolean = False

    '****************************************************************************
    ' 送信関連定義
    '****************************************************************************
    public const SND_BUFSIZE As Integer = 256   ' 送信バッファサイズ
    Public Const RCV_BUFSIZE As Integer = 256   ' 受信バッファサイズ
    ''' <summary>
    ''' VB array bounds are upper indices, so SND_BUFSIZE of 256 gives 257 bytes, indices 0 to 256;
    ''' the receive buffer below is sized the same way.
    ''' </summary>
    private bArySend(SND_BUFSIZE) As Byte       ' 送信バッファline(最大送信データ[128byte]に送信予定情報(コマンド,Bcc,(LF/CR)を含んだバッファ
    private bAryRcv(RCV_BUFSIZE) As Byte        ' 受信バッファ
    Private bArySendLen As Integer              ' 送信情報格納バッファ数
    Private bAryRcvLen As Integer               ' 受信情報格納バッファ数
    ''' <summary>
    ''' Shift-JIS uses one or two bytes per character, so a string's encoded byte count can exceed
    ''' its character count. Fitting text into the 256-byte buffers depends on the encoded length,
    ''' not on String.Length.
    ''' </summary>
    Private encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift-jis") ' コード種別(ＳｈｉｆｔＪｉｓ)

    Private cntAftRcv As Integer                ' 伝送中,受信カウンタ


    ''' <summary> Can送信 要求フラグ True:Can送信要求有 </summary>
    Private fSendCanReq As Boolean
    Private RcvMode As RCV_MODE                 ' 受信動作状態
    Private RcvRetry As Integer                 ' 受信リトライ数
    Private RcvBcc As Byte                      ' 受信BCC値
    ''' <summary> 受信動作中 ACK受信フラグ True:ACK受信 </summary>
    Private fRcvAck As Boolean
    ''' <summary> 受信動作中 CAN受信フラグ True:CAN受信 </summary>
    Private fRcvCan As Boolean
    ''' <summary> 送信動作中エラー発生フラグ True:エラー発生 </summary>
    Private fRcvErr As Boolean


    ''' <summary> 受信用バッファ </summary>
    Private RcvDataAry(32) As RCV_DATA


    ''' <summary>
    ''' RcvDataAry above is declared with upper bound 32, giving 33 RCV_DATA slots, indices 0 to 32.
    ''' </summary>
    Private RcvDataAryCnt As Integer


    ''' <summary> 送受信中 True:送信中, False:その他 </summary>
    Private fSending As Boolean

    '****************************************************************************
    ' DB関連
    '****************************************************************************
    Private strBasePath As String                   ' DB基本格納パス
    Private strCsvFile As String                    ' 登録csv・一覧格納ファイル
    Private strDbFile As String                     ' db完全パスファイル名
    Private db_adpt As OleDbDataAdapter
    Private db_set As DataTable
    Private db_cn As OleDbConnection
    Private db_cmd As OleDbCommand
    ''' <summary>
    ''' Joined with the data source prefix and a file path such as strDbFile, these two constants
    ''' form an OLE DB connection string. The Jet 4.0 provider exists only as a 32-bit component, so
    ''' the process must run as 32-bit to open the database.
    ''' </summary>
    Public Const strDb_provider As String = "Provider=Microsoft.Jet.OLEDB.4.0;"
    Public Const strDb_data_source As String = "Data Source="


    '****************************************************************************
    ' 単位定義
    '****************************************************************************
    ' 秤情報
    Private SclData(10) As SclInfo                  ' 秤情報
    Private SclDataEdit As SclInfo                  ' 現編集中の秤情報

    ' PLU情報１単位分
    Private PluSclData As SclInfo                   ' 送信する秤情報
    ''' <summary>
    ''' PluData, SndPluData and the second dimension of RcvPluData all have upper bound 100, which
    ''' gives 101 entries each. Keeping these bounds equal keeps one PLU index valid in all three
    ''' arrays.
    ''' </summary>
    Private PluData(100) As PluInfo                 ' 読込んだPLU情報(変更チェックする為、保存)
    Private PluDataCnt As Integer
    Private PluDataEdit As PluInfo                  ' 現編集中のPLU情報
    ''' <summary>
    ''' PluEditNo is a Byte, so it holds 0 to 255, and every PluData index from 0 to 100 fits. Under
    ''' Option Strict an Integer must be converted explicitly, and CByte of a value above 255 throws
    ''' OverflowException.
    ''' </summary>
    Private PluEditNo As Byte                       ' 変更操作中のNo


    Private fSclIdChange As Boolean                 ' True:SclID変更
    Private fEditUiChange As Boolean                ' True:編集UI値変更あり

    Private fInitUi As Boolean                      ' UI初期化中

    Private SndPluData(100) As PluInfo              ' 送信するPLUデータバッファ
    Private SndPluDataCnt As Integer                ' 送信PLU数
    Private SndSclData As SclInfo                   ' 送信秤情報
    Private RcvSclData(10) As SclInfo               ' 受信秤情報
    ''' <summary>
    ''' Indexed as (scale, entry), this array is 11 by 101, which is 1111 PluInfo slots. Its first
    ''' bound of 10 matches SclData, RcvSclData and RcvPluCnt, so a scale index that is valid for
    ''' one of them is valid for all.
    ''' </summary>
    Private RcvPluData(10, 100) As PluInfo        ' 秤数　FW数(0～)　個（受信処理中 保存用）
    Private fReceive As Boolean                     ' True:受信モードへ切り替わった
    Private RcvPluCnt(10) As Integer                ' RcvPluDataへ読込んだFW数


    '****************************************************************************
    ' 送信操作定義
    '****************************************************************************


    ' 通信制御文字
    Public Const SOH As Byte = &H1      ' スタートオブヘッダー
    ''' <summary>
    ''' These are the ASCII byte values of the control characters. Each one equals its index in
    ''' aryCtrlStr: STX &amp;H2 is entry 2, and CAN &amp;H18 (24) is entry 24.
    ''' </summary>
    Public Const STX As Byte = &H2      ' スタートオブテキスト
    Public Const ETX As Byte = &H3      ' エンドオプテキスト
    Public Const EOT As Byte = &H4      ' End of transmition
    Public Const ENQ As Byte = &H5      ' enquire
    Public Const ACK As Byte = &H6      ' アスクノリッジ
    Public Const LF As Byte = &HA       ' ラインフィードライン
    Public Const CR As Byte = &HD       ' カーソルリターンカーソル
    Public Const NAK As Byte = &H15
    Public Const CAN As Byte = &H18
    Public Const ESC As Byte = &H1B
    Public Const FS As Byte = &H1C
    Public Const RS As Byte = &H1E
    Public Const SP As Byte = &H20      ' スペース

    ' はかり機能番号(KF21:定量, KF22:チェッカ, KF23:計数)
    Public Const FN_KF21 As Byte = 1
    Public Const FN_KF22 As Byte = 2
    Public Const FN_KF23 As Byte = 3


    ''' <summary>
    ''' This table holds the names of bytes &amp;H00 to &amp;H20 in code order, 33 entries in all.
    ''' Indexing it with a byte below &amp;H21 gives that byte's mnemonic; for example, NAK &amp;H15
    ''' (21) gives "NAK". Bytes of 33 and above fall outside the table.
    ''' </summary>
    Private aryCtrlStr() As String = {"NUL", "SOH", "STX", "ETX", "EOT", "ENQ", "ACK", _
                      "BEL", "BS", "HT", "LF", "VT", "FF", "CR", "SO", _
                      "SI", "DLE", _
                      "DC1", "DC2", "DC3", "DC4", _
                      "NAK", "SYN", "ETB", "CAN", "EM", "SUB", _
                      "ESC", "FS", "GS", "RS", "US", "SP"}

    ''' <summary>
    ''' The control fields above stay Nothing until InitializeComponent runs, so any code added to
    ''' this constructor that uses them has to come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when Dispose is reached from the finalizer, where other managed
        ' objects may already be finalized. Components are therefore released only on an explicit
        ' Dispose, and the IsNot Nothing test covers a form that never created a container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the form's own resources are released even when
        ' disposing is False.
        MyBase.Dispose(disposing)
    End Sub

End Class
