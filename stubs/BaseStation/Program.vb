' Stand-in for the radio base station device. It opens the serial port named on its command line
' (the base's end of a socat pair) at 38400 8N1 and plays one side of the base:
'   firmware PORT OUTFILE [bootloader-version-byte]   what PLoader flashes (StronaFirmware.vb)
'   tracker PORT [version]                            what SatelliteTracker talks to (StronaTrackera.vb)
Module Program

    Function Main(ByVal args() As String) As Integer
        If args.Length < 2 OrElse (args(0) <> "firmware" And args(0) <> "tracker") OrElse (args(0) = "firmware" And args.Length < 3) Then
            Console.WriteLine("usage: BaseStation.exe firmware PORT OUTFILE [bootloader-version-byte]")
            Console.WriteLine("       BaseStation.exe tracker PORT [version]")
            Return 1
        End If

        Dim port As New SerialPort(args(1), 38400, Parity.None, 8, StopBits.One)
        Try
            port.Open()
            Console.WriteLine("base station on " & args(1))
            If args(0) = "firmware" Then
                StronaFirmware.Uruchom(port, args(2), CByte(If(args.Length > 3, args(3), "18")))
            Else
                StronaTrackera.Uruchom(port, If(args.Length > 2, args(2), "2018.12.07"))
            End If
        Catch ex As Exception
            Console.WriteLine("port closed: " & ex.Message)
            Return 2
        End Try
        Return 0
    End Function

End Module
