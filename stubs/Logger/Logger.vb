' Stand-in for the scale/logger at the other end of the serial line, which is not to be had here.
' It makes a linked pair of raw pseudo-terminals with socat, gives the program's end the path named
' on its command line and works the other end:
' - a frame from the program (SOH SOH '0' n SP SP STX payload ETX BCC CR) is answered ACK when its
'   BCC is right and its payload is a record it can read (tagged fields, each ended by a comma, with
'   MM 0-9 and CD 1-99), NAK when its BCC is wrong, CAN when it cannot read the payload;
' - it keeps every record, keyed by scale (MM) and preset number (CD), with all its fields as sent,
'   in the store file named on its command line (Shift-JIS, one payload a line);
' - a line on its standard input (a scale id 0-9, or an empty line for all) sends the records it
'   holds back to the program, one frame each, MM first, then KF, then CD, then the other fields;
'   it waits for each ACK, sends again on NAK (three times at most) and stops on CAN.
' End of its standard input ends it.
'
'   mono Logger.exe PORT-PATH STORE-FILE
Imports System.Collections.Concurrent

Module Logger

    Const SOH As Byte = &H1
    Const STX As Byte = &H2
    Const ETX As Byte = &H3
    Const ACK As Byte = &H6
    Const CR As Byte = &HD
    Const NAK As Byte = &H15
    Const CAN As Byte = &H18
    Const SP As Byte = &H20

    ReadOnly sjis As Encoding = Encoding.GetEncoding("shift_jis")
    ReadOnly records As New SortedDictionary(Of String, String)      ' "MM/CD" -> payload
    ReadOnly replies As New BlockingCollection(Of Byte)
    Dim storeFile As String
    Dim port As FileStream

    Function Main(ByVal args() As String) As Integer
        If args.Length <> 2 Then
            Console.Error.WriteLine("usage: mono Logger.exe PORT-PATH STORE-FILE")
            Return 2
        End If
        storeFile = args(1)
        If File.Exists(storeFile) Then
            For Each line As String In File.ReadAllLines(storeFile, sjis)
                Dim f As List(Of String) = Fields(line)
                If f IsNot Nothing Then records(Key(f)) = line
            Next
        End If

        Dim own As String = args(0) & ".logger"
        File.Delete(own)
        File.Delete(args(0))
        Dim socat As Process = Process.Start("socat", "pty,raw,echo=0,link=" & args(0) & " pty,raw,echo=0,link=" & own)
        While Not (File.Exists(own) AndAlso File.Exists(args(0)))
            Thread.Sleep(20)
        End While
        Dim input As New FileStream(own, FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        port = New FileStream(own, FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Dim reader As New Thread(Sub() ReadLoop(input))
        reader.IsBackground = True
        reader.Start()
        Console.WriteLine("ロガー: " & args(0) & " で待機中 (" & records.Count & "件)")

        Dim cmd As String = Console.ReadLine()
        While cmd IsNot Nothing
            SendRecords(cmd.Trim())
            cmd = Console.ReadLine()
        End While
        socat.Kill()
        Return 0
    End Function

    ''' <summary> The fields of a payload, or Nothing when it is not a record this logger can read. </summary>
    Function Fields(ByVal payload As String) As List(Of String)
        If Not payload.EndsWith(",") Then Return Nothing
        Dim list As List(Of String) = payload.Substring(0, payload.Length - 1).Split(","c).ToList()
        Dim mm, cd As Integer
        If list.Any(Function(f) f.Length < 2) OrElse
           Not Integer.TryParse(Value(list, "MM"), mm) OrElse mm < 0 OrElse mm > 9 OrElse
           Not Integer.TryParse(Value(list, "CD"), cd) OrElse cd < 1 OrElse cd > 99 Then Return Nothing
        Return list
    End Function

    Function Value(ByVal list As List(Of String), ByVal tag As String) As String
        Dim f As String = list.FirstOrDefault(Function(x) x.StartsWith(tag))
        Return If(f Is Nothing, Nothing, f.Substring(2))
    End Function

    Function Key(ByVal list As List(Of String)) As String
        Return CInt(Value(list, "MM")).ToString("00") & "/" & CInt(Value(list, "CD")).ToString("00")
    End Function

    ''' <summary> Reads the line: frames go to Take, the answers to this logger's own frames to replies. </summary>
    Sub ReadLoop(ByVal input As Stream)
        Dim frame As New List(Of Byte)
        Dim state As Integer = 0            ' 0:待ち 1:ETXまで 2:BCC 3:CR
        Dim bcc As Byte
        Dim b As Integer = input.ReadByte()
        While b >= 0
            Select Case state
                Case 0
                    If b = SOH Then
                        frame.Clear()
                        state = 1
                    ElseIf b = ACK OrElse b = NAK OrElse b = CAN Then
                        replies.Add(CByte(b))
                    End If
                Case 1
                    If b = SOH Then
                        frame.Clear()
                    Else
                        frame.Add(CByte(b))
                        If b = ETX Then state = 2
                    End If
                Case 2
                    bcc = CByte(b)
                    state = 3
                Case 3
                    state = 0
                    Take(frame, bcc)
            End Select
            b = input.ReadByte()
        End While
    End Sub

    Sub Take(ByVal frame As List(Of Byte), ByVal bcc As Byte)
        Dim sum As Byte = 0
        For Each x As Byte In frame
            sum = sum Xor x
        Next
        If sum <> bcc Then
            Console.WriteLine("BCC エラー → NAK")
            Answer(NAK)
            Return
        End If
        Dim start As Integer = frame.IndexOf(STX) + 1
        Dim payload As String = sjis.GetString(frame.ToArray(), start, frame.Count - 1 - start)
        Dim f As List(Of String) = If(start > 0, Fields(payload), Nothing)
        If f Is Nothing Then
            Console.WriteLine("読めないデータ → CAN: " & payload)
            Answer(CAN)
            Return
        End If
        SyncLock records
            records(Key(f)) = payload
            File.WriteAllLines(storeFile, records.Values, sjis)
        End SyncLock
        Console.WriteLine("受信 " & payload)
        Answer(ACK)
    End Sub

    Sub Answer(ByVal b As Byte)
        SyncLock port
            port.WriteByte(b)
            port.Flush()
        End SyncLock
    End Sub

    ''' <summary> Sends the records of one scale (or of all, for an empty line) to the program. </summary>
    Sub SendRecords(ByVal which As String)
        Dim list As List(Of List(Of String))
        SyncLock records
            list = records.Values.Select(Function(p) Fields(p)).Where(Function(f) which = "" OrElse Value(f, "MM") = which).ToList()
        End SyncLock
        Dim sent As Integer = 0
        For Each f As List(Of String) In list
            Dim head As List(Of String) = f.Where(Function(x) x.StartsWith("MM")).Concat(
                f.Where(Function(x) x.StartsWith("KF"))).Concat(f.Where(Function(x) x.StartsWith("CD"))).ToList()
            Dim payload As String = String.Join(",", head.Concat(f.Where(Function(x) Not head.Contains(x)))) & ","
            Dim body As New List(Of Byte) From {Asc("0"), CByte(48 + f.Count), SP, SP, STX}
            body.AddRange(sjis.GetBytes(payload))
            body.Add(ETX)
            Dim sum As Byte = 0
            For Each x As Byte In body
                sum = sum Xor x
            Next
            Dim bytes() As Byte = {SOH, SOH}.Concat(body).Concat({sum, CR}).ToArray()

            Dim reply As Byte = NAK
            Dim tries As Integer = 0
            While reply = NAK AndAlso tries <= 3
                While replies.TryTake(reply) : End While
                SyncLock port
                    port.Write(bytes, 0, bytes.Length)
                    port.Flush()
                End SyncLock
                If Not replies.TryTake(reply, 5000) Then
                    Console.WriteLine("応答なし: 中止 (" & sent & "件送信)")
                    Return
                End If
                tries += 1
            End While
            If reply <> ACK Then
                Console.WriteLine(If(reply = CAN, "CAN", "NAK") & ": 中止 (" & sent & "件送信)")
                Return
            End If
            sent += 1
        Next
        Console.WriteLine("送信完了 (" & sent & "件)")
    End Sub

End Module
