Imports System.Reflection
Imports Mono.Data.Sqlite

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary> What the tests share: the program's files beside its .exe, its start, and its modal windows. </summary>
Public Module Helpers

    Public ReadOnly ExeDir As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)
    Public ReadOnly DbFile As String = Path.Combine(ExeDir, "YL100_mst.mdb")
    Public ReadOnly ConfigFile As String = Path.Combine(ExeDir, "YL100Manager2.config")

    ''' <summary> Removes the database and config file, so that the next start is a first one. </summary>
    Public Sub Fresh()
        File.Delete(DbFile)
        File.Delete(ConfigFile)
    End Sub

    ''' <summary> Creates Form1 as the program does and shows it, which runs its Load. </summary>
    Public Function StartForm() As Form1
        Dim f As New Form1()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary> Runs act on the next modal window (a dialog or a message box) once it is open. </summary>
    Public Sub WhenModal(ByVal act As Action(Of Form))
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               Dim m As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal)
                               If m Is Nothing Then Return
                               t.Stop()
                               t.Dispose()
                               act(m)
                           End Sub
        t.Start()
    End Sub

    ''' <summary> Runs a query on the program's database, with args as @p0, @p1, ..., and returns its rows. </summary>
    Public Function Query(ByVal sql As String, ByVal ParamArray args() As Object) As List(Of Object())
        Dim rows As New List(Of Object())
        Using cn As New SqliteConnection("Data Source=" & DbFile)
            cn.Open()
            Using cmd As SqliteCommand = cn.CreateCommand()
                cmd.CommandText = sql
                For i As Integer = 0 To args.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, args(i))
                Next
                Using r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        Dim row(r.FieldCount - 1) As Object
                        r.GetValues(row)
                        rows.Add(row)
                    End While
                End Using
            End Using
        End Using
        Return rows
    End Function

    ''' <summary> Sets a scale's function and decimals in the database. </summary>
    Public Sub SetScale(ByVal id As Integer, ByVal fn As Integer, ByVal dp As Integer)
        Query("UPDATE はかり設定 SET 機能 = @p0, 小数点以下 = @p1 WHERE はかりID = @p2", fn, dp, id)
    End Sub

    ''' <summary> Stores a preset in the database: scale, count mode, number, name, Lo, Hi, Pa, Jb, Pt, Uw. </summary>
    Public Sub AddPreset(ByVal ParamArray values() As Object)
        Query("INSERT INTO 品種テーブル VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)", values)
    End Sub

    ''' <summary> A scale's presets in the database, one line each: mode, number, name, Lo, Hi, Pa, Jb, Pt, Uw. </summary>
    Public Function Presets(ByVal id As Integer) As String()
        Return Query("SELECT 個数タイプ, 品種番号, 品名, 下限値, 上限値, 適量前, 適量直前, プリセット風袋, 単重 FROM 品種テーブル WHERE はかりID = @p0 ORDER BY 個数タイプ, 品種番号", id).
            Select(Function(r) String.Join(" ", r)).ToArray()
    End Function

    ''' <summary> A grid's header texts and its rows as shown, cells joined by "|". </summary>
    Public Function Shown(ByVal grid As DataGridView) As String()
        Dim lines As New List(Of String)
        lines.Add(String.Join("|", grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.HeaderText)))
        For Each r As DataGridViewRow In grid.Rows
            lines.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) c.FormattedValue)))
        Next
        Return lines.ToArray()
    End Function

    ''' <summary> Clicks a grid cell as the mouse would, through the grid's own MouseClick. </summary>
    Public Sub ClickCell(ByVal grid As DataGridView, ByVal col As Integer, ByVal row As Integer)
        Dim r As Rectangle = grid.GetCellDisplayRectangle(col, row, False)
        Dim e As New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + 2, 0)
        GetType(Control).GetMethod("OnMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grid, New Object() {e})
    End Sub

End Module

''' <summary> A linked pair of raw pseudo-terminals made by socat: bytes written to A are read from B. </summary>
Public Class PtyPair
    Implements IDisposable

    Public ReadOnly A As String
    Public ReadOnly B As String
    Private ReadOnly proc As Process

    Public Sub New()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "pty" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        A = Path.Combine(dir, "A")
        B = Path.Combine(dir, "B")
        proc = Process.Start("socat", "pty,raw,echo=0,link=" & A & " pty,raw,echo=0,link=" & B)
        Dim limit As Date = Now.AddSeconds(5)
        While Not (File.Exists(A) And File.Exists(B)) And Now < limit
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        proc.Kill()
        proc.WaitForExit()
    End Sub
End Class
