Imports SatelliteTracker

Public Class StartTests

    <Fact>
    Public Sub Start_pyta_o_folder_wyjsciowy_i_wylicza_porty()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "test-start-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        ' An empty output folder is the start-up case in which the test expects the
        ' OutputFolderSettings window to be shown.
        SatelliteTracker.My.MySettings.Default.OutputFolder = ""
        Komunikaty.Clear()
        Dim pytano As Boolean = False
        ' As a person would: Browse, choose the folder, OK, then close the window.
        Obsluga = Sub(okno)
                      Dim ustawienia = TryCast(okno, OutputFolderSettings)
                      If ustawienia IsNot Nothing AndAlso Not pytano Then
                          pytano = True
                          ' BeginInvoke queues the Browse click on the window's message loop, so
                          ' this handler returns before the folder browser opens.
                          ustawienia.BeginInvoke(Sub() ustawienia.Button1.PerformClick())
                      ElseIf ustawienia IsNot Nothing AndAlso ustawienia.TextBox1.Text = folder Then
                          ustawienia.Button2.PerformClick()
                      ElseIf okno.Text = "Browse For Folder" Then
                          ' The shown browse window is not the FolderBrowserDialog object, so its
                          ' private "owner" field is read by reflection to set SelectedPath on the
                          ' dialog itself.
                          Dim wybor = CType(okno.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno), FolderBrowserDialog)
                          wybor.SelectedPath = folder
                          okno.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                      End If
                  End Sub
        ' The pair makes /dev/ttyUSB63 exist while Form1 starts, so it must appear in the listed
        ' ports.
        Dim socat = Para("/dev/ttyUSB63", "/tmp/test-start-drugi")
        Dim f = SatelliteTracker.My.MyProject.Forms.Form1
        Try
            f.Show()
            Assert.True(pytano)
            Assert.Equal(folder, SatelliteTracker.My.MySettings.Default.OutputFolder)
            Assert.Contains("/dev/ttyUSB63", f.cbbCOMPorts.Items.Cast(Of Object)().Select(Function(p) p.ToString()))
        Finally
            ' Cleared so windows opened by later tests are not driven by this handler.
            Obsluga = Nothing
            f.Close()
            Zakoncz(socat)
        End Try
    End Sub
End Class
