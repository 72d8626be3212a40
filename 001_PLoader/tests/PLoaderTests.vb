Imports System.IO.Ports
Imports PLoader
Imports PLoader.Module1

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' All tests share the module-level state in Module1 (rs_port_new, rs and the reply flags), so each
''' one closes rs_port_new in its Finally block to let the next test open it again.
''' </summary>
Public Class PLoaderTests
    ' The other end of a socat pair, as the base station sees it.
    Private Shared Function OtworzBaze(ByVal sciezka As String) As SerialPort
        Dim port As New SerialPort(sciezka, 38400, Parity.None, 8, StopBits.One)
        port.Open()
        Return port
    End Function

    ''' <summary>
    ''' Builds a frame in the layout rs_komunikacja reads. przesuniecie_sumy is added to the true
    ''' checksum: 0 gives a valid frame and 1 a corrupt one. For example, Ramka(0, 252, {7}, 0) is
    ''' AA 00 FC 00 01 07, and its checksum is (0+252+0+1+7) And 255 = 4.
    ''' </summary>
    Private Shared Function Ramka(ByVal adres As Byte, ByVal polecenie As Byte, ByVal dane() As Byte, ByVal przesuniecie_sumy As Integer) As Byte()
        Dim r As New List(Of Byte) From {&HAA, adres, polecenie, CByte(dane.Length \ 256), CByte(dane.Length Mod 256)}
        r.AddRange(dane)
        ' Skip(1) leaves the start byte out of the sum, just as suma_kontrolna sums from index 1.
        r.Add(CByte((r.Skip(1).Sum(Function(b) CInt(b)) + przesuniecie_sumy) And &HFF))
        Return r.ToArray()
    End Function

    <Fact>
    Public Sub Form1_wgrywa_obraz_do_bazy_podlaczonej_po_starcie()
        Dim plik = IO.Path.GetTempFileName()
        Dim f = PLoader.My.MyProject.Forms.Form1
        f.Show()
        Assert.Equal("Please connect base station with USB.", f.Label4.Text)
        Using baza As New StandIn("/dev/ttyUSB61", "firmware", plik)
            Try
                Assert.True(Czekaj(Function() f.IsDisposed, 60), "Form1 did not finish: " & String.Join(" | ", Komunikaty))
                Assert.True(JestKomunikat("Upgraded successfully"))
                Czekaj(Function() baza.Konsola().Contains("image written"), 5)
            Finally
                f.Close() : rs_port_new.Close()
            End Try
        End Using
        Dim obraz = PLoader.My.Resources.main
        Dim odebrany = IO.File.ReadAllBytes(plik)
        ' Pages 0 To ilosc_stron are sent at 256 bytes each. With ilosc_stron = 3, for example,
        ' the file must hold 1024 bytes.
        Assert.Equal((ilosc_stron + 1) * 256, odebrany.Length)
        ' The image comes first, and every byte after its end is expected to be 255.
        Assert.Equal(obraz.Concat(Enumerable.Repeat(CByte(255), odebrany.Length - obraz.Length)), odebrany)
    End Sub

    <Fact>
    Public Sub Baza_z_inna_wersja_bootloadera_nie_dostaje_obrazu()
        ' The stand-in's bootloader reports 19, the image is version 18: first a base that Form1
        ' switches to its bootloader, then one plugged in with the bootloader already running.
        For Each juz_w_bootloaderze In {False, True}
            Dim plik = IO.Path.GetTempFileName()
            Komunikaty.Clear()
            Dim f As New Form1
            f.Show()
            Using baza As New StandIn(If(juz_w_bootloaderze, "/tmp/test-ploader-boot", "/dev/ttyUSB60"), "firmware", plik & " 19")
                Try
                    If juz_w_bootloaderze Then
                        rs_port_new.PortName = "/tmp/test-ploader-boot"
                        rs_port_new.Open()
                        rs.adres = 0
                        rs.wyslij_polecenie_uruchomienia_bootloadera()
                        rs.odbierz_ramke()
                        rs_port_new.Close()
                        ' ln -sfn points /dev/ttyUSB60 at the device behind /tmp/test-ploader-boot
                        ' only now, after Form1 has started.
                        Process.Start("bash", "-c ""ln -sfn $(readlink /tmp/test-ploader-boot) /dev/ttyUSB60""").WaitForExit()
                        Assert.True(Czekaj(Function() JestKomunikat("To nie jest program przeznaczony"), 20), baza.Konsola())
                    Else
                        Assert.True(Czekaj(Function() baza.Konsola().Contains("image written"), 20), baza.Konsola())
                    End If
                    Assert.Contains("bootloader version query", baza.Konsola())
                    ' With no "page 0" in the console, the version mismatch stopped the upload
                    ' before any page was sent.
                    Assert.DoesNotContain("page 0", baza.Konsola())
                    Assert.False(JestKomunikat("Upgraded successfully"))
                Finally
                    ' The link is deleted so the next pass of the loop can create /dev/ttyUSB60
                    ' afresh.
                    f.Close() : rs_port_new.Close() : IO.File.Delete("/dev/ttyUSB60")
                End Try
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Odpowiedz_z_zla_suma_lub_innym_adresem_nie_jest_odpowiedzia()
        Dim socat = Para("/tmp/test-ploader-pc", "/tmp/test-ploader-drugi")
        Dim baza As SerialPort = Nothing
        Try
            baza = OtworzBaze("/tmp/test-ploader-drugi")
            rs_port_new.PortName = "/tmp/test-ploader-pc"
            rs_port_new.Open()
            rs.adres = 0
            ' A wrong checksum, another address, then a good frame.
            For Each przypadek In {Tuple.Create(Ramka(0, 252, {7}, 1), False), Tuple.Create(Ramka(3, 252, {7}, 0), False), Tuple.Create(Ramka(0, 252, {7}, 0), True)}
                ' Both values are reset before each case, so a value left by an accepted frame
                ' cannot make a rejected one look accepted.
                jest_odpowiedz = False
                wersja_bootloadera = 0
                baza.Write(przypadek.Item1, 0, przypadek.Item1.Length)
                rs.odbierz_ramke()
                Assert.Equal(przypadek.Item2, jest_odpowiedz)
            Next
            ' The good frame carries confirmation 252 and one data byte, so odbierz_ramke copies
            ' that byte, 7, into wersja_bootloadera.
            Assert.Equal(7, CInt(wersja_bootloadera))
            Assert.Equal(252, CInt(potwierdzenie))
        Finally
            rs_port_new.Close() : baza?.Close() : Zakoncz(socat)
        End Try
    End Sub

    <Fact>
    Public Sub Baza_ktora_nie_odpowiada_konczy_sie_komunikatem_No_connection()
        Dim f As New Form1
        f.Show()
        ' Nothing opens /tmp/test-ploader-cicha, so no bytes ever come back to Form1.
        Dim socat = Para("/dev/ttyUSB62", "/tmp/test-ploader-cicha")
        Try
            Assert.True(Czekaj(Function() JestKomunikat("No connection !Try again."), 20), String.Join(" | ", Komunikaty))
        Finally
            f.Close() : rs_port_new.Close() : Zakoncz(socat)
        End Try
    End Sub

    <Fact>
    Public Sub Port_ktory_znika_ustawia_rs_problem()
        Dim socat = Para("/tmp/test-ploader-znika", "/tmp/test-ploader-znika2")
        rs_port_new.PortName = "/tmp/test-ploader-znika"
        rs_port_new.Open()
        rs_problem = False
        ' socat is ended after the port is open. The following write or read then fails, and the
        ' Catch in wyslij_ramke or odbierz_ramke sets rs_problem.
        Zakoncz(socat)
        Try
            rs.wyslij_polecenie_odczytu_wersji_biosu()
            rs.odbierz_ramke()
            Assert.True(rs_problem)
        Finally
            ' Closing a port whose device has vanished may throw, so that error is swallowed here.
            Try : rs_port_new.Close() : Catch : End Try
        End Try
    End Sub

    <Fact>
    Public Sub Baza_odlaczona_w_trakcie_wgrywania_konczy_sie_komunikatem_Transmissin_problem()
        ' Mono lists the newest port first, so the base comes before the port present at start-up.
        Dim inny = Para("/dev/ttyUSB63", "/tmp/test-ploader-inny")
        rs_problem = False
        Dim f As New Form1
        f.Show()
        Dim baza As New StandIn("/dev/ttyUSB64", "firmware", IO.Path.GetTempFileName())
        ' The upload holds this thread, so the base is unplugged from another.
        Dim odlaczenie = Task.Run(Sub()
                                      ' Waits up to 20000 ms for the bootloader to start, so the
                                      ' unplug lands during the upload and not before it.
                                      Threading.SpinWait.SpinUntil(Function() baza.Konsola().Contains("bootloader started"), 20000)
                                      baza.Dispose()
                                  End Sub)
        Try
            Assert.True(Czekaj(Function() JestKomunikat("Transmissin problem !"), 30), String.Join(" | ", Komunikaty))
        Finally
            ' rs_problem is cleared last so later tests do not start with the flag this test left
            ' set.
            odlaczenie.Wait() : f.Close() : rs_port_new.Close() : Zakoncz(inny) : rs_problem = False
        End Try
    End Sub
End Class
