' Stand-in for the radio-control link module (a device this machine does not have). It answers
' the configurator's serial protocol on one end of a pty pair: frames 254, dev, cmd, len, data…,
' crcL, crcH, and the raw connect burst 0…43. It holds a 512-byte EEPROM laid out as the
' program's ModuleEprom.EPROM, answers from it, and prints one line for each command it gets.
' Arguments: pty type serial module uid (type 1 transmitter, 2 receiver, 255 boot updater, 0 blank),
' or: registry port.
Imports System.IO

Module ModuleStub
    Private eeprom(511) As Byte
    Private flash(65535) As Byte
    Private uid(11) As Byte
    Private reader, writer As FileStream
    Private rnd As New Random

    Sub Main(args As String())
        If args(0) = "registry" Then
            RegistryStub.Run(CInt(args(1)))
            Return
        End If
        Dim serial As Integer = CInt(args(2))
        eeprom(265) = CInt(args(1))
        eeprom(259) = serial And 255
        eeprom(260) = (serial >> 8) And 255
        eeprom(261) = (serial >> 16) And 255
        eeprom(267) = CInt(args(3))
        For i = 0 To 11
            uid(i) = Convert.ToByte(args(4).Substring(i * 2, 2), 16)
        Next
        FactoryConfig(serial)

        reader = New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        writer = New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Console.WriteLine("module type " & args(1) & " serial " & serial & " on " & args(0))
        Dim burst As Integer = 0
        Do
            Dim b As Integer = reader.ReadByte()
            If b < 0 Then Return
            If b = 254 Then
                ReadFrame()
                burst = 0
            ElseIf b = burst Then
                burst += 1
                If burst = 44 Then
                    Console.WriteLine("connect burst")
                    Ident()
                    burst = 0
                End If
            Else
                burst = If(b = 0, 1, 0)
            End If
        Loop
    End Sub

    ''' <summary>
    ''' A valid configuration as the firmware leaves it: five hop channels derived from the serial,
    ''' failsafe 1500 µs on every channel after 0.2 s, telemetry at 38400, firmware version 1.05.
    ''' </summary>
    Private Sub FactoryConfig(serial As Integer)
        eeprom(0) = 1
        eeprom(1) = 1
        Dim base As Integer = &H6680
        If (eeprom(267) And &HF0) = &H10 Then base = &HD480
        If (eeprom(267) And &HF0) = &H20 Then base = &HE100
        Dim offsets() As Integer = {0, 2, 5, 9, 14}
        For hop = 0 To 4
            Dim freq As Integer = base + (60 + (serial And 127) + offsets(hop)) * 8
            eeprom(24 + hop * 3) = freq >> 8
            eeprom(23 + hop * 3) = freq And 255
        Next
        eeprom(50) = 2
        eeprom(52) = 7
        eeprom(53) = 4
        eeprom(54) = 2
        For ch = 0 To 15
            eeprom(60 + ch * 2) = 992 >> 8
            eeprom(61 + ch * 2) = 992 And 255
        Next
        eeprom(93) = 20
        eeprom(94) = 1
        eeprom(262) = 1
        eeprom(263) = 5
    End Sub

    Private Function NextCrc(crc As Integer, b As Integer) As Integer
        Return (crc Xor ((b + 1) * (((crc >> 2) And 127) + 53))) And &HFFFF
    End Function

    Private Sub ReadFrame()
        Dim head(2) As Byte
        For i = 0 To 2
            head(i) = reader.ReadByte()
        Next
        Dim data(head(2) - 1) As Byte
        For i = 0 To data.Length - 1
            data(i) = reader.ReadByte()
        Next
        Dim crc As Integer = 0
        For Each b In head.Concat(data)
            crc = NextCrc(crc, b)
        Next
        Dim crcL As Integer = reader.ReadByte()
        Dim crcH As Integer = reader.ReadByte()
        If crcL <> (crc And 255) Or crcH <> (crc >> 8) Then
            Console.WriteLine("bad crc, command " & head(1) & " dropped")
            Return
        End If

        Dim cmd As Byte = head(1)
        Select Case cmd
            Case 1
                Console.WriteLine("exit")
                Reply(cmd, {})
            Case 2
                Console.WriteLine("ident")
                Ident()
            Case 4
                For i = 0 To data.Length - 3 Step 3
                    eeprom((data(i) + data(i + 1) * 256) And 511) = data(i + 2)
                Next
                Console.WriteLine("write eprom bytes " & data.Length \ 3)
                Reply(cmd, {})
            Case 6
                Dim addr As Integer = data(0) + data(1) * 256
                Console.WriteLine("read eprom " & addr & " len " & data(2))
                Reply(cmd, eeprom.Skip(addr).Take(data(2)).ToArray())
            Case 8
                Dim addr As Integer = data(0) + data(1) * 256
                Array.Copy(data, 2, flash, addr, 128)
                Console.WriteLine("flash block " & addr.ToString("X4") & " sum " & data.Skip(2).Sum(Function(b) CInt(b)))
                Reply(cmd, {})
            Case 9
                Array.Copy(data, eeprom, data.Length)
                Console.WriteLine("write config0 " & data.Length)
                Reply(cmd, {})
            Case 13
                Console.WriteLine("scan")
                Dim rssi(254) As Byte
                For i = 0 To 254
                    rssi(i) = 40 + rnd.Next(30)
                Next
                Reply(cmd, rssi)
            Case Else
                Console.WriteLine("unknown command " & cmd)
        End Select
    End Sub

    Private Sub Ident()
        Dim data(43) As Byte
        data(0) = eeprom(265)
        Array.Copy(eeprom, 259, data, 4, 6)
        Array.Copy(uid, 0, data, 10, 12)
        data(22) = 1
        data(23) = 2
        data(24) = eeprom(267)
        Reply(2, data)
    End Sub

    Private Sub Reply(cmd As Byte, data As Byte())
        Dim frame As New List(Of Byte) From {254, eeprom(265), cmd, data.Length}
        frame.AddRange(data)
        Dim crc As Integer = 0
        For Each b In frame.Skip(1)
            crc = NextCrc(crc, b)
        Next
        frame.Add(crc And 255)
        frame.Add(crc >> 8)
        writer.Write(frame.ToArray(), 0, frame.Count)
        writer.Flush()
    End Sub
End Module
