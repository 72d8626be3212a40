' Stand-in for the radio base station device: its tracker side, the part SatelliteTracker talks to.
' Plain text both ways. In work mode it sends "?" about once a second ("#" right after settings or
' a rename are queued and every other second while they wait, "T" once after a telemetry-active
' logger was heard, "X" once after "pd"), and every few seconds one of its loggers is heard: a
' "Waiting for transmision" line, an "is in range" line and the logger's settings frame
' "SSN" + bytes 4-27 + name + "<". Its loggers, groups and records come from loggers.txt and
' records.txt beside the program; the erase date and the queue live in memory. It says on its
' console every command it gets.
Public Class Logger
    Public numer As Integer
    Public litery As String
    Public ustawienia As String ' settings bytes 4-27
    Public aktywny As Boolean = True

    Function nazwa() As String
        Return litery & numer.ToString("00")
    End Function
End Class

Module StronaTrackera

    Private port As SerialPort
    Private wersja As String
    Private loggery As New List(Of Logger)
    Private grupy As String = ""
    Private rekordy As New List(Of String)
    Private data_kasowania As String = Space(14)
    Private kolejka As New Dictionary(Of Integer, String) ' logger number -> bytes 1-27 of its frame
    Private praca As Boolean = True
    Private nastepny_status As String = ""
    Private bufor As String = ""
    Private takt, faza, indeks As Integer
    Private slyszany As Logger

    Sub Uruchom(ByVal p As SerialPort, ByVal wersja_bazy As String)
        port = p
        wersja = wersja_bazy
        wczytaj_dane()
        Console.WriteLine("tracker side, version " & wersja & ", " & loggery.Count & " loggers, groups " & grupy & ", " & rekordy.Count & " records, erased " & data_kasowania)
        Dim zegar = Diagnostics.Stopwatch.StartNew()
        Do
            If port.BytesToRead > 0 Then
                bufor &= port.ReadExisting()
                obsluz_bufor()
            End If
            If zegar.ElapsedMilliseconds >= 500 Then
                zegar.Restart()
                takt_pracy()
            End If
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    Private Sub wczytaj_dane()
        Dim folder As String = AppDomain.CurrentDomain.BaseDirectory
        For Each linia As String In File.ReadAllLines(Path.Combine(folder, "loggers.txt"))
            If linia.StartsWith("#") Or linia.Trim() = "" Then Continue For
            If linia.StartsWith("groups ") Then grupy = linia.Substring(7) : Continue For
            Dim pola As String() = linia.Split(" "c)
            loggery.Add(New Logger With {.numer = CInt(pola(0)), .litery = pola(1), .ustawienia = pola(2)})
        Next
        For Each linia As String In File.ReadAllLines(Path.Combine(folder, "records.txt"))
            If linia.StartsWith("erased ") Then data_kasowania = linia.Substring(7)
            If linia.Length = 32 And Not linia.StartsWith("#") Then rekordy.Add(linia)
        Next
    End Sub

    Private Sub wyslij(ByVal tekst As String)
        port.Write(tekst)
    End Sub

    ' Every half second: the status on even ticks, the loggers' traffic on odd ones.
    Private Sub takt_pracy()
        takt += 1
        If Not praca Then Exit Sub
        If takt Mod 2 = 0 Then
            Dim status As String = "?"
            If nastepny_status <> "" Then
                status = nastepny_status
                nastepny_status = ""
            ElseIf kolejka.Count > 0 And takt Mod 4 = 0 Then
                status = "#"
            End If
            wyslij(status)
        Else
            ruch_loggerow()
        End If
    End Sub

    ' A logger is heard in three steps a second apart, then two quiet seconds.
    Private Sub ruch_loggerow()
        faza = (faza + 1) Mod 5
        If faza = 1 Then slyszany = wybierz_loggera()
        If slyszany Is Nothing OrElse Not slyszany.aktywny Then Exit Sub
        If faza = 1 Then zastosuj_kolejke(slyszany)
        Dim nr As String = "0" & slyszany.numer.ToString("00")
        Select Case faza
            Case 1
                Console.WriteLine("logger " & slyszany.nazwa() & " heard")
                wyslij("Waiting for transmision from logger nr " & nr & vbCrLf)
            Case 2
                wyslij("Logger nr " & nr & " is in range" & vbCrLf)
            Case 3
                wyslij("SSN" & slyszany.ustawienia & slyszany.nazwa() & "<" & vbCrLf)
                If Mid(slyszany.ustawienia, 24, 1) = "1" Then nastepny_status = "T"
        End Select
    End Sub

    ' A logger with something queued is heard first, the others in turn.
    Private Function wybierz_loggera() As Logger
        For Each l As Logger In loggery
            If l.aktywny And kolejka.ContainsKey(l.numer) Then Return l
        Next
        For i As Integer = 1 To loggery.Count
            indeks = (indeks + 1) Mod loggery.Count
            If loggery(indeks).aktywny Then Return loggery(indeks)
        Next
        Return Nothing
    End Function

    Private Sub zastosuj_kolejke(ByVal l As Logger)
        If Not kolejka.ContainsKey(l.numer) Then Exit Sub
        Dim bajty As String = kolejka(l.numer)
        kolejka.Remove(l.numer)
        If Mid(bajty, 7, 2) = "99" Then
            Dim stara As String = l.numer.ToString("00")
            l.litery = Mid(bajty, 4, 3)
            l.numer = CInt(Val(Mid(bajty, 22, 2)))
            Console.WriteLine("logger " & stara & " is now " & l.nazwa())
        Else
            l.ustawienia = Mid(bajty, 4, 24)
            Console.WriteLine("logger " & l.nazwa() & " took settings " & l.ustawienia)
        End If
    End Sub

    ' Splits what came into commands; an unfinished one stays in the buffer.
    Private Sub obsluz_bufor()
        Do While bufor.Length > 0
            Dim dlugosc As Integer = 1
            If bufor.StartsWith(">*") Then
                dlugosc = If(bufor.Length >= 31, 31, 0)
            ElseIf bufor.StartsWith(">") Then
                dlugosc = bufor.IndexOf("<") + 1
                If dlugosc = 0 And bufor.Length > 40 Then dlugosc = 1
            ElseIf bufor.StartsWith("ddd") Then
                dlugosc = 3
            ElseIf bufor.StartsWith("p") Or bufor.StartsWith("x") Then
                dlugosc = If(bufor.Length >= 2, 2, 0)
            End If
            If dlugosc = 0 Then Exit Do
            Dim polecenie As String = bufor.Substring(0, dlugosc)
            bufor = bufor.Substring(dlugosc)
            Console.WriteLine("command: " & polecenie)
            wykonaj(polecenie)
        Loop
    End Sub

    Private Function od_kasowania() As List(Of String)
        ' A record's DDMMYYHHMM as yyyyMMddHHmm00, compared with the erase date.
        Return rekordy.FindAll(Function(r) String.CompareOrdinal("20" & Mid(r, 5, 2) & Mid(r, 3, 2) & Mid(r, 1, 2) & Mid(r, 7, 4) & "00", data_kasowania) > 0)
    End Function

    Private Sub wykonaj(ByVal polecenie As String)
        Select Case polecenie
            Case "v"
                wyslij("vBASE " & wersja & vbCrLf)
            Case "g"
                wyslij("|" & grupy & "<")
            Case "s"
                praca = False
            Case "d"
                praca = True
            Case "i"
                Dim ile As Integer = od_kasowania().Count
                Console.WriteLine("  " & ile & " records since " & data_kasowania)
                wyslij("Number of Logs=" & ile & "Since:" & data_kasowania & "*" & vbCrLf)
            Case "r", "?"
                ' Busy with the card: no work traffic until "d".
                praca = False
                Dim lista As List(Of String) = If(polecenie = "r", od_kasowania(), rekordy)
                Console.WriteLine("  sending " & lista.Count & " records")
                wyslij(String.Join("", lista.ConvertAll(Function(r) r & vbLf)) & If(polecenie = "r", "+" & vbCrLf, ""))
            Case "xd"
                kolejka.Clear()
                Console.WriteLine("  queue dropped")
            Case "pd"
                For Each l As Logger In loggery
                    l.aktywny = False
                Next
                nastepny_status = "X"
                Console.WriteLine("  loggers deactivated")
            Case "ddd", "j", "l"
            Case Else
                If polecenie.StartsWith(">*") And polecenie.EndsWith("t") Then
                    data_kasowania = Mid(polecenie, 3, 14)
                    Console.WriteLine("  erased, records now count from " & data_kasowania)
                ElseIf polecenie.StartsWith(">") And polecenie.Length = 33 Then
                    wykonaj_ramke(polecenie)
                Else
                    Console.WriteLine("  not understood")
                End If
        End Select
    End Sub

    ' ">" + bytes 1-27 + logger number NN + "  <".
    Private Sub wykonaj_ramke(ByVal ramka As String)
        Dim bajty As String = Mid(ramka, 2, 27)
        Dim nr As Integer = CInt(Val(Mid(ramka, 29, 2)))
        Dim logger As Logger = loggery.Find(Function(l) l.numer = nr And l.aktywny)
        Select Case Mid(bajty, 4, 3)
            Case "XXX"
                Console.WriteLine("  specials frame for logger " & nr)
            Case "DRO", "AKC"
                If logger Is Nothing Then
                    Console.WriteLine("  logger " & nr & " not in range, no answer")
                ElseIf Mid(bajty, 4, 3) = "DRO" Then
                    Console.WriteLine("  drop-off of logger " & nr & " activated")
                    wyslij("Logger nr 0" & nr.ToString("00") & " DROPOFF ACTIVATED" & vbCrLf)
                Else
                    Console.WriteLine("  accelerometer of logger " & nr & " read")
                    wyslij("Logger nr 0" & nr.ToString("00") & " ACCELEROMETER X=+012 Y=-004 Z=+987" & vbCrLf)
                End If
            Case Else
                If Mid(bajty, 7, 2) = "99" Then
                    ' Rename of the logger numbered bytes 20-21 to letters 4-6 and number 22-23.
                    Dim stary As Integer = CInt(Val(Mid(bajty, 20, 2)))
                    kolejka(stary) = bajty
                    Console.WriteLine("  rename of logger " & stary & " to " & Mid(bajty, 4, 3) & Mid(bajty, 22, 2) & " queued")
                    nastepny_status = "#"
                Else
                    kolejka(nr) = bajty
                    Console.WriteLine("  settings queued for logger " & nr)
                    nastepny_status = "#"
                End If
        End Select
    End Sub

End Module
