' Handles the settings and special-function controls of the main form and the raw commands it
' sends to the base over serialPort. Most settings buttons write ASCII digit codes (48 is "0", 49
' is "1", up to 57 for "9") into fixed positions of the shared ustawienia_bajty array. They then
' set the matching ustawione(n) flag to 1 and lock and recolor their group box, so a group takes
' one choice until it is reopened, as Label3_Click does for GroupBox1 and GroupBox12. Command
' buttons write short strings or ">"…"<" frames straight to the port, and every such direct write
' is wrapped so that a failure shows a message and stops the application with End. Timer2 and
' Timer3 switch themselves off on their first tick and send one command, Timer7 bounds the wait
' for a logger answer, and the specials_widoczne flag, applied through odswierz_specials, decides
' which special-function buttons are shown.
Partial Public Class Form1
    ''' <summary>
    ''' Sends the erase frame for the base's stored data, then arms Timer3 so that the "d" command
    ''' follows one Timer3 interval later instead of immediately.
    ''' </summary>
    Private Sub wyslij_poleceni_kasowana_bazy()

        Dim ramka_kasowania As String
        ' The frame is ">" and "*", the 14-digit local timestamp, a run of dashes as filler, and a
        ' trailing "t"; its layout must stay fixed because the receiver reads it by position.
        ramka_kasowania = ">" & "*" & ZwrocCzasNiezaleznyOdNarodu() & "--------------" & "t"

        Try

            serialPort.Write(ramka_kasowania)
        Catch ex As Exception

            ' End stops the whole application at once, so Timer3 is never armed when the write
            ' fails.
            MsgBox("Problem with serial port - check connections !")
            End

        End Try
        Timer3.Enabled = True
    End Sub


    ''' <summary>
    ''' Builds the current local time as a fixed-width 14-character yyyyMMddHHmmss string from
    ''' padded numeric parts, so the result does not depend on the regional date format. For
    ''' example, 9:05:07 in the morning contributes "090507" as its last six characters, and a month
    ''' of 3 becomes "03".
    ''' </summary>
    Function ZwrocCzasNiezaleznyOdNarodu() As String

        Dim currentTime As DateTime
        currentTime = DateAndTime.Now

        Dim stringi(5) As String
        stringi(0) = currentTime.Year.ToString.PadLeft(4, "0")
        stringi(1) = currentTime.Month.ToString.PadLeft(2, "0")
        stringi(2) = currentTime.Day.ToString.PadLeft(2, "0")
        stringi(3) = currentTime.Hour.ToString.PadLeft(2, "0")
        stringi(4) = currentTime.Minute.ToString.PadLeft(2, "0")
        stringi(5) = currentTime.Second.ToString.PadLeft(2, "0")

        ' String.Concat joins all six array elements in index order, so the year always comes
        ' first and the seconds last.
        ZwrocCzasNiezaleznyOdNarodu = String.Concat(stringi)

    End Function

    Private Sub SaveFileDialog1_FileOk(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles SaveFileDialog1.FileOk

    End Sub

    ''' <summary>
    ''' Fires once per enable: it switches itself off, clears the received-data view and the parsing
    ''' state, then asks the base for data with the "i" command.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        Label1.Text = ""
        txtDataReceived.Text = ""
        ' -1 makes the next search of txtDataReceived start from the beginning, matching the
        ' cleared text.
        OstatniaPozycjaIsInRangeWLewymTextBoxie = -1
        string_odebrany = ""
        ' The flag is raised before the command is written so that a fast reply is already
        ' expected when it arrives.
        odbierz_odpowiedz = True
        wyslij_polecenie("i")
    End Sub

    ''' <summary>
    ''' One-shot follow-up to wyslij_poleceni_kasowana_bazy: the delay gives the base time to handle
    ''' the erase frame before "d" is sent.
    ''' </summary>
    Private Sub Timer3_Tick(sender As System.Object, e As System.EventArgs) Handles Timer3.Tick
        Timer3.Enabled = False
        wyslij_polecenie("d")


    End Sub

    ''' <summary>
    ''' Writes the single-character command "l" directly to the port; on failure it raises
    ''' wlacz_okno_1 and then ends the application.
    ''' </summary>
    Private Sub Button32_Click(sender As System.Object, e As System.EventArgs)

        Dim outString As String

        outString = "l"


        Try

            serialPort.Write(outString)

        Catch ex As Exception

            wlacz_okno_1 = True
            MsgBox("Problem with serial port - check connections !")
            End

        End Try

    End Sub

    ''' <summary>
    ''' Stores the number from TextBox1 as two ASCII digits in bytes 7 and 8, the same slots
    ''' Button39 and Button66 fill, and marks group 2 as set.
    ''' </summary>
    Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
        GroupBox1.BackColor = Color.Green
        Dim tmp As Integer
        ' Val returns 0 for text that does not start with a number, so empty input becomes "00"
        ' (48, 48).
        tmp = Val(TextBox1.Text)
        ' Two-digit values are split into characters: 25 gives bytes 50 and 53, that is "2" and
        ' "5"; only the first two characters are taken.
        If tmp >= 10 Then
            ustawienia_bajty(7) = Asc(Mid(tmp.ToString, 1, 1))
            ustawienia_bajty(8) = Asc(Mid(tmp.ToString, 2, 1))
        End If
        ' Single digits get a leading "0": 5 gives 48 and 53, that is "05".
        If tmp < 10 Then
            ustawienia_bajty(7) = 48
            ustawienia_bajty(8) = Asc(Mid(tmp.ToString, 1, 1))
        End If
        ' Flag 2 records that bytes 7 and 8 now hold a choice; disabling GroupBox1 keeps Button14,
        ' Button39 and Button66 from overwriting it.
        ustawione(2) = 1
        GroupBox1.Enabled = False
        Button14.BackColor = Color.Red
    End Sub


    ''' <summary>
    ''' Erases the queued settings in the base after confirmation, sending "xd" only when the base
    ''' reports that it is ready.
    ''' </summary>
    Private Sub Button38_Click(sender As System.Object, e As System.EventArgs) Handles Button38.Click 'reset memory

        ' Choosing Cancel leaves without touching the port; OK continues.
        If MsgBox("Are you sure ???", MsgBoxStyle.OkCancel, "All settings in queue will be erased") = MsgBoxResult.Cancel Then Exit Sub

        Dim outString As String

        outString = "xd"

        ' czekaj_na_gotowosc_bazy must return True before anything is written; False shows a
        ' message and sends nothing.
        If czekaj_na_gotowosc_bazy() = False Then
            MsgBox("Base is to busy - try again !")
            Exit Sub
        End If
        Try

            serialPort.Write(outString)

        Catch ex As Exception

            MsgBox("Problem with serial port - check connections !")
            End

        End Try

    End Sub

    ''' <summary>
    ''' Maps the two drop-down choices to ASCII digits: sensitivity goes to byte 8 and scan time to
    ''' byte 7, each as "1" to "9".
    ''' </summary>
    Private Sub Button39_Click(sender As System.Object, e As System.EventArgs) Handles Button39.Click 'Listen period + sencivity
        ' The placeholder texts are the ones Button103 puts into the lists, so a list left
        ' untouched stops the handler before any byte changes.
        If ComboBox4.Text = "SELECT SENSITIVITY" Then MsgBox("Please select sensitivity first !!!") : Exit Sub
        If ComboBox5.Text = "SELECT SCAN TIME" Then MsgBox("Please select Scan time first !!!") : Exit Sub
        ' "High 10%" gives 49 ("1") and each further 10% step adds one, up to "LOW 90%" giving 57
        ' ("9").
        If ComboBox4.Text = "High 10%" Then ustawienia_bajty(8) = 49
        If ComboBox4.Text = "High 20%" Then ustawienia_bajty(8) = 50
        If ComboBox4.Text = "High 30%" Then ustawienia_bajty(8) = 51
        If ComboBox4.Text = "High 40%" Then ustawienia_bajty(8) = 52
        If ComboBox4.Text = "MED 50%" Then ustawienia_bajty(8) = 53
        If ComboBox4.Text = "MED 60%" Then ustawienia_bajty(8) = 54
        If ComboBox4.Text = "MED 70%" Then ustawienia_bajty(8) = 55
        If ComboBox4.Text = "LOW 80%" Then ustawienia_bajty(8) = 56
        If ComboBox4.Text = "LOW 90%" Then ustawienia_bajty(8) = 57
        ' The scan time in seconds is written as its own digit: "4 seconds" gives 52, which is
        ' "4".
        If ComboBox5.Text = "1 second" Then ustawienia_bajty(7) = 49
        If ComboBox5.Text = "2 seconds" Then ustawienia_bajty(7) = 50
        If ComboBox5.Text = "3 seconds" Then ustawienia_bajty(7) = 51
        If ComboBox5.Text = "4 seconds" Then ustawienia_bajty(7) = 52
        If ComboBox5.Text = "5 seconds" Then ustawienia_bajty(7) = 53
        If ComboBox5.Text = "6 seconds" Then ustawienia_bajty(7) = 54
        If ComboBox5.Text = "7 seconds" Then ustawienia_bajty(7) = 55
        If ComboBox5.Text = "8 seconds" Then ustawienia_bajty(7) = 56
        If ComboBox5.Text = "9 seconds" Then ustawienia_bajty(7) = 57
        ' Text matching none of the listed entries leaves its byte unchanged, yet the group is
        ' still marked as set and locked.
        ustawione(2) = 1
        GroupBox1.BackColor = Color.Green
        GroupBox1.Enabled = False
        Button39.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' Writes ComboBox1's number into bytes 20-21 and ComboBox2's into bytes 22-23, each as two
    ''' ASCII digits padded with "0", and marks group 6.
    ''' </summary>
    Private Sub Button40_Click(sender As System.Object, e As System.EventArgs) Handles Button40.Click 'diving time + wake up time
        GroupBox11.BackColor = Color.Green
        Dim tmp As Integer
        ' Label3_Click fills both lists with 0 to 30, so these values fit in two digits; 7 becomes
        ' 48, 55 ("07").
        tmp = Val(ComboBox1.Text)

        If tmp >= 10 Then
            ustawienia_bajty(20) = Asc(Mid(tmp.ToString, 1, 1))
            ustawienia_bajty(21) = Asc(Mid(tmp.ToString, 2, 1))
        End If
        If tmp < 10 Then
            ustawienia_bajty(20) = 48
            ustawienia_bajty(21) = Asc(Mid(tmp.ToString, 1, 1))
        End If
        Dim tmp_2 As Integer
        tmp_2 = Val(ComboBox2.Text)
        If tmp_2 >= 10 Then
            ustawienia_bajty(22) = Asc(Mid(tmp_2.ToString, 1, 1))
            ustawienia_bajty(23) = Asc(Mid(tmp_2.ToString, 2, 1))
        End If
        If tmp_2 < 10 Then
            ustawienia_bajty(22) = 48
            ustawienia_bajty(23) = Asc(Mid(tmp_2.ToString, 1, 1))
        End If
        Button40.BackColor = Color.Red
        ' GroupBox12 is disabled here while GroupBox11 is the one recolored; Label3_Click undoes
        ' both and clears ustawione(6).
        GroupBox12.Enabled = False
        ustawione(6) = 1
    End Sub

    ''' <summary>
    ''' Byte 24 becomes "1" here and "0" in Button42; both mark group 7, and whichever is clicked
    ''' first wins because the group is then locked.
    ''' </summary>
    Private Sub Button41_Click(sender As System.Object, e As System.EventArgs) Handles Button41.Click 'GPS ON
        GroupBox13.BackColor = Color.Green
        ustawienia_bajty(24) = 49
        ustawione(7) = 1
        GroupBox13.Enabled = False
        Button41.BackColor = Color.Red
    End Sub

    Private Sub Button42_Click(sender As System.Object, e As System.EventArgs) Handles Button42.Click 'off GPS
        GroupBox13.BackColor = Color.Green
        ustawienia_bajty(24) = 48
        ustawione(7) = 1
        GroupBox13.Enabled = False
        Button42.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' Byte 25 becomes "1" here and "0" in Button43, marking group 8 in both cases.
    ''' </summary>
    Private Sub Button44_Click(sender As System.Object, e As System.EventArgs) Handles Button44.Click
        GroupBox14.BackColor = Color.Green
        ustawienia_bajty(25) = 49
        ustawione(8) = 1
        GroupBox14.Enabled = False
        Button44.BackColor = Color.Red
    End Sub

    Private Sub Button43_Click(sender As System.Object, e As System.EventArgs) Handles Button43.Click
        GroupBox14.BackColor = Color.Green
        ustawienia_bajty(25) = 48
        ustawione(8) = 1
        GroupBox14.Enabled = False
        Button43.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' Buttons 45 to 48 write "1", "2", "3" or "4" into byte 26 and mark group 9; the first click
    ''' locks GroupBox15.
    ''' </summary>
    Private Sub Button45_Click(sender As System.Object, e As System.EventArgs) Handles Button45.Click 'Diving period led
        ustawienia_bajty(26) = 49
        ustawione(9) = 1
        GroupBox15.BackColor = Color.Green
        GroupBox15.Enabled = False
        Button45.BackColor = Color.Red
    End Sub

    Private Sub Button46_Click(sender As System.Object, e As System.EventArgs) Handles Button46.Click
        ustawienia_bajty(26) = 50
        GroupBox15.BackColor = Color.Green
        ustawione(9) = 1
        GroupBox15.Enabled = False
        Button46.BackColor = Color.Red
    End Sub

    Private Sub Button47_Click(sender As System.Object, e As System.EventArgs) Handles Button47.Click
        ustawienia_bajty(26) = 51
        GroupBox15.BackColor = Color.Green
        ustawione(9) = 1
        GroupBox15.Enabled = False
        Button47.BackColor = Color.Red
    End Sub

    Private Sub Button48_Click(sender As System.Object, e As System.EventArgs) Handles Button48.Click
        ustawienia_bajty(26) = 52
        GroupBox15.BackColor = Color.Green
        ustawione(9) = 1
        GroupBox15.Enabled = False
        Button48.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' Bytes 4 to 6 hold a three-digit value; this writes "005", and Button58 writes "003" into the
    ''' same slots.
    ''' </summary>
    Private Sub Button49_Click(sender As System.Object, e As System.EventArgs) Handles Button49.Click
        GroupBox3.BackColor = Color.Green
        ustawienia_bajty(4) = 48
        ustawienia_bajty(5) = 48
        ustawienia_bajty(6) = 53
        Button49.BackColor = Color.Red
        GroupBox3.Enabled = False
        ustawione(1) = 1

    End Sub

    ''' <summary>
    ''' ShowDialog blocks until OutputFolderSettings closes; the specials panel is then hidden.
    ''' </summary>
    Private Sub Button50_Click(sender As System.Object, e As System.EventArgs) Handles Button50.Click
        OutputFolderSettings.ShowDialog()
        specials_widoczne = False
        odswierz_specials()
    End Sub

    ''' <summary>
    ''' Byte 27 becomes "1" here and "0" in Button53; both mark group 10.
    ''' </summary>
    Private Sub Button54_Click(sender As System.Object, e As System.EventArgs) Handles Button54.Click
        Button54.BackColor = Color.Red
        GroupBox16.BackColor = Color.Green
        ustawienia_bajty(27) = 49
        ustawione(10) = 1
        GroupBox16.Enabled = False
    End Sub

    Private Sub Button53_Click(sender As System.Object, e As System.EventArgs) Handles Button53.Click

        Button53.BackColor = Color.Red
        GroupBox16.BackColor = Color.Green
        ustawienia_bajty(27) = 48
        ustawione(10) = 1
        GroupBox16.Enabled = False

    End Sub

    ''' <summary>
    ''' Sends the frame that switches on special mode for the logger number in ComboBox3, then swaps
    ''' Button55 for Button71 and hides the specials panel.
    ''' </summary>
    Private Sub Button55_Click(sender As System.Object, e As System.EventArgs) Handles Button55.Click 'wlacz specials
        ' An empty number stops before any buttons change or anything is written.
        If ComboBox3.Text = "" Then MsgBox("You must write Logger Nr 1..30 !") : Exit Sub
        Button71.Visible = True
        Button55.Visible = False
        Dim outString As String

        Dim liczba As Double
        liczba = Val(ComboBox3.Text)
        Dim tekst As String

        ' The number is padded to two characters, so "7" becomes "07" and "12" stays "12".
        If liczba < 10 Then tekst = "0" & ComboBox3.Text Else tekst = ComboBox3.Text

        ' The logger number sits after the fixed run of "X" filler and before two spaces and the
        ' closing "<".
        outString = ">" & "XXXXXXXXXXXXXXXXXXXXXXXXXXX" & tekst & "  <"

        Try

            serialPort.Write(outString)

        Catch ex As Exception

            MsgBox("Problem with serial port - check connections !")
            End

        End Try
        ' Hiding the panel also hides Button55 again, since odswierz_specials turns it off in its
        ' False branch.
        specials_widoczne = False
        odswierz_specials()

    End Sub

    ''' <summary>
    ''' Applies specials_widoczne to the special-function buttons: True shows them, most with a
    ''' yellow background, and False hides them.
    ''' </summary>
    Private Sub odswierz_specials()

        If specials_widoczne = True Then
            Button98.Visible = True
            Button98.BackColor = Color.Yellow
            Button112.Visible = True
            Button112.BackColor = Color.Yellow
            Button113.Visible = True
            Button113.BackColor = Color.Yellow
            Button102.Visible = True
            Button102.BackColor = Color.Yellow
            Button80.Visible = True
            Button80.BackColor = Color.Yellow
            Button50.Visible = True
            Button50.BackColor = Color.Yellow
            Button13.Visible = True
            Button13.BackColor = Color.Yellow
            Button55.Visible = True
            Button55.BackColor = Color.Yellow
            Button82.Visible = True 'ComboBox7
            Button82.BackColor = Color.Yellow
            Button83.Visible = True 'ComboBox8
            Button83.BackColor = Color.Yellow
            ' Button78 and Button68 are only shown; their color is left as it is.
            Button78.Visible = True
            Button68.Visible = True
            Button98.Visible = True
            Button98.BackColor = Color.Yellow
            Button93.Visible = True
            Button93.BackColor = Color.Yellow

        Else

            Button98.Visible = False

            Button112.Visible = False
            Button113.Visible = False
            Button102.Visible = False
            ' Button81 is hidden here but is not made visible by the branch above.
            Button81.Visible = False
            Button80.Visible = False
            Button50.Visible = False
            Button13.Visible = False
            Button55.Visible = False
            Button68.Visible = False
            Button78.Visible = False
            Button98.Visible = False
            Button93.Visible = False
            Button82.Visible = False 'ComboBox7
            Button83.Visible = False 'ComboBox8
        End If
    End Sub


    ''' <summary>
    ''' Flips specials_widoczne and reapplies it, so each click alternates between showing and
    ''' hiding the panel.
    ''' </summary>
    Private Sub Button56_Click(sender As System.Object, e As System.EventArgs) Handles Button56.Click 'specials
        If specials_widoczne = False Then
            specials_widoczne = True
            odswierz_specials()
        Else
            specials_widoczne = False
            odswierz_specials()
        End If

    End Sub


    ''' <summary>
    ''' Clears the received-data view and resets the search position to -1, as Timer2 does, so later
    ''' parsing starts from an empty buffer.
    ''' </summary>
    Private Sub Button57_Click(sender As System.Object, e As System.EventArgs) Handles Button57.Click
        txtDataReceived.Text = ""
        OstatniaPozycjaIsInRangeWLewymTextBoxie = -1
    End Sub

    Private Sub Button58_Click(sender As System.Object, e As System.EventArgs) Handles Button58.Click
        ustawione(1) = 1
        ustawienia_bajty(4) = 48
        ustawienia_bajty(5) = 48
        ustawienia_bajty(6) = 51
        Button58.BackColor = Color.Red
        GroupBox3.BackColor = Color.Green
        GroupBox3.Enabled = False
    End Sub

    ''' <summary>
    ''' Polls wlacz_okno_1 on each tick; when it is set, the form is re-enabled and the progress
    ''' display hidden, and the flag is cleared so this runs once per raise.
    ''' </summary>
    Private Sub Timer4_Tick(sender As System.Object, e As System.EventArgs) Handles Timer4.Tick
        If wlacz_okno_1 = True Then

            Me.Enabled = True
            Label1.Text = ""
            ProgressBar1.Visible = False
            Label3.Visible = False
            wlacz_okno_1 = False
        End If
    End Sub

    Private Sub Timer5_Tick(sender As System.Object, e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Counts elapsed Timer6 ticks in czas_od_odbioru, so the value is measured in Timer6
    ''' intervals, not seconds.
    ''' </summary>
    Private Sub Timer6_Tick(sender As System.Object, e As System.EventArgs) Handles Timer6.Tick
        czas_od_odbioru += 1
    End Sub

    ''' <summary>
    ''' Opens the number-change mode, which is only allowed after Label8_Click has set
    ''' MOZNA_WLACZYC_TRYB_MASTERA.
    ''' </summary>
    Private Sub Label3_Click(sender As System.Object, e As System.EventArgs) Handles Label3.Click
        If MOZNA_WLACZYC_TRYB_MASTERA = False Then Exit Sub
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        ' The lists get the values 0 to 30 that Button40 turns into two-digit codes.
        For i As Integer = 0 To 30
            ComboBox1.Items.Add(i)
            ComboBox2.Items.Add(i)
        Next
        ' Marks loggers 1 to 30 as inactive; index 0 is not touched.
        For j As Integer = 1 To 30
            aktywne_loggery(j) = False
        Next
        TextBox3.Visible = True
        TextBox4.Visible = True
        TextBox5.Visible = True
        Button72.Visible = True
        Button55.Visible = True
        robimy_zmiane_numeru = True
        ' Clearing flag 6 and re-enabling GroupBox12 lets Button40 be used again; GroupBox1 is
        ' reopened for Button14, Button39 and Button66.
        ustawione(6) = 0
        Button40.BackColor = Color.White
        Button21.BackColor = Color.White
        Button22.BackColor = Color.White
        Button23.BackColor = Color.White
        Button14.BackColor = Color.White
        Button39.BackColor = Color.White
        GroupBox11.BackColor = Color.Blue
        GroupBox1.BackColor = Color.Blue
        GroupBox12.Enabled = True
        GroupBox1.Enabled = True
        Button40.Enabled = True
    End Sub

    ''' <summary>
    ''' Writes "48" into bytes 18-19 (52 is "4", 56 is "8") and marks group 3.
    ''' </summary>
    Private Sub Button59_Click(sender As System.Object, e As System.EventArgs) Handles Button59.Click
        ustawione(3) = 1
        GroupBox4.BackColor = Color.Green
        ustawienia_bajty(18) = 52
        ustawienia_bajty(19) = 56
        GroupBox4.Enabled = False
        Button59.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' Writes "99" into bytes 13-14 and marks group 5.
    ''' </summary>
    Private Sub Button60_Click(sender As System.Object, e As System.EventArgs) Handles Button60.Click
        GroupBox7.BackColor = Color.Green
        ustawione(5) = 1
        ustawienia_bajty(13) = 57
        ustawienia_bajty(14) = 57
        GroupBox7.Enabled = False
        Button60.BackColor = Color.Red
    End Sub

    Private Sub Button61_Click(sender As System.Object, e As System.EventArgs) Handles Button61.Click
        RichTextBox1.Text = ""
    End Sub

    Private Sub Button62_Click(sender As System.Object, e As System.EventArgs) Handles Button62.Click

        przewijaj_okno_podgladu = False

    End Sub

    Private Sub Button63_Click(sender As System.Object, e As System.EventArgs) Handles Button63.Click
        przewijaj_okno_podgladu = True
    End Sub

    ''' <summary>
    ''' Must come before Label3_Click: it makes Label3 visible and unlocks the mode that
    ''' Label3_Click checks.
    ''' </summary>
    Private Sub Label8_Click(sender As System.Object, e As System.EventArgs) Handles Label8.Click
        Label3.Visible = True
        MOZNA_WLACZYC_TRYB_MASTERA = True
    End Sub

    ''' <summary>
    ''' Writes the single-character command "j"; on failure it raises wlacz_okno_1 and ends the
    ''' application.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim outString As String

        outString = "j"



        Try

            serialPort.Write(outString)

        Catch ex As Exception

            wlacz_okno_1 = True
            MsgBox("Problem with serial port - check connections !")
            End

        End Try
    End Sub

    ''' <summary>
    ''' Writes "0" into byte 15 and marks group 11 without a diving-sensor choice, hiding GroupBox9,
    ''' Button31 and Button74 so that follow-up path cannot be used.
    ''' </summary>
    Private Sub Button64_Click(sender As System.Object, e As System.EventArgs) Handles Button64.Click 'dont change sensitivity
        ustawienia_bajty(15) = 48
        ustawione(11) = 1
        GroupBox8.BackColor = Color.Green
        GroupBox5.BackColor = Color.Green
        GroupBox8.Enabled = False
        GroupBox9.Visible = False
        Button31.Visible = False
        Button74.Visible = False
        Button64.BackColor = Color.Red
    End Sub

    ''' <summary>
    ''' Buttons 19, 18 and 17 write "20", "40" or "80" into bytes 9-10 and set
    ''' Diving_sensor_sensitivity_ustawiony, which Button65 requires.
    ''' </summary>
    Private Sub Button19_Click_1(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        Diving_sensor_sensitivity_ustawiony = True
        Button19.BackColor = Color.Red
        ustawienia_bajty(9) = 50
        ustawienia_bajty(10) = 48
        GroupBox5.BackColor = Color.Green
        GroupBox5.Enabled = False
    End Sub

    Private Sub Button18_Click_1(sender As System.Object, e As System.EventArgs) Handles Button18.Click
        Button18.BackColor = Color.Red
        Diving_sensor_sensitivity_ustawiony = True
        ustawienia_bajty(9) = 52
        ustawienia_bajty(10) = 48
        GroupBox5.BackColor = Color.Green
        GroupBox5.Enabled = False
    End Sub

    Private Sub Button17_Click_1(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        Diving_sensor_sensitivity_ustawiony = True
        Button17.BackColor = Color.Red
        ustawienia_bajty(9) = 56
        ustawienia_bajty(10) = 48
        GroupBox5.BackColor = Color.Green
        GroupBox5.Enabled = False
    End Sub

    ''' <summary>
    ''' Completes group 11 for the diving-sensor path; it writes no byte itself, relying on bytes
    ''' 9-10 written by Button17, 18 or 19.
    ''' </summary>
    Private Sub Button65_Click(sender As System.Object, e As System.EventArgs) Handles Button65.Click 'diving_sensor_sensitivity
        If Diving_sensor_sensitivity_ustawiony = False Then MsgBox("You must select Diving sensor sensitivity first !") : Exit Sub

        Button65.BackColor = Color.Red
        ustawione(11) = 1
        GroupBox9.Enabled = False
        GroupBox8.BackColor = Color.Green
        GroupBox9.BackColor = Color.Green

    End Sub

    ''' <summary>
    ''' Writes the fixed pair "03" into bytes 7-8, the same slots as Button14 and Button39, and
    ''' marks group 2.
    ''' </summary>
    Private Sub Button66_Click(sender As System.Object, e As System.EventArgs) Handles Button66.Click
        ustawione(2) = 1
        GroupBox1.BackColor = Color.Green
        ustawienia_bajty(7) = 48
        ustawienia_bajty(8) = 51
        GroupBox1.Enabled = False
        Button66.BackColor = Color.Red

    End Sub

    Private Sub Button103_Click(sender As System.Object, e As System.EventArgs) Handles Button103.Click 'movement control
        ' Shows the lists with the placeholder texts Button39 checks for; Button39 writes the choice.
        Button103.Visible = False
        ComboBox4.Text = "SELECT SENSITIVITY"
        ComboBox5.Text = "SELECT SCAN TIME"
        ComboBox4.Visible = True
        ComboBox5.Visible = True
        Button39.Visible = True
    End Sub

    Private Sub Button100_Click(sender As System.Object, e As System.EventArgs) Handles Button100.Click 'ON, registers all divings
        ' Byte 15 becomes "2". As with Button31, the group is marked done by the sensitivity and
        ' after-immersion choices.
        ustawienia_bajty(15) = 50
        Button100.BackColor = Color.Red
        Button64.Visible = False
        Button74.Visible = True
    End Sub

    Private Sub Button101_Click(sender As System.Object, e As System.EventArgs) Handles Button101.Click 'water pressure registration
        ' wyczysc_ustawienia hides these again.
        Button101.BackColor = Color.Red
        Label14.Visible = True
        Button104.Visible = True
        Button105.Visible = True
        Button106.Visible = True
        Button107.Visible = True
        Button108.Visible = True
        Button109.Visible = True
        Button110.Visible = True
        Button111.Visible = True
    End Sub

    ''' <summary>
    ''' Water pressure registration: byte 15 is "3".."6" for no gradient 1, 2, 4, 5 s (Button104 to
    ''' Button107) and "7".."9", "A" for gradient 3 hPa 1, 2, 4, 5 s (Button108 to Button111). Each
    ''' marks ustawione(11) and closes GroupBox8.
    ''' </summary>
    Private Sub wybierz_zapis_cisnienia(ByVal przycisk As Button, ByVal bajt As Byte)
        ustawienia_bajty(15) = bajt
        ustawione(11) = 1
        GroupBox8.BackColor = Color.Green
        GroupBox8.Enabled = False
        przycisk.BackColor = Color.Red
    End Sub

    Private Sub Button104_Click(sender As System.Object, e As System.EventArgs) Handles Button104.Click 'no gradient 1 s
        wybierz_zapis_cisnienia(Button104, 51)
    End Sub

    Private Sub Button105_Click(sender As System.Object, e As System.EventArgs) Handles Button105.Click
        wybierz_zapis_cisnienia(Button105, 52)
    End Sub

    Private Sub Button106_Click(sender As System.Object, e As System.EventArgs) Handles Button106.Click
        wybierz_zapis_cisnienia(Button106, 53)
    End Sub

    Private Sub Button107_Click(sender As System.Object, e As System.EventArgs) Handles Button107.Click
        wybierz_zapis_cisnienia(Button107, 54)
    End Sub

    Private Sub Button108_Click(sender As System.Object, e As System.EventArgs) Handles Button108.Click 'gradient 3 hPa 1 s
        wybierz_zapis_cisnienia(Button108, 55)
    End Sub

    Private Sub Button109_Click(sender As System.Object, e As System.EventArgs) Handles Button109.Click
        wybierz_zapis_cisnienia(Button109, 56)
    End Sub

    Private Sub Button110_Click(sender As System.Object, e As System.EventArgs) Handles Button110.Click
        wybierz_zapis_cisnienia(Button110, 57)
    End Sub

    Private Sub Button111_Click(sender As System.Object, e As System.EventArgs) Handles Button111.Click
        wybierz_zapis_cisnienia(Button111, 65)
    End Sub

    ''' <summary>
    ''' Keeps one zmiana_nazwy window: a visible one is brought to the front, otherwise the same
    ''' instance is shown.
    ''' </summary>
    Private Sub Button98_Click(sender As System.Object, e As System.EventArgs) Handles Button98.Click 'zmiana nazwy loggera
        If zmiana_nazwy.Visible = True Then
            zmiana_nazwy.BringToFront()
        Else
            zmiana_nazwy.Show()
        End If
    End Sub

    ''' <summary>
    ''' Both this and Button119 send a query frame through wyslij_zapytanie_do_loggera; only the
    ''' three-letter tag differs.
    ''' </summary>
    Private Sub Button114_Click(sender As System.Object, e As System.EventArgs) Handles Button114.Click 'aktywacja drop-off
        wyslij_zapytanie_do_loggera("DRO")
    End Sub

    Private Sub Button119_Click(sender As System.Object, e As System.EventArgs) Handles Button119.Click 'odczyt akcelerometru
        wyslij_zapytanie_do_loggera("AKC")
    End Sub

    ''' <summary>
    ''' Sends a frame with the tag in bytes 4-6, where a settings frame has the GPS interval, for the
    ''' logger in ComboBox3, and waits for the answer that updateTextBox shows with Button86 or
    ''' Button87. Timer7 gives up.
    ''' </summary>
    Private Sub wyslij_zapytanie_do_loggera(ByVal znacznik As String)
        If ComboBox3.Text = "" Then MsgBox("You must select Logger Nr 1..30 !") : Exit Sub
        Dim tekst As String
        ' The logger number is padded to two characters, as Button2 does.
        If Val(ComboBox3.Text) < 10 Then tekst = "0" & ComboBox3.Text Else tekst = ComboBox3.Text
        Try
            serialPort.Write(">" & "XXX" & znacznik & "XXXXXXXXXXXXXXXXXXXXX" & tekst & "  <")
        Catch ex As Exception
            MsgBox("Problem with serial port - check connections !")
            End
        End Try
        Button86.Visible = False
        Button87.Visible = False
        Button88.Visible = True
        ' Stop before Start restarts the countdown, so a repeated request gets a full interval
        ' instead of the rest of the earlier one.
        Timer7.Stop()
        Timer7.Start()
    End Sub

    Private Sub Timer7_Tick(sender As System.Object, e As System.EventArgs) Handles Timer7.Tick
        ' No answer within the interval: stop waiting.
        Timer7.Enabled = False
        Button88.Visible = False
    End Sub


    ''' <summary>
    ''' Same single-window pattern as Button98, for settings_decoder.
    ''' </summary>
    Private Sub Button67_Click(sender As System.Object, e As System.EventArgs) Handles Button67.Click
        If settings_decoder.Visible = True Then
            settings_decoder.BringToFront()
        Else
            settings_decoder.Show()
        End If


    End Sub


    ''' <summary>
    ''' Converts a file chosen by the user with RapidConverter and then opens its folder in
    ''' Explorer; canceling the dialog does nothing.
    ''' </summary>
    Private Sub Button68_Click(sender As System.Object, e As System.EventArgs) Handles Button68.Click
        Dim openFile = New OpenFileDialog()
        Dim result = openFile.ShowDialog()
        If result = DialogResult.OK Then
            Dim converter As RapidConverter.RapidConverter = New RapidConverter.RapidConverter()
            Try
                ' Any exception from the conversion or from starting Explorer is caught below and
                ' shown with its message.
                converter.Konwertuj(openFile.FileName)
                MsgBox("Done.", MsgBoxStyle.Information)
                Dim prosess = New ProcessStartInfo("explorer")
                ' OpenFileDialog returns a full path; explorer opens its folder.
                Dim folder = IO.Path.GetDirectoryName(openFile.FileName)
                ' The folder is wrapped in quotes so that a path with spaces reaches Explorer as
                ' one argument.
                prosess.Arguments = """" & folder & """"
                Process.Start(prosess)
            Catch ex As Exception
                MsgBox("Error: " & ex.Message, MsgBoxStyle.Critical)
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sends "pd" to deactivate all loggers once the base reports ready; unlike Button38 it asks
    ''' for no confirmation.
    ''' </summary>
    Private Sub Button69_Click(sender As System.Object, e As System.EventArgs) Handles Button69.Click 'dezaktywacja wszystkich loggerow

        If czekaj_na_gotowosc_bazy() = False Then
            MsgBox("Base is to busy - try again !")
            Exit Sub
        End If
        Dim outString As String

        outString = "pd"


        Try

            serialPort.Write(outString)

        Catch ex As Exception

            MsgBox("Problem with serial port - check connections !")
            End

        End Try

    End Sub
End Class
