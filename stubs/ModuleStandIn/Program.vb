''' <summary>
''' Stands in for the HGM501 module on a serial line: a Modbus RTU slave with its registers and
''' coils in memory. Arguments: the port's path, then register=value pairs (decimal, or hex with
''' 0x) that set starting values; coils=value sets the coil byte. Prints a line for each answer.
''' </summary>
Module ModuleStandIn
    ReadOnly Registers(65535) As UShort
    Dim Coils As Byte
    Const AddrRegister As Integer = &H1005
    Const SettingsBase As Integer = &H1000

    Sub Main(ByVal args() As String)
        Registers(AddrRegister) = 1
        For Each arg In args.Skip(1)
            Dim parts = arg.Split("="c)
            If parts(0) = "coils" Then
                Coils = ParseNumber(parts(1))
            Else
                Registers(ParseNumber(parts(0))) = ParseNumber(parts(1))
            End If
        Next
        ' Mono's FileStream writes its read buffer back out before a write, so each way has its own.
        Using port As New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite),
              output As New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            Console.WriteLine("module at address {0} on {1}", Registers(AddrRegister), args(0))
            Dim frame As New List(Of Byte)
            Do
                frame.Add(port.ReadByte())
                If frame.Count < 8 Then Continue Do
                ' Every request is eight bytes; a bad CRC drops the oldest byte to find the next frame.
                If Crc(frame, 6) <> frame(6) + frame(7) * 256 Then
                    frame.RemoveAt(0)
                    Continue Do
                End If
                Dim reply = Answer(frame.ToArray())
                frame.Clear()
                If reply Is Nothing Then Continue Do
                output.Write(reply, 0, reply.Length)
                output.Flush()
            Loop
        End Using
    End Sub

    Function ParseNumber(ByVal text As String) As Integer
        If text.StartsWith("0x") Then Return Convert.ToInt32(text.Substring(2), 16)
        Return Integer.Parse(text)
    End Function

    ''' <summary>The reply to a request, or Nothing where the module stays silent.</summary>
    Function Answer(ByVal request() As Byte) As Byte()
        Dim start As Integer = request(2) * 256 + request(3)
        Dim value As Integer = request(4) * 256 + request(5)
        If request(0) <> 0 And request(0) <> (Registers(AddrRegister) And 255) Then Return Nothing
        Dim reply As New List(Of Byte) From {request(0), request(1)}
        Select Case request(1)
            Case 1
                reply.Add(1)
                reply.Add((Coils >> (start And 7)) And 255)
                Console.WriteLine("read coils from {0}: {1}", start, reply(3))
            Case 3
                If start + value > Registers.Length Then Return Nothing
                reply.Add(value * 2)
                For register = start To start + value - 1
                    reply.Add(Registers(register) >> 8)
                    reply.Add(Registers(register) And 255)
                Next
                Console.WriteLine("read {0} registers from 0x{1:X4}", value, start)
            Case 6
                Registers(SettingsBase + start) = value
                reply.AddRange(request.Skip(2).Take(4))
                Console.WriteLine("write 0x{0:X4} = {1}", SettingsBase + start, value)
            Case Else
                Return Nothing
        End Select
        ' Address 0 is a broadcast: carried out, never answered.
        If request(0) = 0 Then Return Nothing
        Dim check = Crc(reply, reply.Count)
        reply.Add(check And 255)
        reply.Add(check >> 8)
        Return reply.ToArray()
    End Function

    ''' <summary>Modbus CRC-16, polynomial &amp;HA001, starting at &amp;HFFFF.</summary>
    Function Crc(ByVal data As IList(Of Byte), ByVal length As Integer) As Integer
        Dim value = &HFFFF
        For i = 0 To length - 1
            value = value Xor data(i)
            For bit = 1 To 8
                value = If((value And 1) = 1, (value >> 1) Xor &HA001, value >> 1)
            Next
        Next
        Return value
    End Function
End Module
