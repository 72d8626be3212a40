Module Module1

    Public wersja_trackera As String = "2018.07.18"
    ' Wersja oprogramowania bazy, z ktora ten tracker wspolpracuje (ta, ktora wgrywa PLoader).
    Public Const zgodna_wersja_bazy As String = "2018.12.07"
    ' Wynik zbadaj_zgodnosc_wersji: wersja odczytana po "vBASE" ("" gdy jeszcze nie przyszla) i czy jest zgodna.
    Public odczytana_wersja_bazy As String = ""
    Public wersja_zgodna As Boolean = False

    Public trzeba_sprawdzic_zgodnosc As Boolean = False
    Public faza_badania_zgodnosci_wersji As Integer = 0
    Public zliczone_braki_zgodnosci_wersji As Integer = 0
    Public czekamy_na_gotowosc_bazy As Boolean = False

    ' Porty i odbior
    Public com_otwarty As Boolean = False
    Public auto_com_otwarty As Boolean = False
    Public pokazuj_odebrane_ramki As Boolean = True
    Public rejestroj_do_rich_box1 As Boolean = False
    Public przewijaj_okno_tekstowe As Boolean = True
    Public przewijaj_okno_podgladu As Boolean = True
    Public czas_od_odbioru As Integer = 0
    Public OstatniaPozycjaIsInRangeWLewymTextBoxie As Integer = -1
    Public OstatniaPozycjaWaitingForTransmissionWLewymTextBoxie As Integer = -1
    Public poprzednia_pozycja_entera As Integer = 1
    Public aktywne_loggery(30) As Boolean
    Public indexy_obslugiwanych_loggerow As String = ""
    Public nazwa_loggera As String = ""

    ' DataReceived przychodzi w watku portu; Invoke uruchamia te delegaty w watku okna, na domyslnym Form1.
    Public pisz As MethodInvoker = Sub() Form1.update_label1()
    Public oka As MethodInvoker = Sub() Form1.updateTextBox()

    ' Odczyt logow i calej karty SD
    Public str As String = ""
    Public trwa_odczyt As Boolean = False
    Public trwa_odczyt_calej_SD As Boolean = False
    Public skonczony_odczyt_sd As Boolean = False
    Public cos_przyslo As Boolean = False
    Public zlapany_koniec As Boolean = False
    Public ilosc_odebrana As Long = 0
    Public zliczone_entery As Integer = 0
    Public ilosc_logow_do_odebrania As Integer = 0
    Public ilosc_logow_odebranych As Integer = 0
    Public procent_odebranych_logow As Integer = 0
    Public odbierz_odpowiedz As Boolean = False
    Public string_odebrany As String = ""
    Public AktualnaDataUsuniecia As String = ""
    Public nazwa_eksportowanego_pliku As String = ""
    Public nazwa_eksportowanego_pliku_temp As String = ""
    Public swa As System.IO.StreamWriter
    Public fsa As System.IO.FileStream
    Public wlacz_okno_1 As Boolean = False

    ' Ustawienia loggera (bajty 1..27 ramki) i wybory w grupach
    Public ustawienia_bajty(31) As Byte
    Public ustawione(29) As Integer
    Public Diving_sensor_sensitivity_ustawiony As Boolean = False
    Public specials_widoczne As Boolean = False
    Public MOZNA_WLACZYC_TRYB_MASTERA As Boolean = False
    Public robimy_zmiane_numeru As Boolean = False

    ' Zmiana nazwy loggera (zmiana_nazwy): dopoki nie_badaj_nazwy_zmienionego, updateTextBox nie szuka nowa_nazwa.
    Public nowa_nazwa As String = "XXXXXX"
    Public nie_badaj_nazwy_zmienionego As Boolean = True

End Module
