''' <summary>
''' Windows form that renames a logger by filling a 27-byte settings buffer, sending it as one text
''' frame over Form1's serial port, and then using two timers to wait for a result. On Load the
''' buffer is reset and the number lists are filled. Button40 checks the three one-letter name
''' boxes, writes the letters and two-digit start and end numbers into the buffer, builds nowa_nazwa
''' and sends the frame. It then starts Timer1, which hands over to Timer2; Timer2 polls nowa_nazwa
''' until it reads "XXXXXX". Button1 sends "xd" and closes the form. State shared with the rest of
''' the program includes ustawienia_bajty, ustawione, nowa_nazwa, nie_badaj_nazwy_zmienionego and
''' Form1's port and text box.
''' </summary>
Public Class zmiana_nazwy

    ''' <summary>
    ''' Builds the 27-character frame body from the buffer. TextBox2 supplies bytes 1 to 3, Button40
    ''' supplies bytes 4 to 8 and 20 to 23, and the rest keep the '1' filler written by Load. Each
    ''' byte goes through Chr, so every slot must hold a valid character code.
    ''' </summary>
    Private Function daj_stringustawien() As String
        Dim stringustawien As String
        Dim j As Integer
        stringustawien = ""
        ' Text shorter than three characters is replaced with "ANY" before Chars(0..2) is read, so
        ' short input cannot index past the end.
        If TextBox2.Text.Length < 3 Then
            TextBox2.Text = "ANY"
        End If
        ustawienia_bajty(1) = Asc(TextBox2.Text.Chars(0))
        ustawienia_bajty(2) = Asc(TextBox2.Text.Chars(1))
        ustawienia_bajty(3) = Asc(TextBox2.Text.Chars(2))

        ' The buffer is read 1-based, so slot 0 is never sent.
        For j = 1 To 27
            stringustawien = stringustawien + Chr(ustawienia_bajty(j))
        Next
        Return stringustawien
    End Function


    Private Sub Button40_Click(sender As System.Object, e As System.EventArgs) Handles Button40.Click
        Dim id_do_wyslania As String
        Dim start_number As Integer
        Dim end_number As Integer
        Dim wyslij As String
        Dim blad As Boolean = False

        ' Contains matches anywhere in the text, so this rule fires whenever the three boxes
        ' include A, K and C respectively.
        If (TextBox3.Text.Contains("A") = True AndAlso TextBox4.Text.Contains("K") = True AndAlso TextBox5.Text.Contains("C") = True) Then
            MsgBox("Logger's name AKC is prohibited !")
            Exit Sub
        End If
        If (TextBox3.Text.Contains("D") = True AndAlso TextBox4.Text.Contains("R") = True AndAlso TextBox5.Text.Contains("O") = True) Then
            MsgBox("Logger's name DRO is prohibited !")
            Exit Sub
        End If

        ' Each box is checked against a fixed set: ?, s, d, n, T, t, r, j, l, k, g, a, u, i, p, x,
        ' y, { and >. Any character outside that set, such as a digit or another lowercase letter,
        ' passes.
        If TextBox3.Text.Contains("?") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("s") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("d") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("n") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("T") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("t") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("r") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("j") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("l") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("k") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("g") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("a") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("u") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("r") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("i") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("p") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("x") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("y") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains("{") = True Then
            blad = True
        End If
        If TextBox3.Text.Contains(">") = True Then
            blad = True
        End If

        If TextBox4.Text.Contains("?") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("s") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("d") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("n") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("T") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("t") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("r") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("j") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("l") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("k") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("g") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("a") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("u") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("r") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("i") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("p") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("x") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("y") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains("{") = True Then
            blad = True
        End If
        If TextBox4.Text.Contains(">") = True Then
            blad = True
        End If

        If TextBox5.Text.Contains("?") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("s") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("d") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("n") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("T") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("t") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("r") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("j") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("l") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("k") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("g") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("a") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("u") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("r") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("i") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("p") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("x") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("y") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains("{") = True Then
            blad = True
        End If
        If TextBox5.Text.Contains(">") = True Then
            blad = True
        End If

        ' An empty box also sets blad, so one message covers both empty and rejected input.
        If TextBox3.Text = "" Then blad = True
        If TextBox4.Text = "" Then blad = True
        If TextBox5.Text = "" Then blad = True
        If blad = True Then MsgBox("Logger's name can contain only uppercase letters except 'T'.") : Exit Sub

        If (TextBox3.Text.Contains("A") = True AndAlso TextBox4.Text.Contains("K") = True AndAlso TextBox5.Text.Contains("C") = True) Then
            MsgBox("Logger's name AKC is prohibited !")
            Exit Sub
        End If
        If (TextBox3.Text.Contains("D") = True AndAlso TextBox4.Text.Contains("R") = True AndAlso TextBox5.Text.Contains("O") = True) Then
            MsgBox("Logger's NEW name DRO is prohibited !")
            Exit Sub
        End If

        GroupBox11.Visible = True
        ' Asc reads only the first character, so "AB" stores the code of 'A'.
        ustawienia_bajty(4) = Asc(TextBox3.Text)
        ustawienia_bajty(5) = Asc(TextBox4.Text)
        ustawienia_bajty(6) = Asc(TextBox5.Text)
        ' Val turns empty or non-numeric text into 0, which takes the below-10 branch and stores
        ' "0","0". The value 7 stores "0","7" and 25 stores "2","5", so slots 20 and 21 always
        ' hold two ASCII digits.
        start_number = Val(ComboBox1.Text)
        If start_number >= 10 Then
            ustawienia_bajty(20) = Asc(Mid(start_number.ToString(), 1, 1))
            ustawienia_bajty(21) = Asc(Mid(start_number.ToString(), 2, 1))
        End If
        If start_number < 10 Then
            ustawienia_bajty(20) = 48
            ustawienia_bajty(21) = Asc(Mid(start_number.ToString(), 1, 1))
        End If

        ' The end number uses the same two-digit encoding in slots 22 and 23.
        end_number = Val(ComboBox2.Text)
        If end_number >= 10 Then
            ustawienia_bajty(22) = Asc(Mid(end_number.ToString(), 1, 1))
            ustawienia_bajty(23) = Asc(Mid(end_number.ToString(), 2, 1))
        End If
        If end_number < 10 Then
            ustawienia_bajty(22) = 48
            ustawienia_bajty(23) = Asc(Mid(end_number.ToString(), 1, 1))
        End If

        ustawione(6) = 1

        If ustawione(6) <> 1 Then
            MsgBox("You must choose from which to which number make the change !!!.")
            Exit Sub
        End If

        ' Slots 7 and 8 are set to the character '9' on every send.
        ustawienia_bajty(7) = Asc("9")
        ustawienia_bajty(8) = Asc("9")

        If ComboBox3.Text = "" Then
            MsgBox("You must select Logger Nr 1..30 !")
            Exit Sub
        End If
        ' The logger number is padded to two characters, so "5" becomes "05". Val decides the
        ' padding, but the original text is what gets sent.
        If (Val(ComboBox3.Text) < 10) Then
            id_do_wyslania = "0" + ComboBox3.Text
        Else
            id_do_wyslania = ComboBox3.Text
        End If

        ' The expected new name is the three letters plus the two-digit end number. For example,
        ' A, B, C with end 4 gives "ABC04".
        nowa_nazwa = TextBox3.Text + TextBox4.Text + TextBox5.Text
        end_number = Val(ComboBox2.Text)
        If end_number >= 10 Then

            nowa_nazwa = nowa_nazwa + Mid(end_number.ToString(), 1, 1) + Mid(end_number.ToString(), 2, 1)
        End If
        If end_number < 10 Then

            nowa_nazwa = nowa_nazwa + "0" + Mid(end_number.ToString(), 1, 1)
        End If
        ' The red background and the hidden Button40 mark a send in progress. Timer2 undoes them
        ' on success, and Button1 undoes them on cancel.
        Me.BackColor = Color.Red
        Button40.Visible = False
        Form1.txtDataReceived.Text = ""
        ' The frame is ">" + 27 settings characters + id + two spaces + "<". With a two-character
        ' id it is 33 characters long.
        wyslij = ">" + daj_stringustawien() + id_do_wyslania + "  <"
        Try
            Form1.serialPort.Write(wyslij)
        Catch ex As Exception
            MsgBox("Problem with serial port - check connections !")
            Me.Close()
            Exit Sub
        End Try
        ' Button1 appears only after a successful write. The flag stays True until Timer1 fires.
        Button1.Visible = True
        nie_badaj_nazwy_zmienionego = True
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' The 27 buffer slots are reset to '1' (code 49) on each load, so values from an earlier
    ''' rename do not carry into this one.
    ''' </summary>
    Private Sub zmiana_nazwy_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        Me.BackColor = Color.LightGray
        For i = 1 To 30
            ComboBox1.Items.Add(i)
            ComboBox2.Items.Add(i)
        Next

        For i = 1 To 27
            ustawienia_bajty(i) = Asc("1")
        Next

    End Sub

    ''' <summary>
    ''' Choosing a start number also fills the logger number box with the same value, which the user
    ''' can still change.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ComboBox3.Text = ComboBox1.Text
    End Sub

    ''' <summary>
    ''' Timer1 runs one tick. It hands over to Timer2, clears Form1's received text again and sets
    ''' the flag back to False.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Timer2.Enabled = True
        Form1.txtDataReceived.Text = ""
        nie_badaj_nazwy_zmienionego = False
    End Sub

    ''' <summary>
    ''' Timer2 keeps firing until nowa_nazwa equals "XXXXXX". Only then does it turn the form green,
    ''' stop itself and show Button40 again.
    ''' </summary>
    Private Sub Timer2_Tick(sender As System.Object, e As System.EventArgs) Handles Timer2.Tick
        If (nowa_nazwa = "XXXXXX") Then
            Me.BackColor = Color.Green
            Timer2.Enabled = False
            Button40.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Button1 sends "xd", stops both timers, restores the idle look, sets the flag back to True
    ''' and closes. If the write throws, End stops the whole application, not just this form.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim wyslij As String
        wyslij = "xd"
        Try
            Form1.serialPort.Write(wyslij)
        Catch ex As Exception
            MsgBox("Problem with serial port - check connections !")
            End
        End Try
        Me.BackColor = Color.LightGray
        Button40.Visible = True
        Timer1.Enabled = False
        Timer2.Enabled = False
        nie_badaj_nazwy_zmienionego = True
        Me.Close()
    End Sub
End Class
