' Holds Form1's Polish and English caption table and applies one language to the form. Ustaw_jezyk
' first writes every caption into napisy, with entry 1 in Polish and entry 2 in English. It then
' takes napisy(jezyk) as aktulne_napisy and pushes that entry into the toolbar, the menus, the
' tabs, the filter panel, the two filter combo boxes and DataGridView1's seventeen columns.
' Finally it copies the column captions into four names_* arrays shared with the rest of Form1.
' The controls, napisy, width_eopx and the names_* arrays must already exist and be large enough
' before the call, since nothing here creates or resizes them.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'port - obsluga

    Public Event RsEvent As RsEventEventHandler


    ''' <summary>
    ''' Each call rewrites the whole table, not only the chosen language, so repeated calls just
    ''' overwrite the same values. Entries 1 and 2 are the only napisy entries written, so jezyk has
    ''' to be 1 or 2 for the controls to receive these captions. A language switch therefore costs
    ''' one full pass over the table and all the controls.
    ''' </summary>
    Public Sub Ustaw_jezyk(ByVal jezyk_aktualny As Integer)
        ' Menu captions. Several of them feed two controls below, such as menu_czytaj_maszyne,
        ' which goes to both ToolStripButton3 and ToolStripMenuItem2, so a toolbar button and its
        ' matching menu item always show the same wording.
        napisy(1).menu_wyjscie = "Wyjście z programu"
        napisy(2).menu_wyjscie = "Exit"
        napisy(1).menu_czytaj_maszyne = "Czytaj z maszyny"
        napisy(2).menu_czytaj_maszyne = "Read from machine"
        napisy(1).menu_czytaj_plik = "Czytaj z dysku"
        napisy(2).menu_czytaj_plik = "Read from disc"
        napisy(1).menu_zapisz_plik = "Zapisz na dysk"
        napisy(2).menu_zapisz_plik = "Write to disc"
        napisy(1).menu_drukuj_zgrzew = "Drukuj zgrzew"
        napisy(2).menu_drukuj_zgrzew = "Print"
        napisy(1).menu_lista_zgrzewow = "Lista zgrzewow"
        napisy(2).menu_lista_zgrzewow = "Weld list"
        napisy(1).menu_plik = "Plik"
        napisy(2).menu_plik = "File"
        napisy(1).menu_wydruk = "Wydruk"
        napisy(2).menu_wydruk = "Printing"
        napisy(1).menu_drukuj_tekst = "Drukuj tekst"
        napisy(2).menu_drukuj_tekst = "Print text"
        napisy(1).menu_mapa = "Mapa"
        napisy(2).menu_mapa = "Map"

        ' These use the pipe-separated "description|pattern" format of a WinForms file dialog
        ' Filter, with four pairs. Both languages keep the pairs in the same order, so a 1-based
        ' FilterIndex picks the same extension in either language: 1 is *.kms, 2 is *.kmt, 3 is
        ' *.txt and 4 is *.*. Reordering one language's pairs without the other would break that
        ' match.
        napisy(1).fileopen = "Pliki szyfrowane (*.kms)|*.kms|Pliki zgrzewarki (*.kmt)|*.kmt|Pliki tekstowe (*.txt)|*.txt|All Files (*.*)|*.*"
        napisy(2).fileopen = "Encrypted files (*.kms)|*.kms|Welder files (*.kmt)|*.kmt|Text files (*.txt)|*.txt|All Files (*.*)|*.*"
        napisy(1).filesave = "Pliki szyfrowane (*.kms)|*.kms|Pliki zgrzewarki (*.kmt)|*.kmt|Pliki tekstowe (*.txt)|*.txt|All Files (*.*)|*.*"
        napisy(2).filesave = "Encrypted files (*.kms)|*.kms|Welder files (*.kmt)|*.kmt|Text files (*.txt)|*.txt|All Files (*.*)|*.*"

        ' Dialog titles and error texts are only stored in napisy here; no control below reads
        ' them, so they take effect only where other code reads aktulne_napisy.
        napisy(1).otworzplik = "Wybierz plik"
        napisy(2).otworzplik = "Open File"
        napisy(1).zapiszplik = "Zapisz plik"
        napisy(2).zapiszplik = "Open File"
        napisy(1).bladodczytu = "Błąd odczytu pliku"
        napisy(2).bladodczytu = "Error reading file"
        napisy(1).bladzapisu = "Wystąpił błąd podczas zapisywania pliku na dysku"
        napisy(2).bladzapisu = "Error writing file to disk"
        napisy(1).plikerror = "Wystąpił błąd..."
        napisy(2).plikerror = "Error.."
        napisy(1).brakportu = "Brak portu COM"
        napisy(2).brakportu = "No COM"
        napisy(1).brakportu_komunikat = "Brak portu RS. Podłącz port RS do komputera"
        napisy(2).brakportu_komunikat = "No COM port. Connect COM port to computer"

        ' Tab0 to Tab2 go to the three tab pages, Filtr1 to Filtr4 go to GroupBox1 to GroupBox4,
        ' and Filtr5 labels Button3. The Zgrzewy_* and Daty_* texts label the weld-number and date
        ' range fields.
        napisy(1).Tab0 = "Odczyt"
        napisy(2).Tab0 = "Receive–Data"
        napisy(1).Tab1 = "Wykres"
        napisy(2).Tab1 = "Graph"
        napisy(1).Tab2 = "Lokalizacja"
        napisy(2).Tab2 = "Location"
        napisy(1).Filtr1 = "Pokaż zgrzewy"
        napisy(2).Filtr1 = "Show Welds"
        napisy(1).Filtr2 = "Filtrowanie"
        napisy(2).Filtr2 = "Filters"
        napisy(1).Filtr3 = "Zakres dat"
        napisy(2).Filtr3 = "Dates range"
        napisy(1).Filtr4 = "Zakres zgrzewów"
        napisy(2).Filtr4 = "Welds range"
        napisy(1).Filtr5 = "Usuń filtry"
        napisy(2).Filtr5 = "Delete filter"
        napisy(1).Zgrzewy_od = "Zgrzewy od:"
        napisy(2).Zgrzewy_od = "Welds from:"
        napisy(1).Zgrzewy_do = "do:"
        napisy(2).Zgrzewy_do = "to:"
        napisy(1).Daty_od = "Data początkowa:"
        napisy(2).Daty_od = "Start date:"
        napisy(1).Daty_do = "Data końcowa:"
        napisy(2).Daty_do = "End date: "

        ' The three weld-type choices map in order onto RadioButton1 to RadioButton3, so each
        ' number suffix must stay paired with its radio button.
        napisy(1).Rodzaj_zgrzewu1 = "Wszystkie"
        napisy(2).Rodzaj_zgrzewu1 = "All"
        napisy(1).Rodzaj_zgrzewu2 = "Poprawne"
        napisy(2).Rodzaj_zgrzewu2 = "Correct"
        napisy(1).Rodzaj_zgrzewu3 = "Nieprawidłowe"
        napisy(2).Rodzaj_zgrzewu3 = "Incorrect"

        ' Becomes item 0 of both operator_combo1 and budowa_combo1, replacing whatever that first
        ' item held before.
        napisy(1).filtr_wszystko = ".wszystko"
        napisy(2).filtr_wszystko = ".all"

        ' The wydruk_* print labels are not applied to any control in this method. Their leading
        ' and trailing spaces are part of the stored strings, so any text built by concatenating
        ' them inherits that spacing, for example "    VERSION:  " with four spaces before and two
        ' after.
        napisy(1).wydruk_chartTitle = "Przebieg procesu zgrzewania"
        napisy(2).wydruk_chartTitle = "The process of welding"

        napisy(1).wydruk_budowa = "Budowa: "
        napisy(2).wydruk_budowa = "Place: "
        napisy(1).wydruk_numer_zgrzewu = "Numer zgrzewu: "
        napisy(2).wydruk_numer_zgrzewu = "Fusion number: "
        napisy(1).wydruk_nrdoc = "Nr dokumentu: "
        napisy(2).wydruk_nrdoc = "No. document: "
        napisy(1).wydruk_operator = "Operator: "
        napisy(2).wydruk_operator = "Operator: "
        napisy(1).wydruk_data = "Data wykonania zgrzewu: "
        napisy(2).wydruk_data = "Weld date: "
        napisy(1).wydruk_czas_zgrzewu = "czas wykonania zgrzewu: "
        napisy(2).wydruk_czas_zgrzewu = "Weld time: "
        napisy(1).wydruk_material = "Rodzaj grzania: "
        napisy(2).wydruk_material = "Type of heater: "
        napisy(1).wydruk_srednica = "Średnica: "
        napisy(2).wydruk_srednica = "Diameter: "
        napisy(1).wydruk_rez_zm = "R zmierzona: "
        napisy(2).wydruk_rez_zm = "Real resistance: "
        napisy(1).wydruk_rez_kor = "R skorygowana: "
        napisy(2).wydruk_rez_kor = "Correction resistance: "
        napisy(1).wydruk_i = "Prąd: "
        napisy(2).wydruk_i = "Current: "
        napisy(1).wydruk_u = "Napięcie: "
        napisy(2).wydruk_u = "Voltage: "
        napisy(1).wydruk_rez = "Rezystacja: "
        napisy(2).wydruk_rez = "Resistance: "
        napisy(1).wydruk_temp = "Temp. otoczenia: "
        napisy(2).wydruk_temp = "temperature: "
        napisy(1).wydruk_czas = "Czas podgrzewania: "
        napisy(2).wydruk_czas = "Preheating: "
        napisy(1).wydruk_faza = "Czas fazy: "
        napisy(2).wydruk_faza = "Fusion time: "
        napisy(1).wydruk_blad = "Wynik: "
        napisy(2).wydruk_blad = "Result: "
        napisy(1).wydruk_zgrzewarka = "ZGRZEWARKA"
        napisy(2).wydruk_zgrzewarka = "WELDER"
        napisy(1).wydruk_wersja = "     WERSJA:  "
        napisy(2).wydruk_wersja = "    VERSION:  "
        napisy(1).wydruk_nrfabryczny = "   nr fabryczny:  "
        napisy(2).wydruk_nrfabryczny = "  serial number:  "
        napisy(1).wydruk_trybpracy = "Tryb pracy:"
        napisy(2).wydruk_trybpracy = "Operation mode:"
        napisy(1).wydruk_producent = "Producent:"
        napisy(2).wydruk_producent = "Producer:"
        napisy(1).wydruk_ksztaltka = "Kod kształtki:"
        napisy(2).wydruk_ksztaltka = "Bar code:"
        napisy(1).wydruk_czaszadany = "Czas zadany/wykonania:"
        napisy(2).wydruk_czaszadany = "Execution time:"
        napisy(1).wydruk_inwestor = "INWESTOR"
        napisy(2).wydruk_inwestor = "INWESTOR"
        napisy(1).wydruk_wykonawca = "                    WYKONAWCA "
        napisy(2).wydruk_wykonawca = "                    PERFORMER  "
        napisy(1).wydruk_dataw = "Data wydruku: "
        napisy(2).wydruk_dataw = "Print date:   "
        napisy(1).wydruk_strona = "Strona: "
        napisy(2).wydruk_strona = "Page: "

        ' Seventeen grid column captions, Kolx0 to Kolx16. Caption i becomes the Name of
        ' DataGridView1.Columns(i) and is also copied into names_eopx(i) and names_eopx_prn(i).
        ' Adding a caption therefore means adding a grid column, a width_eopx entry and room in
        ' those arrays.
        napisy(1).Kolx0 = "Nr"
        napisy(2).Kolx0 = "No."
        napisy(1).Kolx1 = "OPERATOR"
        napisy(2).Kolx1 = "OPERATOR"
        napisy(1).Kolx2 = "BUDOWA"
        napisy(2).Kolx2 = "PLACE"
        napisy(1).Kolx3 = "NR DOK."
        napisy(2).Kolx3 = "No.doc."
        napisy(1).Kolx4 = "DATA"
        napisy(2).Kolx4 = "DATE"
        napisy(1).Kolx5 = "CZAS"
        napisy(2).Kolx5 = "TIME"
        napisy(1).Kolx6 = "MATERIAŁ"
        napisy(2).Kolx6 = "MATERIAL"
        napisy(1).Kolx7 = "ŚR."
        napisy(2).Kolx7 = "DIAM."
        napisy(1).Kolx8 = "R.ZM."
        napisy(2).Kolx8 = "REAL R"
        napisy(1).Kolx9 = "R.SK."
        napisy(2).Kolx9 = "COR.R"
        napisy(1).Kolx10 = " I "
        napisy(2).Kolx10 = " I "
        napisy(1).Kolx11 = " U "
        napisy(2).Kolx11 = " V "
        napisy(1).Kolx12 = " T "
        napisy(2).Kolx12 = " T "
        napisy(1).Kolx13 = "CZAS PODG."
        napisy(2).Kolx13 = "PREHEATING."
        napisy(1).Kolx14 = "CZAS FAZY"
        napisy(2).Kolx14 = "FUSION TIME"
        napisy(1).Kolx15 = "CZAS STUDZ"
        napisy(2).Kolx15 = "COOL TIME"
        napisy(1).Kolx16 = "WYNIK"
        napisy(2).Kolx16 = "RESULT"

        ' A second set of seventeen captions, Kole0 to Kole16. They are not applied to the grid
        ' here and reach only names_eope and names_eope_prn at the same indices.
        napisy(1).Kole0 = "Nr"
        napisy(2).Kole0 = "No."
        napisy(1).Kole1 = "OPERATOR"
        napisy(2).Kole1 = "OPERATOR"
        napisy(1).Kole2 = "BUDOWA"
        napisy(2).Kole2 = "PLACE"
        napisy(1).Kole3 = "TRYB"
        napisy(2).Kole3 = "MODE"
        napisy(1).Kole4 = "DATA"
        napisy(2).Kole4 = "DATE"
        napisy(1).Kole5 = "CZAS"
        napisy(2).Kole5 = "TIME"
        napisy(1).Kole6 = "PROD."
        napisy(2).Kole6 = "PROD."
        napisy(1).Kole7 = "TYP"
        napisy(2).Kole7 = "TYPE"
        napisy(1).Kole8 = "ŚR."
        napisy(2).Kole8 = "DIAM."
        napisy(1).Kole9 = " R "
        napisy(2).Kole9 = " R "
        napisy(1).Kole10 = " U "
        napisy(2).Kole10 = " V "
        napisy(1).Kole11 = " T "
        napisy(2).Kole11 = " T "
        napisy(1).Kole12 = "CZAS "
        napisy(2).Kole12 = "TIME"
        napisy(1).Kole13 = "WYNIK"
        napisy(2).Kole13 = "RESULT"
        napisy(1).Kole14 = "KOD"
        napisy(2).Kole14 = "CODE"
        napisy(1).Kole15 = "LP.POM"
        napisy(2).Kole15 = "No.M."
        napisy(1).Kole16 = " "
        napisy(2).Kole16 = " "
        ' Map texts are stored only; no control in this method reads them.
        napisy(1).mapa_nazwa = "Mapa"
        napisy(2).mapa_nazwa = "Map"
        napisy(1).mapa_kasuj_znaczniki = "Kasuj znaczniki"
        napisy(2).mapa_kasuj_znaczniki = "Delete markers"
        napisy(1).mapa_pokaz_znaczniki = "Pokaż znaczniki"
        napisy(2).mapa_pokaz_znaczniki = "Show markers"
        napisy(1).mapa_drukuj_mape = "Drukuj mapę"
        napisy(2).mapa_drukuj_mape = "Print map"

        ' This read has to follow the table fill above. On the first call, reading napisy(jezyk)
        ' any earlier would pick up an entry whose fields had not yet been set.
        aktulne_napisy = napisy(jezyk)
        ' Buttons and menu items are not numbered in menu order (ToolStripButton7 gets the print
        ' caption, ToolStripButton5 the weld list), so match by field name, not by number.
        ToolStripButton1.Text = aktulne_napisy.menu_wyjscie
        ToolStripButton2.Text = aktulne_napisy.menu_zapisz_plik
        ToolStripButton3.Text = aktulne_napisy.menu_czytaj_maszyne
        ToolStripButton4.Text = aktulne_napisy.menu_czytaj_plik
        ToolStripButton7.Text = aktulne_napisy.menu_drukuj_zgrzew
        ToolStripButton5.Text = aktulne_napisy.menu_lista_zgrzewow
        ToolStripButton6.Text = aktulne_napisy.menu_mapa
        ToolStripMenuItem2.Text = aktulne_napisy.menu_czytaj_maszyne
        ToolStripMenuItem3.Text = aktulne_napisy.menu_czytaj_plik
        ZapiszNaDysk_menu.Text = aktulne_napisy.menu_zapisz_plik
        ToolStripMenuItem5.Text = aktulne_napisy.menu_wyjscie
        DrukujZgrzewMenuItem.Text = aktulne_napisy.menu_drukuj_zgrzew
        ListaZgrzewowMenuItem.Text = aktulne_napisy.menu_lista_zgrzewow
        DrukujTekstMenuItem.Text = aktulne_napisy.menu_drukuj_tekst
        DrukujToolStripMenuItem.Text = aktulne_napisy.menu_wydruk
        Plik.Text = aktulne_napisy.menu_plik

        ' Only enabled tabs get new text, so a disabled tab keeps whatever it showed before.
        ' TabPage3 is named, not indexed, since Form1_Load removes it when there is no internet.
        If (TabControl1.TabPages.Item(0).Enabled) Then TabControl1.TabPages.Item(0).Text = aktulne_napisy.Tab0
        If (TabControl1.TabPages.Item(1).Enabled) Then TabControl1.TabPages.Item(1).Text = aktulne_napisy.Tab1
        If (TabPage3.Enabled) Then TabPage3.Text = aktulne_napisy.Tab2

        ' For example, with jezyk = 2 GroupBox3 reads "Dates range", RadioButton2 reads "Correct"
        ' and Label12 reads "End date: ".
        GroupBox1.Text = aktulne_napisy.Filtr1
        GroupBox2.Text = aktulne_napisy.Filtr2
        GroupBox3.Text = aktulne_napisy.Filtr3
        GroupBox4.Text = aktulne_napisy.Filtr4
        Button3.Text = aktulne_napisy.Filtr5
        Label9.Text = aktulne_napisy.Zgrzewy_od
        Label10.Text = aktulne_napisy.Zgrzewy_do
        RadioButton1.Text = aktulne_napisy.Rodzaj_zgrzewu1
        RadioButton2.Text = aktulne_napisy.Rodzaj_zgrzewu2
        RadioButton3.Text = aktulne_napisy.Rodzaj_zgrzewu3
        Label11.Text = aktulne_napisy.Daty_od
        Label12.Text = aktulne_napisy.Daty_do
        ' RemoveAt(0) followed by Insert(0) swaps out the first item instead of adding a new one,
        ' so repeated language switches keep exactly one "all" entry at the top. The combo box
        ' must already hold at least one item, or RemoveAt(0) throws ArgumentOutOfRangeException.
        operator_combo1.Items.RemoveAt(0)
        operator_combo1.Items.Insert(0, aktulne_napisy.filtr_wszystko)
        ' Setting Text to item 0 puts the filter back to the "all" entry each time the language
        ' changes, whatever was chosen before.
        operator_combo1.Text = CStr(operator_combo1.Items(0))
        budowa_combo1.Items.RemoveAt(0)
        budowa_combo1.Items.Insert(0, aktulne_napisy.filtr_wszystko)
        budowa_combo1.Text = CStr(operator_combo1.Items(0))

        ' Only indices 0 to 16 are touched, so DataGridView1 needs at least 17 columns; any extra
        ' columns keep their current names and widths.
        With DataGridView1
            .GridColor = Color.Black
            .RowHeadersVisible = False
            ' Each column gets the caption for its index together with the matching width_eopx
            ' entry. With jezyk = 2, for example, column 7 is named "DIAM." and sized to
            ' width_eopx(7). Because widths are reapplied on every call, any width the user
            ' dragged is reset to width_eopx on each language change.
            .Columns(0).Name = aktulne_napisy.Kolx0
            .Columns(0).Width = width_eopx(0)
            .Columns(1).Name = aktulne_napisy.Kolx1
            .Columns(1).Width = width_eopx(1)
            .Columns(2).Name = aktulne_napisy.Kolx2
            .Columns(2).Width = width_eopx(2)
            .Columns(3).Name = aktulne_napisy.Kolx3
            .Columns(3).Width = width_eopx(3)
            .Columns(4).Name = aktulne_napisy.Kolx4
            .Columns(4).Width = width_eopx(4)
            .Columns(5).Name = aktulne_napisy.Kolx5
            .Columns(5).Width = width_eopx(5)
            .Columns(6).Name = aktulne_napisy.Kolx6
            .Columns(6).Width = width_eopx(6)
            .Columns(7).Name = aktulne_napisy.Kolx7
            .Columns(7).Width = width_eopx(7)
            .Columns(8).Name = aktulne_napisy.Kolx8
            .Columns(8).Width = width_eopx(8)
            .Columns(9).Name = aktulne_napisy.Kolx9
            .Columns(9).Width = width_eopx(9)
            .Columns(10).Name = aktulne_napisy.Kolx10
            .Columns(10).Width = width_eopx(10)
            .Columns(11).Name = aktulne_napisy.Kolx11
            .Columns(11).Width = width_eopx(11)
            .Columns(12).Name = aktulne_napisy.Kolx12
            .Columns(12).Width = width_eopx(12)
            .Columns(13).Name = aktulne_napisy.Kolx13
            .Columns(13).Width = width_eopx(13)
            .Columns(14).Name = aktulne_napisy.Kolx14
            .Columns(14).Width = width_eopx(14)
            .Columns(15).Name = aktulne_napisy.Kolx15
            .Columns(15).Width = width_eopx(15)
            .Columns(16).Name = aktulne_napisy.Kolx16
            .Columns(16).Width = width_eopx(16)
            ' Column 4 holds the date caption (Kolx4). Its font is built from the grid's default
            ' cell font with only the style changed to italic, so family and size follow the grid
            ' default. A new Font object is created on each call.
            .Columns(4).DefaultCellStyle.Font = New Drawing.Font(DataGridView1.DefaultCellStyle.Font, FontStyle.Italic)
        End With

        ' Each index i fills four arrays: names_eope and names_eope_prn get Kole(i), and
        ' names_eopx and names_eopx_prn get Kolx(i). Right after this method the screen array and
        ' its _prn counterpart hold identical text.
        names_eope(0) = aktulne_napisy.Kole0
        names_eopx(0) = aktulne_napisy.Kolx0
        names_eope_prn(0) = aktulne_napisy.Kole0
        names_eopx_prn(0) = aktulne_napisy.Kolx0
        names_eope(1) = aktulne_napisy.Kole1
        names_eopx(1) = aktulne_napisy.Kolx1
        names_eope_prn(1) = aktulne_napisy.Kole1
        names_eopx_prn(1) = aktulne_napisy.Kolx1
        names_eope(2) = aktulne_napisy.Kole2
        names_eopx(2) = aktulne_napisy.Kolx2
        names_eope_prn(2) = aktulne_napisy.Kole2
        names_eopx_prn(2) = aktulne_napisy.Kolx2
        names_eope(3) = aktulne_napisy.Kole3
        names_eopx(3) = aktulne_napisy.Kolx3
        names_eope_prn(3) = aktulne_napisy.Kole3
        names_eopx_prn(3) = aktulne_napisy.Kolx3
        names_eope(4) = aktulne_napisy.Kole4
        names_eopx(4) = aktulne_napisy.Kolx4
        names_eope_prn(4) = aktulne_napisy.Kole4
        names_eopx_prn(4) = aktulne_napisy.Kolx4
        names_eope(5) = aktulne_napisy.Kole5
        names_eopx(5) = aktulne_napisy.Kolx5
        names_eope_prn(5) = aktulne_napisy.Kole5
        names_eopx_prn(5) = aktulne_napisy.Kolx5
        names_eope(6) = aktulne_napisy.Kole6
        names_eopx(6) = aktulne_napisy.Kolx6
        names_eope_prn(6) = aktulne_napisy.Kole6
        names_eopx_prn(6) = aktulne_napisy.Kolx6
        names_eope(7) = aktulne_napisy.Kole7
        names_eopx(7) = aktulne_napisy.Kolx7
        names_eope_prn(7) = aktulne_napisy.Kole7
        names_eopx_prn(7) = aktulne_napisy.Kolx7
        names_eope(8) = aktulne_napisy.Kole8
        names_eopx(8) = aktulne_napisy.Kolx8
        names_eope_prn(8) = aktulne_napisy.Kole8
        names_eopx_prn(8) = aktulne_napisy.Kolx8
        names_eope(9) = aktulne_napisy.Kole9
        names_eopx(9) = aktulne_napisy.Kolx9
        names_eope_prn(9) = aktulne_napisy.Kole9
        names_eopx_prn(9) = aktulne_napisy.Kolx9
        names_eope(10) = aktulne_napisy.Kole10
        names_eopx(10) = aktulne_napisy.Kolx10
        names_eope_prn(10) = aktulne_napisy.Kole10
        names_eopx_prn(10) = aktulne_napisy.Kolx10
        names_eope(11) = aktulne_napisy.Kole11
        names_eopx(11) = aktulne_napisy.Kolx11
        names_eope_prn(11) = aktulne_napisy.Kole11
        names_eopx_prn(11) = aktulne_napisy.Kolx11
        names_eope(12) = aktulne_napisy.Kole12
        names_eopx(12) = aktulne_napisy.Kolx12
        names_eope_prn(12) = aktulne_napisy.Kole12
        names_eopx_prn(12) = aktulne_napisy.Kolx12
        names_eope(13) = aktulne_napisy.Kole13
        names_eopx(13) = aktulne_napisy.Kolx13
        names_eope_prn(13) = aktulne_napisy.Kole13
        names_eopx_prn(13) = aktulne_napisy.Kolx13
        names_eope(14) = aktulne_napisy.Kole14
        names_eopx(14) = aktulne_napisy.Kolx14
        names_eope_prn(14) = aktulne_napisy.Kole14
        names_eopx_prn(14) = aktulne_napisy.Kolx14
        names_eope(15) = aktulne_napisy.Kole15
        names_eopx(15) = aktulne_napisy.Kolx15
        names_eope_prn(15) = aktulne_napisy.Kole15
        names_eopx_prn(15) = aktulne_napisy.Kolx15
        ' Index 16 is the last one written, so all four names_* arrays need an upper bound of at
        ' least 16. Kole16 is a single space, so that slot's caption prints as a blank.
        names_eope(16) = aktulne_napisy.Kole16
        names_eopx(16) = aktulne_napisy.Kolx16
        names_eope_prn(16) = aktulne_napisy.Kole16
        names_eopx_prn(16) = aktulne_napisy.Kolx16
    End Sub
End Class
