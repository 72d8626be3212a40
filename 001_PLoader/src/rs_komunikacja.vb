''' <summary>
''' Frames on rs_port_new, both ways: start byte, address, command, data length (2 bytes, high
''' first), data, checksum (sum of the bytes from the address to the end of the data, modulo 256).
''' A reply carries its confirmation code in the command byte.
''' </summary>
Public Class rs_komunikacja
    Private Const BAJT_STARTU As Byte = &HAA
    Private Const CZAS_NA_ODPOWIEDZ As Integer = 500 'ms

    Public adres As Byte

    Public Sub wyslij_polecenie_odczytu_wersji_biosu()
        wyslij_ramke(1, New Byte() {})
    End Sub

    Public Sub wyslij_polecenie_uruchomienia_bootloadera()
        wyslij_ramke(2, New Byte() {})
    End Sub

    Public Sub sprawdz_czy_botlader_uruchomiony()
        wyslij_ramke(3, New Byte() {})
    End Sub

    Public Sub odczytaj_wersje_bootloadera()
        wyslij_ramke(4, New Byte() {})
    End Sub

    Public Sub wyslij_polecenie_o_przeznaczeniu_pliku()
        wyslij_ramke(5, New Byte() {przeznaczenie_pliku})
    End Sub

    Public Sub wyslij_strone(ByVal nr As Integer)
        Dim dane(257) As Byte
        dane(0) = CByte(nr \ 256)
        dane(1) = CByte(nr Mod 256)
        Array.Copy(wysylana_zawartosc_strony, 0, dane, 2, 256)
        wyslij_ramke(6, dane)
    End Sub

    Public Sub wyslij_polecenie_normalnej_pracy()
        wyslij_ramke(7, New Byte() {})
    End Sub

    Private Function suma_kontrolna(ByVal ramka() As Byte, ByVal dlugosc_danych As Integer) As Byte
        Dim suma As Integer = 0
        For i As Integer = 1 To dlugosc_danych + 4
            suma += ramka(i)
        Next
        Return CByte(suma And &HFF)
    End Function

    Private Sub wyslij_ramke(ByVal polecenie As Byte, ByVal dane() As Byte)
        Dim ramka(dane.Length + 5) As Byte
        ramka(0) = BAJT_STARTU
        ramka(1) = adres
        ramka(2) = polecenie
        ramka(3) = CByte(dane.Length \ 256)
        ramka(4) = CByte(dane.Length Mod 256)
        dane.CopyTo(ramka, 5)
        ramka(dane.Length + 5) = suma_kontrolna(ramka, dane.Length)
        Try
            ' A late reply to an earlier command must not be taken for the reply to this one.
            rs_port_new.DiscardInBuffer()
            rs_port_new.Write(ramka, 0, ramka.Length)
        Catch ex As Exception
            rs_problem = True
        End Try
    End Sub

    ''' <summary>
    ''' Waits a bounded time for one whole frame. It is accepted only when start byte, address,
    ''' length and checksum agree; then jest_odpowiedz and what the reply carries are set.
    ''' </summary>
    Public Sub odbierz_ramke()
        Dim ramka As New List(Of Byte)
        Dim koniec As Date = Now.AddMilliseconds(CZAS_NA_ODPOWIEDZ)
        Try
            Do While Now < koniec
                If rs_port_new.BytesToRead > 0 Then
                    ramka.Add(CByte(rs_port_new.ReadByte()))
                    If ramka(0) <> BAJT_STARTU Then ramka.Clear()
                    If ramka.Count > 5 AndAlso ramka.Count = ramka(3) * 256 + ramka(4) + 6 Then Exit Do
                Else
                    System.Threading.Thread.Sleep(1)
                End If
            Loop
        Catch ex As Exception
            rs_problem = True
            Exit Sub
        End Try

        If ramka.Count < 6 OrElse ramka.Count <> ramka(3) * 256 + ramka(4) + 6 Then Exit Sub
        Dim dlugosc_danych As Integer = ramka.Count - 6
        If ramka(1) <> adres Then Exit Sub
        If suma_kontrolna(ramka.ToArray(), dlugosc_danych) <> ramka(dlugosc_danych + 5) Then Exit Sub

        potwierdzenie = ramka(2)
        If dlugosc_danych > 0 Then
            If potwierdzenie = 252 Then wersja_bootloadera = ramka(5)
            If potwierdzenie = 5 Then potwierdzone_przeznaczenie_pliku = ramka(5)
        End If
        jest_odpowiedz = True
    End Sub
End Class
