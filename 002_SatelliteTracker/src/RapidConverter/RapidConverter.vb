' Reads a log file line by line, keeps only 32-character lines that match the expected fixed
' layout, and parses each one into a GeoRecord. Records are grouped by the two-digit module id at
' the end of the line. Konwertuj must run first, because it sets the output folder and the 100
' per-id lists that the other methods use. For each id that has records, it writes three files
' next to the source log: a KML with one placemark per record plus a path line, a
' semicolon-separated text file and a tab-separated one.
Namespace RapidConverter
Public Class RapidConverter
	'Odpowiadajza konwersje logow z naszego krypto-formatu na KML-a. Sprawdzana linijka ma 32 znaki, i ma postac:
	'SIEDEMNASCIE_CYFR N/S OSIEM_CYFR E/W PIEC_ZNAKOW
	'gdzie N/S to litera N lub S, E/W to litera E lub W, a PIEC_ZNAKOW to parametr (3 znaki) i numer modulu (id, 2 cyfry).
	Private WczytaneRekordy() As List(Of GeoRecord)
	''' <summary>
	''' Directory of the last converted log; every output path is built from it by joining with "/".
	''' </summary>
	Private FolderRawLogow As String
	''' <summary>
	''' The header leaves a Folder open and holds a name placeholder that is replaced by the module
	''' id; the path line written after the placemarks closes that Folder and KoniecKML closes the
	''' rest, so all three strings must be changed together.
	''' </summary>
	Private Const PoczatekKML As String = "<?xml version=""1.0"" encoding=""UTF-8""?><kml xmlns=""http://www.opengis.net/kml/2.2""><Document><name>NAZWAZAPISYWANEGOPLIKU</name><description>Log converted to kml</description><Folder><name>Placemarks</name>"
	Private Const KoniecKML As String = "</coordinates></LineString></Placemark></Document></kml>"
	Sub New()

	End Sub
	Public Sub Konwertuj(ByVal SciezkaKonwertowanego As String)
		' The folder that holds the source log.
		FolderRawLogow = IO.Path.GetDirectoryName(SciezkaKonwertowanego)
		' One list per id 00–99, so any two-digit id is a valid index; ReDim without Preserve
		' rebuilds the lists, so a second call does not mix in earlier records.
		ReDim WczytaneRekordy(99)
		For i As Integer = 0 To 99
			WczytaneRekordy(i) = New List(Of GeoRecord)
		Next
		Using reader As New IO.StreamReader(SciezkaKonwertowanego)
			While reader.Peek <> -1
				Dim Linijka As String = reader.ReadLine
				' Lines that fail validation are skipped without notice, so malformed lines never
				' reach the Substring and Convert calls.
				If ValidujLinijke(Linijka) = True Then
					UtworzIDodajGeoRecord(Linijka)
				End If
			End While
		End Using
		For i As Integer = 0 To 99
			' Ids with no records get no files, and any files they have from earlier runs are left
			' untouched.
			If WczytaneRekordy(i).Count > 0 Then
				WygenerujPlikiUrzadzenia(i)
			End If
		Next
	End Sub
	Private Sub WygenerujPlikiUrzadzenia(ByVal IdModulu As Integer)
		Dim IdMod As String = IdModulu.ToString("D2")
		' Old files are deleted before AppendText so each run replaces them instead of extending
		' them; File.Delete does nothing when a file is absent.
		UsunStarePlikiJesliIstnieja(IdMod)
		Dim FileKML As IO.StreamWriter = IO.File.AppendText(ZwrocSciezkeKMLa(IdMod))
		Dim FileRAW As IO.StreamWriter = IO.File.AppendText(ZwrocSciezkeDoRawTxt(IdMod))
		Dim FileCommented As IO.StreamWriter = IO.File.AppendText(ZwrocSciezkeDoCommentedTxt(IdMod))
		Dim licznik As Integer = 0
		FileKML.WriteLine(PoczatekKML.Replace("NAZWAZAPISYWANEGOPLIKU", IdMod))
		For Each Rekord As GeoRecord In WczytaneRekordy(IdModulu)
			' KML puts longitude before latitude, hence DlugoscGeograficzna first; licznik numbers
			' the placemarks from 0 within each module, in file order.
			FileKML.WriteLine("<Placemark><name>{0}({1})</name><description><i>Timestamp: </i><b>{2}.{3}.{4} {5}:{6}</b><i>Parameter: </i><b>{7}</b></description><Point><coordinates>{8},{9},0</coordinates></Point></Placemark>", licznik.ToString, IdMod, Rekord.Dzien.ToString("D2"), Rekord.Miesiac.ToString("D2"), Rekord.Rok.ToString("D2"), Rekord.Godzina.ToString("D2"), Rekord.Minuta.ToString("D2"), Rekord.DodatkowyParametr, Rekord.DlugoscGeograficzna, Rekord.SzerokoscGeograficzna)
			' {0} is a tab, so each record becomes one tab-separated line ending in a tab; the raw
			' coordinates keep their hemisphere letter.
			FileCommented.WriteLine("Device ID: {1}{0}Day: {2}{0}Month: {3}{0}Year: {4}{0}Hour: {5}{0}Minute: {6}{0}Raw Lat: {7}{0}Raw Long: {8}{0}Parameter: {9}{0}", "" & vbTab, IdMod, Rekord.Dzien.ToString, Rekord.Miesiac.ToString, Rekord.Rok.ToString, Rekord.Godzina.ToString, Rekord.Minuta.ToString, Rekord.SurowaSzerokosc, Rekord.SurowaDlugosc, Rekord.DodatkowyParametr)
			FileRAW.WriteLine("{0};{1};{2};{3};{4};{5};{6};{7};{8}", IdMod, Rekord.Dzien.ToString, Rekord.Miesiac.ToString, Rekord.Rok.ToString, Rekord.Godzina.ToString, Rekord.Minuta.ToString, Rekord.SurowaSzerokosc, Rekord.SurowaDlugosc, Rekord.DodatkowyParametr)
			licznik += 1
		Next
		FileKML.WriteLine("</Folder><Placemark><name>Path</name><LineString><coordinates>")
		For Each Rekord As GeoRecord In WczytaneRekordy(IdModulu)
			FileKML.WriteLine("{0},{1},0", Rekord.DlugoscGeograficzna, Rekord.SzerokoscGeograficzna)
		Next
		FileKML.WriteLine(KoniecKML)
		FileKML.Flush()
		FileCommented.Flush()
		FileRAW.Flush()
		FileKML.Close()
		FileCommented.Close()
		FileRAW.Close()
	End Sub
	Private Sub UsunStarePlikiJesliIstnieja(ByVal IdUrzadzenia As String)
		IO.File.Delete(ZwrocSciezkeKMLa(IdUrzadzenia))
		IO.File.Delete(ZwrocSciezkeDoRawTxt(IdUrzadzenia))
		IO.File.Delete(ZwrocSciezkeDoCommentedTxt(IdUrzadzenia))
	End Sub
	Private Function ZwrocSciezkeKMLa(ByVal IdModulu As String) As String
		Return FolderRawLogow & "/" & IdModulu & ".kml"
	End Function
	Private Function ZwrocSciezkeDoRawTxt(ByVal IdModulu As String) As String
		Return FolderRawLogow & "/" & IdModulu & "_raw_csv_format.txt"
	End Function
	Private Function ZwrocSciezkeDoCommentedTxt(ByVal IdModulu As String) As String
		Return FolderRawLogow & "/" & IdModulu & "_commented_txt.txt"
	End Function

	Private Sub UtworzIDodajGeoRecord(ByVal LinijkaLogu As String)

		Dim RekordGeogr As New GeoRecord
		Dim IdModu As Integer

		' Offsets follow the layout checked by ValidujLinijke: five two-digit date and time fields
		' at 0–9, latitude 10–17, longitude 18–26, parameter 27–29 and id 30–31.
		RekordGeogr.Dzien = Convert.ToUInt16(LinijkaLogu.Substring(0, 2))
		RekordGeogr.Miesiac = Convert.ToUInt16(LinijkaLogu.Substring(2, 2))
		RekordGeogr.Rok = Convert.ToUInt16(LinijkaLogu.Substring(4, 2))
		RekordGeogr.Godzina = Convert.ToUInt16(LinijkaLogu.Substring(6, 2))
		RekordGeogr.Minuta = Convert.ToUInt16(LinijkaLogu.Substring(8, 2))
		RekordGeogr.SzerokoscGeograficzna = SzerokoscZNatywnegoNaGooglowy(LinijkaLogu.Substring(10, 8))
		RekordGeogr.DlugoscGeograficzna = DlugoscZNatywnegoNaGooglowy(LinijkaLogu.Substring(18, 9))
		RekordGeogr.SurowaDlugosc = LinijkaLogu.Substring(18, 9)
		RekordGeogr.SurowaSzerokosc = LinijkaLogu.Substring(10, 8)
		RekordGeogr.DodatkowyParametr = LinijkaLogu.Substring(27, 3)
		' Validation has made the id two digits.
		IdModu = Convert.ToInt32(LinijkaLogu.Substring(30, 2))

		' Lines with the same id add to the same list, so each module's records stay in file
		' order.
		WczytaneRekordy(IdModu).Add(RekordGeogr)
	End Sub
	''' <summary>
	''' Latitude is two degree digits, two minute digits and three digits of thousandths of a
	''' minute, then N or S; "5215500N" gives 52 + 15/60 + 500/60000 = 52.258333, and S makes the
	''' result negative. TryParse succeeds here because validation has required digits.
	''' </summary>
	Private Function SzerokoscZNatywnegoNaGooglowy(ByVal Szerokosc As String) As String

		Dim ilestopni As Double = 0.0
		Double.TryParse(Szerokosc.Substring(0, 2), ilestopni)
		Dim imiuty As Double = 0.0
		Double.TryParse(Szerokosc.Substring(2, 2), imiuty)
		imiuty = imiuty / 60
		Dim isekundy As Double = 0.0
		Double.TryParse(Szerokosc.Substring(4, 3), isekundy)
		isekundy = isekundy / 60000
		Dim UstawionyWynik As Double = ilestopni + imiuty + isekundy

		If Szerokosc.EndsWith("N") Then
			' N6 gives six decimals, and Replace turns a comma decimal separator from the current
			' culture into a dot.
			Return UstawionyWynik.ToString("N6").Replace(","c, "."c)
		Else
			UstawionyWynik *= -1.0
			Return UstawionyWynik.ToString("N6").Replace(","c, "."c)
		End If
	End Function
	''' <summary>
	''' Works like the latitude conversion but with three degree digits and E as positive:
	''' "01930250E" gives 19 + 30/60 + 250/60000 = 19.504167.
	''' </summary>
	Private Function DlugoscZNatywnegoNaGooglowy(ByVal Dlugosc As String) As String

		Dim ilestopni As Double = 0.0
		Double.TryParse(Dlugosc.Substring(0, 3), ilestopni)
		Dim imiuty As Double = 0.0
		Double.TryParse(Dlugosc.Substring(3, 2), imiuty)
		imiuty = imiuty / 60
		Dim isekundy As Double = 0.0
		Double.TryParse(Dlugosc.Substring(5, 3), isekundy)
		isekundy = isekundy / 60000
		Dim UstawionyWynik As Double = ilestopni + imiuty + isekundy

		If Dlugosc.EndsWith("E") Then
			Return UstawionyWynik.ToString("N6").Replace(","c, "."c)
		Else
			UstawionyWynik = -1 * UstawionyWynik
			Return UstawionyWynik.ToString("N6").Replace(","c, "."c)
		End If
	End Function
	''' <summary>
	''' Only length, letters and digit positions are checked; the digit values pass on as they are.
	''' </summary>
	Private Function ValidujLinijke(ByVal SprawdzanaLinijka As String) As Boolean
		If SprawdzanaLinijka.Length <> 32 Then
			Return False
		End If
		' Indexes 17 and 26 hold the hemisphere letters that end the latitude and longitude
		' fields.
		If SprawdzanaLinijka.Chars(17) <> "N"c AndAlso SprawdzanaLinijka.Chars(17) <> "S"c Then
			Return False
		End If
		If SprawdzanaLinijka.Chars(26) <> "E"c AndAlso SprawdzanaLinijka.Chars(26) <> "W"c Then
			Return False
		End If
		For i As Integer = 0 To 16
			If Char.IsDigit(SprawdzanaLinijka.Chars(i)) = False Then
				Return False
			End If
		Next
		For i As Integer = 18 To 25
			If Char.IsDigit(SprawdzanaLinijka.Chars(i)) = False Then
				Return False
			End If
		Next
		' The five trailing characters may contain at most one non-digit, and not in the id.
		If Char.IsDigit(SprawdzanaLinijka.Chars(30)) = False OrElse Char.IsDigit(SprawdzanaLinijka.Chars(31)) = False Then
			Return False
		End If
		Dim IlePominietych As Integer = 0
		For i As Integer = 27 To 31
			If Char.IsDigit(SprawdzanaLinijka.Chars(i)) = False Then
				IlePominietych += 1
			End If
			If IlePominietych > 1 Then
				Return False
			End If
		Next
		Return True
	End Function
End Class
End Namespace
