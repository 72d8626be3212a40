Imports SatelliteTracker

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test drives Form1 and the default instances of other forms, which share the module's public
''' fields, so the assembly-level attribute above makes these tests run one at a time.
''' </summary>
Public Class KonwerterTests

    <Fact>
    Public Sub Konwerter_pisze_kml_i_pliki_tekstowe_kazdego_loggera_bez_duplikatow()
        ' A fresh folder under the temp path, named with a GUID, so the output files of earlier
        ' runs cannot satisfy the assertions.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "test-konwerter-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        Dim log = IO.Path.Combine(folder, "log.txt")
        ' The first line is split as the CSV assertion shows: date 15 12 26, time 10 30, latitude
        ' 5212345N, longitude 01830500E, then P01 and logger 07. The second line is the same fix
        ' with S and W. The third line belongs to logger 12. The fourth has an X inside its
        ' latitude.
        IO.File.WriteAllLines(log, {
            "15122610305212345N01830500EP0107",
            "15122610405212345S01830500WP0107",
            "15122610505212345N01830500EP0112",
            "1512261050521234XN01830500EP0113",
            "15122610505212345N01830500E001A7",
            "too short"})
        Dim konwerter As New RapidConverter.RapidConverter()
        ' Converting the same log twice must still leave each record only once in the per-logger
        ' files, as the two-line count below checks.
        konwerter.Konwertuj(log)
        konwerter.Konwertuj(log)

        Dim kml = IO.File.ReadAllText(IO.Path.Combine(folder, "07.kml"))
        ' 5212345N is 52 degrees and 12.345 minutes: 12.345 / 60 = 0.205750, giving 52.205750.
        ' 01830500E is 18 degrees and 30.500 minutes: 30.5 / 60 = 0.508333, giving 18.508333. KML
        ' writes longitude before latitude.
        Assert.Contains("<coordinates>18.508333,52.205750,0</coordinates>", kml)
        ' S and W turn both values negative.
        Assert.Contains("<coordinates>-18.508333,-52.205750,0</coordinates>", kml)
        ' The track LineString starts on a new line with the first point of logger 07.
        Assert.Contains("<LineString><coordinates>" & Environment.NewLine & "18.508333,52.205750,0", kml)
        Assert.Equal(2, IO.File.ReadAllLines(IO.Path.Combine(folder, "07_raw_csv_format.txt")).Length)
        Assert.Equal("07;15;12;26;10;30;5212345N;01830500E;P01", IO.File.ReadAllLines(IO.Path.Combine(folder, "07_raw_csv_format.txt"))(0))
        Assert.Contains("Raw Lat: 5212345S", IO.File.ReadAllText(IO.Path.Combine(folder, "07_commented_txt.txt")))
        Assert.True(IO.File.Exists(IO.Path.Combine(folder, "12.kml")))
        ' The record with X in its latitude yields no output, so logger 13 gets no file.
        Assert.False(IO.File.Exists(IO.Path.Combine(folder, "13.kml")))
    End Sub

    <Fact>
    Public Sub Button68_konwertuje_pobrany_log_i_pokazuje_folder()
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), "test-button68-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(folder)
        ' A name made of 14 digits, the form the download tests give their files.
        Dim log = IO.Path.Combine(folder, "20180601000000.txt")
        ' UTF-16, as a download writes it.
        IO.File.WriteAllLines(log, {"15122610305212345N01830500EP0107"}, Text.Encoding.Unicode)
        Dim otwarte As Date = Date.MaxValue
        ' Mono's file dialog locks up when Open is pressed before it has listed the folder.
        Obsluga = Sub(okno)
                      ' The handler is offered every window. It acts only on the Open dialog, and
                      ' only once that dialog has been up for a second.
                      If okno.Text <> "Open" Then Exit Sub
                      ' Date.MaxValue marks that the dialog has not been seen yet, so the first
                      ' sighting stamps the time.
                      If otwarte = Date.MaxValue Then otwarte = Date.Now
                      If Date.Now < otwarte.AddSeconds(1) Then Exit Sub
                      ' The dialog window's private owner field leads to the FileDialog. The
                      ' dialog's private file-name combo box then gets the log path, and its Open
                      ' button is clicked.
                      Dim wybor = okno.GetType().GetField("owner", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(okno)
                      CType(GetType(FileDialog).GetField("fileNameComboBox", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(wybor), Control).Text = log
                      okno.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "Open").PerformClick()
                  End Sub
        Using baza As New StandIn("/dev/ttyUSB64", "tracker")
            Dim f = Otworz("/dev/ttyUSB64")
            Try
                ' Waits up to 20 seconds for Button56 to appear. On failure, Label24's text goes
                ' into the message.
                Assert.True(Czekaj(Function() f.Button56.Visible, 20), f.Label24.Text)
                f.Button56.PerformClick()
                f.Button68.PerformClick()
                Assert.True(JestKomunikat("Done."), String.Join(" | ", Komunikaty))
                Assert.Contains("18.508333,52.205750,0", IO.File.ReadAllText(IO.Path.Combine(folder, "07.kml")))
            Finally
                ' Cleared in Finally so that dialogs in later tests are not answered by this
                ' handler.
                Obsluga = Nothing
                Zamknij(f)
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Dekoder_z_Button67_dekoduje_ustawienia_wedlug_galezi()
        Dim f = Otworz()
        f.Button67.PerformClick()
        ' Button67 shows the project's default settings_decoder instance, so the test reaches it
        ' through My.Forms.
        Dim dekoder = SatelliteTracker.My.MyProject.Forms.settings_decoder
        Try
            Assert.True(dekoder.Visible)
            ' Light-sensor level, and a diving sensor that registers all divings with no reaction set.
            dekoder.TextBox1.Text = "SSN010014005602005712341012ABC07<"
            dekoder.Button1.PerformClick()
            Assert.Contains("Decoded settings of Loger: ABC07", dekoder.RichTextBox1.Text)
            Assert.Contains("Contolled by light sensor , level =  7", dekoder.RichTextBox1.Text)
            Assert.Contains("Diving sensor active = YES AND REGISTERS ALL DIVINGS", dekoder.RichTextBox1.Text)
            Assert.Contains("After immersion = CANCELED", dekoder.RichTextBox1.Text)
            ' Start delay, and a plain active sensor.
            dekoder.TextBox1.Text = "SSN010014005601000312341012ABC07<"
            dekoder.Button1.PerformClick()
            Assert.Contains("Mission start delay [hours] =  03", dekoder.RichTextBox1.Text)
            Assert.Contains("Diving sensor active = YES  ", dekoder.RichTextBox1.Text)
            Assert.DoesNotContain("After immersion", dekoder.RichTextBox1.Text)
            ' No "SSN": nothing is decoded.
            dekoder.TextBox1.Text = "010014005601000312341012ABC07<"
            dekoder.Button1.PerformClick()
            ' The wait's own result is ignored, since the assertion on the next line repeats the
            ' check.
            Czekaj(Function() JestKomunikat("Settings string not complet !"), 5)
            Assert.True(JestKomunikat("Settings string not complet !"))
            Assert.Equal("", dekoder.RichTextBox1.Text)
        Finally
            ' Both forms are closed even when an assertion fails, so the default decoder instance
            ' is not left open for other tests.
            dekoder.Close()
            f.Close()
        End Try
    End Sub
End Class
