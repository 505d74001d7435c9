' Reads text sent over COMPort into TextBox1, then turns that text into the header fields of
' odczyt and the per-line records in zgrzewy, and shows the records in DataGridView1. Receiver
' appends lines from the serial thread through Tekst_Do_TextBoxa until a one-second read timeout
' clears transmisja_rs. Timer1_Tick then closes the port and raises RsEvent, whose handler passes
' the text on to Przetworz_tekst. Read_info_line must run before Czytaj_linie and Fillgrid_eop,
' because it sets rodzaj_maszyny, Stary_program and Nowy_program1116, which pick the field layout
' both of them use. Czytaj_linie fills one zgrzewy entry per call, and Fillgrid_eop lists entries
' 1 to liczba_linii that pass the form's filters.
Imports System.Globalization

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on the thread the SerialPort uses for DataReceived, not on the UI thread, so all text
    ''' it produces goes through Tekst_Do_TextBoxa. One call keeps reading past the bytes that
    ''' raised the event and returns only when ReadByte throws. Bytes of a line not yet ended by 3
    ''' or 13 are held in locals and are lost at that point.
    ''' </summary>
    Private Sub Receiver(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs) Handles COMPort.DataReceived
        Dim x As Byte, linia_zwykla As String, linia_przesunieta As String, kodowanie As Boolean = False
        linia_zwykla = ""
        linia_przesunieta = ""
        Try
            ' With a 1000 ms timeout, the loop ends after one second with no byte, and the
            ' TimeoutException caught below is what marks the end of a reception.
            COMPort.ReadTimeout = 1000
            Do
                x = COMPort.ReadByte
                ' Counts every byte read, including bytes 3, 13, 4 and 10, which are not added to
                ' either text.
                Numberofbytes += 1
                ' Two texts are built from one stream. linia_zwykla keeps bytes as received and is
                ' flushed at byte 13. linia_przesunieta holds the shifted bytes and is flushed at
                ' byte 3. Bytes 4 and 10 are dropped from both.
                Select Case x
                    Case 3
                        ' Both texts go to the same TextBox1, so raw and shifted lines are
                        ' interleaved in the order their end bytes arrive.
                        linia_przesunieta = linia_przesunieta + Chr(13) + Chr(10)
                        Tekst_Do_TextBoxa(linia_przesunieta)
                        linia_przesunieta = ""
                    Case 13
                        linia_zwykla = linia_zwykla + Chr(13) + Chr(10)
                        Tekst_Do_TextBoxa(linia_zwykla)
                        linia_zwykla = ""
                    Case 4, 10
                    Case Else
                        ' The shift alternates 2, 3, 2, 3, starting with 2. kodowanie is local, so
                        ' the alternation restarts with every DataReceived call. Example: bytes
                        ' 70, 71 become chars 68, 68. A byte below the shift wraps round as a byte
                        ' does, e.g. byte 1 shifted by 3 gives char 254.
                        If kodowanie = True Then
                            linia_przesunieta = linia_przesunieta + Chr((x - 3) And 255)
                            kodowanie = False
                        Else
                            linia_przesunieta = linia_przesunieta + Chr((x - 2) And 255)
                            kodowanie = True
                        End If
                        ' Chr maps codes above 127 through the current ANSI code page, so the raw
                        ' text of such bytes depends on the system settings.
                        linia_zwykla = linia_zwykla & Chr(x)
                End Select
            Loop
        Catch ex As TimeoutException
            ' Clearing transmisja_rs lets Timer1_Tick finish the reception, but only once
            ' rozpoczeta_transmisja is 1, which Tekst_Do_TextBoxa sets when a line is flushed.
            transmisja_rs = False
        End Try
    End Sub

    ''' <summary>
    ''' Raises the same started flag that Tekst_Do_TextBoxa sets and appends szyfr_text, so
    ''' Timer1_Tick can treat a reception as begun even when no line came from Receiver.
    ''' </summary>
    Private Sub Display()
        rozpoczeta_transmisja = 1
        TextBox1.AppendText(szyfr_text)
    End Sub

    ''' <summary>
    ''' "koniec" is appended before RsEvent is raised, so handlers of the event find it as the last
    ''' text in TextBox1.
    ''' </summary>
    Private Sub Display1()
        TextBox1.AppendText("koniec")
        RaiseEvent RsEvent()
    End Sub

    ''' <summary>
    ''' Ends a reception once bytes have come and Receiver has timed out: closes the port and hands
    ''' the text on through Display1.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Both conditions must hold: a line has been shown and Receiver's read has timed out.
        If rozpoczeta_transmisja = 1 And transmisja_rs = False Then
            ' The timer is stopped first, so later ticks do not end the same reception again.
            Timer1.Enabled = False
            ClosePort()
            ToolStripLabel1.ForeColor = SystemColors.ControlText
            Display1()
        End If
    End Sub

    ''' <summary>
    ''' Handles RsEvent: the text received from the machine goes the way a file's text goes.
    ''' </summary>
    Private Sub EventHandler2()
        Przetworz_tekst()
    End Sub

    Private Sub ClosePort()
        ' Checking IsOpen makes a second call, or a call before the port was opened, do nothing.
        If COMPort.IsOpen Then COMPort.Close()
    End Sub

    Private Sub Tekst_Do_TextBoxa(ByVal text As String) 'wprowadzanie tekstu do textboxa
        ' The flag is set before the thread check, so it is raised on the receiving thread as soon
        ' as Receiver flushes its first line.
        rozpoczeta_transmisja = 1  ' 1- jest transmisja
        If (Me.TextBox1.InvokeRequired) Then ' z uwagi na wielowątkowość wykorzystanie delegate do odwołania sie do controli Forms
            Dim d As New SetTextCallback(AddressOf Tekst_Do_TextBoxa)
            ' Invoke waits for the UI thread to run the call, so Receiver reads no further byte
            ' until the text is in the box. The call comes back here with InvokeRequired False.
            Me.Invoke(d, New Object() {(text)})
        Else
            Me.TextBox1.AppendText(text)
            ' Update repaints TextBox1 at once, so text appears while bytes keep coming rather
            ' than only when the UI thread is idle.
            Me.TextBox1.Update()
        End If
    End Sub

    ''' <summary>
    ''' Reads only the first line of TextBox1, split on tabs. Field 0 holds the program name and
    ''' version, field 1 the module that chooses the machine kind, and later fields the header data.
    ''' liczba_pol is the array's upper bound, one less than the field count, so "&gt; 0" means at
    ''' least two fields.
    ''' </summary>
    Public Sub Read_info_line()
        Dim element() As String, wersja_prog As Single
        Dim liczba_pol As Integer, naglowek() As String
        Dim typ_programu As String, start As Integer, wersja_text As String
        Stary_program = False
        ' With a limit of 200, everything after the 199th line break stays in the last element;
        ' only element(0) is used.
        element = Split(TextBox1.Text, vbCrLf, 200)
        naglowek = Split(element(0), vbTab, 1000) ' rozbicie pierwszej linii tektowej
        liczba_pol = naglowek.GetUpperBound(0)
        ' InStr returns the 1-based position of the first "V" in field 0, or 0 when there is none.
        ' Field 0 starts the text, so start also indexes TextBox1.Text below.
        start = InStr(1, naglowek(0), "V")
        If (liczba_pol > 0) Then
            typ_programu = naglowek(0)
            odczyt.modul_programu = naglowek(1)
            ' The first 22 characters of the whole text are kept for the status bar, whether or
            ' not field 0 is that long.
            odczyt.wersja_programu = Mid(TextBox1.Text, 1, 22)
            ' The six characters after the V are taken as the version. Example: field 0 ending in
            ' "V1.1116" gives "1.1116", which is not below 1.1052, so Stary_program is False, and
            ' is above 1.1115, so Nowy_program1116 is True. A version of 1.1000 gives
            ' Stary_program True and Nowy_program1116 False.
            wersja_text = Mid(TextBox1.Text, start + 1, 6)
            Try
                wersja_prog = Single.Parse(wersja_text, enUS.NumberFormat)
                If wersja_prog < 1.1052 Then
                    Stary_program = True
                Else
                    Stary_program = False
                End If
                If wersja_prog > 1.1115F Then
                    Nowy_program1116 = True
                Else
                    Nowy_program1116 = False
                End If
            Catch ex As Exception
                ' A version that does not parse sends the module to "text", which the Select below
                ' treats as an unknown machine.
                wersja_prog = 1.0
                odczyt.modul_programu = "text"
            End Try
        Else
            odczyt.modul_programu = "text"
        End If

        ' The module name must match exactly, case included. "EOPe" gives _EOPE, "EOPx" and "EOPp"
        ' give _EOPX, and anything else, "text" included, gives _NIEZNANA and leaves the other
        ' odczyt fields and the check boxes as they were.
        Select Case odczyt.modul_programu
            Case "EOPe"
                rodzaj_maszyny = _EOPE
                If liczba_pol > 5 Then   ' niepełny nagłówek
                    odczyt.inwestor = naglowek(2)
                    odczyt.wykonawca = naglowek(3)
                    odczyt.typ = naglowek(4)
                    odczyt.nr_wyrobu = naglowek(5)
                End If
                ' Newer EOPe headers carry day, month and year as fields 6, 7 and 8. Older ones
                ' pack them into field 6 at characters 1–2, 4–5 and 7–10, with one separator
                ' character between.
                If Stary_program = False Then
                    If liczba_pol > 7 Then   ' niepełny nagłówek
                        odczyt.dzien_odczytu = naglowek(6)
                        odczyt.miesiac_odczytu = naglowek(7)
                        odczyt.rok_odczytu = naglowek(8)
                    End If
                Else
                    If liczba_pol > 5 Then   ' niepełny nagłówek
                        odczyt.dzien_odczytu = Mid(naglowek(6), 1, 2)
                        odczyt.miesiac_odczytu = Mid(naglowek(6), 4, 2)
                        odczyt.rok_odczytu = Mid(naglowek(6), 7, 4)
                    End If
                End If
                CheckBox1.Checked = False
                CheckBox2.Checked = True
                CheckBox3.Checked = False
                CheckBox4.Checked = False
                CheckBox4.Enabled = False
                CheckBox4.Visible = False
                Wykres_U = False
                Wykres_I = True
                Wykres_R = False
                Wykres_T = False
            Case "EOPx", "EOPp"
                rodzaj_maszyny = _EOPX
                ' EOPx needs at least nine header fields before any header data is read; with
                ' fewer, all of them keep earlier values. data_odczytu is built only in this
                ' branch, as day.month.year.
                If liczba_pol > 7 Then   ' niepełny nagłówek
                    odczyt.inwestor = naglowek(2)
                    odczyt.wykonawca = naglowek(3)
                    odczyt.typ = naglowek(4)
                    odczyt.nr_wyrobu = naglowek(5)
                    odczyt.dzien_odczytu = naglowek(6)
                    odczyt.miesiac_odczytu = naglowek(7)
                    odczyt.rok_odczytu = naglowek(8)
                    odczyt.data_odczytu = odczyt.dzien_odczytu + "." + odczyt.miesiac_odczytu + "." + odczyt.rok_odczytu
                End If
                ' For EOPx only the T chart is selected, and the fourth check box is shown and
                ' enabled again after an EOPe read hid it.
                CheckBox1.Checked = False
                CheckBox2.Checked = False
                CheckBox3.Checked = False
                CheckBox4.Checked = True
                CheckBox4.Enabled = True
                CheckBox4.Visible = True
                Wykres_U = False
                Wykres_I = False
                Wykres_R = False
                Wykres_T = True
            Case Else
                rodzaj_maszyny = _NIEZNANA
        End Select
        ' Fields not set by this call keep their values from an earlier read, so the status bar
        ' can show values from more than one header.
        ToolStripStatusLabel1.Text = odczyt.wersja_programu + " | " + odczyt.typ + " | " + odczyt.nr_wyrobu + " | " + odczyt.modul_programu + " | " + odczyt.inwestor + " | " + odczyt.wykonawca + " | " + odczyt.data_odczytu
    End Sub

    ''' <summary>
    ''' prn1 = 1 picks the print layouts. Any rodzaj_maszyny other than _EOPX, including
    ''' _NIEZNANA, uses the EOPe names and widths. The grid must already have 17 columns, and every
    ''' name and width array needs at least 17 entries.
    ''' </summary>
    Public Sub Paramgrid_eop(ByVal prn1 As Byte)
        Dim i As Byte
        ' These two settings apply to screen and print layouts alike. With row headers hidden, the
        ' line number that Fillgrid_eop puts in each HeaderCell is not displayed.
        With DataGridView1
            .GridColor = Color.Black
            .RowHeadersVisible = False
        End With
        If prn1 = 1 Then
            For i = 0 To 16
                If rodzaj_maszyny = _EOPX Then
                    With DataGridView1
                        .Columns(i).Name = names_eopx_prn(i)
                        .Columns(i).Width = width_eopx_prn(i)
                    End With
                Else
                    With DataGridView1
                        .Columns(i).Name = names_eope_prn(i)
                        .Columns(i).Width = width_eope_prn(i)
                    End With
                End If
            Next
        Else
            For i = 0 To 16
                If rodzaj_maszyny = _EOPX Then
                    With DataGridView1
                        .Columns(i).Name = names_eopx(i)
                        .Columns(i).Width = width_eopx(i)
                    End With
                Else
                    With DataGridView1
                        .Columns(i).Name = names_eope(i)
                        .Columns(i).Width = width_eope(i)
                    End With
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Lists zgrzewy entries 1 to liczba_linii, one grid row per entry that passes all five tests:
    ''' date, line range, operator, budowa and result. Each row's HeaderCell holds the entry index
    ''' ii, and the columns depend on rodzaj_maszyny.
    ''' </summary>
    Public Sub Fillgrid_eop(ByVal filtrOperator As String, ByVal filtr_od As Integer, ByVal filtr_do As Integer)
        Dim ii As Integer
        Dim pokaz_data As Boolean = True
        Dim pokaz_zakres As Boolean = True
        Dim pokaz_operator As Boolean = True
        Dim pokaz_budowa As Boolean = True
        Dim pokaz_wynik As Boolean = True

        ' ColumnCount is set first, because Paramgrid_eop addresses columns 0 to 16.
        DataGridView1.ColumnCount = 17
        Paramgrid_eop(0)
        ' Rows are written through gridIndex, which counts only the rows added by this call, so
        ' the grid is expected to hold no rows when it starts. Setting ColumnCount does not remove
        ' rows.
        gridIndex = 0
        For ii = 1 To liczba_linii
            ' Both picker bounds are inclusive and compare full DateTime values, time of day
            ' included.
            pokaz_data = (zgrzewy(ii).data_zgrzewu >= DateTimePicker1.Value And zgrzewy(ii).data_zgrzewu <= DateTimePicker2.Value)
            ' The range test uses the line index ii, not nr_zgrzewu. Example: with the range
            ' controls at 3 and 5, entries 3, 4 and 5 pass, whatever their record numbers.
            pokaz_zakres = (ii >= filtr_zgrzewy_od.Value And ii <= filtr_zgrzewy_do.Value)
            pokaz_operator = (zgrzewy(ii).operator_m = operator_combo1.Text)
            ' Operator and budowa must match the combo text exactly. Only the text
            ' aktulne_napisy.filtr_wszystko turns either test off.
            If operator_combo1.Text = aktulne_napisy.filtr_wszystko Then pokaz_operator = True
            pokaz_budowa = (zgrzewy(ii).budowa = budowa_combo1.Text)
            If budowa_combo1.Text = aktulne_napisy.filtr_wszystko Then pokaz_budowa = True
            ' RadioButton1 shows every result, RadioButton2 only entries whose blad is "O.K.", and
            ' RadioButton3 only the others.
            If RadioButton1.Checked = True Then pokaz_wynik = True
            If RadioButton2.Checked = True Then
                If zgrzewy(ii).blad = "O.K." Then
                    pokaz_wynik = True
                Else
                    pokaz_wynik = False
                End If
            End If
            If RadioButton3.Checked = True Then
                If zgrzewy(ii).blad = "O.K." Then
                    pokaz_wynik = False
                Else
                    pokaz_wynik = True
                End If
            End If

            Select Case rodzaj_maszyny
                Case _EOPE
                    If pokaz_zakres And pokaz_data Then
                        If pokaz_operator And (pokaz_budowa) And (pokaz_wynik) Then
                            DataGridView1.Rows.Add()
                            DataGridView1.Rows(gridIndex).HeaderCell.Value = ii.ToString
                            DataGridView1.Rows(gridIndex).Cells(0).Value = zgrzewy(ii).nr_zgrzewu
                            DataGridView1.Rows(gridIndex).Cells(1).Value = zgrzewy(ii).operator_m
                            DataGridView1.Rows(gridIndex).Cells(2).Value = zgrzewy(ii).budowa
                            DataGridView1.Rows(gridIndex).Cells(3).Value = zgrzewy(ii).tryb_pracy
                            ' data_czas is split by position: characters 1–8 as the date and 10–14
                            ' as the time. A value in the pattern "dd.mm.yy hh:mm" gives
                            ' "dd.mm.yy" and "hh:mm".
                            DataGridView1.Rows(gridIndex).Cells(4).Value = Mid(zgrzewy(ii).data_czas, 1, 8)
                            DataGridView1.Rows(gridIndex).Cells(5).Value = Mid(zgrzewy(ii).data_czas, 10, 5)
                            DataGridView1.Rows(gridIndex).Cells(6).Value = zgrzewy(ii).producent_kszt
                            DataGridView1.Rows(gridIndex).Cells(7).Value = zgrzewy(ii).typ_kszt
                            DataGridView1.Rows(gridIndex).Cells(8).Value = zgrzewy(ii).srednica
                            DataGridView1.Rows(gridIndex).Cells(9).Value = zgrzewy(ii).rezystancja
                            DataGridView1.Rows(gridIndex).Cells(10).Value = zgrzewy(ii).napiecie
                            DataGridView1.Rows(gridIndex).Cells(11).Value = zgrzewy(ii).temp_otoczenia
                            DataGridView1.Rows(gridIndex).Cells(12).Value = zgrzewy(ii).czas
                            DataGridView1.Rows(gridIndex).Cells(13).Value = zgrzewy(ii).blad
                            DataGridView1.Rows(gridIndex).Cells(14).Value = zgrzewy(ii).kod_kszt
                            DataGridView1.Rows(gridIndex).Cells(15).Value = zgrzewy(ii).liczba_odczytow
                            ' EOPe has no value for the last column, so it gets "-". EOPe shows
                            ' blad in column 13 and EOPx in column 16.
                            DataGridView1.Rows(gridIndex).Cells(16).Value = "-"
                            gridIndex = gridIndex + 1
                        End If 'filtr
                    End If
                Case _EOPX
                    If pokaz_zakres And pokaz_data Then
                        If pokaz_operator And (pokaz_budowa) And (pokaz_wynik) Then
                            DataGridView1.Rows.Add()
                            DataGridView1.Rows(gridIndex).HeaderCell.Value = ii.ToString
                            DataGridView1.Rows(gridIndex).Cells(0).Value = zgrzewy(ii).nr_zgrzewu
                            DataGridView1.Rows(gridIndex).Cells(1).Value = zgrzewy(ii).operator_m
                            DataGridView1.Rows(gridIndex).Cells(2).Value = zgrzewy(ii).budowa
                            DataGridView1.Rows(gridIndex).Cells(3).Value = zgrzewy(ii).nr_dok
                            ' The date is rebuilt as year-month-day from the three parts
                            ' Czytaj_linie stored, so empty parts leave bare dashes.
                            DataGridView1.Rows(gridIndex).Cells(4).Value = zgrzewy(ii).rok + "-" + zgrzewy(ii).miesiac + "-" + zgrzewy(ii).dzien
                            DataGridView1.Rows(gridIndex).Cells(5).Value = zgrzewy(ii).godzina + ":" + zgrzewy(ii).minuta
                            DataGridView1.Rows(gridIndex).Cells(6).Value = zgrzewy(ii).material
                            DataGridView1.Rows(gridIndex).Cells(7).Value = zgrzewy(ii).srednica
                            DataGridView1.Rows(gridIndex).Cells(8).Value = zgrzewy(ii).rez_zm
                            DataGridView1.Rows(gridIndex).Cells(9).Value = zgrzewy(ii).rez_kor
                            DataGridView1.Rows(gridIndex).Cells(10).Value = zgrzewy(ii).prad
                            DataGridView1.Rows(gridIndex).Cells(11).Value = zgrzewy(ii).napiecie
                            DataGridView1.Rows(gridIndex).Cells(12).Value = zgrzewy(ii).temp_otoczenia
                            DataGridView1.Rows(gridIndex).Cells(13).Value = zgrzewy(ii).czas
                            DataGridView1.Rows(gridIndex).Cells(14).Value = zgrzewy(ii).czas_fazy
                            DataGridView1.Rows(gridIndex).Cells(15).Value = zgrzewy(ii).czas1 + "/" + zgrzewy(ii).czas2
                            DataGridView1.Rows(gridIndex).Cells(16).Value = zgrzewy(ii).blad
                            gridIndex = gridIndex + 1
                        End If 'filtr
                    End If
                ' Any other machine kind adds no rows.
                Case Else
                    rodzaj_maszyny = _NIEZNANA

            End Select
        Next
    End Sub

    ''' <summary>
    ''' Splits one tab-separated record line into Pola and stores its fields in
    ''' zgrzewy(numer_linii), using the layout chosen by rodzaj_maszyny, Stary_program and
    ''' Nowy_program1116, so Read_info_line must have run first. Pola, liczba_pol, pocz_pomiary, T0
    ''' and the resistance and temperature fields are left holding this line's values.
    ''' </summary>
    Public Sub Czytaj_linie(ByVal numer_linii As Integer, ByVal linia As String)
        Dim i As Integer
        Dim n As Integer
        Dim p As Char
        Pola = Split(linia, vbTab, 1000)
        ' n is one less than the field count, and each "If n > k" below reads Pola(k) only when
        ' another field follows, so the last field is never read as a named value. Example: a
        ' 13-field EOPe line (n = 12) fills up to czas (Pola(11)) and leaves blad as it was.
        n = (Pola.GetUpperBound(0))
        liczba_pol = n
        zgrzewy(numer_linii).liczba_odczytow = n    ' liczba odczytów rezystancji
        pocz_pomiary = 0                ' ustalona pozycja pomiarów rezystancji
        ' A field starting with Chr(30) marks where the readings begin: pocz_pomiary becomes the
        ' index after it, and if several fields carry the mark, the last one wins.
        For i = 0 To n
            p = Mid(Pola(i), 1, 1)
            If p = Chr(30) Then
                pocz_pomiary = i + 1
            End If
        Next i
        Select Case rodzaj_maszyny
            Case _EOPE
                zgrzewy(numer_linii).liczba_odczytow = n
                If n > 0 Then
                    Try
                        ' Val reads the leading number of the field, so "12abc" gives 12. A
                        ' failure falls back to 1.
                        zgrzewy(numer_linii).nr_zgrzewu = Val(Pola(0))
                    Catch ex As Exception
                        zgrzewy(numer_linii).nr_zgrzewu = 1
                    End Try
                End If
                If n > 1 Then zgrzewy(numer_linii).operator_m = Pola(1)
                If n > 2 Then zgrzewy(numer_linii).budowa = Pola(2)
                If n > 3 Then zgrzewy(numer_linii).tryb_pracy = Pola(3)
                If n > 4 Then zgrzewy(numer_linii).data_czas = Pola(4)
                If n > 5 Then zgrzewy(numer_linii).producent_kszt = Pola(5)
                If n > 6 Then zgrzewy(numer_linii).typ_kszt = Pola(6)
                If n > 7 Then zgrzewy(numer_linii).srednica = Pola(7)
                If n > 8 Then zgrzewy(numer_linii).rezystancja = Pola(8)
                If n > 9 Then zgrzewy(numer_linii).napiecie = Pola(9)
                If n > 10 Then zgrzewy(numer_linii).temp_otoczenia = Pola(10)
                If n > 11 Then zgrzewy(numer_linii).czas = Pola(11)
                If n > 12 Then
                    ' The code "34" is stored as "O.K.", the value Fillgrid_eop's result filter
                    ' tests for. Any other code is kept as received.
                    If Pola(12) = "34" Then zgrzewy(numer_linii).blad = "O.K." Else zgrzewy(numer_linii).blad = Pola(12)
                End If
                If n > 13 Then zgrzewy(numer_linii).kod_kszt = Pola(13)
                ' Older EOPe lines skip the time, position and extra fields. Their readings are
                ' taken to start at index 14, even when a Chr(30) mark was found.
                If Not Stary_program Then
                    If n > 14 Then zgrzewy(numer_linii).czas1 = Pola(14)
                    If n > 15 Then zgrzewy(numer_linii).czas2 = Pola(15)
                    If n > 16 Then zgrzewy(numer_linii).szerokosc_geo = Pola(16)
                    If n > 17 Then zgrzewy(numer_linii).kierunek_s = Pola(17)
                    If n > 18 Then zgrzewy(numer_linii).dlugosc_geo = Pola(18)
                    If n > 19 Then zgrzewy(numer_linii).kierunek_d = Pola(19)
                    ' In the newer layout, twr, mnoznik and dodatkowy_pomiar come from fields 20,
                    ' 21 and 23, and field 22 is not read. Versions up to 1.1115 get the fixed
                    ' values "500", "1" and "0".
                    If Nowy_program1116 = True Then
                        If n > 20 Then zgrzewy(numer_linii).twr = Pola(20)
                        If n > 21 Then zgrzewy(numer_linii).mnoznik = Pola(21)
                        If n > 23 Then zgrzewy(numer_linii).dodatkowy_pomiar = Pola(23)
                    Else
                        zgrzewy(numer_linii).twr = "500"
                        zgrzewy(numer_linii).mnoznik = "1"
                        zgrzewy(numer_linii).dodatkowy_pomiar = "0"
                    End If
                    ' Day, month and year are cut from data_czas at characters 1–2, 4–5 and 7–8,
                    ' the same layout that Fillgrid_eop splits for display.
                    zgrzewy(numer_linii).dzien = Mid(zgrzewy(numer_linii).data_czas, 1, 2)
                    zgrzewy(numer_linii).miesiac = Mid(zgrzewy(numer_linii).data_czas, 4, 2)
                    zgrzewy(numer_linii).rok = Mid(zgrzewy(numer_linii).data_czas, 7, 2)
                Else
                    pocz_pomiary = 14
                End If
                ' Without a mark, readings start after the fixed fields: index 24 for the newest
                ' layout and 20 otherwise.
                If pocz_pomiary = 0 Then
                    If Nowy_program1116 = True Then
                        pocz_pomiary = 24
                    Else
                        pocz_pomiary = 20
                    End If
                End If

                Try
                    ' EOPe has one resistance field, which becomes R0, and T0 is fixed at 20. On a
                    ' parse failure R0 becomes 1 and temperatura_otoczenia is set to 20; a
                    ' successful parse leaves it as it was.
                    rezystancja_zmierzona = Single.Parse(zgrzewy(numer_linii).rezystancja, enUS.NumberFormat)
                Catch ex As Exception
                    rezystancja_zmierzona = 1
                    temperatura_otoczenia = 20
                End Try
                zgrzewy(numer_linii).R0 = rezystancja_zmierzona
                T0 = 20
            ' EOPx fields are shifted by the separate date and time parts, which occupy fields 4
            ' to 8. blad moves to field 18, and the older layout starts readings at 19.
            Case _EOPX ' EOPx, EOPP
                If n > 0 Then
                    Try
                        zgrzewy(numer_linii).nr_zgrzewu = Val(Pola(0))
                    Catch ex As Exception
                        zgrzewy(numer_linii).nr_zgrzewu = 1
                    End Try
                End If
                If n > 1 Then zgrzewy(numer_linii).operator_m = Pola(1)
                If n > 2 Then zgrzewy(numer_linii).budowa = Pola(2)
                If n > 3 Then zgrzewy(numer_linii).nr_dok = Pola(3)
                If n > 4 Then zgrzewy(numer_linii).dzien = Pola(4)
                If n > 5 Then zgrzewy(numer_linii).miesiac = Pola(5)
                If n > 6 Then zgrzewy(numer_linii).rok = Pola(6)
                If n > 7 Then zgrzewy(numer_linii).godzina = Pola(7)
                If n > 8 Then zgrzewy(numer_linii).minuta = Pola(8)
                If n > 9 Then zgrzewy(numer_linii).material = Pola(9)
                If n > 10 Then zgrzewy(numer_linii).srednica = Pola(10)
                If n > 11 Then zgrzewy(numer_linii).rez_zm = Pola(11)
                If n > 12 Then zgrzewy(numer_linii).rez_kor = Pola(12)
                If n > 13 Then zgrzewy(numer_linii).prad = Pola(13)
                If n > 14 Then zgrzewy(numer_linii).napiecie = Pola(14)
                If n > 15 Then zgrzewy(numer_linii).temp_otoczenia = Pola(15)
                If n > 16 Then zgrzewy(numer_linii).czas = Pola(16)
                If n > 17 Then zgrzewy(numer_linii).czas_fazy = Pola(17)
                If n > 18 Then
                    If Pola(18) = "34" Then zgrzewy(numer_linii).blad = "O.K." Else zgrzewy(numer_linii).blad = Pola(18)
                End If
                If Not Stary_program Then
                    If n > 19 Then zgrzewy(numer_linii).czas1 = Pola(19)
                    If n > 20 Then zgrzewy(numer_linii).czas2 = Pola(20)
                    If n > 21 Then zgrzewy(numer_linii).szerokosc_geo = Pola(21)
                    If n > 22 Then zgrzewy(numer_linii).kierunek_s = Pola(22)
                    If n > 23 Then zgrzewy(numer_linii).dlugosc_geo = Pola(23)
                    If n > 24 Then zgrzewy(numer_linii).kierunek_d = Pola(24)
                    If Nowy_program1116 = True Then
                        If n > 25 Then
                            zgrzewy(numer_linii).twr = Pola(25)
                            Try
                                ' twr is divided by 100000, so "500" gives alfa 0.005, and a twr
                                ' that does not parse gives 0.0055. alfa changes only here, for
                                ' new-layout EOPx lines with at least 27 fields.
                                alfa = Single.Parse(zgrzewy(numer_linii).twr, enUS.NumberFormat) / 100000
                            Catch ex As Exception
                                alfa = 0.0055
                            End Try
                        End If
                        If n > 26 Then zgrzewy(numer_linii).mnoznik = Pola(26)
                        If n > 28 Then zgrzewy(numer_linii).dodatkowy_pomiar = Pola(28)
                    Else
                        zgrzewy(numer_linii).twr = "500"
                        zgrzewy(numer_linii).mnoznik = "1"
                        zgrzewy(numer_linii).dodatkowy_pomiar = "0"
                    End If
                Else
                    pocz_pomiary = 19
                End If
                ' Without a mark, readings start at 29 for the newest layout and 25 otherwise.
                If pocz_pomiary = 0 Then
                    If Nowy_program1116 = True Then
                        pocz_pomiary = 29
                    Else
                        pocz_pomiary = 25
                    End If
                End If
                ' All three values must parse, or all three take the fallbacks 1, 10 and 20.
                Try
                    rezystancja_zmierzona = Single.Parse(zgrzewy(numer_linii).rez_zm, enUS.NumberFormat)
                    rezystancja_skorygowana = Single.Parse(zgrzewy(numer_linii).rez_kor, enUS.NumberFormat)
                    temperatura_otoczenia = Single.Parse(zgrzewy(numer_linii).temp_otoczenia, enUS.NumberFormat)
                Catch ex As Exception
                    rezystancja_zmierzona = 1
                    rezystancja_skorygowana = 10
                    temperatura_otoczenia = 20
                End Try
                zgrzewy(numer_linii).R0 = rezystancja_skorygowana
                ' The ambient temperature becomes T0 only when the corrected resistance equals the
                ' measured one. Example: rez_zm "2.50", rez_kor "2.50" and temperature "12.0" give
                ' R0 2.5 and T0 12. rez_kor "2.40" gives R0 2.4 and T0 20, as does any parse
                ' failure, since the fallbacks 1 and 10 differ.
                If rezystancja_zmierzona = rezystancja_skorygowana Then
                    T0 = temperatura_otoczenia
                Else
                    T0 = 20
                End If
            Case Else
                rodzaj_maszyny = _NIEZNANA

        End Select
    End Sub

    ''' <summary>
    ''' Converts szerokosc_geo and dlugosc_geo from degrees, minutes and ten-thousandths of a minute
    ''' into decimal degrees in lat_geo_google and lng_geo_google. Both strings are cut at fixed
    ''' positions. kierunek_s and kierunek_d are not applied, so the sign comes only from what Val
    ''' reads.
    ''' </summary>
    Public Sub Wspolrzedne_google(ByVal numer_linii As Integer)
        Dim bufor As String, deg As Integer, min As Integer, sec1 As Double
        Try
            bufor = Mid(zgrzewy(numer_linii).szerokosc_geo, 1, 2)
            deg = Val(bufor)
            bufor = Mid(zgrzewy(numer_linii).szerokosc_geo, 3, 2)
            min = Val(bufor)
            bufor = Mid(zgrzewy(numer_linii).szerokosc_geo, 6, 4)
            sec1 = Val(bufor)
            ' The four digits are ten-thousandths of a minute, turned here into seconds. Example:
            ' degrees 10, minutes 30 and digits 5000 give sec1 = 5000 × 60 / 10000 = 30, and 10 +
            ' 30/60 + 30/3600 = 10.508333.
            sec1 = sec1 * 60 / 10000
            zgrzewy(numer_linii).lat_geo_google = deg + (min / 60) + (sec1 / 3600)
            ' The longitude is read one character further on: degrees at 2–3, minutes at 4–5 and
            ' the fraction at 7–10.
            bufor = Mid(zgrzewy(numer_linii).dlugosc_geo, 2, 2)
            deg = Val(bufor)
            bufor = Mid(zgrzewy(numer_linii).dlugosc_geo, 4, 2)
            min = Val(bufor)
            bufor = Mid(zgrzewy(numer_linii).dlugosc_geo, 7, 4)
            sec1 = Val(bufor)
            sec1 = sec1 * 60 / 10000
            zgrzewy(numer_linii).lng_geo_google = deg + (min / 60) + (sec1 / 3600)
        Catch ex As Exception
            zgrzewy(numer_linii).lat_geo_google = 0
            zgrzewy(numer_linii).lng_geo_google = 0
        End Try
        ' A zero result, from empty fields or a failed conversion, is replaced by fixed default
        ' coordinates, one axis at a time, so neither value is left at zero.
        If zgrzewy(numer_linii).lat_geo_google = 0 Then
            zgrzewy(numer_linii).lat_geo_google = 50.733196
        End If
        If zgrzewy(numer_linii).lng_geo_google = 0 Then
            zgrzewy(numer_linii).lng_geo_google = 16.644795
        End If
    End Sub
End Class
