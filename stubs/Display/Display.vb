' Stands in for the serial numeric display, a device that is not on this machine (see README).
' It plays the display on the device's end of a pseudo-terminal pair: it keeps speed, decimal
' point and station codes (factory values 2, 0, 0), answers the read frame 02 3F 03 with
' 02 s p n 03, stores what a write frame 02 3D s p n 03 carries and answers ACK (06), and prints
' each value it is sent as plain characters, as the display would show it.
Module Display
    ReadOnly Speeds() As String = {"2400", "4800", "9600", "19200", "38400", "57600", "115200"}

    Sub Main(ByVal args() As String)
        Dim port As New SerialPort(args(0), 9600)
        Dim held() As Byte = {2, 0, 0}     ' speed code, point code, station
        Dim pending As New List(Of Byte)
        Dim buf(255) As Byte

        port.Open()
        Console.WriteLine("Display on {0}", args(0))
        Do
            Dim n As Integer = port.Read(buf, 0, buf.Length)
            pending.AddRange(buf.Take(n))
            Do While pending.Count > 0
                If pending(0) <> 2 Then
                    ' Plain characters up to the next STX are the value to show.
                    Dim k As Integer = pending.IndexOf(2)
                    If k < 0 Then k = pending.Count
                    Console.WriteLine("shows {0}", Encoding.ASCII.GetString(pending.GetRange(0, k).ToArray()))
                    pending.RemoveRange(0, k)
                    Continue Do
                End If
                If pending.Count < 2 Then Exit Do
                Dim size As Integer = If(pending(1) = &H3F, 3, If(pending(1) = &H3D, 6, 1))
                If pending.Count < size Then Exit Do
                If size = 3 AndAlso pending(2) = 3 Then
                    port.Write(New Byte() {2, held(0), held(1), held(2), 3}, 0, 5)
                    Console.WriteLine("read: {0}", Describe(held))
                ElseIf size = 6 AndAlso pending(5) = 3 Then
                    held = pending.GetRange(2, 3).ToArray()
                    port.Write(New Byte() {6}, 0, 1)
                    Console.WriteLine("stored: {0}", Describe(held))
                End If
                pending.RemoveRange(0, size)
            Loop
        Loop
    End Sub

    Private Function Describe(ByVal held() As Byte) As String
        Dim speed As String = If(held(0) < Speeds.Length, Speeds(held(0)), "code " & held(0))
        Return String.Format("speed {0}, point {1}, station {2}", speed, held(1), held(2))
    End Function
End Module
