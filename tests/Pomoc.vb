' Shared by both programs' tests: pumps the WinForms loop, answers message boxes, and makes
' socat pairs of pseudo-terminals that the programs see as serial ports.
Imports System.Windows.Forms

Public Module Pomoc
    Private ReadOnly komunikaty_ As New List(Of String)
    ''' <summary>The button pressed in the next message boxes (a person presses Enter).</summary>
    Public Odpowiedz As String = "OK"
    ' Timers tick on the thread that made them, and a test may run on another thread than the last.
    <ThreadStatic> Private zamykacz As Timer

    ''' <summary>Texts of the message boxes answered so far; from here on, on this thread too.</summary>
    Public ReadOnly Property Komunikaty As List(Of String)
        Get
            If zamykacz Is Nothing Then
                zamykacz = New Timer With {.Interval = 100, .Enabled = True}
                AddHandler zamykacz.Tick, AddressOf zamykacz_Tick
            End If
            Return komunikaty_
        End Get
    End Property

    ''' <summary>What the test does, at each tick, with each other open window (its modal dialogs).</summary>
    Public Obsluga As Action(Of Form)

    Public Function Czekaj(ByVal warunek As Func(Of Boolean), Optional ByVal sekundy As Double = 10) As Boolean
        Dim przygotowane = Komunikaty
        Dim koniec = Date.Now.AddSeconds(sekundy)
        Do
            Application.DoEvents()
            If warunek() Then Return True
            Threading.Thread.Sleep(10)
        Loop While Date.Now < koniec
        Return False
    End Function

    Public Function JestKomunikat(ByVal tekst As String) As Boolean
        Return Komunikaty.Exists(Function(k) k.Contains(tekst))
    End Function

    Private Sub zamykacz_Tick(sender As Object, e As EventArgs)
        For Each okno As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not okno.GetType().Name.Contains("MessageBox") Then
                If Obsluga IsNot Nothing Then Obsluga(okno)
                Continue For
            End If
            Dim tekst = okno.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Komunikaty.Add(okno.Text & ": " & CStr(tekst?.GetValue(okno)))
            Dim przyciski = okno.Controls.OfType(Of Button)().ToList()
            Dim przycisk = przyciski.FirstOrDefault(Function(b) b.Text.Replace("&", "") = Odpowiedz)
            If przycisk Is Nothing Then przycisk = przyciski.First()
            przycisk.PerformClick()
        Next
    End Sub

    ''' <summary>Starts socat with a pair of ptys linked at the two paths, and waits for both links.</summary>
    Public Function Para(ByVal port As String, ByVal drugi_koniec As String) As Process
        Dim socat = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & port & " pty,raw,echo=0,link=" & drugi_koniec) With {.UseShellExecute = False})
        Czekaj(Function() IO.File.Exists(port) AndAlso IO.File.Exists(drugi_koniec), 5)
        Return socat
    End Function

    Public Sub Zakoncz(ByVal proces As Process)
        If proces IsNot Nothing AndAlso Not proces.HasExited Then proces.Kill() : proces.WaitForExit()
        ' A killed socat leaves its links behind.
        For Each czesc In proces.StartInfo.Arguments.Split(" "c).Where(Function(c) c.Contains("link="))
            IO.File.Delete(czesc.Substring(czesc.IndexOf("link=") + 5))
        Next
    End Sub
End Module

''' <summary>
''' The base-station stand-in plugged in on port: a socat pair, the stand-in listening on one end,
''' and only then the other end linked as port, as a base appears when it is plugged in.
''' </summary>
Public Class StandIn
    Implements IDisposable
    Private ReadOnly wyjscie As New Text.StringBuilder
    Private ReadOnly socat, proces As Process
    Private ReadOnly port As String

    Public Sub New(ByVal port As String, ByVal strona As String, Optional ByVal argumenty As String = "")
        Me.port = port
        Dim nazwa = "/tmp/test-baza-" & Guid.NewGuid().ToString("N").Substring(0, 8)
        socat = Para(nazwa & "-pc", nazwa)
        Dim exe = IO.Path.Combine(IO.Path.GetDirectoryName(New Uri(GetType(StandIn).Assembly.CodeBase).LocalPath), "../../../../../stubs/BaseStation/bin/Debug/net48/BaseStation.exe")
        proces = New Process With {.StartInfo = New ProcessStartInfo("mono", String.Join(" ", exe, strona, nazwa, argumenty)) With {.UseShellExecute = False, .RedirectStandardOutput = True}}
        AddHandler proces.OutputDataReceived, Sub(s, e) Dopisz(e.Data)
        proces.Start()
        proces.BeginOutputReadLine()
        Czekaj(Function() Konsola().Contains("base station on"), 10)
        Process.Start("bash", "-c ""ln -sfn $(readlink " & nazwa & "-pc) " & port & """").WaitForExit()
    End Sub

    Private Sub Dopisz(ByVal linia As String)
        SyncLock wyjscie
            wyjscie.AppendLine(linia)
        End SyncLock
    End Sub

    ''' <summary>What the stand-in has said on its console so far.</summary>
    Public Function Konsola() As String
        SyncLock wyjscie
            Return wyjscie.ToString()
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Zakoncz(proces) : Zakoncz(socat)
        IO.File.Delete(port)
    End Sub
End Class
