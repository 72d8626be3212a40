Imports SatelliteTracker
Imports SatelliteTracker.Module1

' SatelliteTracker's tests open and close Form1 as the program does.
Public Module PomocTrackera
    Public ReadOnly PlikPortu As String = IO.Path.Combine(Application.StartupPath, "COM_settings.txt")

    ''' <summary>
    ''' Opens Form1 (the default instance, which the program's delegates and zmiana_nazwy use) with
    ''' an output folder set, waits out its start-up connection (Timer12), then chooses port in the
    ''' list as a user does.
    ''' </summary>
    Public Function Otworz(Optional ByVal port As String = Nothing, Optional ByVal folder As String = Nothing) As Form1
        ' The shared module outlives a Form1 here: its receive state starts as a new program's does.
        OstatniaPozycjaIsInRangeWLewymTextBoxie = -1
        OstatniaPozycjaWaitingForTransmissionWLewymTextBoxie = -1
        trwa_odczyt = False
        trwa_odczyt_calej_SD = False
        odbierz_odpowiedz = False
        pokazuj_odebrane_ramki = True
        rejestroj_do_rich_box1 = False
        nowa_nazwa = "XXXXXX"
        nie_badaj_nazwy_zmienionego = True
        SatelliteTracker.My.MySettings.Default.OutputFolder = If(folder, IO.Path.GetTempPath())
        Komunikaty.Clear()
        Odpowiedz = "OK"
        Dim f = SatelliteTracker.My.MyProject.Forms.Form1
        f.Show()
        Czekaj(Function() Not f.Timer12.Enabled, 5)
        If port IsNot Nothing Then f.cbbCOMPorts.SelectedItem = port
        Return f
    End Function

    Public Sub Zamknij(ByVal f As Form1)
        If f IsNot Nothing Then f.Close()
        IO.File.Delete(PlikPortu)
    End Sub
End Module
