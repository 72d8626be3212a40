' Stand-in for the radio base station device: its firmware side, the part PLoader flashes.
' Binary frames both ways: START(&HAA) ADRES CMD LEN_HI LEN_LO DATA CHECKSUM, LEN big-endian,
' CHECKSUM = (ADRES + CMD + LEN_HI + LEN_LO + sum of DATA) And &HFF; a reply carries the same
' address. It starts as running firmware (answers 1, and 2 with 249 and a switch to bootloader
' mode); the bootloader answers 3, 4 (252 + version), 5 (echo), 6 (page kept at nr*256) and 7
' (251, the image written to OUTFILE, back to firmware). Other commands get no answer.
Module StronaFirmware

    Private port As SerialPort

    Sub Uruchom(ByVal p As SerialPort, ByVal plik As String, ByVal wersja As Byte)
        port = p
        Dim bootloader As Boolean = False
        Dim obraz(-1) As Byte
        Dim adres, polecenie As Integer
        Console.WriteLine("firmware side, version " & wersja & ", image goes to " & plik)

        Do
            Dim dane As Byte() = odbierz_ramke(adres, polecenie)
            If dane Is Nothing Then Continue Do

            If Not bootloader Then
                Select Case polecenie
                    Case 1
                        Console.WriteLine("firmware version query")
                        wyslij_ramke(adres, 1, {wersja})
                    Case 2
                        Console.WriteLine("bootloader started")
                        bootloader = True
                        ReDim obraz(-1)
                        wyslij_ramke(adres, 249, {})
                    Case Else
                        Console.WriteLine("command " & polecenie & " ignored (firmware running)")
                End Select
            Else
                Select Case polecenie
                    Case 3
                        Console.WriteLine("bootloader check")
                        wyslij_ramke(adres, 3, {})
                    Case 4
                        Console.WriteLine("bootloader version query")
                        wyslij_ramke(adres, 252, {wersja})
                    Case 5
                        Console.WriteLine("purpose " & dane(0))
                        wyslij_ramke(adres, 5, {dane(0)})
                    Case 6
                        Dim nr As Integer = dane(0) * 256 + dane(1)
                        If obraz.Length < (nr + 1) * 256 Then ReDim Preserve obraz((nr + 1) * 256 - 1)
                        Array.Copy(dane, 2, obraz, nr * 256, dane.Length - 2)
                        Console.WriteLine("page " & nr)
                        wyslij_ramke(adres, 6, {dane(0), dane(1)})
                    Case 7
                        File.WriteAllBytes(plik, obraz)
                        Console.WriteLine("image written: " & obraz.Length & " bytes")
                        bootloader = False
                        wyslij_ramke(adres, 251, {})
                    Case Else
                        Console.WriteLine("command " & polecenie & " ignored (bootloader running)")
                End Select
            End If
        Loop
    End Sub

    ' Reads one whole frame; Nothing when the start byte, the length or the checksum is wrong.
    Private Function odbierz_ramke(ByRef adres As Integer, ByRef polecenie As Integer) As Byte()
        If port.ReadByte() <> &HAA Then Return Nothing
        adres = port.ReadByte()
        polecenie = port.ReadByte()
        Dim hi As Integer = port.ReadByte()
        Dim lo As Integer = port.ReadByte()
        Dim dlugosc As Integer = hi * 256 + lo
        If dlugosc > 258 Or (polecenie = 5 And dlugosc <> 1) Or (polecenie = 6 And dlugosc <> 258) Then
            Console.WriteLine("frame of command " & polecenie & " with length " & dlugosc & " dropped")
            Return Nothing
        End If
        Dim dane(dlugosc - 1) As Byte
        Dim suma As Integer = adres + polecenie + hi + lo
        For i As Integer = 0 To dlugosc - 1
            dane(i) = CByte(port.ReadByte())
            suma += dane(i)
        Next
        If (suma And &HFF) <> port.ReadByte() Then
            Console.WriteLine("frame of command " & polecenie & " with a wrong checksum dropped")
            Return Nothing
        End If
        Return dane
    End Function

    Private Sub wyslij_ramke(ByVal adres As Integer, ByVal polecenie As Integer, ByVal dane As Byte())
        Dim ramka(5 + dane.Length) As Byte
        ramka(0) = &HAA
        ramka(1) = CByte(adres)
        ramka(2) = CByte(polecenie)
        ramka(3) = CByte(dane.Length \ 256)
        ramka(4) = CByte(dane.Length Mod 256)
        dane.CopyTo(ramka, 5)
        Dim suma As Integer = 0
        For i As Integer = 1 To 4 + dane.Length
            suma += ramka(i)
        Next
        ramka(5 + dane.Length) = CByte(suma And &HFF)
        port.Write(ramka, 0, ramka.Length)
    End Sub

End Module
