''' <summary>
''' One weld read from the machine: the record's text fields as read, the readings per row and
''' what Dane_eop derives from them.
''' </summary>
Public Structure typ_odczyty_eopp
    ''' <summary>
    ''' The map window turns this number into the marker label with Str, so a non-negative number
    ''' reaches the page with a leading space, for example " 12".
    ''' </summary>
    Public nr_zgrzewu As Integer
    Public operator_m As String
    Public budowa As String
    Public tryb_pracy As String
    Public data_czas As String
    Public producent_kszt As String
    Public typ_kszt As String
    Public kod_kszt As String
    Public nr_dok As String
    Public dzien As String
    Public miesiac As String
    Public rok As String
    Public godzina As String
    Public minuta As String
    Public material As String
    Public srednica As String
    Public rezystancja As String
    Public rez_zm As String
    Public rez_kor As String
    Public prad As String
    Public napiecie As String
    Public temp_otoczenia As String
    Public czas As String
    Public czas_fazy As String
    Public czas1 As String
    Public czas2 As String
    Public blad As String
    Public szerokosc_geo As String
    Public kierunek_s As String
    Public dlugosc_geo As String
    Public kierunek_d As String
    Public twr As String
    Public mnoznik As String
    Public dodatkowy_pomiar As String
    Public liczba_odczytow As Integer
    ''' <summary>
    ''' The five reading arrays are Nothing until they are allocated. Arrays are reference types, so
    ''' copying this structure copies only the references. The map window makes such a copy when it
    ''' reads Form1.zgrzewy, and both copies then share the same readings.
    ''' </summary>
    Public U() As Single
    Public I() As Single
    Public R() As Single
    Public T() As Single
    Public T1() As Single
    Public R0 As Single
    ''' <summary>
    ''' The map window passes these two coordinates unchanged to the page's Initialize and
    ''' AddMarker. If they are left at the default of 0, the map and its marker go to latitude 0,
    ''' longitude 0.
    ''' </summary>
    Public lat_geo_google As Double
    Public lng_geo_google As Double
    ''' <summary>
    ''' Like any Date field, this holds Date.MinValue until it is set.
    ''' </summary>
    Public data_zgrzewu As Date
End Structure

''' <summary>
''' The texts of one language, filled by Ustaw_jezyk.
''' </summary>
Public Structure typ_napisy
    ''' <summary>
    ''' Each line names several fields before a single As String. In Visual Basic this makes every
    ''' name on the line a String, and each one stays Nothing until it is assigned.
    ''' </summary>
    Public menu_wyjscie, menu_czytaj_maszyne, menu_czytaj_plik, menu_zapisz_plik, menu_drukuj_zgrzew As String
    Public menu_lista_zgrzewow, menu_plik, menu_wydruk, menu_drukuj_tekst, menu_mapa As String
    Public fileopen, filesave, otworzplik, zapiszplik, bladodczytu, bladzapisu, plikerror As String
    Public brakportu, brakportu_komunikat As String
    Public Tab0, Tab1, Tab2, Filtr1, Filtr2, Filtr3, Filtr4, Filtr5 As String
    Public Zgrzewy_od, Zgrzewy_do, Daty_od, Daty_do As String
    Public Rodzaj_zgrzewu1, Rodzaj_zgrzewu2, Rodzaj_zgrzewu3, filtr_wszystko As String
    Public wydruk_chartTitle, wydruk_budowa, wydruk_numer_zgrzewu, wydruk_nrdoc, wydruk_operator As String
    Public wydruk_data, wydruk_czas_zgrzewu, wydruk_material, wydruk_srednica, wydruk_rez_zm As String
    Public wydruk_rez_kor, wydruk_i, wydruk_u, wydruk_rez, wydruk_temp, wydruk_czas, wydruk_faza As String
    Public wydruk_blad, wydruk_zgrzewarka, wydruk_wersja, wydruk_nrfabryczny, wydruk_trybpracy As String
    Public wydruk_producent, wydruk_ksztaltka, wydruk_czaszadany, wydruk_inwestor, wydruk_wykonawca As String
    Public wydruk_dataw, wydruk_strona As String
    Public Kolx0, Kolx1, Kolx2, Kolx3, Kolx4, Kolx5, Kolx6, Kolx7, Kolx8 As String
    Public Kolx9, Kolx10, Kolx11, Kolx12, Kolx13, Kolx14, Kolx15, Kolx16 As String
    Public Kole0, Kole1, Kole2, Kole3, Kole4, Kole5, Kole6, Kole7, Kole8 As String
    Public Kole9, Kole10, Kole11, Kole12, Kole13, Kole14, Kole15, Kole16 As String
    ''' <summary>
    ''' The map window uses mapa_nazwa as its title. Setting a form's Text to Nothing shows an empty
    ''' title, so an unset value leaves the title blank.
    ''' </summary>
    Public mapa_nazwa, mapa_kasuj_znaczniki, mapa_pokaz_znaczniki, mapa_drukuj_mape As String
End Structure

''' <summary>
''' The header line of a readout, filled by Read_info_line.
''' </summary>
Public Structure typ_linia_informacyjna
    Public modul_programu As String
    Public wersja_programu As String
    Public inwestor As String
    Public wykonawca As String
    Public typ As String
    Public nr_wyrobu As String
    Public dzien_odczytu As String
    Public miesiac_odczytu As String
    Public rok_odczytu As String
    Public data_odczytu As String
End Structure

''' <summary>
''' Settings kept in raport.cfg beside the program.
''' </summary>
Public Structure typ_zapamietywane_dane
    ''' <summary>
    ''' All fields here are value types, so a new instance holds 0 in every field until it is set.
    ''' </summary>
    Public wsp_x_mapa As Integer
    Public wsp_y_mapa As Integer
    Public width_mapa As Integer
    Public height_mapa As Integer
    Public wsp_temp As Single
    Public gps As Integer
End Structure

''' <summary>
''' One printed page: the grid columns and rows (or text lines) it holds.
''' </summary>
Public Structure pageDetails
    ''' <summary>
    ''' Because this is a structure, a page read from a List is a copy. Changing that copy's fields
    ''' leaves the stored page unchanged unless the whole page is assigned back.
    ''' </summary>
    Public columns As Integer
    Public rows As Integer
    Public startCol As Integer
    Public startRow As Integer
End Structure

Public Delegate Sub RsEventEventHandler()
Public Delegate Sub SetTextCallback(ByVal text As String)

''' <summary>
''' Map types passed to the map page's Initialize as numbers.
''' </summary>
Public Enum GoogleMapType
    ''' <summary>
    ''' The values are fixed because the map window converts the member with CInt, and the page
    ''' receives only the number, for example 1 for Satellite.
    ''' </summary>
    RoadMap = 0
    Satellite = 1
End Enum
