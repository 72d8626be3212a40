Imports SatelliteTracker

' Downloading the logs, reading the whole SD card and erasing the base (ports /dev/ttyUSB75-79).
Public Class PobieranieTests

    ''' <summary>
    ''' xUnit builds a new class instance for each test, so each test gets its own GUID-named
    ''' folder.
    ''' </summary>
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), "test-pobieranie-" & Guid.NewGuid().ToString("N"))
    ' The stand-in's records since its last erase (stubs/BaseStation/records.txt, erased 20180601000000).
    Private ReadOnly od_kasowania As String() = {
        "03061810155212340N01701234E12003", "03061810455212411N01701322E12103", "04061808005301234S01805678WB0507",
        "04061808305301300S01805700WB0607", "10061814005014321N02012345E03312"}
    ''' <summary>
    ''' Holds text read from the test's own port across calls of Przyszlo, until the awaited text
    ''' shows up.
    ''' </summary>
    Private odebrane As String = ""

    ''' <summary>
    ''' Closes the form through the shared helper, then removes everything the test wrote under the
    ''' folder.
    ''' </summary>
    Private Sub Zamknij(ByVal f As Form1)
        PomocTrackera.Zamknij(f)
        If IO.Directory.Exists(folder) Then IO.Directory.Delete(folder, True)
    End Sub

    Private Function Plik(ByVal data As String) As String
        ' For "20180601000000" this gives folder/since 20180601000000/20180601000000.txt.
        Return IO.Path.Combine(folder, "since " & data, data & ".txt")
    End Function

    ' What the test's own base has read since the last call, kept until it holds tekst.
    Private Function Przyszlo(ByVal baza As IO.Ports.SerialPort, ByVal tekst As String) As Boolean
        ' ReadExisting is called only when bytes are waiting, so a poll in Czekaj never blocks.
        If baza.BytesToRead > 0 Then odebrane &= baza.ReadExisting()
        If Not odebrane.Contains(tekst) Then Return False
        ' Clearing the buffer on a match makes the next wait look only at newer text.
        odebrane = ""
        Return True
    End Function

    <Fact>
    Public Sub Pobieranie_zapisuje_rekordy_bazy_w_pliku_since_daty_i_oddaje_okno()
        Using baza As New StandIn("/dev/ttyUSB75", "tracker")
            Dim f = Otworz("/dev/ttyUSB75", folder)
            Try
                Assert.True(Czekaj(Function() f.Button33.Visible, 20), f.Label24.Text)
                f.Button33.PerformClick()
                Assert.True(Czekaj(Function() f.Label3.Text = "Succes:", 20), baza.Konsola())
                Dim bajty = IO.File.ReadAllBytes(Plik("20180601000000"))
                ' The saved log starts with the UTF-16 little-endian byte order mark.
                Assert.Equal("FF-FE", BitConverter.ToString(bajty, 0, 2))
                ' After the mark come the five records, each ended by LF, then the "+" end sign
                ' and CRLF.
                Assert.Equal(String.Join(vbLf, od_kasowania) & vbLf & "+" & vbCrLf, Text.Encoding.Unicode.GetString(bajty, 2, bajty.Length - 2))
                ' The window title names the saved file; backslashes are turned into slashes
                ' before comparing paths.
                Assert.Contains(Plik("20180601000000"), f.Text.Replace("\", "/"))
                Assert.True(Czekaj(Function() f.Enabled And Not f.Label3.Visible, 5))
            Finally
                Zamknij(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Kasowanie_wysyla_ramke_z_data_i_d_a_nastepne_pobieranie_nie_ma_czego_pobrac()
        Using baza As New StandIn("/dev/ttyUSB76", "tracker")
            Dim f = Otworz("/dev/ttyUSB76", folder)
            Try
                Assert.True(Czekaj(Function() f.Button33.Visible, 20), f.Label24.Text)
                f.Button56.PerformClick()
                ' Cancel leaves the base as it was.
                Odpowiedz = "Cancel"
                f.Button13.PerformClick()
                Assert.True(JestKomunikat("All data in base station will be erased: Are you sure ???"))
                Odpowiedz = "OK"
                ' The erase date is taken from the clock. The window starts one second earlier
                ' because the stamp holds whole seconds only.
                Dim przed = Now
                f.Button13.PerformClick()
                Assert.True(Czekaj(Function() baza.Konsola().Contains("erased, records now count from"), 5), baza.Konsola())
                ' Expects a ">*" command with 14 digits, 14 dashes and "t", followed later by a
                ' "d" command.
                Assert.True(Czekaj(Function() Text.RegularExpressions.Regex.IsMatch(baza.Konsola(), "command: >\*\d{14}-{14}t[\s\S]*command: d"), 5), baza.Konsola())
                Dim data = Text.RegularExpressions.Regex.Match(baza.Konsola(), ">\*(\d{14})").Groups(1).Value
                Assert.InRange(Date.ParseExact(data, "yyyyMMddHHmmss", Nothing), przed.AddSeconds(-1), Now)
                ' Exactly one erase frame was sent, which shows that the cancelled click sent
                ' none.
                Assert.Equal(1, Text.RegularExpressions.Regex.Matches(baza.Konsola(), "command: >\*").Count)

                f.Button33.PerformClick()
                Assert.True(Czekaj(Function() JestKomunikat("No records for download !"), 10), baza.Konsola())
                ' The base answers "i" with 0 records since the erase date. The form then sends
                ' "d" and creates no "since" folder.
                Assert.True(Czekaj(Function() Text.RegularExpressions.Regex.IsMatch(baza.Konsola(), "command: i\s+0 records since " & data & "\s+command: d"), 5), baza.Konsola())
                Assert.False(IO.Directory.Exists(IO.Path.Combine(folder, "since " & data)))
            Finally
                Zamknij(f)
            End Try
        End Using
    End Sub

    ' The test plays the base on /dev/ttyUSB77 up to the start of a download of its five records;
    ' then test runs with the base's end and Form1, and all is closed after it.
    Private Sub PobieranieZBaza(ByVal test As Action(Of IO.Ports.SerialPort, Form1))
        ' Links /dev/ttyUSB77, which the form opens, with /tmp/pt5-baza, which the test opens
        ' itself. The returned handle is ended in Finally.
        Dim socat = Para("/dev/ttyUSB77", "/tmp/pt5-baza")
        Dim f As Form1 = Nothing
        Try
            Using baza As New IO.Ports.SerialPort("/tmp/pt5-baza", 38400)
                baza.Open()
                f = Otworz("/dev/ttyUSB77", folder)
                ' After the "?", the form sends "v". The reply names the base version held in
                ' zgodna_wersja_bazy, which is what lets Button33 appear.
                baza.Write("?")
                Assert.True(Czekaj(Function() Przyszlo(baza, "v"), 5))
                baza.Write("vBASE 2018.12.07" & vbCrLf)
                Assert.True(Czekaj(Function() f.Button33.Visible, 10), f.Label24.Text)
                f.Button33.PerformClick()
                Assert.True(Czekaj(Function() Przyszlo(baza, "i"), 5))
                ' The reply to "i" announces five logs since 20180601000000. The form then
                ' requests them with "r", and test begins from that point.
                baza.Write("Number of Logs=5Since:20180601000000*" & vbCrLf)
                Assert.True(Czekaj(Function() Przyszlo(baza, "r"), 5))
                ' The form stays disabled for the whole download.
                Assert.False(f.Enabled)
                test(baza, f)
            End Using
        Finally
            Zamknij(f)
            Zakoncz(socat)
        End Try
    End Sub

    <Fact>
    Public Sub Baza_ktora_milknie_w_polowie_daje_timeout_i_zostawia_to_co_przyszlo()
        PobieranieZBaza(Sub(baza, f)
                            ' Only two of the five announced records are sent, and the base then
                            ' stays silent.
                            baza.Write(od_kasowania(0) & vbLf & od_kasowania(1) & vbLf)
                            Assert.True(Czekaj(Function() JestKomunikat("Problem with download (timeout) - try again !!!"), 15), String.Join("|", Komunikaty))
                            Assert.Equal("Problem !", f.Label3.Text)
                            ' The file keeps the two records that arrived, with no end sign after
                            ' them.
                            Assert.Equal(od_kasowania(0) & vbLf & od_kasowania(1) & vbLf, IO.File.ReadAllText(Plik("20180601000000"), Text.Encoding.Unicode))
                            Assert.True(Czekaj(Function() f.Enabled, 5))
                        End Sub)
    End Sub

    <Fact>
    Public Sub Znak_konca_przyslany_sam_konczy_pobieranie_sukcesem()
        PobieranieZBaza(Sub(baza, f)
                            baza.Write(String.Join(vbLf, od_kasowania) & vbLf)
                            ' Waiting on a condition that is always False serves as a half-second
                            ' pause, so the "+" arrives in a read of its own.
                            Czekaj(Function() False, 0.5)
                            baza.Write("+")
                            Assert.True(Czekaj(Function() f.Label3.Text = "Succes:", 15), String.Join("|", Komunikaty))
                            Assert.True(Czekaj(Function() f.Enabled, 5))
                        End Sub)
    End Sub

    <Fact>
    Public Sub Odczyt_calej_karty_konczy_sie_sam_i_zapisuje_wszystkie_rekordy()
        Using baza As New StandIn("/dev/ttyUSB78", "tracker")
            Dim f = Otworz("/dev/ttyUSB78", folder)
            Try
                Assert.True(Czekaj(Function() f.Button97.Visible, 20), f.Label24.Text)
                Dim przed = Now
                f.Button97.PerformClick()
                ' Reading the whole card ends without any further click, once Label1 reports it
                ' finished.
                Assert.True(Czekaj(Function() f.Label1.Text = "SD reading finished", 15), baza.Konsola())
                Assert.Contains("command: ?", baza.Konsola())
                Dim pliki = IO.Directory.GetFiles(folder, "*.txt", IO.SearchOption.AllDirectories)
                ' Exactly one text file is written, named with the time of the reading.
                Dim data = IO.Path.GetFileNameWithoutExtension(Assert.Single(pliki))
                Assert.Equal(Plik(data), pliki(0))
                Assert.InRange(Date.ParseExact(data, "yyyyMMddHHmmss", Nothing), przed.AddSeconds(-1), Now)
                Dim skasowane = "15051810305212345N01701234EA1203" & vbLf & "15051811305212400N01701300EA1303" & vbLf & "20051812005213000N01702000E01407" & vbLf
                ' Work traffic already on its way when "?" went out may come first.
                Assert.EndsWith(skasowane & String.Join(vbLf, od_kasowania) & vbLf, IO.File.ReadAllText(pliki(0), Text.Encoding.Unicode))
                Assert.True(Czekaj(Function() JestKomunikat("Data has been written to:"), 5))
                ' Both timers must be stopped once the reading has finished.
                Assert.False(f.Timer1.Enabled Or f.Timer10.Enabled)
            Finally
                Zamknij(f)
            End Try
        End Using
    End Sub
End Class
