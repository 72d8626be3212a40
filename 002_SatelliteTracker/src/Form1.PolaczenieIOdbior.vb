' Links the program to a base station over a serial port and turns what the base sends into screen
' state. updateTextBox reads whatever bytes have arrived, answers one-character status chunks by
' blinking Label7, and appends other text to txtDataReceived and to RichTextBox2, which buffers
' frames until one is recognised and cleared. zapisz_new_settingsy renders a 32-character settings
' frame as readable lines. connect and disconnect open and close the port and enable controls, and
' the version check runs in order: sprawdzamy_zgodnosc_wersji_oprogramowania arms it, the next "?"
' starts Timer8, and Timer8 sends "v" and compares what zbadaj_zgodnosc_wersji parsed. Shared
' fields such as aktywne_loggery, indexy_obslugiwanych_loggerow, string_odebrany and the
' last-found text positions carry state between calls and timers.
Imports System.IO.Ports

Partial Public Class Form1
    ''' <summary>
    ''' Builds the description from the settings frame by fixed 1-based Mid positions: 4-6 GPS
    ''' interval, 7-8 skip or movement, 9-10 diving sensitivity, 11-12 radio interval, 13-14 GPS
    ''' limit, 15 diving mode, 16-17 after immersion, 18-19 delay or light level, 20-23 work hours,
    ''' 24-27 flags. nazwa_loggera must be set before the call, as updateTextBox does. The result
    ''' goes to txtDataReceived and RichTextBox1.
    ''' </summary>
    Sub zapisz_new_settingsy(ByVal odebrane_ustawienia As String, ByVal odebrane As Boolean)

        Dim opis_ustawien As String = ""

        opis_ustawien = "Actual settings Loger: "
        opis_ustawien = opis_ustawien & nazwa_loggera & vbLf
        opis_ustawien = opis_ustawien & "Actual for:  " & Date.Now.ToString & vbLf

        ' The characters are printed as they stand, with no numeric conversion, so leading zeros
        ' stay visible.
        opis_ustawien = opis_ustawien & "GPS interval [minutes] =  " & Mid(odebrane_ustawienia, 4, 3) & vbLf

        ' The four listed codes each start with "0", so the movement block below never also fires
        ' for them; another code starting with "0", such as "02", prints neither block.
        If Mid(odebrane_ustawienia, 7, 2) = "01" Then
            opis_ustawien = opis_ustawien & "Number of skipped positions =  " & Mid(odebrane_ustawienia, 7, 2) & vbLf
            opis_ustawien = opis_ustawien & "CONTROLLED BY MOVEMENT = NO  " & vbLf
        End If
        If Mid(odebrane_ustawienia, 7, 2) = "03" Then
            opis_ustawien = opis_ustawien & "Number of skipped positions =  " & Mid(odebrane_ustawienia, 7, 2) & vbLf
            opis_ustawien = opis_ustawien & "CONTROLLED BY MOVEMENT = NO  " & vbLf
        End If
        If Mid(odebrane_ustawienia, 7, 2) = "06" Then
            opis_ustawien = opis_ustawien & "Number of skipped positions =  " & Mid(odebrane_ustawienia, 7, 2) & vbLf
            opis_ustawien = opis_ustawien & "CONTROLLED BY MOVEMENT = NO  " & vbLf
        End If
        If Mid(odebrane_ustawienia, 7, 2) = "09" Then
            opis_ustawien = opis_ustawien & "Number of skipped positions =  " & Mid(odebrane_ustawienia, 7, 2) & vbLf
            opis_ustawien = opis_ustawien & "CONTROLLED BY MOVEMENT = NO  " & vbLf
        End If

        ' A first character other than "0" means movement control: character 7 is the scan time in
        ' seconds and character 8 the sensitivity in tens of percent, so "53" prints "Scan
        ' time=5s" and "Sensitivity=30%".
        If Mid(odebrane_ustawienia, 7, 1) <> "0" Then
            opis_ustawien = opis_ustawien & "Number of skipped positions =1  " & vbLf
            opis_ustawien = opis_ustawien & "CREX CONTROLLED BY MOVEMENT !!!  " & vbLf
            opis_ustawien = opis_ustawien & "Scan time=" & Mid(odebrane_ustawienia, 7, 1) & "s" & vbLf
            opis_ustawien = opis_ustawien & "Sensitivity=" & Mid(odebrane_ustawienia, 8, 1) & "0%" & vbLf

        End If

        opis_ustawien = opis_ustawien & "Radio activity interval  [minutes] =  " & Mid(odebrane_ustawienia, 11, 2) & vbLf
        opis_ustawien = opis_ustawien & "GPS work time limit [seconds] =  " & Mid(odebrane_ustawienia, 13, 2) & vbLf
        ' Values under 50 are a start delay in hours; 50 and above carry a light level offset by
        ' 50, so "62" prints level 12. Val of non-digits gives 0, which lands in the delay branch.
        If Val(Mid(odebrane_ustawienia, 18, 2)) < 50 Then
            opis_ustawien = opis_ustawien & "Mission start delay [hours] =  " & Mid(odebrane_ustawienia, 18, 2) & vbLf
        Else
            Dim level As Integer = Val(Mid(odebrane_ustawienia, 18, 2))
            level = level - 50
            opis_ustawien = opis_ustawien & "Contolled by light sensor , level =  " & level.ToString & vbLf
        End If
        opis_ustawien = opis_ustawien & "Work hours [UTC] ON =  " & Mid(odebrane_ustawienia, 20, 2) & vbLf
        opis_ustawien = opis_ustawien & "Work hours [UTC] OFF =  " & Mid(odebrane_ustawienia, 22, 2) & vbLf

        ' Only "1" counts as set; any other character, or none at all, prints NO or Speed.
        If Mid(odebrane_ustawienia, 24, 1) = "1" Then opis_ustawien = opis_ustawien & "Logger stopped in base range = YES  " & vbLf Else opis_ustawien = opis_ustawien & "Logger stopped in base range = NO" & vbLf
        If Mid(odebrane_ustawienia, 25, 1) = "1" Then opis_ustawien = opis_ustawien & "Additional info in logs = Altitude  " & vbLf Else opis_ustawien = opis_ustawien & "Additional info in logs = Speed  " & vbLf

        ' Burst codes 1 to 5 each add two lines; any other character adds nothing about burst
        ' mode.
        If Mid(odebrane_ustawienia, 26, 1) = "1" Then
            opis_ustawien = opis_ustawien & "GPS Burst mode active = NO" & vbLf
            opis_ustawien = opis_ustawien & "Number of positions taken at once = 1" & vbLf
        End If
        If Mid(odebrane_ustawienia, 26, 1) = "2" Then
            opis_ustawien = opis_ustawien & "GPS Burst mode active = YES 60/1" & vbLf
            opis_ustawien = opis_ustawien & "Number of positions taken at once = 1" & vbLf
        End If
        If Mid(odebrane_ustawienia, 26, 1) = "3" Then
            opis_ustawien = opis_ustawien & "GPS Burst mode active = YES 30/2" & vbLf
            opis_ustawien = opis_ustawien & "Number of positions taken at once = 1" & vbLf
        End If
        If Mid(odebrane_ustawienia, 26, 1) = "4" Then
            opis_ustawien = opis_ustawien & "GPS Burst mode active = YES 15/4" & vbLf
            opis_ustawien = opis_ustawien & "Number of positions taken at once = 1" & vbLf
        End If
        If Mid(odebrane_ustawienia, 26, 1) = "5" Then
            opis_ustawien = opis_ustawien & "GPS Burst mode active = YES 4/15" & vbLf
            opis_ustawien = opis_ustawien & "Number of positions taken at once = 1" & vbLf
        End If

        ' Only 0, 1 and 2 are described; any other character leaves telemetry out.
        If Mid(odebrane_ustawienia, 27, 1) = "0" Then opis_ustawien = opis_ustawien & "Telemetry activation = NO  " & vbLf
        If Mid(odebrane_ustawienia, 27, 1) = "1" Then opis_ustawien = opis_ustawien & "Telemetry activation = YES  " & vbLf
        If Mid(odebrane_ustawienia, 27, 1) = "2" Then opis_ustawien = opis_ustawien & "Telemetry activation = AUTO  " & vbLf

        ' Sensitivity is printed only for the exact codes 20, 40 and 80.
        If Mid(odebrane_ustawienia, 9, 2) = "20" Then
            opis_ustawien = opis_ustawien & "Diving sensor sensitivity = LOW " & vbLf
        End If
        If Mid(odebrane_ustawienia, 9, 2) = "40" Then
            opis_ustawien = opis_ustawien & "Diving sensor sensitivity = MEDIUM " & vbLf
        End If
        If Mid(odebrane_ustawienia, 9, 2) = "80" Then
            opis_ustawien = opis_ustawien & "Diving sensor sensitivity = HIGH " & vbLf
        End If
        ' Mode "0" is off and skips everything below, including the after-immersion lines. "1" is
        ' on and "2" registers all divings. "3" to "6" add no gradient with intervals of 1, 2, 4
        ' and 5 s, and "7" to "A" add the 3 hPa gradient with the same intervals.
        If Mid(odebrane_ustawienia, 15, 1) = "0" Then
            opis_ustawien = opis_ustawien & "Diving sensor active = NO  " & vbLf
        Else
            If Mid(odebrane_ustawienia, 15, 1) = "1" Then
                opis_ustawien = opis_ustawien & "Diving sensor active = YES  " & vbLf
            End If

            If Mid(odebrane_ustawienia, 15, 1) = "2" Then
                opis_ustawien = opis_ustawien & "Diving sensor active = YES AND REGISTERS ALL DIVINGS " & vbLf
            End If
            If Mid(odebrane_ustawienia, 15, 1) = "3" Then
                opis_ustawien = opis_ustawien & "Diving sensor active = YES AND REGISTERS ALL DIVINGS " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: NO GRADIENT " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: INTERVAL 1s " & vbLf
            End If
            If Mid(odebrane_ustawienia, 15, 1) = "4" Then
                opis_ustawien = opis_ustawien & "Diving sensor active = YES AND REGISTERS ALL DIVINGS " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: NO GRADIENT " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: INTERVAL 2s " & vbLf
            End If
            If Mid(odebrane_ustawienia, 15, 1) = "5" Then
                opis_ustawien = opis_ustawien & "Diving sensor active = YES AND REGISTERS ALL DIVINGS " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: NO GRADIENT " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: INTERVAL 4s " & vbLf
            End If
            If Mid(odebrane_ustawienia, 15, 1) = "6" Then
                opis_ustawien = opis_ustawien & "Diving sensor active = YES AND REGISTERS ALL DIVINGS " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: NO GRADIENT " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: INTERVAL 5s " & vbLf
            End If
            If Mid(odebrane_ustawienia, 15, 1) = "7" Then
                opis_ustawien = opis_ustawien & "Diving sensor active = YES AND REGISTERS ALL DIVINGS " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: GRADIENT 3hPa " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: INTERVAL 1s " & vbLf
            End If
            If Mid(odebrane_ustawienia, 15, 1) = "8" Then
                opis_ustawien = opis_ustawien & "Diving sensor active = YES AND REGISTERS ALL DIVINGS " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: GRADIENT 3hPa " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: INTERVAL 2s " & vbLf
            End If
            If Mid(odebrane_ustawienia, 15, 1) = "9" Then
                opis_ustawien = opis_ustawien & "Diving sensor active = YES AND REGISTERS ALL DIVINGS " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: GRADIENT 3hPa " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: INTERVAL 4s " & vbLf
            End If
            If Mid(odebrane_ustawienia, 15, 1) = "A" Then
                opis_ustawien = opis_ustawien & "Diving sensor active = YES AND REGISTERS ALL DIVINGS " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: GRADIENT 3hPa " & vbLf
                opis_ustawien = opis_ustawien & "Water pressure registration: INTERVAL 5s " & vbLf
            End If

            '--- After immersion= -------
            If Mid(odebrane_ustawienia, 16, 1) = "0" And Mid(odebrane_ustawienia, 17, 1) = "0" Then
                opis_ustawien = opis_ustawien & "After immersion = CANCELED  " & vbLf
            Else
                ' Characters 16 and 17 are tested separately, so when both are "1" both lines are
                ' added.
                If Mid(odebrane_ustawienia, 16, 1) = "1" Then
                    opis_ustawien = opis_ustawien & "After immersion = NO REACTION  " & vbLf
                End If

                If Mid(odebrane_ustawienia, 17, 1) = "1" Then
                    opis_ustawien = opis_ustawien & "After immersion = FROZEN  " & vbLf
                End If

            End If
        End If

        ' Resetting the position makes the next "is in range" search in updateTextBox start from
        ' the beginning of the text again.
        txtDataReceived.Text = txtDataReceived.Text + opis_ustawien
        OstatniaPozycjaIsInRangeWLewymTextBoxie = -1

        RichTextBox1.Text = RichTextBox1.Text + opis_ustawien
        If przewijaj_okno_podgladu Then RichTextBox1.ScrollToCaret()

    End Sub

    ''' <summary>
    ''' Handles one chunk of port input. It checks for a rename and guard flags, caps the text
    ''' sizes, reads, triggers the version check, and handles status chunks. Otherwise it parses
    ''' frames out of RichTextBox2 and, while a download reply is awaited, collects it in
    ''' string_odebrany.
    ''' </summary>
    Sub updateTextBox()

        ' Finding nowa_nazwa in the received text replaces the whole text with the notice, so both
        ' search positions return to -1 for the shorter text. nowa_nazwa becomes "XXXXXX" so the
        ' same match is not reported on the next call.
        If nie_badaj_nazwy_zmienionego = False Then
            If txtDataReceived.Text.Contains(nowa_nazwa) Then
                txtDataReceived.Text = "NAME CHANGED "
                OstatniaPozycjaIsInRangeWLewymTextBoxie = -1
                OstatniaPozycjaWaitingForTransmissionWLewymTextBoxie = -1
                nowa_nazwa = "XXXXXX"
            End If
        End If

        ' While czekaj_na_gotowosc_bazy polls the port itself, this returns before reading so the
        ' two never split the base's bytes between them.
        If czekamy_na_gotowosc_bazy Then Exit Sub

        If trwa_odczyt Then
            Exit Sub
        End If

        ' A preview longer than 17000 characters is cleared and the call returns without reading;
        ' the unread bytes stay in the port buffer for the next call.
        If RichTextBox1.TextLength > 17000 Then
            RichTextBox1.Text = ""
            OstatniaPozycjaIsInRangeWLewymTextBoxie = -1
            poprzednia_pozycja_entera = 1
            Exit Sub
        End If
        If trwa_odczyt_calej_SD Then
            ' During a whole-card read the left text box is emptied whenever it passes 80
            ' characters.
            If txtDataReceived.TextLength > 80 Then
                txtDataReceived.Text = ""
                OstatniaPozycjaIsInRangeWLewymTextBoxie = -1
                poprzednia_pozycja_entera = 1
            End If
        End If

        Dim odebrane_okreslenie_loggera As String
        Dim aktywny_logger As Integer
        Dim liczba_logow_tekstowa As String

        ' ReadExisting returns whatever has arrived so far, and one message can span several
        ' calls. RichTextBox2 and string_odebrany therefore accumulate text until a complete frame
        ' is recognised. Mono's ReadExisting waits for a byte when none is buffered (the port may
        ' have been switched since the call was asked for), so nothing is read then.
        Dim dane As String = ""
        If serialPort.BytesToRead > 0 Then dane = serialPort.ReadExisting()


        ' Any chunk containing the version text is parsed, whether or not a check is running;
        ' Timer8 looks at the result later.
        If dane.Contains("vBASE") Then
            zbadaj_zgodnosc_wersji(dane)
        End If

        If dane.Contains("?") Then
            ' The flag is cleared at once, so only the first "?" after arming starts Timer8; later
            ' status chunks do not restart the check or reset its counters.
            If trzeba_sprawdzic_zgodnosc Then
                trzeba_sprawdzic_zgodnosc = False
                ukryj_buttony_dla_niezgodnej_wersji()
                Label24.ForeColor = Color.Black
                Label24.Text = "Checking compatibility..."
                faza_badania_zgodnosci_wersji = 0
                zliczone_braki_zgodnosci_wersji = 0
                Timer8.Enabled = True
            End If
        End If

        ' Logging to the preview happens only after Button93 turns it on, with the same 17000 and
        ' 80 character caps as above.
        If rejestroj_do_rich_box1 Then
            If RichTextBox1.TextLength > 17000 Then RichTextBox1.Text = ""
            If trwa_odczyt_calej_SD Then
                If RichTextBox1.TextLength > 80 Then RichTextBox1.Text = ""
            End If

            RichTextBox1.AppendText(dane)
            If przewijaj_okno_podgladu Then RichTextBox1.ScrollToCaret()
        End If

        ' A chunk that is exactly one of these status strings is a heartbeat. Label7 flips
        ' visibility on each one so it blinks, and the return comes before czas_od_odbioru is
        ' zeroed, so the shown seconds keep counting while only status arrives. A status character
        ' merged with other text does not match and is treated as data.
        If dane = "?" Or dane = "?C" Or dane = "?G" Or dane = "C" Or dane = "G" Then

            ' Button71 and Button55 are hidden together whenever the base reports work status.
            If Button71.Visible Then
                Button71.Visible = False
                Button55.Visible = False
            End If

            ' A work status also drops any partial frame gathered so far.
            RichTextBox2.Text = ""
            Label7.ForeColor = Color.Black
            Label7.Text = "WORK " + czas_od_odbioru.ToString + "s"
            If Label7.Visible = True Then
                Label7.Visible = False
            Else
                Label7.Visible = True
            End If


            Exit Sub
        End If

        ' "#" is shown in red as SET, with the same blinking and without clearing the frame
        ' buffer.
        If dane = "#" Then
            Label7.ForeColor = Color.Red
            Label7.Text = "SET " + czas_od_odbioru.ToString + "s"
            If Label7.Visible = True Then
                Label7.Visible = False
            Else
                Label7.Visible = True
            End If


            Exit Sub
        End If

        ' "X" clears the frame buffer and shows the switch-off warning instead of a time.
        If dane = "X" Then
            RichTextBox2.Text = ""
            Label7.ForeColor = Color.Red
            Label7.Text = "SWITCHING OFF !!!"
            If Label7.Visible = True Then
                Label7.Visible = False
            Else
                Label7.Visible = True
            End If


            Exit Sub
        End If

        ' "T" is shown as TELE in red, blinking like the other status chunks.
        If dane = "T" Then
            Label7.ForeColor = Color.Red
            Label7.Text = "TELE " + czas_od_odbioru.ToString + "s"
            If Label7.Visible = True Then
                Label7.Visible = False
            Else
                Label7.Visible = True
            End If


            Exit Sub
        End If

        Dim zgodne_sn As Boolean = False

        ' Only real data restarts the seconds count shown in Label7.
        czas_od_odbioru = 0

        If dane = "G" Or dane = "C" Then dane = ""

        ' RichTextBox2 gathers text across calls; each recognised frame below is removed by
        ' clearing it, and unrecognised text stays until a later chunk completes a frame.
        RichTextBox2.AppendText(dane)

        With txtDataReceived
            .AppendText(dane)

            ' The search starts one past the last found position, so each occurrence sounds once.
            ' For example, with the last match at 120 the search starts at 121, and a new match at
            ' 300 plays the sound and stores 300. With -1 the search starts at 0, and no match
            ' leaves the position unchanged.
            Dim startIndex As Integer = OstatniaPozycjaIsInRangeWLewymTextBoxie + 1
            Dim n As Integer = txtDataReceived.Text.IndexOf("is in range", startIndex)
            If n <> OstatniaPozycjaIsInRangeWLewymTextBoxie And Not n = -1 Then
                PlayTelemetrySound()
                OstatniaPozycjaIsInRangeWLewymTextBoxie = n
            End If

            Dim startIndex2 As Integer = OstatniaPozycjaWaitingForTransmissionWLewymTextBoxie + 1
            ' The same one-sound-per-occurrence tracking for the transmission message, matched
            ' exactly as spelled here.
            Dim n2 As Integer = txtDataReceived.Text.IndexOf("Waiting for transmision", startIndex2)
            If n2 <> OstatniaPozycjaWaitingForTransmissionWLewymTextBoxie And Not n2 = -1 Then
                PlayTransmissionSound()
                OstatniaPozycjaWaitingForTransmissionWLewymTextBoxie = n2
            End If

            If przewijaj_okno_tekstowe Then .ScrollToCaret()
        End With

        ' Any exception while parsing frames is swallowed, leaving the buffer as it was for the
        ' next call.
        Try

            ' In a "Wait" frame the logger number is the three characters starting three places
            ' after "nr". If "nr" is at position p, characters p+3 to p+5 are read, so "007" gives
            ' 7. Only numbers 1 to 30 are marked, and the buffer is cleared only once "nr" has
            ' been found.
            If RichTextBox2.Text.Contains("Wait") Then
                zgodne_sn = False

                Dim dlugosc As Integer = RichTextBox2.Text.Length
                Dim istnieje_string_podajacy_adres As Boolean = False
                Dim indexadres As Integer
                For indexadres = 1 To dlugosc
                    If Mid(RichTextBox2.Text, indexadres, 2) = "nr" Then
                        istnieje_string_podajacy_adres = True
                        Exit For
                    End If
                Next

                If istnieje_string_podajacy_adres Then
                    odebrane_okreslenie_loggera = Mid(RichTextBox2.Text, indexadres + 3, 3)
                    aktywny_logger = Val(odebrane_okreslenie_loggera)
                    If aktywny_logger > 0 And aktywny_logger < 31 Then aktywne_loggery(aktywny_logger) = True
                    RichTextBox2.Text = ""
                End If

            End If
            '--------------------------------------

            If RichTextBox2.Text.Contains(vbLf) Then
                zgodne_sn = False
                Dim indexsn As Integer
                ' Once a line feed has arrived, the two characters at 1-based Mid position i+31
                ' give the logger number, where i is the 0-based index of "SS4". With "SS4" at
                ' index 5, characters 36-37 are read. The buffer is kept until "SS4" appears.
                indexsn = RichTextBox2.Text.IndexOf("SS4")
                If indexsn >= 0 Then
                    odebrane_okreslenie_loggera = Mid(RichTextBox2.Text, indexsn + 31, 2)
                    aktywny_logger = Val(odebrane_okreslenie_loggera)
                    If aktywny_logger > 0 And aktywny_logger < 31 Then aktywne_loggery(aktywny_logger) = True
                    RichTextBox2.Text = ""
                End If
            End If

            ' This also matches the "DROPOFF ACTIVATION CONFIRMED" text placed in the buffer
            ' below, so a confirmed drop-off shows Button86, clears both views, stops Timer7 and
            ' hides Button88.
            If RichTextBox2.Text.Contains("DROPOF") Then
                Button86.Visible = True
                RichTextBox1.Clear()
                RichTextBox2.Clear()
                Timer7.Enabled = False
                Button88.Visible = False
            End If

            ' A group rejection clears all three text views before telling the user.
            If RichTextBox2.Text.Contains("ERROR: Logger not from your group") Then
                RichTextBox2.Text = ""
                RichTextBox1.Text = ""
                txtDataReceived.Text = ""
                MsgBox("Logger not from your groups !!!" & vbCrLf &
                           "Please click on button GROUP MODE to see actual groups." & vbCrLf &
                           "Logger name must be declared in groups names !!!")
            End If

            ' The accelerometer reply does the same as the drop-off reply, but shows Button87.
            If RichTextBox2.Text.Contains("ACCELEROMETER") Then
                Button87.Visible = True
                RichTextBox1.Clear()
                RichTextBox2.Clear()
                Timer7.Enabled = False
                Button88.Visible = False
            End If

            ' A "|" together with "<" is a group list: up to 60 characters after the first "|" are
            ' kept, possibly including the "<" and beyond, which Timer9 cuts off. Clearing the
            ' buffer here keeps the settings branch below from seeing the same "<".
            If RichTextBox2.Text.Contains("|") And RichTextBox2.Text.Contains("<") Then
                zgodne_sn = False

                Dim dlugosc As Integer = RichTextBox2.Text.Length
                Dim czy_jest_kreska As Boolean = False
                Dim indexjakijestkreska As Integer

                ' Mid is 1-based, so the loop runs from 1 to the length and leaves the 1-based
                ' position of the first "|".
                For indexjakijestkreska = 1 To dlugosc
                    If Mid(RichTextBox2.Text, indexjakijestkreska, 1) = "|" Then
                        czy_jest_kreska = True
                        Exit For
                    End If
                Next

                If czy_jest_kreska = True Then
                    indexy_obslugiwanych_loggerow = Mid(RichTextBox2.Text, indexjakijestkreska + 1, 60)

                    RichTextBox2.Text = ""
                End If
            End If

            ' A "<" without "|" ends a settings frame whose 32 characters sit right before the
            ' first "<". For example, "<" at position 40 gives Mid(8, 32), characters 8 to 39. The
            ' test below also keeps the Mid start at 1 or more, which Mid requires.
            If RichTextBox2.Text.Contains("<") And RichTextBox2.Text.Contains("|") = False Then
                zgodne_sn = False

                Dim dlugosc As Integer = RichTextBox2.Text.Length
                Dim czy_jest_odzakres As Boolean = False
                Dim indexjakijestodzakres As Integer

                For indexjakijestodzakres = 1 To dlugosc
                    If Mid(RichTextBox2.Text, indexjakijestodzakres, 1) = "<" Then
                        czy_jest_odzakres = True
                        Exit For
                    End If
                Next

                ' A "<" with fewer than 32 characters before it holds no settings frame.
                If czy_jest_odzakres = True And indexjakijestodzakres > 32 Then
                    Dim odebrane_ustawienia As String
                    odebrane_ustawienia = Mid(RichTextBox2.Text, indexjakijestodzakres - 32, 32)

                    ' Characters 28-32 of the frame are the name and 31-32 the logger number, so
                    ' the name ends with the number. The name is set before zapisz_new_settingsy,
                    ' which prints it.
                    nazwa_loggera = Mid(odebrane_ustawienia, 28, 5)

                    odebrane_okreslenie_loggera = Mid(odebrane_ustawienia, 31, 2)
                    aktywny_logger = Val(odebrane_okreslenie_loggera)

                    ' Loggers are marked here only while no read is in progress.
                    If Not trwa_odczyt AndAlso (aktywny_logger > 0 And aktywny_logger < 31) Then aktywne_loggery(aktywny_logger) = True

                    ' Only frames starting "SSN" are acted on. Characters 4-6, which
                    ' zapisz_new_settingsy prints as the GPS interval, select the case: "DRO"
                    ' means drop-off confirmed, "AKC" is ignored, and anything else is described
                    ' as settings.
                    If Mid(RichTextBox2.Text, indexjakijestodzakres - 32, 3) = "SSN" Then
                        If Mid(RichTextBox2.Text, indexjakijestodzakres - 29, 3) = "DRO" Then
                            RichTextBox2.Text = "DROPOFF ACTIVATION CONFIRMED"
                        Else
                            If Mid(RichTextBox2.Text, indexjakijestodzakres - 29, 3) = "AKC" Then
                                'nothing to do
                            Else
                                ' The buffer is emptied before the settings are described.
                                RichTextBox2.Text = ""
                                zapisz_new_settingsy(odebrane_ustawienia, True)
                            End If
                        End If
                    End If
                End If
                ' The buffer is cleared after any "<" frame, matched or not, so the same frame is
                ' not processed again on the next chunk. A drop-off confirmation stays for the
                ' "DROPOF" check above, which shows Button86 when the next text arrives.
                If RichTextBox2.Text <> "DROPOFF ACTIVATION CONFIRMED" Then RichTextBox2.Text = ""
            End If
            '---------------------------------------------------------------------------------------------------------------------------
        Catch ex As Exception

        End Try

        ' While a download reply is awaited, chunks are joined in string_odebrany, including
        ' chunks that ended in a frame above.
        If odbierz_odpowiedz Then
            string_odebrany = string_odebrany + dane
            ' The length is zero only when nothing has been collected yet and the chunk is empty,
            ' so the message can appear on any call until data comes.
            If string_odebrany.Length = 0 Then
                MsgBox("Transmision not succes !!! Try again")
            Else


                If string_odebrany.Length < 3 Then

                Else
                    ' The reply is complete when the third character from the end is "*"; for a
                    ' 50-character reply that is position 48, with two characters after it.
                    If Mid(string_odebrany, string_odebrany.Length - 2, 1) = "*" Then
                        odbierz_odpowiedz = False

                        ' With no logs the progress bar is hidden and "d" is sent;
                        ' odbierz_odpowiedz is already off, so later chunks are not collected.
                        If string_odebrany.Contains("Number of Logs=0") Then
                            ProgressBar1.Visible = False
                            MsgBox("No records for download !")
                            wyslij_polecenie("d")

                        Else
                            ' The 14 characters right before the last "*" are taken as the date.
                            ' If they are not only digits and spaces, the current tick count is
                            ' used instead and shown to the user.
                            AktualnaDataUsuniecia = string_odebrany.Substring(string_odebrany.LastIndexOf("*"c) - 14, 14)

                            If System.Text.RegularExpressions.Regex.IsMatch(AktualnaDataUsuniecia, "^[0-9 ]+$") Then
                            Else
                                AktualnaDataUsuniecia = Now.Ticks.ToString
                                MsgBox("Data will be stored in: " & AktualnaDataUsuniecia)
                            End If

                            Dim dlugosc_znakow As Integer
                            For dlugosc_znakow = 1 To 10
                                liczba_logow_tekstowa = string_odebrany.Substring(string_odebrany.LastIndexOf("*"c) - 27, dlugosc_znakow)
                                If liczba_logow_tekstowa.EndsWith("=") = True Then
                                    Exit For
                                End If
                            Next dlugosc_znakow

                            liczba_logow_tekstowa = string_odebrany.Substring(string_odebrany.LastIndexOf("*"c) - 27, dlugosc_znakow + 1)

                            Dim indexrozkaz As Integer
                            Dim indexodpowiedz As Integer
                            indexrozkaz = string_odebrany.LastIndexOf("S"c)
                            indexodpowiedz = string_odebrany.LastIndexOf("="c)
                            ' The log count is the text between the last "=" and the last "S".
                            ' With "=" at index 40 and "S" at 44, Substring(41, 3) gives the three
                            ' characters between them.
                            liczba_logow_tekstowa = string_odebrany.Substring(string_odebrany.LastIndexOf("="c) + 1, indexrozkaz - indexodpowiedz - 1)

                            ' Counters and flags are set before Button4_Click runs the download,
                            ' with the form disabled.
                            ilosc_logow_do_odebrania = liczba_logow_tekstowa
                            zliczone_entery = 0
                            wlacz_okno_1 = False
                            Me.Enabled = False

                            Button4_Click(Me, New EventArgs)

                        End If

                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the port chosen in cbbCOMPorts at 38400 baud, 8 data bits, no parity and one stop bit,
    ''' with a 10000-byte read buffer. It sets com_otwarty only on success, which btnConnect_Click
    ''' and Timer12_Tick check before arming the version check.
    ''' </summary>
    Private Sub connect()

        If cbbCOMPorts.Text = "" Or cbbCOMPorts.Text = Nothing Then
            MsgBox("Select proper serial port !")
            Exit Sub
        End If

        ' Closing an open port first lets the new name and settings apply, since they are set
        ' while the port is closed.
        If serialPort.IsOpen Then serialPort.Close()

        Try
            'serial settings
            With serialPort
                .ReadBufferSize = 10000
                .PortName = cbbCOMPorts.Text
                .BaudRate = 38400
                .Parity = Ports.Parity.None
                .DataBits = 8
                .StopBits = Ports.StopBits.One
            End With

            ' A failed open returns before com_otwarty is set; during the start-up connection the
            ' message is suppressed.
            Try
                serialPort.Open()
            Catch ex As Exception

                If auto_com_otwarty = True Then
                Else
                    MsgBox("Port is in use by another program !")
                End If

                Exit Sub
            End Try

            ' Controls are enabled here, but the version-dependent ones stay hidden until Timer8
            ' finds a compatible base.
            lblMessage.Text = cbbCOMPorts.Text + " connected."
            btnConnect.Enabled = False
            btnDisconnect.Enabled = True
            Button97.Enabled = True
            Button96.Enabled = True
            Button33.Enabled = True
            Button56.Enabled = True
            Button86.Enabled = True
            Button87.Enabled = True
            Button88.Enabled = True
            Button89.Enabled = True
            Button90.Enabled = True
            Button94.Enabled = True
            GroupBox2.Enabled = True

            com_otwarty = True

        Catch ex As Exception
            ' Other failures, such as rejected settings, show the full exception and mark the port
            ' closed.
            MsgBox(ex.ToString)
            com_otwarty = False
        End Try

    End Sub

    ''' <summary>
    ''' Both text views are emptied and hidden; txtDataReceived comes back when Timer8 confirms the
    ''' version, and RichTextBox1 comes back with Button93. Refresh repaints before the check is
    ''' armed.
    ''' </summary>
    Private Sub btnConnect_Click(sender As Object, e As EventArgs) Handles btnConnect.Click
        RichTextBox1.Visible = False
        RichTextBox1.Text = ""
        txtDataReceived.Text = ""
        txtDataReceived.Visible = False
        connect()
        If com_otwarty = True Then
            Refresh()
            sprawdzamy_zgodnosc_wersji_oprogramowania()
        End If
    End Sub

    ''' <summary>
    ''' Closes the port and disables the controls that need it; an exception at any step silently
    ''' skips the remaining updates.
    ''' </summary>
    Private Sub disconnect()

        Try
            serialPort.Close()
            lblMessage.Text = serialPort.PortName + " disconnected."
            btnConnect.Enabled = True
            btnDisconnect.Enabled = False
            Button97.Enabled = False
            Button96.Enabled = False
            Button4.Enabled = False

            Button56.Enabled = False
            Button89.Enabled = False
            Button88.Enabled = False
            Button94.Enabled = False
            Button90.Enabled = False
            GroupBox2.Enabled = False

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Timer8 is stopped first so a check still running cannot show the controls again after they
    ''' are hidden here.
    ''' </summary>
    Private Sub btnDisconnect_Click(sender As Object, e As EventArgs) Handles btnDisconnect.Click
        '============button disconnect=================
        Timer8.Enabled = False
        Label1.Text = ""
        ukryj_buttony_dla_niezgodnej_wersji()
        ukryj_buttony_dla_disconnect()

        disconnect()
        com_otwarty = False
    End Sub

    ''' <summary>
    ''' Hides what needs an open port, the controls that connect enables.
    ''' </summary>
    Private Sub ukryj_buttony_dla_disconnect()
        Button33.Visible = False
        Button56.Visible = False
        Button96.Visible = False
        Button97.Visible = False
        GroupBox2.Visible = False
    End Sub

    ''' <summary>
    ''' Hides what needs a base with a compatible version: download, settings, erase and specials.
    ''' Timer8 shows them again once the base has answered with zgodna_wersja_bazy.
    ''' </summary>
    Private Sub ukryj_buttony_dla_niezgodnej_wersji()
        Button33.Visible = False
        Button97.Visible = False
        Button7.Visible = False
        Button2.Visible = False
        Button38.Visible = False
        Button69.Visible = False
        Button32.Visible = False
        Button56.Visible = False
        specials_widoczne = False
        odswierz_specials()
    End Sub

    ''' <summary>
    ''' Arms the version check: updateTextBox starts Timer8 at the base's next "?" status.
    ''' </summary>
    Private Sub sprawdzamy_zgodnosc_wersji_oprogramowania()
        ' Clearing the read version and the match makes Timer8 treat the base as silent until a
        ' new "vBASE" answer arrives, so an earlier success cannot carry over. The check itself
        ' waits for the next "?" seen by updateTextBox.
        odczytana_wersja_bazy = ""
        wersja_zgodna = False
        trzeba_sprawdzic_zgodnosc = True
        Label24.ForeColor = Color.Black
        Label24.Text = "Waiting for the base station..."
    End Sub

    ''' <summary>
    ''' Reads the version after "vBASE" (e.g. "vBASE 2018.12.07") and records whether it is
    ''' zgodna_wersja_bazy. A chunk without the version yet leaves both as they were.
    ''' </summary>
    Private Sub zbadaj_zgodnosc_wersji(ByVal dane As String)
        Dim wersja As System.Text.RegularExpressions.Match
        ' The pattern takes digits and dots after "vBASE" and optional spaces; the comparison is
        ' an exact string match, so "3.10" and "3.1" differ.
        wersja = System.Text.RegularExpressions.Regex.Match(dane, "vBASE\s*([0-9.]+)")
        If wersja.Success Then
            odczytana_wersja_bazy = wersja.Groups(1).Value
            wersja_zgodna = (odczytana_wersja_bazy = zgodna_wersja_bazy)
        End If
    End Sub

    ''' <summary>
    ''' Waits up to 3 seconds for the base's ready status "?". Meanwhile updateTextBox leaves the
    ''' port alone, and what is read here is dropped.
    ''' </summary>
    Private Function czekaj_na_gotowosc_bazy() As Boolean
        ' Polls every 50 ms and blocks the calling thread for up to 3 seconds. The flag is cleared
        ' after the loop even when reading throws, so updateTextBox resumes. Text after the "?" in
        ' the same read is discarded too.
        Dim gotowa As Boolean = False
        Dim koniec As Date = Now.AddSeconds(3)

        czekamy_na_gotowosc_bazy = True
        Try
            Do While Now < koniec
                ' ReadExisting is called only when bytes are waiting, matching the note in
                ' updateTextBox.
                If serialPort.BytesToRead > 0 AndAlso serialPort.ReadExisting().Contains("?") Then
                    gotowa = True
                    Exit Do
                End If
                System.Threading.Thread.Sleep(50)
            Loop
        Catch ex As Exception
        End Try
        czekamy_na_gotowosc_bazy = False

        Return gotowa
    End Function

    Private Sub PlayTelemetrySound()
        ' Windows system sounds; updateTextBox plays this once per new "is in range" occurrence.
        System.Media.SystemSounds.Asterisk.Play()
    End Sub

    Private Sub PlayTransmissionSound()
        System.Media.SystemSounds.Exclamation.Play()
    End Sub

    ''' <summary>
    ''' The version check that updateTextBox starts at the base's first "?". Phase 0 asks for the
    ''' version with "v", phase 1 (a tick later) looks at what zbadaj_zgodnosc_wersji read. Without
    ''' an answer it asks again, three times at most, then stops itself and says the result in
    ''' Label24.
    ''' </summary>
    Private Sub Timer8_Tick(sender As System.Object, e As System.EventArgs) Handles Timer8.Tick

        ' Ticks alternate between sending "v" and checking. With no answer: tick 1 sends, tick 2
        ' counts miss 1, tick 3 sends, tick 4 counts miss 2, tick 5 sends, and tick 6 counts miss
        ' 3 and falls through. That makes six ticks and three commands at most.
        If faza_badania_zgodnosci_wersji = 0 Then
            faza_badania_zgodnosci_wersji = 1
            wyslij_polecenie("v")
            Exit Sub
        End If

        ' Any version read, compatible or not, ends the check at its first look.
        If odczytana_wersja_bazy = "" Then
            zliczone_braki_zgodnosci_wersji += 1
            If zliczone_braki_zgodnosci_wersji < 3 Then
                faza_badania_zgodnosci_wersji = 0
                Exit Sub
            End If
        End If

        Timer8.Enabled = False
        faza_badania_zgodnosci_wersji = 0

        If wersja_zgodna Then
            ' What ukryj_buttony_dla_disconnect, ukryj_buttony_dla_niezgodnej_wersji and
            ' btnConnect_Click hid comes back; specials stay closed until Button56.
            Button33.Visible = True
            Button56.Visible = True
            Button96.Visible = True
            Button97.Visible = True
            GroupBox2.Visible = True
            Button7.Visible = True
            Button2.Visible = True
            Button38.Visible = True
            Button69.Visible = True
            Button32.Visible = True
            txtDataReceived.Visible = True
            Label24.ForeColor = Color.Green
            Label24.Text = "Base station " + odczytana_wersja_bazy + " - compatible"
        Else
            Label24.ForeColor = Color.Red
            If odczytana_wersja_bazy = "" Then
                Label24.Text = "No answer from base station - version unknown !"
            Else
                Label24.Text = "Base station " + odczytana_wersja_bazy + " not compatible (needs " + zgodna_wersja_bazy + ") !"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Start-up connection, once: reopens the port that cbbCOMPorts_SelectedIndexChanged saved in
    ''' COM_settings.txt, if it is among the ports. auto_com_otwarty keeps connect quiet and the
    ''' combo's own handler out while the port is selected.
    ''' </summary>
    Private Sub Timer12_Tick(sender As System.Object, e As System.EventArgs) Handles Timer12.Tick
        ' The timer disables itself first so the start-up connection is tried once.
        Timer12.Enabled = False

        Dim txtToRead As String = Application.StartupPath + "\COM_settings.txt"
        If System.IO.File.Exists(txtToRead) = False Then Exit Sub

        Dim zapisany_port As String = ""
        Try
            ' Only the first line is used, trimmed; an empty or unreadable file leaves an empty
            ' name, which the item check below then has to match.
            zapisany_port = System.IO.File.ReadAllLines(txtToRead)(0).Trim()
        Catch ex As Exception
        End Try
        If cbbCOMPorts.Items.Contains(zapisany_port) = False Then Exit Sub

        ' The flag is set before the selection changes and cleared after connect, covering both
        ' the combo handler and connect's error message.
        auto_com_otwarty = True
        cbbCOMPorts.SelectedItem = zapisany_port
        connect()
        auto_com_otwarty = False

        If com_otwarty Then sprawdzamy_zgodnosc_wersji_oprogramowania()
    End Sub

    ''' <summary>
    ''' Shows in Label2 the loggers 1-30 that updateTextBox has marked in aktywne_loggery.
    ''' </summary>
    Private Sub Timer11_Tick(sender As System.Object, e As System.EventArgs) Handles Timer11.Tick
        Dim w_zasiegu As String = ""
        ' The bounds 1 to 30 match the range updateTextBox uses when marking; this tick only reads
        ' the array and lists the numbers separated by spaces.
        For i = 1 To 30
            If aktywne_loggery(i) Then w_zasiegu = w_zasiegu + i.ToString + " "
        Next
        Label2.Text = w_zasiegu.Trim()
    End Sub

    Private Sub Button96_Click(sender As System.Object, e As System.EventArgs) Handles Button96.Click 'group mode
        ' updateTextBox keeps the "|...<" reply in indexy_obslugiwanych_loggerow; Timer9 shows it.
        indexy_obslugiwanych_loggerow = ""
        ' Clearing the list first lets Timer9 tell a fresh answer from none.
        wyslij_polecenie("g")
        Timer9.Enabled = True
    End Sub

    Private Sub Timer9_Tick(sender As System.Object, e As System.EventArgs) Handles Timer9.Tick
        ' One-shot: it shows the group list up to any "<", or reports no answer if updateTextBox
        ' stored nothing in the meantime.
        Timer9.Enabled = False
        If indexy_obslugiwanych_loggerow = "" Then
            MsgBox("No answer from base station - groups unknown !")
        Else
            Dim grupy As String = indexy_obslugiwanych_loggerow
            If grupy.Contains("<") Then grupy = grupy.Substring(0, grupy.IndexOf("<"))
            MsgBox("Actual groups: " + grupy, MsgBoxStyle.OkOnly, "GROUP MODE")
        End If
    End Sub

    Private Sub Button99_Click(sender As System.Object, e As System.EventArgs) Handles Button99.Click 'send command
        ' The text box content is sent as typed, without checks.
        wyslij_polecenie(TextBox7.Text)
    End Sub

    Private Sub Button102_Click(sender As System.Object, e As System.EventArgs) Handles Button102.Click 'check base version
        sprawdzamy_zgodnosc_wersji_oprogramowania()
    End Sub

    Private Sub Button112_Click(sender As System.Object, e As System.EventArgs) Handles Button112.Click 'stop showing frames
        ' Only the flag changes here; the frames are shown or hidden wherever
        ' pokazuj_odebrane_ramki is read.
        pokazuj_odebrane_ramki = False
    End Sub

    Private Sub Button113_Click(sender As System.Object, e As System.EventArgs) Handles Button113.Click 'show frames
        pokazuj_odebrane_ramki = True
    End Sub

    Private Sub Button93_Click(sender As System.Object, e As System.EventArgs) Handles Button93.Click 'preview on
        ' Turning the preview on makes updateTextBox append each chunk to RichTextBox1.
        RichTextBox1.Visible = True
        rejestroj_do_rich_box1 = True
    End Sub

    Private Sub Button83_Click(sender As System.Object, e As System.EventArgs) Handles Button83.Click 'preview off
        RichTextBox1.Visible = False
        rejestroj_do_rich_box1 = False
    End Sub

    '------------------------------------------------=============================
    Private Sub obsluga_GPGGA(ByVal linia As String)
        Dim fields() As String = linia.Split(","c)

    End Sub

End Class
