Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Button96 As System.Windows.Forms.Button
    Friend WithEvents Button97 As System.Windows.Forms.Button
    Friend WithEvents Button99 As System.Windows.Forms.Button
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Timer8 As System.Windows.Forms.Timer
    Friend WithEvents Button100 As System.Windows.Forms.Button
    Friend WithEvents Button101 As System.Windows.Forms.Button
    Friend WithEvents Button102 As System.Windows.Forms.Button
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox5 As System.Windows.Forms.ComboBox
    Friend WithEvents Button103 As System.Windows.Forms.Button
    Friend WithEvents Button111 As System.Windows.Forms.Button
    Friend WithEvents Button110 As System.Windows.Forms.Button
    Friend WithEvents Button109 As System.Windows.Forms.Button
    Friend WithEvents Button108 As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Button107 As System.Windows.Forms.Button
    Friend WithEvents Button106 As System.Windows.Forms.Button
    Friend WithEvents Button104 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Timer9 As System.Windows.Forms.Timer
    Friend WithEvents Timer10 As System.Windows.Forms.Timer
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Button105 As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents Button112 As System.Windows.Forms.Button
    Friend WithEvents Button113 As System.Windows.Forms.Button
    Friend WithEvents Button114 As System.Windows.Forms.Button
    Friend WithEvents Button119 As System.Windows.Forms.Button
    Friend WithEvents Button55 As System.Windows.Forms.Button
    Friend WithEvents Button98 As System.Windows.Forms.Button
    Friend WithEvents Button93 As System.Windows.Forms.Button
    Friend WithEvents Button83 As System.Windows.Forms.Button
    Friend WithEvents Timer11 As System.Windows.Forms.Timer
    Friend WithEvents Timer12 As System.Windows.Forms.Timer
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Public WithEvents serialPort As System.IO.Ports.SerialPort

    Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String, Optional ByRef ErrInfo As String = "") As Boolean
        Dim bAns As Boolean = False
        Try
            ' An existing file at FullPath is overwritten. Any exception makes the function return
            ' False, and the file is closed either way.
            Using objReader As New System.IO.StreamWriter(FullPath)
                objReader.Write(strData)
            End Using
            bAns = True
        Catch Ex As Exception
            ErrInfo = Ex.Message
        End Try
        Return bAns
    End Function


    Private Function daj_stringustawien() As String
        Dim a As Integer
        Dim ustawienia_na_ekran As String = ""

        ' TextBox2 must hold at least three characters, or Chars throws. They overwrite settings
        ' bytes 1 to 3.
        ustawienia_bajty(1) = Asc(TextBox2.Text.Chars(0))
        ustawienia_bajty(2) = Asc(TextBox2.Text.Chars(1))
        ustawienia_bajty(3) = Asc(TextBox2.Text.Chars(2))

        ' Element 0 is not part of the string; bytes 1 to 27 give 27 characters.
        For a = 1 To 27
            ustawienia_na_ekran = ustawienia_na_ekran & Chr(ustawienia_bajty(a))
        Next

        Return ustawienia_na_ekran

    End Function


    Private Sub SprawdzanieOutputowegoFolderu()
        If (My.Settings.OutputFolder = "") Then
            OutputFolderSettings.ShowDialog()
        End If
    End Sub


    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Label1.Visible = False
        Me.Text = "Tracker " & wersja_trackera
        Label7.Text = ""

        Button33.Enabled = False

        wyczysc_ustawienia()

        lblMessage.Text = ""

        SprawdzanieOutputowegoFolderu()

        'zbudowanie comboboxa dotyczacego zestawu COM portow
        For log = 0 To My.Computer.Ports.SerialPortNames.Count - 1
            cbbCOMPorts.Items.Add(My.Computer.Ports.SerialPortNames(log))
        Next

        'do comboboxa zestaw numerów dla NRloggera
        ComboBox3.Items.Clear()
        ' Logger numbers offered here run from 1 to 30, while aktywne_loggery is cleared for 0 to
        ' 30.
        For a = 1 To 30
            ComboBox3.Items.Add(a)
        Next a

        'do comboboxa zestaw nazw porowanancyh z NRLoggerem; low at high potencjometer etc
        ComboBox4.Items.Clear()

        ComboBox4.Items.Add("High 10%") '  0
        ComboBox4.Items.Add("High 20%") '  1
        ComboBox4.Items.Add("High 30%") '  2
        ComboBox4.Items.Add("High 40%") '  3
        ComboBox4.Items.Add("MED 50%") '  4
        ComboBox4.Items.Add("MED 60%") '  5
        ComboBox4.Items.Add("MED 70%") '  6
        ComboBox4.Items.Add("LOW 80%") ' 7 - taki sam jak low 90% - po 7 nastepuje 9 bez 8 dlatego taka ilosc pozycji < 10
        ' This repeats "LOW 80%" so that "LOW 90%" stays at index 9; the item index is the
        ' sensitivity value.
        ComboBox4.Items.Add("LOW 80%")
        ComboBox4.Items.Add("LOW 90%") '  9

        ComboBox5.Items.Add("1 second")
        ComboBox5.Items.Add("2 seconds")
        ComboBox5.Items.Add("3 seconds")
        ComboBox5.Items.Add("4 seconds")
        ComboBox5.Items.Add("5 seconds")
        ComboBox5.Items.Add("6 seconds")
        ComboBox5.Items.Add("7 seconds")
        ComboBox5.Items.Add("8 seconds")

        btnDisconnect.Enabled = False


        '
        ' Wypelnianie comboboxow od i do odnosnie ktore logery interesuj ą  czytanie i programowanie
        '
        For a = 0 To 23
            ComboBox1.Items.Add(a)
            ComboBox2.Items.Add(a)
        Next a


        '
        ' Nikogo nie ma
        '
        For i = 0 To 30
            aktywne_loggery(i) = False
        Next




        ukryj_buttony_dla_disconnect()
        ukryj_buttony_dla_niezgodnej_wersji()
        ' Polling starts only after the buttons are hidden.
        Timer11.Enabled = True 'rozpoczecie pooling loggerow
        ' The start-up connection, once the ports are listed and the output folder is known.
        Timer12.Enabled = True

        ' Mono's SerialPort never raises DataReceived, so there a thread of the form's own raises it.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            Dim odbior As New System.Threading.Thread(AddressOf odbieraj_pod_mono)
            odbior.IsBackground = True
            odbior.Start()
        End If

    End Sub

    ''' <summary>
    ''' Calls DataReceived, as .NET's SerialPort does, whenever bytes wait on the open port, for as
    ''' long as the form lives.
    ''' </summary>
    Private Sub odbieraj_pod_mono()
        Do Until IsDisposed
            Try
                If serialPort.IsOpen AndAlso serialPort.BytesToRead > 0 Then DataReceived(serialPort, Nothing)
            Catch ex As Exception
            End Try
            System.Threading.Thread.Sleep(20)
        Loop
    End Sub


    '
    ' Dane otrzymane
    '
    Private Sub DataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles serialPort.DataReceived

        Dim iloscznakow As Integer
        Dim znak As String
        Dim z As Integer


        If (trwa_odczyt = True) Then 'odczyt przy poodgladzie zawartosci SD

            str = serialPort.ReadExisting()
            iloscznakow = Len(str)
            ilosc_odebrana = ilosc_odebrana + iloscznakow

            For z = 1 To iloscznakow
                ' Each line feed (code 10) is counted as one received record.
                If Asc(Mid(str, z, 1)) = 10 Then zliczone_entery = zliczone_entery + 1
            Next

            ' The chunk is written before the end check, so the chunk holding the marker is also
            ' saved.
            swa.Write(str)

            Try
                ' Only the last four characters of each chunk are checked for the "+" end marker,
                ' so the marker is caught even with a line ending after it. For a chunk under four
                ' characters the start is kept at 1, as Mid allows no start below 1.
                znak = Mid(str, Math.Max(Len(str) - 1, 1), 1)
                If znak = "+" Then zlapany_koniec = True

                znak = Mid(str, Math.Max(Len(str) - 2, 1), 1)
                If znak = "+" Then zlapany_koniec = True

                znak = Mid(str, Math.Max(Len(str) - 3, 1), 1)
                If znak = "+" Then zlapany_koniec = True

                znak = Mid(str, Len(str), 1)
                If znak = "+" Then zlapany_koniec = True


                If zlapany_koniec = True Then
                    ' A marker is ignored while more than 16 expected records remain uncounted.
                    ' With 100 logs expected, 80 counted line feeds reset the flag (100 > 96), but
                    ' 85 keep it (100 > 101 is false).
                    If ilosc_logow_do_odebrania > zliczone_entery + 16 Then zlapany_koniec = False
                End If
            Catch

            End Try

            cos_przyslo = True
            If (trwa_odczyt_calej_SD = True) Then
                ' DataReceived runs on a port thread, not the UI thread, so labels are only
                ' updated through Invoke.
                Label1.Invoke(pisz)
            End If

        Else

            'Wypisywanie to co przysz³o
            Try
                ' Same as above: the text box is only touched through Invoke, and a failing call
                ' is swallowed so receiving goes on.
                If pokazuj_odebrane_ramki = True Then txtDataReceived.Invoke(oka)
            Catch ex As Exception
            End Try

        End If


    End Sub

    Sub update_label1()
        Dim le As Integer

        le = Len(str)
        If le = 0 Then Exit Sub
        ' At most the first 40 characters are shown; an empty chunk leaves the label as it was.
        If le > 40 Then le = 40

        Label13.Text = Mid(str, 1, le)

    End Sub

End Class
