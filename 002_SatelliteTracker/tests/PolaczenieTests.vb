Imports SatelliteTracker

' Connecting to the base station (the stand-in on /dev/ttyUSB70-74), its version check, and what
' the tracker shows of what it hears.
Public Class PolaczenieTests

    ' Chooses the port in the list, as a user does, and waits for the version check's verdict.
    Private Sub Wybierz(ByVal f As Form1, ByVal port As String)
        f.cbbCOMPorts.SelectedItem = port
        Assert.True(Czekaj(Function() f.Label24.ForeColor = Drawing.Color.Red Or f.Label24.ForeColor = Drawing.Color.Green, 20), f.Label24.Text)
    End Sub

    <Fact>
    Public Sub Zgodna_baza_pokazuje_buttony_ustawienia_loggerow_i_grupy()
        Using baza As New StandIn("/dev/ttyUSB70", "tracker")
            Dim f = Otworz()
            Try
                Assert.False(f.Button33.Visible)
                Wybierz(f, "/dev/ttyUSB70")
                Assert.Equal("Base station 2018.12.07 - compatible", f.Label24.Text)
                Assert.True(f.Button33.Visible And f.Button96.Visible And f.Button2.Visible And f.GroupBox2.Visible And f.txtDataReceived.Visible)
                Assert.True(Czekaj(Function() f.txtDataReceived.Text.Contains("Actual settings Loger: ") And f.Label2.Text <> "", 15), f.txtDataReceived.Text)
                Assert.Matches("^(3|7|12)( (3|7|12))*$", f.Label2.Text)
                Assert.Matches("Loger: (ABC03|ABC07|KLM12)\r?\nActual for: .*\nGPS interval \[minutes\] =  0[13]", f.txtDataReceived.Text)
                f.Button96.PerformClick()
                Assert.True(Czekaj(Function() JestKomunikat("Actual groups: ABC KLM"), 8), String.Join("|", Komunikaty))
            Finally
                Zamknij(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Baza_z_inna_wersja_albo_bez_odpowiedzi_zostawia_buttony_ukryte()
        Dim f As Form1 = Nothing
        Dim socat As Process = Nothing
        Try
            Using baza As New StandIn("/dev/ttyUSB71", "tracker", "2017.01.01")
                socat = Para("/dev/ttyUSB72", "/tmp/pt4-cicha-baza")
                f = Otworz()
                Wybierz(f, "/dev/ttyUSB71")
                Assert.Equal("Base station 2017.01.01 not compatible (needs 2018.12.07) !", f.Label24.Text)
                Assert.Equal(Drawing.Color.Red, f.Label24.ForeColor)
                Assert.False(f.Button33.Visible Or f.Button96.Visible Or f.GroupBox2.Visible)
            End Using
            ' A base that says it is ready but never answers "v".
            Using cicha As New IO.Ports.SerialPort("/tmp/pt4-cicha-baza", 38400)
                cicha.Open()
                f.cbbCOMPorts.SelectedItem = "/dev/ttyUSB72"
                Czekaj(Function() f.Label24.Text.StartsWith("Waiting"), 5)
                cicha.Write("?")
                Assert.True(Czekaj(Function() Not f.Timer8.Enabled And f.Label24.ForeColor = Drawing.Color.Red, 15))
                Assert.Equal("No answer from base station - version unknown !", f.Label24.Text)
                Assert.Equal("vvv", cicha.ReadExisting())
                Assert.False(f.Button33.Visible)
            End Using
        Finally
            Zamknij(f)
            Zakoncz(socat)
        End Try
    End Sub

    <Fact>
    Public Sub Polaczenie_startowe_otwiera_port_z_COM_settings()
        Dim f As Form1 = Nothing
        Using baza As New StandIn("/dev/ttyUSB73", "tracker")
            Try
                ' Written as cbbCOMPorts_SelectedIndexChanged writes it (UTF-8 with BOM). A saved port
                ' that is not plugged in: nothing opens, nothing is said.
                IO.File.WriteAllText(PlikPortu, "/dev/ttyUSB74" & vbCrLf, Text.Encoding.UTF8)
                f = Otworz()
                Assert.False(f.serialPort.IsOpen)
                Assert.Empty(Komunikaty)
                f.Close()
                IO.File.WriteAllText(PlikPortu, "/dev/ttyUSB73" & vbCrLf, Text.Encoding.UTF8)
                f = Otworz()
                Assert.True(f.serialPort.IsOpen)
                Assert.Equal("/dev/ttyUSB73", f.serialPort.PortName)
                Assert.Equal("/dev/ttyUSB73", f.cbbCOMPorts.Text)
                Assert.True(Czekaj(Function() f.Label24.Text.EndsWith("- compatible"), 15), f.Label24.Text)
                Assert.Empty(Komunikaty)
            Finally
                Zamknij(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Kody_stanu_bazy_ustawiaja_Label7()
        Using baza As New StandIn("/dev/ttyUSB74", "tracker")
            Dim f = Otworz()
            Try
                Wybierz(f, "/dev/ttyUSB74")
                Assert.True(Czekaj(Function() f.Label7.Text.StartsWith("WORK "), 5))
                ' Settings for logger 07 with telemetry on: queued ("#"), then sent when it is heard ("T").
                f.TextBox7.Text = ">XXX010014005601100000240111" & "07  <"
                f.Button99.PerformClick()
                Assert.True(Czekaj(Function() f.Label7.Text.StartsWith("SET ") And f.Label7.ForeColor = Drawing.Color.Red, 5), f.Label7.Text)
                Assert.True(Czekaj(Function() f.Label7.Text.StartsWith("TELE "), 10), f.Label7.Text)
                f.TextBox7.Text = "pd"
                f.Button99.PerformClick()
                Assert.True(Czekaj(Function() f.Label7.Text = "SWITCHING OFF !!!", 5), f.Label7.Text)
                Assert.Contains("settings queued for logger 7", baza.Konsola())
            Finally
                Zamknij(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Odczyt_bez_bajtow_w_buforze_nie_czeka_na_nastepny_bajt()
        ' As when the port is switched while the port thread's Invoke waits: updateTextBox is
        ' called for the new, silent port with nothing buffered.
        Dim socat = Para("/dev/ttyUSB72", "/tmp/pt4-cicha-baza")
        Dim f As Form1 = Nothing
        Try
            f = Otworz("/dev/ttyUSB72")
            Using cichy As New IO.Ports.SerialPort("/tmp/pt4-cicha-baza", 38400)
                cichy.Open()
                Dim wrocil As Boolean = False
                ' Only a call still waiting after 5 s gets a byte, so the test ends either way.
                Dim bajt = Task.Run(Function()
                                        If Threading.SpinWait.SpinUntil(Function() wrocil, 5000) Then Return False
                                        cichy.Write("?")
                                        Return True
                                    End Function)
                f.txtDataReceived.Invoke(oka)
                wrocil = True
                Assert.False(bajt.Result, "updateTextBox waited for a byte on a silent port")
            End Using
        Finally
            Zamknij(f)
            Zakoncz(socat)
        End Try
    End Sub
End Class
