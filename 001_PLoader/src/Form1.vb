' Uploads a firmware image embedded as the resource main to a device over a serial port. On load,
' wczytaj_plik copies the image into the shared buffer bajty and counts its 256-byte pages, and
' the form records which ports already exist. Timer1 then waits for a new port, opens it and runs
' automatyczne_prgramowanie. That method goes through sprawdz_siec, odczytaj_wersje, wlacz_boota,
' zbadaj_zgodnosc_wersji and wyslij_program in that order. Each step clears the module-level flags
' jest_odpowiedz or potwierdzenie, sends a command through rs, calls rs.odbierz_ramke, and then
' reads those flags to decide the next step.
Imports PLoader.Module1
Imports System.IO.Ports

Public Class Form1

    ''' <summary>
    ''' Closes the port if it is open, then reopens it at 38400 baud, 8N1, ASCII. Callers check
    ''' rs_port_new.IsOpen afterwards and stop when it is still closed.
    ''' </summary>
    Private Sub connect()
        If rs_port_new.IsOpen Then rs_port_new.Close()
        Try
            With rs_port_new
                .ReadBufferSize = 10000
                .PortName = nazwa_portu_com
                .BaudRate = 38400
                .Parity = Parity.None
                .DataBits = 8
                .StopBits = StopBits.One
                .Encoding = System.Text.Encoding.ASCII

            End With
            Try
                rs_port_new.Open()
            Catch ex As Exception
                MsgBox("Port is in use by another program !")
                ' This is the form's own Close, so the whole window shuts down when another
                ' program holds the port.
                Close()
            End Try
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Label6.Text = ""
        Label4.Text = ""

        ' The image is read before the ports are listed, so the page count and progress bar are
        ' ready before any upload can start.
        wczytaj_plik()

        For port As Integer = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            cbbCOMPorts.Items.Add(My.Computer.Ports.SerialPortNames(port))
            ' Each name is wrapped in its own pair of bars, for example "|COM1||COM3|", so a later
            ' Contains on "|COM1|" does not also match COM10.
            porty_niebazowe = porty_niebazowe & "|" & My.Computer.Ports.SerialPortNames(port) & "|"
        Next
        Label4.Text = "Please connect base station with USB."
        Label4.ForeColor = Color.Red
        Timer1.Enabled = True
        folder_aplikacji = System.Windows.Forms.Application.StartupPath
    End Sub
    ''' <summary>
    ''' Copies resource bytes into bajty until index 128000, or until an exception stops the copy.
    ''' wersja_urzadzenia ends up holding the last byte that is not 255. suma_pustych_bajtow ends up
    ''' one below that byte's index, so the version byte is kept out of the counted length.
    ''' </summary>
    Private Sub wczytaj_plik()

        Dim suma_pustych_bajtow As Integer
        Dim reszta_z_dzielenie As Integer
        Dim i As Integer
        Me.Refresh()

        i = 0
        suma_pustych_bajtow = 0

        Try
            ' The empty Catch ends the loop silently. In that case i keeps the index where reading
            ' failed; if the loop completes, i is 128001.
            For i = 0 To 128000
                bajty(i) = My.Resources.main(i)

                If bajty(i) = 255 Then

                Else
                    suma_pustych_bajtow = i
                    wersja_urzadzenia = bajty(suma_pustych_bajtow)
                    suma_pustych_bajtow -= 1
                End If

            Next
        Catch
        End Try

        ' CInt rounds to the nearest integer. For example, suma_pustych_bajtow 700 gives 700/256 =
        ' 2.73, which rounds to 3, plus 1 = 4 pages. A value of 300 gives 1.17, which rounds to 1,
        ' plus 1 = 2 pages.
        ilosc_stron = CInt(suma_pustych_bajtow / 256) + 1

        ' With 4 pages, reszta_z_dzielenie is 1024, and bytes from i up to 1279 are set to 255.
        ' This pads page 4, which wyslij_program also sends because its loop runs to ilosc_stron
        ' inclusive.
        reszta_z_dzielenie = 256 * ilosc_stron

        If (reszta_z_dzielenie + 256 > i) Then
            For bufor As Integer = i To reszta_z_dzielenie + 255
                bajty(bufor) = 255
            Next
        End If

        ' The maximum equals ilosc_stron, which is the last page number wyslij_program reports.
        ProgressBar1.Maximum = ilosc_stron
        ProgressBar1.Value = 0
        Label5.Text = "Lenght " & ilosc_stron.ToString & " pages"


    End Sub

    ''' <summary>
    ''' Copies bytes nr*256 through nr*256+255 into wysylana_zawartosc_strony; for example, page 3
    ''' takes bytes 768 to 1023. wyslij_program calls this just before rs.wyslij_strone for the same
    ''' page number.
    ''' </summary>
    Private Sub zaladoj_strone_do_bufora(ByVal nr As Integer)
        Dim index_bajtu As Integer

        index_bajtu = nr * 256

        For c As Integer = 0 To 255
            wysylana_zawartosc_strony(c) = bajty(index_bajtu)
            index_bajtu += 1
        Next
    End Sub
    ''' <summary>
    ''' Makes a single attempt at address 0 with no retry. Any reply at all counts as success.
    ''' </summary>
    Private Function odczytaj_wersje() As Boolean
        Dim jest_wersja As Boolean

        jest_wersja = False
        Label4.Text = ""
        ustawiany_sterownik = 0
        rs.adres = ustawiany_sterownik
        jest_odpowiedz = False
        rs.wyslij_polecenie_odczytu_wersji_biosu()
        rs.odbierz_ramke()
        If jest_odpowiedz Then
            jest_wersja = True
        Else
            Label4.Text = "Try again !!!"
        End If
        Return jest_wersja
    End Function
    ''' <summary>
    ''' Every exchange here gets up to five attempts. Any step that fails shows a message and stops,
    ''' leaving the device in whatever mode it is in.
    ''' </summary>
    Private Sub wyslij_program()
        Dim i As Integer
        Dim numer_strony As Integer

        'wysłanie polecenia o przeznaczeniu firmware  PC  BG RC (Option 1, 2, 3)
        potwierdzone_przeznaczenie_pliku = 0

        i = 1
        Do
            jest_odpowiedz = False
            rs.wyslij_polecenie_o_przeznaczeniu_pliku()
            System.Threading.Thread.Sleep(2)
            rs.odbierz_ramke()
            If jest_odpowiedz Then Exit Do
            i += 1
        Loop While i <= 5

        ' i only exceeds 5 when all five attempts went unanswered, because Exit Do leaves the loop
        ' before i is incremented.
        If i > 5 Then
            Label4.Text = "Try again !!!"
            MsgBox("Error 1.")
            Exit Sub
        End If

        ' The reply must echo the same target value that the caller set in przeznaczenie_pliku.
        ' The confirmed value was reset to 0 above, so a reply that does not set it also fails
        ' here.
        If przeznaczenie_pliku <> potwierdzone_przeznaczenie_pliku Then
            Label4.Text = "Try again !!!"
            MsgBox("Error 2.")
            Exit Sub
        End If

        ' The loop runs from 0 to ilosc_stron inclusive, so ilosc_stron+1 pages are sent, the last
        ' one taken from the 255 padding.
        For numer_strony = 0 To ilosc_stron
            zaladoj_strone_do_bufora(numer_strony)
            i = 1
            Do
                jest_odpowiedz = False
                rs.wyslij_strone(numer_strony)
                ' Pages get 20 ms before the reply is read, while short commands get only 2 ms.
                System.Threading.Thread.Sleep(20)
                rs.odbierz_ramke()
                If jest_odpowiedz Then Exit Do
                i += 1
            Loop While i <= 5

            If i > 5 Then
                Label4.Text = "Try again !!!"
                MsgBox("Transfer has been interrupted ! Check batteries and wires and turn the base OFF and ON ant press START again.")
                Exit Sub
            End If

            Label6.Text = "Sending: " & numer_strony.ToString
            ProgressBar1.Value = numer_strony
            Me.Refresh()
        Next

        ' A completed For leaves numer_strony at ilosc_stron+1, and every failure path exits
        ' earlier, so this branch runs whenever all pages were acknowledged.
        If numer_strony = ilosc_stron + 1 Then
            'zakonczenie programowania FIRMWARE BOOTLOADER / POWRÓT DO NORMALNEJ PRACY FIRMWARE
            i = 1
            Do
                jest_odpowiedz = False
                rs.wyslij_polecenie_normalnej_pracy()
                System.Threading.Thread.Sleep(2)
                rs.odbierz_ramke()
                If jest_odpowiedz Then Exit Do
                i += 1
            Loop While i <= 5

            If i > 5 Then
                Label4.Text = "Try again !!!"
                MsgBox("Error on end of writing file - try again !!!")
            Else
                Label4.Text = "DONE :-)"
                BackColor = Color.Green
                MsgBox("Upgraded successfully." + Chr(13) + "Disconnect base station from USB", , "Base Station")
                Me.Close()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Tries up to three times until a reply carries potwierdzenie 252. The version comparison
    ''' still runs when no attempt succeeds, using whatever wersja_bootloadera holds after the reset
    ''' to 0.
    ''' </summary>
    Private Sub zbadaj_zgodnosc_wersji()
        Dim i As Integer
        wersje_zgodne = False
        wersja_bootloadera = 0
        rs.adres = 0
        'zbadanie czy odpowiedź jest
        i = 1

        Do
            jest_odpowiedz = False
            potwierdzenie = 0
            rs.odczytaj_wersje_bootloadera()
            rs.odbierz_ramke()
            If jest_odpowiedz Then

                If potwierdzenie = 252 Then Exit Do
            End If
            i += 1
        Loop While i <= 3
        If wersja_bootloadera = wersja_urzadzenia Then wersje_zgodne = True
    End Sub

    ''' <summary>
    ''' First asks up to three times for normal operation and accepts only potwierdzenie 251.
    ''' Failing that, it sends up to three BIOS version requests, and any reply counts as running.
    ''' </summary>
    Private Function odpal_sterownik() As Boolean
        Dim i As Integer
        Dim firmware_running As Boolean = False

        rs.adres = 0
        i = 1

        Do
            jest_odpowiedz = False
            potwierdzenie = 0
            rs.wyslij_polecenie_normalnej_pracy()
            rs.odbierz_ramke()
            If jest_odpowiedz Then
                If potwierdzenie = 251 Then
                    firmware_running = True
                    Exit Do
                End If
            End If
            i += 1
        Loop While i <= 3

        If Not firmware_running Then
            'sprawdzania wersji działającego programu
            ustawiany_sterownik = 0
            rs.adres = ustawiany_sterownik
            i = 1

            Do
                jest_odpowiedz = False
                rs.wyslij_polecenie_odczytu_wersji_biosu()
                rs.odbierz_ramke()
                If jest_odpowiedz Then
                    firmware_running = True
                    Exit Do
                End If
                i += 1
            Loop While i <= 3
        End If
        Return firmware_running
    End Function

    ''' <summary>
    ''' The function name serves as the return value. It becomes True only when a reply carries
    ''' potwierdzenie 249 within three attempts.
    ''' </summary>
    Private Function wlacz_boota() As Boolean
        Dim i As Integer
        wlacz_boota = False
        ustawiany_sterownik = 0
        rs.adres = ustawiany_sterownik
        i = 1
        'załaczenie trybu bootloadera 
        Do
            jest_odpowiedz = False

            rs.wyslij_polecenie_uruchomienia_bootloadera()
            rs.odbierz_ramke()
            If jest_odpowiedz Then

                If potwierdzenie = 249 Then
                    wlacz_boota = True
                    Exit Do
                End If
            End If

            i += 1
        Loop While i <= 3
    End Function
    Private Sub automatyczne_prgramowanie()

        sprawdz_siec()
        ' siec_ok is True only when nothing answered the bootloader check, so this branch first
        ' switches the device into bootloader mode.
        If siec_ok Then
            If Not odczytaj_wersje() Then
                MsgBox("No connection !Try again. If no success contact to BRANTWOOD.", MsgBoxStyle.Critical, "Base Station")
                Exit Sub
            End If
            If wlacz_boota() Then
                ' Waits 300 ms after the mode switch before querying the bootloader version.
                System.Threading.Thread.Sleep(300)
                rs.adres = 0
                'sprawdzenie zgdnosci wersji
                zbadaj_zgodnosc_wersji()
                If wersje_zgodne Then
                    wyslij_program()
                Else
                    rs.wyslij_polecenie_normalnej_pracy()
                End If

                rs.wyslij_polecenie_normalnej_pracy()

                rs.adres = ustawiany_sterownik
            End If
        Else
            ' Reached when something answered the bootloader check, so the versions are compared
            ' without switching modes.
            rs.adres = 0
            zbadaj_zgodnosc_wersji()
            If wersje_zgodne Then
                wyslij_program()
            Else
                rs.wyslij_polecenie_normalnej_pracy()
                MsgBox("To nie jest program przeznaczony do tego typu sterowników !!!" & vbLf & vbCr & "Sterownik został tylko zresetowany.")
            End If
            rs.adres = ustawiany_sterownik
        End If
    End Sub


    ''' <summary>
    ''' Leaves siec_ok False when any device answers the bootloader-running query at address 0, and
    ''' sets it True only on silence.
    ''' </summary>
    Private Sub sprawdz_siec()
        siec_ok = False 'zapewnia to że nie ma urządzeni które mogły by przeszkadzać
        rs.adres = 0
        jest_odpowiedz = False
        rs.sprawdz_czy_botlader_uruchomiony()
        rs.odbierz_ramke()
        If jest_odpowiedz Then
            Label4.Text = "Working.."
            Me.Refresh()
            Exit Sub
        End If
        siec_ok = True 'jak nikt nie odpowiada !!"
        Label4.Text = "No connection."

    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs)
        ' The values 1, 2 and 3 are compared in wyslij_program against the target confirmed by the
        ' device.
        przeznaczenie_pliku = 3 'bootloader
        automatyczne_prgramowanie()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs)

        przeznaczenie_pliku = 2 ' kontrolery baz
        automatyczne_prgramowanie()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)
        przeznaczenie_pliku = 1 'programowanie pilotów

        automatyczne_prgramowanie()
    End Sub

    Private Sub Button6_Click_1(sender As Object, e As EventArgs)
        cbbCOMPorts.Items.Clear()
        For port As Integer = 0 To My.Computer.Ports.SerialPortNames.Count - 1

            cbbCOMPorts.Items.Add(My.Computer.Ports.SerialPortNames(port))

        Next
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs)
        connect()
        If Not rs_port_new.IsOpen Then Exit Sub
        przeznaczenie_pliku = 3 'bootloader
        automatyczne_prgramowanie()

    End Sub

    ''' <summary>
    ''' Runs the same new-port test as Timer1, but only reports each port not present at start-up.
    ''' </summary>
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs)
        For port As Integer = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            If porty_niebazowe.Contains("|" & My.Computer.Ports.SerialPortNames(port) & "|") Then

            Else
                MsgBox("jest baza")

            End If
        Next
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        For port As Integer = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            ' porty_niebazowe holds the port names present at start-up, each between two "|".
            ' Any port not found in it is taken as the base station.
            If porty_niebazowe.Contains("|" & My.Computer.Ports.SerialPortNames(port) & "|") Then

            Else
                ' Stopping the timer first means it stays off even when connect fails below, so
                ' the upload is attempted at most once.
                Timer1.Enabled = False

                Label4.ForeColor = Color.Black
                Label4.Text = "Connected"
                ProgressBar1.Visible = True
                Me.Refresh()
                nazwa_portu_com = My.Computer.Ports.SerialPortNames(port)
                connect()
                If Not rs_port_new.IsOpen Then Exit Sub
                przeznaczenie_pliku = 3
                automatyczne_prgramowanie()
                ' The port list can change during the upload, so the loop does not go on with it.
                Exit Sub
            End If

        Next
    End Sub

    Private Sub cbbCOMPorts_SelectedIndexChanged(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Polls the shared rs_problem flag. Once it is set, the timer stops so the message is not
    ''' repeated, and the application exits.
    ''' </summary>
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        If rs_problem Then
            Timer2.Stop()
            MsgBox("Transmissin problem !" + Chr(13) + "Disconnect from PC and try again !", vbCritical, "Base Station")
            Application.Exit()
            Me.Close()
        End If
    End Sub
End Class
