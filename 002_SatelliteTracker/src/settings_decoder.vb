''' <summary>
''' Turns a fixed-position logger settings string from TextBox1 into labelled lines in RichTextBox1;
''' Button1 clears the output and decodes only text containing "SSN", otherwise it shows a message.
''' Fields are read with one-based Mid, so the logger number is the five characters from position 28
''' and the GPS interval is positions 4–6. The two digits at 18–19 give a start delay in hours when
''' below 50, otherwise a light level offset by 50, so "63" gives level 13. Codes with no matching
''' case, such as a sensitivity other than 20, 40 or 80, add no line.
''' </summary>
Public Class settings_decoder

    Public Sub zapisz_new_settingsy(ByVal odebrane_ustawienia As String, ByVal odebrane As Boolean)
        Dim numer_loggera, decode_ustawienia As String

        numer_loggera = Mid(odebrane_ustawienia, 28, 5)

        decode_ustawienia = ""

        decode_ustawienia = "Decoded settings of Loger: "
        decode_ustawienia = decode_ustawienia & numer_loggera & (Chr(10))
        decode_ustawienia = decode_ustawienia & "GPS interval [minutes] =  " & Mid(odebrane_ustawienia, 4, 3) & (Chr(10))
        decode_ustawienia = decode_ustawienia & "Number of skipped positions =  " & Mid(odebrane_ustawienia, 7, 2) & (Chr(10))
        decode_ustawienia = decode_ustawienia & "Radio activity interval  [minutes] =  " & Mid(odebrane_ustawienia, 11, 2) & (Chr(10))
        decode_ustawienia = decode_ustawienia & "GPS work time limit [seconds] =  " & Mid(odebrane_ustawienia, 13, 2) & (Chr(10))

        If Val(Mid(odebrane_ustawienia, 18, 2)) < 50 Then
            decode_ustawienia = decode_ustawienia & "Mission start delay [hours] =  " & Mid(odebrane_ustawienia, 18, 2) & (Chr(10))
        Else
            Dim level As Integer = Val(Mid(odebrane_ustawienia, 18, 2))
            level -= 50

            decode_ustawienia = decode_ustawienia & "Contolled by light sensor , level =  " & level.ToString & (Chr(10))
        End If


        decode_ustawienia = decode_ustawienia & "Work hours [UTC] ON =  " & Mid(odebrane_ustawienia, 20, 2) & (Chr(10))
        decode_ustawienia = decode_ustawienia & "Work hours [UTC] OFF =  " & Mid(odebrane_ustawienia, 22, 2) & (Chr(10))
        If Mid(odebrane_ustawienia, 24, 1) = "1" Then
            decode_ustawienia = decode_ustawienia & "Logger stopped in base range = YES  " & (Chr(10))

        Else
            decode_ustawienia = decode_ustawienia & "Logger stopped in base range = NO" & (Chr(10))

        End If
        If Mid(odebrane_ustawienia, 25, 1) = "1" Then
            decode_ustawienia = decode_ustawienia & "Additional info in logs = Altitude  " & (Chr(10))
        Else
            decode_ustawienia = decode_ustawienia & "Additional info in logs = Speed  " & (Chr(10))

        End If

        decode_ustawienia = decode_ustawienia & "Number of positions taken at once =  " & Mid(odebrane_ustawienia, 26, 1) & (Chr(10))

        If Mid(odebrane_ustawienia, 27, 1) = "0" Then decode_ustawienia = decode_ustawienia & "Telemetry activation = NO  " & (Chr(10))
        If Mid(odebrane_ustawienia, 27, 1) = "1" Then decode_ustawienia = decode_ustawienia & "Telemetry activation = YES  " & (Chr(10))
        If Mid(odebrane_ustawienia, 27, 1) = "2" Then decode_ustawienia = decode_ustawienia & "Telemetry activation = AUTO  " & (Chr(10))

        If Mid(odebrane_ustawienia, 9, 2) = "20" Then decode_ustawienia = decode_ustawienia & "Diving sensor sensivity = LOW " & (Chr(10))
        If Mid(odebrane_ustawienia, 9, 2) = "40" Then decode_ustawienia = decode_ustawienia & "Diving sensor sensivity = MEDIUM " & (Chr(10))
        If Mid(odebrane_ustawienia, 9, 2) = "80" Then decode_ustawienia = decode_ustawienia & "Diving sensor sensivity = HIGH " & (Chr(10))
        If (Mid(odebrane_ustawienia, 15, 1) = "1") Or (Mid(odebrane_ustawienia, 15, 1) = "2") Then
            If Mid(odebrane_ustawienia, 15, 1) = "1" Then decode_ustawienia = decode_ustawienia & "Diving sensor active = YES  " & (Chr(10))
            If Mid(odebrane_ustawienia, 15, 1) = "2" Then
                decode_ustawienia = decode_ustawienia & "Diving sensor active = YES AND REGISTERS ALL DIVINGS " & (Chr(10))
                If (Mid(odebrane_ustawienia, 16, 1) = "0") And (Mid(odebrane_ustawienia, 17, 1) = "0") Then
                    decode_ustawienia = decode_ustawienia & "After immersion = CANCELED  " & (Chr(10))
                Else
                    If (Mid(odebrane_ustawienia, 16, 1) = "1") Then decode_ustawienia = decode_ustawienia & "After immersion = NO REACTION  " & (Chr(10))
                    If (Mid(odebrane_ustawienia, 17, 1) = "1") Then decode_ustawienia = decode_ustawienia & "After immersion = FROZEN  " & (Chr(10))

                End If
            End If

        Else
            decode_ustawienia = decode_ustawienia & "Diving sensor active = NO" & (Chr(10))

        End If
        RichTextBox1.Text = decode_ustawienia

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        RichTextBox1.Clear()
        If TextBox1.Text.Contains("SSN") Then
            zapisz_new_settingsy(TextBox1.Text, True)
        Else
            MsgBox("Settings string not complet !")
        End If


    End Sub

End Class
