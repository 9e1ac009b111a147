' A stand-in for an energy meter, a device that can't be had here. It connects to the server's TCP
' port on 127.0.0.1 and sends a packet of mode 1, 3 or 5 for one serial number every interval, with
' counters that grow at the given watts: channel n at n times the watts.
Imports System.Net.Sockets
Imports System.Threading

Public Module MeterStandIn
    Function Main(Args() As String) As Integer
        If Args.Length < 3 Then
            Console.WriteLine("Usage: MeterStandIn.exe tcpPort mode(1|3|5) serialNumber [watts=100] [intervalSeconds=1] [count=0, no end]")
            Return 1
        End If
        Dim Mode As Integer = CInt(Args(1))
        Dim Watts As Double = If(Args.Length > 3, CDbl(Args(3)), 100)
        Dim Interval As Integer = If(Args.Length > 4, CInt(Args(4)), 1)
        Dim Count As Integer = If(Args.Length > 5, CInt(Args(5)), 0)
        Dim Counters(If(Mode = 5, 51, 6)) As Double
        Dim Seconds As Integer = 1
        Using Client As New TcpClient("127.0.0.1", CInt(Args(0)))
            For Sent As Integer = 1 To If(Count > 0, Count, Integer.MaxValue)
                Dim Bytes() As Byte = Packet(Mode, CInt(Args(2)), Seconds, Counters)
                Client.GetStream().Write(Bytes, 0, Bytes.Length)
                Console.WriteLine("Sent packet " & Sent & ": mode " & Mode & ", " & Bytes.Length & " bytes, seconds " & Seconds)
                Thread.Sleep(Interval * 1000)
                Seconds += Interval
                For I As Integer = 0 To Counters.Length - 1
                    Counters(I) += Watts * (I + 1) * Interval
                Next
            Next
        End Using
        Return 0
    End Function

    ''' <summary>
    ''' One packet: FE FF, the mode byte, the body, FF FE and a checksum, the low byte of the sum of
    ''' all bytes before it. Counters are watt-seconds: modes 1 and 3 take Ch1, Ch2 and (mode 3)
    ''' Aux1-5; mode 5 takes 48 channels, then 4 pulse counters. Polar counters stay 0.
    ''' </summary>
    Public Function Packet(Mode As Integer, SerialNumber As Integer, Seconds As Integer, Counters() As Double) As Byte()
        Dim Length As Integer = If(Mode = 1, 43, If(Mode = 3, 65, 619))
        Dim Bytes(Length - 1) As Byte
        Bytes(0) = &HFE
        Bytes(1) = &HFF
        Bytes(2) = CByte(Mode)
        Bytes(3) = 1200 \ 256 ' 120.0 V, high byte first
        Bytes(4) = 1200 Mod 256
        If Mode = 5 Then
            For I As Integer = 0 To 47
                Put(Bytes, 5 + I * 5, Counters(I), 5)
            Next
            Bytes(485) = CByte(SerialNumber \ 256)
            Bytes(486) = CByte(SerialNumber Mod 256)
            Put(Bytes, 585, Seconds, 3)
            For I As Integer = 0 To 3
                Put(Bytes, 588 + I * 3, Counters(48 + I), 3)
            Next
        Else
            Put(Bytes, 5, Counters(0), 5)
            Put(Bytes, 10, Counters(1), 5)
            Bytes(29) = CByte(SerialNumber Mod 256)
            Bytes(30) = CByte(SerialNumber \ 256)
            Put(Bytes, 37, Seconds, 3)
            If Mode = 3 Then
                For I As Integer = 0 To 4
                    Put(Bytes, 40 + I * 4, Counters(2 + I), 4)
                Next
                Put(Bytes, 60, 12000, 2) ' 120.00 V
            End If
        End If
        Bytes(Length - 3) = &HFF
        Bytes(Length - 2) = &HFE
        Dim Sum As Integer = 0
        For I As Integer = 0 To Length - 2
            Sum += Bytes(I)
        Next
        Bytes(Length - 1) = CByte(Sum And &HFF)
        Return Bytes
    End Function

    ' Low byte first; a value past the width wraps as the meter's counter does.
    Private Sub Put(Bytes() As Byte, Offset As Integer, Value As Double, Width As Integer)
        For I As Integer = 0 To Width - 1
            Bytes(Offset + I) = CByte(Math.Floor(Value / 256.0R ^ I) Mod 256)
        Next
    End Sub
End Module
