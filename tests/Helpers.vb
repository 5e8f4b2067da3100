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

    ''' <summary> Writes a config file that names port as the program's port. </summary>
    Public Sub UsePort(ByVal port As String)
        File.WriteAllText(ConfigFile, "<configuration><serialSettings><param key=""PortName"" value=""" & port & """ /></serialSettings></configuration>")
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

''' <summary> A test that starts the program's form as f, which it disposes at the end. </summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Protected f As Form1

    Public Sub Dispose() Implements IDisposable.Dispose
        If f IsNot Nothing Then f.Dispose()
    End Sub
End Class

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

''' <summary> The logger stand-in (stubs/Logger) with a pseudo-terminal pair and a store file of its own. </summary>
Public Class LoggerStandIn
    Implements IDisposable

    Public Shared ReadOnly Sjis As Text.Encoding = Text.Encoding.GetEncoding("shift_jis")
    Public ReadOnly Port As String
    Public ReadOnly Store As String
    Private ReadOnly proc As Process
    Private ReadOnly output As New Concurrent.BlockingCollection(Of String)

    ''' <summary> Starts it, its store file holding storeLines. </summary>
    Public Sub New(ByVal ParamArray storeLines() As String)
        Dim dir As String = Path.Combine(Path.GetTempPath(), "logger" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Port = Path.Combine(dir, "port")
        Store = Path.Combine(dir, "store.txt")
        File.WriteAllLines(Store, storeLines, Sjis)
        Dim psi As New ProcessStartInfo("mono", """" & Path.Combine(ExeDir, "Logger.exe") & """ " & Port & " " & Store)
        psi.UseShellExecute = False
        psi.RedirectStandardInput = True
        psi.RedirectStandardOutput = True
        psi.StandardOutputEncoding = Sjis
        proc = Process.Start(psi)
        AddHandler proc.OutputDataReceived, Sub(s, e)
                                                If e.Data IsNot Nothing Then output.Add(e.Data)
                                            End Sub
        proc.BeginOutputReadLine()
        WaitLine("ロガー")
    End Sub

    ''' <summary> A line on its standard input: a scale id, or "" for all. </summary>
    Public Sub Send(ByVal line As String)
        proc.StandardInput.WriteLine(line)
        proc.StandardInput.Flush()
    End Sub

    ''' <summary> Waits, running the form's messages, for an output line that starts with text. </summary>
    Public Function WaitLine(ByVal text As String) As String
        Dim limit As Date = Now.AddSeconds(15)
        Dim line As String = Nothing
        While Now < limit
            If output.TryTake(line, 10) AndAlso line.StartsWith(text) Then Return line
            Application.DoEvents()
        End While
        Return Nothing
    End Function

    Public Function Records() As String()
        Return File.ReadAllLines(Store, Sjis)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        proc.StandardInput.Close()
        If Not proc.WaitForExit(5000) Then proc.Kill()
    End Sub
End Class

''' <summary>
''' The test itself at the far end of a pseudo-terminal pair: it collects the frames the program sends
''' (SOH ... ETX BCC CR), answers each with Answer(frame index), or not at all for Nothing, and writes
''' what the test gives it.
''' </summary>
Public Class RawPeer
    Implements IDisposable

    Public ReadOnly Pair As New PtyPair()
    Public ReadOnly Frames As New List(Of Byte())
    Public ReadOnly Replies As New Concurrent.BlockingCollection(Of Byte)
    Public Answer As Func(Of Integer, Byte?) = Function(i) 6
    Private ReadOnly input As New FileStream(Pair.B, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
    Private ReadOnly outp As New FileStream(Pair.B, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)

    Public Sub New()
        Dim t As New Threading.Thread(AddressOf ReadLoop)
        t.IsBackground = True
        t.Start()
    End Sub

    Private Sub ReadLoop()
        Dim frame As New List(Of Byte)
        Dim afterEtx As Integer = -1
        Try
            Dim b As Integer = input.ReadByte()
            While b >= 0
                If frame.Count = 0 AndAlso b <> 1 Then
                    Replies.Add(CByte(b))
                Else
                    frame.Add(CByte(b))
                    If afterEtx >= 0 Then
                        afterEtx += 1
                    ElseIf b = 3 Then
                        afterEtx = 0
                    End If
                    If afterEtx = 2 Then
                        Dim reply As Byte?
                        SyncLock Frames
                            Frames.Add(frame.ToArray())
                            reply = Answer(Frames.Count - 1)
                        End SyncLock
                        frame.Clear()
                        afterEtx = -1
                        If reply.HasValue Then Write({reply.Value})
                    End If
                End If
                b = input.ReadByte()
            End While
        Catch ex As IOException
        End Try
    End Sub

    Public Sub Write(ByVal bytes() As Byte)
        outp.Write(bytes, 0, bytes.Length)
        outp.Flush()
    End Sub

    ''' <summary> A frame as the protocol has it, with n fields and the payload in Shift-JIS. </summary>
    Public Shared Function Frame(ByVal n As Integer, ByVal payload As String) As Byte()
        Dim body As New List(Of Byte) From {&H30, CByte(48 + n), &H20, &H20, 2}
        body.AddRange(LoggerStandIn.Sjis.GetBytes(payload))
        body.Add(3)
        Dim bcc As Byte = 0
        For Each x As Byte In body
            bcc = bcc Xor x
        Next
        Return New Byte() {1, 1}.Concat(body).Concat({bcc, CByte(13)}).ToArray()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Pair.Dispose()
    End Sub
End Class
