' Downloads logged records from a base station over a serial port into a text file, and builds the
' settings string that Button2_Click sends to a logger. Button4_Click opens the output file and
' sends the read command. Timer1 (and Timer10 for a whole-card read) then polls the shared flags
' cos_przyslo, zlapany_koniec and skonczony_odczyt_sd to decide when the download has ended and to
' close the file. Each settings button writes a fixed pattern into ustawienia_bajty, marks its
' group in ustawione and locks that group. wyczysc_ustawienia resets the flags, bytes and colours
' so a new choice can be made.
Imports System.Threading
Imports System.Text
Imports System.IO

Partial Public Class Form1
    ''' <summary>
    ''' Starts a download. The caller must set trwa_odczyt_calej_SD and AktualnaDataUsuniecia
    ''' beforehand, because both the command sent and the file name depend on them.
    ''' </summary>
    Private Sub Button4_Click(sender As System.Object, e As System.EventArgs) Handles Button4.Click

        ' Cleared so that Timer1 treats the download as timed out unless the end marker is seen
        ' during this run.
        zlapany_koniec = False

        ilosc_odebrana = 0

        ' The path is the folder for AktualnaDataUsuniecia plus that same value with ".txt"
        ' appended, so each download is named after the value captured before this call.
        nazwa_eksportowanego_pliku = SatelliteTracker.ZapisywanieRekordow.ZapisywanieRekordow.ZwrocSciezkeFolderu(AktualnaDataUsuniecia) + "\" + AktualnaDataUsuniecia + ".txt"     ' definicja nazwy pliku
        ' The folder is created before the FileStream below, which would fail if the directory did
        ' not exist.
        ZapisywanieRekordow.ZapisywanieRekordow.ZalozFolderJesliTrzeba(AktualnaDataUsuniecia)
        nazwa_eksportowanego_pliku_temp = nazwa_eksportowanego_pliku


        '' definicja nazwy pliku
        Dim del As Char() = {"."c}

        ' Splitting on "." keeps only the text before the first dot anywhere in the path. For
        ' "C:\Data\X\X.txt" the result is "C:\Data\X\X", but a dot in a folder name would cut the
        ' path earlier.
        Dim words As String() = nazwa_eksportowanego_pliku.Split(del)

        nazwa_eksportowanego_pliku_temp = words(0)


        ' Create or overwrite the file. 
        Try

            ' FileMode.Create truncates an existing file of the same name. The StreamWriter writes
            ' UTF-16 (Encoding.Unicode), so readers of this file must use that encoding.
            fsa = New FileStream(nazwa_eksportowanego_pliku, FileMode.Create)    ' <<<<<<<<<<<  dla unicode
            swa = New StreamWriter(fsa, System.Text.Encoding.Unicode)

        Catch ex As Exception

            ' Let the user know what went wrong. 
            MsgBox("Download impossible - please close all raw data (.txt files) opened in other applications, reconnect the base station to PC, restart SateliteTracker and try again.")
            ProgressBar1.Visible = False
            Button13.Visible = False
            Application.Exit()

        End Try


        ' The flag chosen here selects the command: "?" for the whole-card read started by
        ' Button97_Click, "r" for a normal download.
        trwa_odczyt = True
        If trwa_odczyt_calej_SD Then
            wyslij_polecenie("?")     ' zazadanie odczyty danych z SD - ostatnie 2560 bloki
        Else
            wyslij_polecenie("r")
        End If

        Label3.Visible = True
        Label1.Visible = True
        Label1.Text = ""
        ' Timer1 is started only after the command has been sent. Its first tick therefore
        ' measures silence from the moment the request went out.
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Keeps the received-data box bounded. Once it passes 20000 characters it is emptied, and the
    ''' remembered search positions are reset so they do not point past the new, shorter text.
    ''' </summary>
    Private Sub txtDataReceived_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataReceived.TextChanged

        If txtDataReceived.TextLength > 20000 Then
            txtDataReceived.Text = ""
            OstatniaPozycjaIsInRangeWLewymTextBoxie = -1

            poprzednia_pozycja_entera = 2
        End If

        ' A nearly empty box (under 5 characters) cannot hold the earlier matches, so both
        ' remembered positions return to -1.
        If txtDataReceived.Text.Length < 5 Then
            OstatniaPozycjaIsInRangeWLewymTextBoxie = -1
            OstatniaPozycjaWaitingForTransmissionWLewymTextBoxie = -1
        End If

    End Sub

    ''' <summary>
    ''' Turns the received count into a percentage. The count is divided by 33 before being compared
    ''' with ilosc_logow_do_odebrania. For example, 3300 received with 200 expected gives 3300/33 =
    ''' 100, then 100/200*100 = 50.
    ''' </summary>
    Private Sub obsluga_progress_bara_downloadu()

        ' CInt rounds to the nearest integer, with halves going to the even number. A zero
        ' ilosc_logow_do_odebrania gives a floating-point infinity or NaN here, and CInt of that
        ' throws.
        procent_odebranych_logow = CInt(ilosc_logow_odebranych / 33 / ilosc_logow_do_odebrania * 100)

        ' Clamped because ProgressBar.Value throws when it is set above Maximum.
        If procent_odebranych_logow > 100 Then procent_odebranych_logow = 100

        ProgressBar1.Value = procent_odebranych_logow
        ProgressBar1.Refresh()

        If (procent_odebranych_logow) >= 100 Then
            ProgressBar1.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Runs as a silence watchdog. Each tick checks whether anything arrived since the previous
    ''' tick, and a tick with nothing received ends the download one of three ways: whole-card
    ''' finished, end marker seen, or timeout.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        ' During a whole-card read Timer10 owns cos_przyslo and the ending, so this tick does
        ' nothing until Timer10 clears trwa_odczyt_calej_SD.
        If trwa_odczyt_calej_SD Then Exit Sub

        If cos_przyslo = False Then
            ' Set by Timer10 when the whole-card read went quiet. Here the file is just closed and
            ' the path shown, without the counters or the analyser launch below.
            If skonczony_odczyt_sd Then

                trwa_odczyt = False
                Timer1.Enabled = False
                skonczony_odczyt_sd = False

                ' The writer is closed before its underlying stream so that buffered text is
                ' flushed into the file.
                swa.Close()
                fsa.Close()
                Label1.Text = "SD reading finished"
                ProgressBar1.Visible = False

                MsgBox("Data has been written to:" + vbCr + nazwa_eksportowanego_pliku)

                Exit Sub

            End If

            trwa_odczyt = False
            Timer1.Enabled = False

            ' The end marker was seen, so the download is complete. The final count is shown, and
            ' the progress bar is updated and hidden once it reaches 100.
            If zlapany_koniec = True Then

                swa.Close()
                fsa.Close()


                ilosc_logow_odebranych = CInt(ilosc_odebrana)
                Label1.Text = ilosc_logow_odebranych.ToString
                Label1.Refresh()
                obsluga_progress_bara_downloadu()

                Label3.Text = "Succes:"
                ' Запускаем  LoggerAnalyser 

                Dim uruchomienie_analizera As New ProcessStartInfo()
                ' Resolved against the current working directory and PATH. The file path is quoted
                ' so that spaces in it stay one argument.
                uruchomienie_analizera.FileName = "LoggerAnalyser.exe"
                uruchomienie_analizera.Arguments = """" + nazwa_eksportowanego_pliku + """"

                ' A missing analyser is ignored, and the download still counts as successful.
                Try
                    Process.Start(uruchomienie_analizera)

                Catch ex As Exception

                End Try

                Me.Text = "Latest download: " + nazwa_eksportowanego_pliku + " - Tracker"
                Button13.Enabled = True
                wlacz_okno_1 = True

            Else

                ' On timeout, whatever is still buffered on the port is written before closing, so
                ' the partial file keeps everything received.
                ' Mono's ReadExisting waits for a byte when none is buffered.
                If serialPort.BytesToRead > 0 Then swa.Write(serialPort.ReadExisting()) ' jeszcze raz jeszcze raz 

                ' On timeout the file is still closed, so the partial data stays on disk, and the
                ' counters and progress bar are reset to zero.
                swa.Close()
                fsa.Close()
                ilosc_odebrana = 0
                ilosc_logow_odebranych = CInt(ilosc_odebrana)
                Label1.Text = ilosc_logow_odebranych.ToString
                obsluga_progress_bara_downloadu()
                wlacz_okno_1 = True

                Label3.Text = "Problem !"

                MsgBox("Problem with download (timeout) - try again !!! ")

            End If


        Else

            ' Data is still arriving. The flag is cleared so that the next tick can tell whether
            ' anything more came in during the interval.
            ilosc_logow_odebranych = CInt(ilosc_odebrana)
            Label1.Text = ilosc_logow_odebranych.ToString
            obsluga_progress_bara_downloadu()

            cos_przyslo = False

            Timer1.Enabled = True

        End If

    End Sub
    ''' <summary>
    ''' Sends one command string. On a serial failure it shows a message and End terminates the
    ''' whole application at once, so callers never see the exception.
    ''' </summary>
    Private Sub wyslij_polecenie(ByVal polecenie As String)

        Try

            serialPort.Write(polecenie)

        Catch ex As Exception

            MsgBox("Problem with serial port - check connections !")
            End

        End Try

    End Sub

    ''' <summary>
    ''' Sends the chosen settings to the logger selected in ComboBox3.
    ''' </summary>
    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click

        Dim suma As Integer = 0
        Dim id_do_wyslania As String


        ' Each group handler sets its ustawione slot to 1 and wyczysc_ustawienia sets them to 0,
        ' so the sum reaches 11 only when slots 1 to 11 are all set.
        For i As Integer = 1 To 11
            suma = suma + ustawione(i)
        Next

        If suma < 11 Then
            MsgBox("You must choose one possible value for each parameter.")
            Exit Sub
        End If

        If ComboBox3.Text = "" Then
            MsgBox("You must select Logger Nr 1..30 !")
            Exit Sub
        End If

        ' Pads single-digit numbers to two characters: "7" becomes "07" and "12" stays "12". Val
        ' of non-numeric text is 0, which also gets a leading "0".
        If Val(ComboBox3.Text) < 10 Then
            id_do_wyslania = "0" + ComboBox3.Text
        Else
            id_do_wyslania = ComboBox3.Text
        End If


        ' The settings are not sent unless czekaj_na_gotowosc_bazy reports the base as ready.
        If Not czekaj_na_gotowosc_bazy() Then
            MsgBox("Base is to busy - try again !")
            Exit Sub
        End If

        Dim str As String

        ' "ddd" goes out first, and the 300 ms pause separates it from the framed settings string
        ' that follows.
        str = "ddd"
        Try
            serialPort.Write(str)
        Catch ex As Exception
            wlacz_okno_1 = True

            MsgBox("Problem with serial port - check connections !")
            End
        End Try

        Thread.Sleep(300)

        ' Frame: ">" + the string from daj_stringustawien + the two-character id + two spaces +
        ' "<".
        str = ">" + daj_stringustawien() + id_do_wyslania + "  <"
        Try
            serialPort.Write(str)
        Catch ex As Exception
            MsgBox("Problem with serial port - check connections !")
            End
        End Try

    End Sub

    ''' <summary>
    ''' Every handler in GroupBox3 writes slots 4 to 6 and sets ustawione(1). Disabling the group
    ''' allows only one choice until wyczysc_ustawienia enables it again, and the red button shows
    ''' which one was chosen.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        GroupBox3.BackColor = Color.Green
        ustawione(1) = 1

        ustawienia_bajty(4) = 48
        ustawienia_bajty(5) = 49
        ustawienia_bajty(6) = 48
        Button10.BackColor = Color.Red
        GroupBox3.Enabled = False
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        GroupBox3.BackColor = Color.Green
        ustawione(1) = 1
        ustawienia_bajty(4) = 48
        ustawienia_bajty(5) = 48
        ustawienia_bajty(6) = 49
        Button8.BackColor = Color.Red
        GroupBox3.Enabled = False
    End Sub


    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click
        ustawione(1) = 1
        GroupBox3.BackColor = Color.Green
        ustawienia_bajty(4) = 48
        ustawienia_bajty(5) = 48
        ustawienia_bajty(6) = 50
        GroupBox3.Enabled = False

        Button9.BackColor = Color.Red
    End Sub

    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click
        GroupBox3.BackColor = Color.Green
        ustawione(1) = 1
        ustawienia_bajty(4) = 48
        ustawienia_bajty(5) = 49
        ustawienia_bajty(6) = 53
        GroupBox3.Enabled = False

        Button11.BackColor = Color.Red
    End Sub

    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click
        GroupBox3.BackColor = Color.Green
        ustawione(1) = 1
        ustawienia_bajty(4) = 48
        ustawienia_bajty(5) = 50
        ustawienia_bajty(6) = 48
        GroupBox3.Enabled = False

        Button12.BackColor = Color.Red

    End Sub


    ''' <summary>
    ''' GroupBox4 handlers write slots 18 and 19 and set ustawione(3).
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ustawione(3) = 1

        GroupBox4.BackColor = Color.Green
        ustawienia_bajty(18) = 48
        ustawienia_bajty(19) = 48
        GroupBox4.Enabled = False

        Button3.BackColor = Color.Red
    End Sub

    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        ustawione(3) = 1

        GroupBox4.BackColor = Color.Green
        ustawienia_bajty(18) = 49
        ustawienia_bajty(19) = 50
        GroupBox4.Enabled = False

        Button6.BackColor = Color.Red

    End Sub

    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        ustawione(3) = 1

        GroupBox4.BackColor = Color.Green
        ustawienia_bajty(18) = 50
        ustawienia_bajty(19) = 52
        GroupBox4.Enabled = False

        Button15.BackColor = Color.Red

    End Sub

    ''' <summary>
    ''' Also a GroupBox3 choice: the same slots 4 to 6 and the same ustawione(1) as Button10_Click.
    ''' </summary>
    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        GroupBox3.BackColor = Color.Green

        ustawienia_bajty(4) = 48
        ustawienia_bajty(5) = 51
        ustawienia_bajty(6) = 48

        Button5.BackColor = Color.Red
        GroupBox3.Enabled = False
        ustawione(1) = 1

    End Sub

    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        GroupBox3.BackColor = Color.Green

        ustawienia_bajty(4) = 48
        ustawienia_bajty(5) = 54
        ustawienia_bajty(6) = 48

        Button16.BackColor = Color.Red
        GroupBox3.Enabled = False
        ustawione(1) = 1

    End Sub

    ''' <summary>
    ''' GroupBox1 handlers write slots 7 and 8 and set ustawione(2). They also show Button103 and
    ''' hide ComboBox4, ComboBox5 and Button39, which matches the visibility Button7_Click sets.
    ''' </summary>
    Private Sub Button23_Click(sender As System.Object, e As System.EventArgs) Handles Button23.Click
        Button103.Visible = True
        ComboBox4.Visible = False
        ComboBox5.Visible = False
        Button39.Visible = False

        ustawione(2) = 1

        GroupBox1.BackColor = Color.Green
        ustawienia_bajty(7) = 48
        ustawienia_bajty(8) = 49
        GroupBox1.Enabled = False

        Button23.BackColor = Color.Red
    End Sub

    Private Sub Button22_Click(sender As System.Object, e As System.EventArgs) Handles Button22.Click
        Button103.Visible = True
        ComboBox4.Visible = False
        ComboBox5.Visible = False
        Button39.Visible = False

        ustawione(2) = 1
        GroupBox1.BackColor = Color.Green
        ustawienia_bajty(7) = 49
        ustawienia_bajty(8) = 48
        GroupBox1.Enabled = False

        Button22.BackColor = Color.Red
    End Sub

    Private Sub Button21_Click(sender As System.Object, e As System.EventArgs) Handles Button21.Click
        Button103.Visible = True
        ComboBox4.Visible = False
        ComboBox5.Visible = False
        Button39.Visible = False

        ustawione(2) = 1
        GroupBox1.BackColor = Color.Green
        ustawienia_bajty(7) = 50
        ustawienia_bajty(8) = 48
        GroupBox1.Enabled = False

        Button21.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' Slots 9 and 10 get a pattern here, but no ustawione flag and no group colour change. Without
    ''' a Handles clause this runs only if it is attached with AddHandler.
    ''' </summary>
    Private Sub Button19_Click(sender As System.Object, e As System.EventArgs)
        ustawienia_bajty(9) = 50
        ustawienia_bajty(10) = 48
        GroupBox5.Enabled = False

        Button19.BackColor = Color.Red
    End Sub

    Private Sub Button18_Click(sender As System.Object, e As System.EventArgs)
        ustawienia_bajty(9) = 52
        ustawienia_bajty(10) = 48
        GroupBox5.Enabled = False
        Button18.BackColor = Color.Red
    End Sub

    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs)
        ustawienia_bajty(9) = 56
        ustawienia_bajty(10) = 48
        GroupBox5.Enabled = False
        Button17.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' GroupBox6 handlers write slots 11 and 12 and set ustawione(4).
    ''' </summary>
    Private Sub Button25_Click(sender As System.Object, e As System.EventArgs) Handles Button25.Click

        ustawione(4) = 1

        GroupBox6.BackColor = Color.Green
        ustawienia_bajty(11) = 48
        ustawienia_bajty(12) = 49
        GroupBox6.Enabled = False

        Button25.BackColor = Color.Red


    End Sub

    Private Sub Button24_Click(sender As System.Object, e As System.EventArgs) Handles Button24.Click

        ustawione(4) = 1

        GroupBox6.BackColor = Color.Green
        ustawienia_bajty(11) = 48
        ustawienia_bajty(12) = 53
        GroupBox6.Enabled = False

        Button24.BackColor = Color.Red

    End Sub

    Private Sub Button20_Click(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        ustawione(4) = 1
        GroupBox6.BackColor = Color.Green
        ustawienia_bajty(11) = 49
        ustawienia_bajty(12) = 48
        GroupBox6.Enabled = False

        Button20.BackColor = Color.Red

    End Sub


    ''' <summary>
    ''' GroupBox7 handlers write slots 13 and 14 and set ustawione(5).
    ''' </summary>
    Private Sub Button28_Click(sender As System.Object, e As System.EventArgs) Handles Button28.Click
        ustawione(5) = 1
        GroupBox7.BackColor = Color.Green
        ustawienia_bajty(13) = 52
        ustawienia_bajty(14) = 48
        GroupBox7.Enabled = False

        Button28.BackColor = Color.Red

    End Sub

    Private Sub Button27_Click(sender As System.Object, e As System.EventArgs) Handles Button27.Click
        ustawione(5) = 1
        GroupBox7.BackColor = Color.Green
        ustawienia_bajty(13) = 54
        ustawienia_bajty(14) = 48
        GroupBox7.Enabled = False

        Button27.BackColor = Color.Red

    End Sub

    Private Sub Button26_Click(sender As System.Object, e As System.EventArgs) Handles Button26.Click
        GroupBox7.BackColor = Color.Green
        ustawione(5) = 1
        ustawienia_bajty(13) = 57
        ustawienia_bajty(14) = 48
        GroupBox7.Enabled = False

        Button26.BackColor = Color.Red

    End Sub

    ''' <summary>
    ''' Writes slot 15 without setting any ustawione flag, and swaps Button64 for Button74.
    ''' </summary>
    Private Sub Button31_Click(sender As System.Object, e As System.EventArgs) Handles Button31.Click

        ustawienia_bajty(15) = 49
        Button31.BackColor = Color.Red
        Button64.Visible = False
        Button74.Visible = True


    End Sub

    ''' <summary>
    ''' Diving_sensor_sensitivity_ustawiony must be set before this choice is accepted. This writes
    ''' slot 16 and Button29_Click writes slot 17, and either one satisfies ustawione(11).
    ''' </summary>
    Private Sub Button30_Click(sender As System.Object, e As System.EventArgs) Handles Button30.Click

        If Diving_sensor_sensitivity_ustawiony = False Then
            MsgBox("You must select Diving sensor sensitivity first !")
            Exit Sub
        End If

        ustawienia_bajty(16) = 49
        ustawione(11) = 1
        Button30.BackColor = Color.Red
        GroupBox5.BackColor = Color.Green

        GroupBox9.Enabled = False

        GroupBox8.BackColor = Color.Green
        GroupBox9.BackColor = Color.Green

    End Sub

    Private Sub Button29_Click(sender As System.Object, e As System.EventArgs) Handles Button29.Click

        If Diving_sensor_sensitivity_ustawiony = False Then
            MsgBox("You must select Diving sensor sensitivity first !")
            Exit Sub
        End If

        ustawienia_bajty(17) = 49
        ustawione(11) = 1
        Button29.BackColor = Color.Red

        GroupBox9.Enabled = False
        GroupBox8.BackColor = Color.Green
        GroupBox5.BackColor = Color.Green
        GroupBox9.BackColor = Color.Green
        GroupBox9.Enabled = False
    End Sub


    ''' <summary>
    ''' Returns the settings panel to its starting state. All flags are cleared, colours are reset,
    ''' the groups are enabled again, and ustawienia_bajty is rebuilt.
    ''' </summary>
    Private Sub wyczysc_ustawienia()

        Dim j As Integer
        Dim i As Integer

        ' Clears slots 1 to 29, which covers the 1 to 11 that Button2_Click checks. After a reset
        ' the user must therefore pick every group again, even though default bytes are written
        ' below.
        For i = 1 To 29
            ustawione(i) = 0
        Next

        Button93.Visible = False
        Button98.Visible = False

        GroupBox9.Visible = True
        Button31.Visible = True


        GroupBox17.BackColor = Color.Gray
        GroupBox1.BackColor = Color.Gray
        GroupBox9.BackColor = Color.Gray
        GroupBox3.BackColor = Color.Gray
        GroupBox4.BackColor = Color.Gray
        GroupBox17.BackColor = Color.Gray
        GroupBox5.BackColor = Color.Gray
        GroupBox6.BackColor = Color.Gray
        GroupBox11.BackColor = Color.Gray
        GroupBox7.BackColor = Color.Gray
        GroupBox8.BackColor = Color.Gray
        GroupBox8.Enabled = True

        GroupBox15.BackColor = Color.Gray
        GroupBox14.BackColor = Color.Gray

        GroupBox11.BackColor = Color.Gray

        GroupBox13.BackColor = Color.Gray
        GroupBox16.BackColor = Color.Gray

        Button73.BackColor = Color.White

        Button64.BackColor = Color.White
        Button66.BackColor = Color.White

        GroupBox3.Enabled = True
        Button65.BackColor = Color.White
        Button49.BackColor = Color.White
        Button60.BackColor = Color.White
        Button5.BackColor = Color.White
        Button8.BackColor = Color.White
        Button9.BackColor = Color.White
        Button10.BackColor = Color.White
        Button11.BackColor = Color.White
        Button12.BackColor = Color.White
        Button74.BackColor = Color.White
        Button16.BackColor = Color.White
        Button14.BackColor = Color.White
        Button39.BackColor = Color.White
        Button40.BackColor = Color.White

        GroupBox4.Enabled = True
        Button3.BackColor = Color.White
        Button6.BackColor = Color.White
        Button58.BackColor = Color.White
        Button15.BackColor = Color.White

        GroupBox1.Enabled = True
        Button21.BackColor = Color.White
        Button22.BackColor = Color.White
        Button23.BackColor = Color.White

        GroupBox5.Enabled = True
        Button17.BackColor = Color.White
        Button18.BackColor = Color.White
        Button19.BackColor = Color.White

        GroupBox7.Enabled = True
        Button26.BackColor = Color.White
        Button27.BackColor = Color.White
        Button28.BackColor = Color.White

        GroupBox9.Enabled = True
        Button29.BackColor = Color.White
        Button30.BackColor = Color.White

        GroupBox6.Enabled = True
        Button25.BackColor = Color.White
        Button24.BackColor = Color.White
        Button20.BackColor = Color.White

        Button100.BackColor = Color.White
        Button101.BackColor = Color.White

        GroupBox9.Enabled = True
        Button31.BackColor = Color.White
        GroupBox12.Enabled = True

        GroupBox13.Enabled = True
        Button41.BackColor = Color.White
        Button42.BackColor = Color.White
        GroupBox14.Enabled = True
        Button43.BackColor = Color.White
        Button44.BackColor = Color.White
        GroupBox15.Enabled = True
        Button45.BackColor = Color.White
        Button46.BackColor = Color.White
        Button47.BackColor = Color.White
        Button48.BackColor = Color.White

        Button1.BackColor = Color.White

        Button91.BackColor = Color.White
        Button92.BackColor = Color.White

        Button54.BackColor = Color.White
        Button53.BackColor = Color.White


        Button59.BackColor = Color.White

        GroupBox16.Enabled = True

        Button85.BackColor = Color.White
        Button85.BackColor = Color.White

        ComboBox3.Text = ""
        Button95.BackColor = Color.White

        TextBox6.Text = ""

        Button104.BackColor = Color.White : Button104.Visible = False
        Button105.BackColor = Color.White : Button105.Visible = False
        Button106.BackColor = Color.White : Button106.Visible = False
        Button107.BackColor = Color.White : Button107.Visible = False
        Button108.BackColor = Color.White : Button108.Visible = False
        Button109.BackColor = Color.White : Button109.Visible = False
        Button110.BackColor = Color.White : Button110.Visible = False
        Button111.BackColor = Color.White : Button111.Visible = False


        Label14.Visible = False

        ' Every one of bytes 0 to 31 becomes 32 (a space) first, so any slot not given a default
        ' below is sent as a space.
        For j = 0 To 31
            ustawienia_bajty(j) = 32
        Next

        ' The defaults equal the patterns of Button10 (slots 4-6), Button24 (11-12), Button23
        ' (7-8), Button27 (13-14), Button18 (9-10), Button3 (18-19) and Button31 (15).
        ustawienia_bajty(4) = 48
        ustawienia_bajty(5) = 49
        ustawienia_bajty(6) = 48

        ustawienia_bajty(11) = 48
        ustawienia_bajty(12) = 53

        ustawienia_bajty(7) = 48
        ustawienia_bajty(8) = 49

        ustawienia_bajty(13) = 54
        ustawienia_bajty(14) = 48

        ustawienia_bajty(9) = 52
        ustawienia_bajty(10) = 48

        ustawienia_bajty(18) = 48
        ustawienia_bajty(19) = 48
        ustawienia_bajty(15) = 49
        ustawienia_bajty(16) = 48
        ustawienia_bajty(17) = 48
        ustawienia_bajty(18) = 48
        ustawienia_bajty(19) = 48
        ' Slots 20 to 27 get the ascending run 49 to 56.
        ustawienia_bajty(20) = 49
        ustawienia_bajty(21) = 50
        ustawienia_bajty(22) = 51
        ustawienia_bajty(23) = 52
        ustawienia_bajty(24) = 53
        ustawienia_bajty(25) = 54
        ustawienia_bajty(26) = 55
        ustawienia_bajty(27) = 56

        ComboBox1.Text = "0"
        ComboBox2.Text = "0"

    End Sub

    ''' <summary>
    ''' Opens the settings view. It sets the button visibility first and then calls
    ''' wyczysc_ustawienia, so the reset's own visibility changes (for example Button105 hidden) are
    ''' applied last and take effect.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click

        specials_widoczne = False
        odswierz_specials()

        Label3.Visible = False

        Label23.Visible = False
        Button23.Visible = True
        Button22.Visible = True
        Button21.Visible = True

        Button14.Visible = True
        Label6.Visible = True
        TextBox1.Visible = True

        Button103.Visible = True
        ComboBox4.Visible = False
        ComboBox5.Visible = False
        Button39.Visible = False

        specials_widoczne = False
        Button81.Visible = False
        Button80.Visible = False
        Button50.Visible = False

        Button13.Visible = False

        Button55.Visible = False

        Button68.Visible = False
        Button78.Visible = False
        Button98.Visible = False
        Button93.Visible = False
        Button105.Visible = False

        Button64.Visible = True
        Button74.Visible = False


        Button2.Visible = True
        Button69.Visible = True
        Button38.Visible = True


        wyczysc_ustawienia()


    End Sub

    ''' <summary>
    ''' Both Button13 and Button32 lead here. Cancel in the confirmation box stops before any erase
    ''' command is sent.
    ''' </summary>
    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click, Button32.Click

        If MsgBox("Are you sure ???", MsgBoxStyle.OkCancel, "All data in base station will be erased") = MsgBoxResult.Cancel Then Exit Sub

        wyslij_poleceni_kasowana_bazy()
    End Sub

    Private Sub Button32_AutoSizeChanged(sender As Object, e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Starts a different read mode. trwa_odczyt_calej_SD is cleared and the progress bar is reset
    ''' before "d" and then "s" are sent.
    ''' </summary>
    Private Sub Button33_Click(sender As System.Object, e As System.EventArgs) Handles Button33.Click

        Label3.Visible = True
        trwa_odczyt_calej_SD = False



        skonczony_odczyt_sd = False

        ProgressBar1.Value = 0
        ProgressBar1.Visible = True
        procent_odebranych_logow = 0

        Button13.Visible = False

        wyslij_polecenie("d")
        ' The two 500 ms sleeps pause the command sequence, and because they run on the UI thread
        ' the form does not respond for about a second.
        System.Threading.Thread.Sleep(500)
        wyslij_polecenie("s")
        System.Threading.Thread.Sleep(500)

        Timer2.Enabled = True

    End Sub

    ''' <summary>
    ''' Reads every record the SD card holds, erased ones too, into a file named after the current
    ''' time. Button4_Click sends "?" for it, and Timer10 ends it once the base falls quiet.
    ''' </summary>
    Private Sub Button97_Click(sender As System.Object, e As System.EventArgs) Handles Button97.Click

        ' Must be set before Button4_Click runs, because that is where it selects the "?" command.
        trwa_odczyt_calej_SD = True
        skonczony_odczyt_sd = False

        ' Captured first because Button4_Click builds the file name and folder from this value.
        AktualnaDataUsuniecia = ZwrocCzasNiezaleznyOdNarodu()

        Label3.Visible = True
        Label13.Visible = True
        Label13.Text = ""

        Button4_Click(Me, New EventArgs)
        Timer10.Enabled = True

    End Sub

    ''' <summary>
    ''' Ends the whole-card read at the first tick with nothing received; Timer1's next tick then
    ''' closes the file.
    ''' </summary>
    Private Sub Timer10_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer10.Tick

        ' Any data since the last tick keeps the read going. Clearing the flag means the next tick
        ' ends the read unless more arrives in between.
        If cos_przyslo Then
            cos_przyslo = False
            Exit Sub
        End If

        Timer10.Enabled = False
        trwa_odczyt_calej_SD = False
        skonczony_odczyt_sd = True

    End Sub

    ''' <summary>
    ''' Button35_Click and Button34_Click only switch the przewijaj_okno_tekstowe flag on and off.
    ''' </summary>
    Private Sub Button35_Click(sender As System.Object, e As System.EventArgs) Handles Button35.Click
        przewijaj_okno_tekstowe = True

    End Sub


    Private Sub Button34_Click(sender As System.Object, e As System.EventArgs) Handles Button34.Click
        przewijaj_okno_tekstowe = False
    End Sub

    Private Sub Button36_Click(sender As System.Object, e As System.EventArgs) Handles Button36.Click

        ' Sets the tall layout. Button37_Click sets the short one.
        Me.Size = New System.Drawing.Size(777, 658)

    End Sub

    Private Sub Button37_Click(sender As System.Object, e As System.EventArgs) Handles Button37.Click


        ' The window is restored first so that the new size applies to a normal window rather than
        ' a maximized one.
        Me.WindowState = FormWindowState.Normal

        Me.Size = New System.Drawing.Size(777, 238)
    End Sub

    ''' <summary>
    ''' Reconnects to the newly chosen port. This is skipped while auto_com_otwarty is set, so
    ''' selection changes made during automatic opening do not reconnect.
    ''' </summary>
    Private Sub cbbCOMPorts_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbbCOMPorts.SelectedIndexChanged

        If auto_com_otwarty Then Exit Sub
        disconnect()
        connect()

        If com_otwarty Then

            Dim txtToSave As String = Application.StartupPath + "\COM_settings.txt"

            Try
                ' Deleting first and then opening in append mode leaves COM_settings.txt holding
                ' just the current port name. A failed delete is ignored, in which case the name
                ' is appended to the old contents.
                If System.IO.File.Exists(txtToSave) = True Then
                    System.IO.File.Delete(txtToSave)
                End If
            Catch ex As Exception
            End Try

            Dim objWriter As StreamWriter
            objWriter = My.Computer.FileSystem.OpenTextFileWriter(txtToSave, True)
            objWriter.WriteLine(serialPort.PortName)
            objWriter.Close()

            Me.Text = "Tracker version " + wersja_trackera
            ' The window is resized to the full layout once the port is open, and then
            ' sprawdzamy_zgodnosc_wersji_oprogramowania is called over the new connection.
            Me.Width = 1588  ' 12.4.2016
            Me.Height = 916
            Me.Refresh()


            sprawdzamy_zgodnosc_wersji_oprogramowania()

        End If

    End Sub


End Class
