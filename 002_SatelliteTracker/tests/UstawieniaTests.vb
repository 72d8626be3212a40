Imports System.IO.Ports
Imports System.Drawing
Imports System.Windows.Forms
Imports SatelliteTracker

' Programming a logger's settings, renaming a logger, and the drop-off query.
Public Class UstawieniaTests

    ' The test plays the base on /dev/ttyUSB81: its ready status, then the version it is asked for;
    ' then test runs with the base's end and the connected Form1, and all is closed after it.
    Private Sub ZBaza(ByVal test As Action(Of SerialPort, Form1))
        ' The socat pair lets the test act as the base: the form opens /dev/ttyUSB81, and the test
        ' reads and writes the other end.
        Dim socat = Para("/dev/ttyUSB81", "/tmp/h6-baza")
        Dim baza As New SerialPort("/tmp/h6-baza", 38400, Parity.None, 8, StopBits.One)
        baza.Open()
        Dim f As Form1 = Nothing
        Try
            f = Otworz("/dev/ttyUSB81")
            baza.Write("?")
            Assert.True(Czekaj(Function()
                                   ' AndAlso keeps ReadExisting from running on an empty buffer.
                                   ' Each poll that contains "v" gets one version line, and the
                                   ' wait ends once Button7 shows that the version was accepted.
                                   If baza.BytesToRead > 0 AndAlso baza.ReadExisting().Contains("v") Then baza.Write("vBASE 2018.12.07" & vbCrLf)
                                   Return f.Button7.Visible
                               End Function, 20))
            ' Drops the leftover version polls, so Odebrane in the test sees only what the test
            ' itself causes.
            baza.DiscardInBuffer()
            test(baza, f)
        Finally
            Zamknij(f)
            baza.Close()
            Zakoncz(socat)
        End Try
    End Sub

    ''' <summary>
    ''' The condition always returns False, so this collects for the full sekundy. It returns "" if
    ''' nothing arrived, which the refusal test relies on.
    ''' </summary>
    Private Function Odebrane(ByVal baza As SerialPort, ByVal sekundy As Double) As String
        Dim tekst = ""
        Czekaj(Function()
                   If baza.BytesToRead > 0 Then tekst &= baza.ReadExisting()
                   Return False
               End Function, sekundy)
        Return tekst
    End Function

    <Fact>
    Public Sub Komplet_wyborow_dla_loggera_7_idzie_do_bazy_a_jego_raport_jest_zdekodowany()
        Using baza As New StandIn("/dev/ttyUSB80", "tracker", "2018.12.07")
            Dim f = Otworz("/dev/ttyUSB80")
            Try
                Assert.True(Czekaj(Function() f.Button7.Visible, 20))
                f.Button7.PerformClick()
                f.Button11.PerformClick()
                f.Button103.PerformClick()
                f.ComboBox4.Text = "MED 50%"
                f.ComboBox5.Text = "3 seconds"
                f.Button39.PerformClick()
                f.Button6.PerformClick()
                f.Button20.PerformClick()
                f.Button28.PerformClick()
                f.ComboBox1.Text = "6"
                f.ComboBox2.Text = "18"
                f.Button40.PerformClick()
                f.Button41.PerformClick()
                f.Button44.PerformClick()
                f.Button46.PerformClick()
                f.Button53.PerformClick()
                f.Button101.PerformClick()
                f.Button109.PerformClick()
                f.ComboBox3.Text = "7"
                f.Button2.PerformClick()
                Assert.Empty(Komunikaty)
                Assert.True(Czekaj(Function() f.txtDataReceived.Text.Contains("GRADIENT 3hPa"), 20), baza.Konsola())
                Assert.Contains("command: ddd" & vbLf & "command: >ANY015354010408001206181120" & "07  <", baza.Konsola().Replace(vbCr, ""))
                Assert.Contains("Actual settings Loger: ABC07", f.txtDataReceived.Text)
                Assert.Contains("Scan time=3s", f.txtDataReceived.Text)
                Assert.Contains("Water pressure registration: INTERVAL 2s", f.txtDataReceived.Text)
            Finally
                Zamknij(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Button2_bez_wyboru_bez_numeru_albo_przy_zajetej_bazie_nic_nie_wysyla()
        ZBaza(Sub(baza, f)
                  f.Button7.PerformClick()
                  f.Button2.PerformClick()
                  Assert.True(Czekaj(Function() JestKomunikat("You must choose one possible value for each parameter."), 5))
                  ' This gives every parameter a value, so the next refusal can only be about the
                  ' logger number.
                  For Each przycisk In {f.Button10, f.Button23, f.Button3, f.Button25, f.Button28, f.Button40, f.Button41, f.Button44, f.Button45, f.Button54, f.Button64}
                      przycisk.PerformClick()
                  Next
                  f.Button2.PerformClick()
                  Assert.True(Czekaj(Function() JestKomunikat("You must select Logger Nr 1..30 !"), 5))
                  Komunikaty.Clear()
                  ' The drop-off button refuses on the same missing number.
                  f.Button114.PerformClick()
                  Assert.True(Czekaj(Function() JestKomunikat("You must select Logger Nr 1..30 !"), 5))
                  f.ComboBox3.Text = "7"
                  f.Button2.PerformClick()
                  Assert.True(Czekaj(Function() JestKomunikat("Base is to busy - try again !"), 5))
                  ' None of the three refused attempts put anything on the line.
                  Assert.Equal("", Odebrane(baza, 1))
              End Sub)
    End Sub

    <Fact>
    Public Sub Zapytanie_o_drop_off_pokazuje_Button86_na_odpowiedz()
        ZBaza(Sub(baza, f)
                  f.ComboBox3.Text = "7"
                  f.Button114.PerformClick()
                  Assert.True(f.Button88.Visible)
                  ' The drop-off query has the same 33-character shape: DRO at bytes 4-6, X
                  ' padding, then logger 07.
                  Assert.Equal(">XXXDROXXXXXXXXXXXXXXXXXXXXX07  <", Odebrane(baza, 1))
                  baza.Write("Logger nr 007 DROPOFF ACTIVATED" & vbCrLf)
                  Assert.True(Czekaj(Function() f.Button86.Visible, 5))
                  ' The reply swaps Button88 for Button86.
                  Assert.False(f.Button88.Visible)
                  ' The confirmation as a frame tagged DRO, then the next line from the base.
                  f.Button114.PerformClick()
                  Assert.False(f.Button86.Visible)
                  baza.Write("SSNDRO354010408001206181120ABC07<" & vbCrLf)
                  ' The pause makes the frame and the next line arrive as separate reads.
                  Czekaj(Function() False, 0.5)
                  baza.Write("Logger nr 007 is in range" & vbCrLf)
                  Assert.True(Czekaj(Function() f.Button86.Visible, 5))
              End Sub)
    End Sub

    <Fact>
    Public Sub Ramka_po_NAME_CHANGED_jest_zdekodowana()
        ' Taken before ZBaza so the Finally below can close the default instance that the form
        ' uses.
        Dim okno = SatelliteTracker.My.MyProject.Forms.zmiana_nazwy
        ZBaza(Sub(baza, f)
                  Try
                      f.Button56.PerformClick()
                      f.Button98.PerformClick()
                      okno.TextBox3.Text = "K" : okno.TextBox4.Text = "L" : okno.TextBox5.Text = "M"
                      okno.ComboBox1.SelectedItem = 7
                      okno.ComboBox2.SelectedItem = 9
                      okno.Button40.PerformClick()
                      Assert.StartsWith(">ANYKLM99", Odebrane(baza, 1))
                      ' "Waiting for transmision" lands past what the box holds after "NAME CHANGED ".
                      baza.Write("Logger nr 005 is in range" & vbCrLf & "Logger nr 006 is in range" & vbCrLf & "Waiting for transmision from logger nr 007" & vbCrLf)
                      Czekaj(Function() False, 0.5)
                      baza.Write("SSN015354010408001206181120KLM09<" & vbCrLf)
                      Czekaj(Function() False, 0.5)
                      baza.Write("SSN015354010408001206181120KLM09<" & vbCrLf)
                      ' Turns green once a frame carrying the new name KLM09 is heard.
                      Assert.True(Czekaj(Function() okno.BackColor = Color.Green, 5))
                      Assert.True(Czekaj(Function() f.txtDataReceived.Text.StartsWith("NAME CHANGED ") And f.txtDataReceived.Text.Contains("GRADIENT 3hPa"), 5), f.txtDataReceived.Text)
                  Finally
                      okno.Close()
                  End Try
              End Sub)
    End Sub

    <Fact>
    Public Sub Okno_zmiany_nazwy_odrzuca_zle_nazwy_a_zmienia_nazwe_loggera_na_zielono()
        Using baza As New StandIn("/dev/ttyUSB82", "tracker", "2018.12.07")
            Dim f = Otworz("/dev/ttyUSB82")
            Dim okno = SatelliteTracker.My.MyProject.Forms.zmiana_nazwy
            Try
                Assert.True(Czekaj(Function() f.Button56.Visible, 20))
                f.Button56.PerformClick()
                f.Button98.PerformClick()
                Assert.True(okno.Visible)
                ' Each entry is "three letters|message": characters 0-2 fill the boxes, and the
                ' expected message starts at index 4. For example, "KlM" is refused for its
                ' lowercase l.
                For Each nazwa In {"AKC|Logger's name AKC is prohibited !", "DRO|Logger's name DRO is prohibited !", "KlM|only uppercase letters"}
                    okno.TextBox3.Text = nazwa(0) : okno.TextBox4.Text = nazwa(1) : okno.TextBox5.Text = nazwa(2)
                    okno.Button40.PerformClick()
                    Assert.True(Czekaj(Function() JestKomunikat(nazwa.Substring(4)), 5), nazwa)
                Next
                Assert.DoesNotContain("rename", baza.Konsola())
                okno.TextBox3.Text = "K" : okno.TextBox4.Text = "L" : okno.TextBox5.Text = "M"
                okno.ComboBox1.SelectedItem = 7
                okno.ComboBox2.SelectedItem = 9
                okno.Button40.PerformClick()
                Assert.True(Czekaj(Function() okno.BackColor = Color.Green, 20), baza.Konsola())
                ' In the frame, bytes 20-21 "07" are the old number and bytes 22-23 "09" the new
                ' one. The "07" that follows bytes 1-27 is the logger field, split across the two
                ' literals.
                Assert.Contains("command: >ANYKLM9911111111111070911110" & "7  <", baza.Konsola())
                Assert.Contains("logger 07 is now KLM09", baza.Konsola())
            Finally
                okno.Close()
                Zamknij(f)
            End Try
        End Using
    End Sub
End Class
