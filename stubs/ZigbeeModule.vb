' Stand-in for the serial ZigBee module, which these machines lack. It answers the program's
' frames on its end of a socat pseudo-terminal pair:
'     mono zigbeemodule.exe PORT [SOFTWARE_ID] [SETTINGS_FILE]
' It keeps one value per command code, starting from module.txt (and SOFTWARE_ID, such as A3),
' answers each read with that value, and each write by echoing the frame and keeping the new
' value. FC 06 01 restores the starting values.
Imports System.IO

Module ZigbeeModule
    Private starting As New Dictionary(Of Byte, Byte())
    Private values As New Dictionary(Of Byte, Byte())

    Sub Main(ByVal args() As String)
        Dim settings As String = If(args.Length > 2, args(2), Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "module.txt"))
        For Each line As String In File.ReadAllLines(settings)
            Dim fields() As String = line.Split("#"c)(0).Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If fields.Length < 2 Then Continue For
            starting(Convert.ToByte(fields(0), 16)) = fields.Skip(1).Select(Function(f) Convert.ToByte(f, 16)).ToArray()
        Next
        If args.Length > 1 Then
            ' The program shows byte 5 first, so the first character goes second.
            starting(&H10)(0) = AscW(args(1)(1))
            starting(&H10)(1) = AscW(args(1)(0))
        End If
        Reset()
        Using port As New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            Console.WriteLine("module stand-in on " & args(0) & ", software id " & ChrW(starting(&H10)(1)) & ChrW(starting(&H10)(0)))
            Dim received As New List(Of Byte)
            Dim buffer(99) As Byte
            Try
                Do
                    Dim count As Integer = port.Read(buffer, 0, buffer.Length)
                    If count = 0 Then Exit Do
                    received.AddRange(buffer.Take(count))
                    Do
                        ' Bytes before a frame start are dropped.
                        While received.Count > 0 AndAlso received(0) <> &HFC
                            received.RemoveAt(0)
                        End While
                        If received.Count < 7 OrElse received.Count < FrameLength(received) Then Exit Do
                        Dim request() As Byte = received.Take(FrameLength(received)).ToArray()
                        received.RemoveRange(0, request.Length)
                        Dim reply() As Byte = Answer(request)
                        If reply IsNot Nothing Then
                            port.Write(reply, 0, reply.Length)
                            port.Flush()
                        End If
                    Loop
                Loop
            Catch e As IOException
                ' The other end of the pair is gone.
                Console.WriteLine("link closed: " & e.Message)
            End Try
        End Using
    End Sub

    Private Sub Reset()
        values.Clear()
        For Each code As Byte In starting.Keys
            values(code) = starting(code).Clone()
        Next
    End Sub

    ''' <summary>
    ''' A read is 7 bytes. A write carries the value after the four header bytes: two bytes for
    ''' most codes, and the whole value for the 8-byte and 16-byte ones.
    ''' </summary>
    Private Function FrameLength(ByVal frame As List(Of Byte)) As Integer
        If frame(1) = &H6 AndAlso values.ContainsKey(frame(2)) AndAlso values(frame(2)).Length > 3 Then
            Return values(frame(2)).Length + 5
        End If
        Return 7
    End Function

    Private Function Answer(ByVal request() As Byte) As Byte()
        If Xor_of(request, request.Length - 1) <> request(request.Length - 1) Then
            Console.WriteLine("dropped, bad check byte: " & BitConverter.ToString(request))
            Return Nothing
        End If
        Dim code As Byte = request(2)
        If request(1) = &H3 AndAlso values.ContainsKey(code) Then
            Return Frame(&H3, code, values(code))
        ElseIf request(1) = &H6 AndAlso code = &H1 Then
            Reset()
        ElseIf request(1) = &H6 AndAlso code = &HE AndAlso request(4) < 3 Then
            values(code)(request(4)) = request(5)
        ElseIf request(1) = &H6 AndAlso code = &H3 Then
            ' Written in typed order, read back byte 11 first.
            values(code) = request.Skip(4).Take(8).Reverse().ToArray()
        ElseIf request(1) = &H6 AndAlso values.ContainsKey(code) Then
            values(code) = request.Skip(4).Take(request.Length - 5).ToArray()
        Else
            Return Frame(request(1) Or &H80, code, New Byte() {0, 0})
        End If
        Console.WriteLine("written: " & BitConverter.ToString(request))
        Return request
    End Function

    Private Function Frame(ByVal type As Byte, ByVal code As Byte, ByVal data() As Byte) As Byte()
        Dim result() As Byte = New Byte() {&HFC, type, code, 0}.Concat(data).Concat(New Byte() {0}).ToArray()
        result(result.Length - 1) = Xor_of(result, result.Length - 1)
        Return result
    End Function

    Private Function Xor_of(ByVal data() As Byte, ByVal length As Integer) As Byte
        Dim result As Byte = 0
        For i As Integer = 0 To length - 1
            result = result Xor data(i)
        Next
        Return result
    End Function
End Module
