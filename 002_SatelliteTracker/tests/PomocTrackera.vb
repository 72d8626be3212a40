Imports SatelliteTracker

' SatelliteTracker's tests open and close Form1 as the program does.
Public Module PomocTrackera
    Public ReadOnly PlikPortu As String = IO.Path.Combine(Application.StartupPath, "COM_settings.txt")

    ''' <summary>
    ''' Opens Form1 (the default instance, which the program's delegates and zmiana_nazwy use) with
    ''' an output folder set, waits out its start-up connection (Timer12), then chooses port in the
    ''' list as a user does.
    ''' </summary>
    Public Function Otworz(Optional ByVal port As String = Nothing, Optional ByVal folder As String = Nothing) As Form1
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
