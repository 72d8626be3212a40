Imports System.IO.Ports

Module Module1
    ' The base station's port, and the names of the ports present at start-up (not the base).
    Public rs_port_new As New SerialPort
    Public nazwa_portu_com As String = ""
    Public porty_niebazowe As String = ""
    Public folder_aplikacji As String = ""

    ' wczytaj_plik reads up to byte 128000; wyslij_program sends pages 0 To ilosc_stron of 256 bytes.
    Public bajty(128511) As Byte
    Public wysylana_zawartosc_strony(255) As Byte
    Public ilosc_stron As Integer

    Public wersja_urzadzenia As Byte
    Public wersja_bootloadera As Byte
    Public wersje_zgodne As Boolean
    Public ustawiany_sterownik As Byte
    Public przeznaczenie_pliku As Byte
    Public potwierdzone_przeznaczenie_pliku As Byte

    ' Set by rs.odbierz_ramke.
    Public potwierdzenie As Byte
    Public jest_odpowiedz As Boolean
    Public siec_ok As Boolean
    Public rs_problem As Boolean

    Public rs As New rs_komunikacja
End Module
