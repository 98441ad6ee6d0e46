' Stand-in for the radio module on the serial line, not part of the program: a plain replacement
' that lets the program's own code run where no module is attached. It opens the device side of a
' pseudo-terminal pair (made by socat), reads the program's frames and answers them from its own
' state: a write is kept and later reads answer from it. Only the frames the program sends are
' known. Each frame it receives is printed as one line "RX <hex bytes>".
'
' Usage: mono ModuleStandIn.exe --port DEVICE-SIDE [--kind fsk|zigbee] [--version N]
Imports System.IO

Module ModuleStandIn
    Private kind As String = "fsk"
    Private version As Byte = 33
    Private mac() As Byte = {&H0, &H12, &H4B, &H0, &H1A, &H2B, &H3C, &H4D}
    Private shortAddress() As Byte = {&H1C, &H4D}
    ' FSK: the 40 bytes of the last write's payload (write frame bytes 6 to 45).
    Private fskPayload() As Byte = {&HA5, 1, &HA9, 8, 30, 1, &H66, &H77, &H44, &H54, 4, 1, 1, 1, &H4B, &HAA, 1,
                                    3, &HA9, 8, 30, 1, &H88, &H99, &H44, &H54, 4, 1, 1, 1, &H4B, &HAA, 1, 1,
                                    1, &H11, &H12, &H13, &H14, 6}
    ' Zigbee: bytes 3 to 40 of the last write frame, at those same indexes.
    Private zigbeeWrite() As Byte = {0, 0, 0, 2, &H2A, 1, 20, 1, &H66, &H77, &HAA, &HBB, 6, 1, 1, 1, 5, &HA6, 0,
                                     2, &H2A, 1, 20, 1, &H66, &H77, &HCC, &HDD, 6, 1, 1, 1, 5, &HA6, 0,
                                     0, 2, &H11, &H12, &H13, &H14, 0}
    Private port As FileStream

    Function Main(ByVal args() As String) As Integer
        Dim portPath As String = ""
        For i = 0 To args.Length - 2
            Select Case args(i)
                Case "--port" : portPath = args(i + 1)
                Case "--kind" : kind = args(i + 1).ToLowerInvariant()
                Case "--version" : version = CByte(args(i + 1))
            End Select
        Next
        If portPath = "" Then
            Console.Error.WriteLine("usage: ModuleStandIn --port DEVICE-SIDE [--kind fsk|zigbee] [--version N]")
            Return 2
        End If
        port = New FileStream(portPath, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Console.WriteLine("module stand-in: " & kind & " version " & version & " on " & portPath)
        Dim pending As New List(Of Byte)
        Dim chunk(511) As Byte
        Do
            Dim count As Integer = port.Read(chunk, 0, chunk.Length)
            If count <= 0 Then
                Threading.Thread.Sleep(20)
                Continue Do
            End If
            pending.AddRange(chunk.Take(count))
            Do While pending.Count > 0
                Dim frameLength As Integer = lengthOf(pending)
                If frameLength > pending.Count Then Exit Do
                Dim frame() As Byte = pending.Take(frameLength).ToArray()
                pending.RemoveRange(0, frameLength)
                Console.WriteLine("RX " & BitConverter.ToString(frame).Replace("-", " "))
                answer(frame)
            Loop
        Loop
    End Function

    ' A frame starts with FC; its length follows from byte 1 (n + 3 for the Zigbee write and
    ' reset, n + 4 for the others). Anything else (test packets) runs up to the next FC.
    Private Function lengthOf(ByVal data As List(Of Byte)) As Integer
        If data(0) <> &HFC Then
            Dim nextHeader As Integer = data.IndexOf(&HFC)
            Return If(nextHeader < 0, data.Count, nextHeader)
        End If
        If data.Count < 3 Then Return 3
        Return data(1) + If(data(2) = 6 Or data(2) = 7, 3, 4)
    End Function

    Private Function checksumOf(ByVal data() As Byte, ByVal length As Integer) As Byte
        Dim sum As Integer = 0
        For i = 0 To length - 2
            sum += data(i)
        Next
        Return sum And &HFF
    End Function

    Private Sub send(ByVal ParamArray body() As Byte)
        Dim frame(body.Length) As Byte
        body.CopyTo(frame, 0)
        frame(body.Length) = checksumOf(frame, frame.Length)
        port.Write(frame, 0, frame.Length)
        port.Flush()
    End Sub

    Private Sub answer(ByVal frame() As Byte)
        If frame(0) <> &HFC Then Return
        Dim command As Byte = frame(2)
        If command = 1 Then
            send(&HFA, 6, &HA, 1, &H44, &H54, &H4B, 0, version)
        ElseIf kind = "fsk" Then
            answerFsk(frame, command)
        Else
            answerZigbee(frame, command)
        End If
    End Sub

    Private Sub answerFsk(ByVal frame() As Byte, ByVal command As Byte)
        Select Case command
            Case 2
                Dim reply As New List(Of Byte) From {&HFA, 49, &HA, 2}
                reply.AddRange(fskPayload.Take(17))
                reply.AddRange(mac)
                reply.AddRange(fskPayload.Skip(17))
                send(reply.ToArray())
            Case 3
                Dim status As Byte = &HB
                If frame.Length = 47 AndAlso frame(46) = checksumOf(frame, 47) Then
                    Array.Copy(frame, 6, fskPayload, 0, 40)
                    status = &HA
                End If
                send(&HFA, 4, status, 3, &H44, &H54, &H4B)
            Case 4
                send(&HFA, 4, &HA, 4, &H44, &H54, &H4B)
        End Select
    End Sub

    Private Sub answerZigbee(ByVal frame() As Byte, ByVal command As Byte)
        Select Case command
            Case 2
                Dim reply As New List(Of Byte) From {0, 0, &HA, 2}
                reply.AddRange(zigbeeWrite.Skip(3).Take(16))
                reply.AddRange(mac)
                reply.AddRange(zigbeeWrite.Skip(19).Take(16))
                reply.AddRange(shortAddress)
                If version > 72 Then reply.AddRange(zigbeeWrite.Skip(35).Take(6))
                reply(0) = &HFA
                reply(1) = reply.Count + 1 - 4
                send(reply.ToArray())
            Case 6
                send(&HFA, 6, &HA, 6, &H44, &H54, &H4B, 0, version)
            Case 7
                Array.Copy(frame, 3, zigbeeWrite, 3, frame.Length - 4)
                send(&HFA, 1, &HA, 7)
        End Select
    End Sub
End Module
