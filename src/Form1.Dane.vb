' Turns a welding-machine readout into per-weld records and shows them as a grid, a chart and a
' map, and also loads and saves that readout. Czytaj_plik_z_dysku fills TextBox1 from a file and
' calls Przetworz_tekst. Przetworz_tekst calls Dane_eop for a known machine type, which splits the
' text into lines and fills zgrzewy with U, I, R and T readings, the filter combos and the date
' range. WykresFast then draws the current weld. Zapisz_plik_na_dysku writes TextBox1 back with
' the inverse of the byte shift used on load, so a saved file loads back to the same text.
Imports System.Drawing.Printing
Imports System.Text
Imports System.IO
Imports System.Globalization
Imports System.Windows.Forms
Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Parses TextBox1 line by line into zgrzewy(1..liczba_linii) and resets the shared maxima,
    ''' combos, date pickers and weld-number filters to cover everything just read.
    ''' </summary>
    Sub Dane_eop()
        Dim krok_odczytu As Integer = 2
        Dim dodatkowy_pomiar As Integer = Nothing
        Dim tmp_num As Integer = -1
        Dim tmp_num2 As Integer = -1
        Dim tmp_napiecie As Single
        Dim tmp_prad As Single
        Dim tmp_temp As Single
        Dim iWiersze As Integer

        Dim mnoznik1 As Integer = Nothing


        Dim tmp_dzien As Integer
        Dim tmp_msc As Integer

        ' The bounds start reversed, so the first weld's date replaces both of them.
        data_tmp_do = DateSerial(2000, 1, 1)
        data_tmp_od = DateSerial(2100, 1, 1)

        Wczytane_dane = True

        ReDim zgrzewy(1).U(1000)
        ReDim zgrzewy(1).I(1000)
        ReDim zgrzewy(1).R(1000)
        ReDim zgrzewy(1).T(1000)
        ReDim zgrzewy(1).T1(1000)

        Dim i As Integer
        Dim tmp_style As Globalization.NumberStyles

        Dim tmp_numm As Integer
        Dim tmp_rok2 As Integer
        Dim j As Integer = 1

        maxI = 0
        maxR = 0
        maxT = 0
        maxU = 0

        budowa_combo1.Items.Clear()
        operator_combo1.Items.Clear()

        budowa_combo1.Items.Add(aktulne_napisy.filtr_wszystko)
        operator_combo1.Items.Add(aktulne_napisy.filtr_wszystko)

        ' The limit of 1000 caps the split at 1000 pieces, and the last piece keeps any remaining
        ' text.
        Dim oddzieleni() As String = Split(TextBox1.Text, vbCrLf, 1000)

        liczba_linii = oddzieleni.GetUpperBound(0) - 1

        ' A last line under 3 characters is treated as trailing junk and dropped from the count.
        If Len(oddzieleni(liczba_linii)) < 3 Then
            liczba_linii = liczba_linii - 1
        End If

        ' Index 0 of the split text is never passed to Czytaj_linie here.
        For j = 1 To liczba_linii


            ' The code after this call reads liczba_pol and Pola, so it depends on the values this
            ' call leaves for the current line.
            Czytaj_linie(j, oddzieleni(j))

            ' i moves to j only when the line has more than 3 fields. A shorter line is skipped,
            ' so the steps below never run again on the previous weld and erase its readings.
            If liczba_pol > 3 Then
                i = j
            Else
                Continue For
            End If

            Wspolrzedne_google(i)

            ' If reading these fields throws, the weld falls back to no extra measurement,
            ' multiplier 1 and 500.
            Try
                dodatkowy_pomiar = zgrzewy(i).dodatkowy_pomiar
                mnoznik1 = zgrzewy(i).mnoznik
                tmp_numm = zgrzewy(i).twr

            Catch ex As Exception
                dodatkowy_pomiar = 0
                mnoznik1 = 1
                tmp_numm = 500
            End Try


            ' If reading the date parts throws, the weld is dated 1 January 2000.
            Try
                tmp_dzien = zgrzewy(i).dzien
                tmp_msc = zgrzewy(i).miesiac
                tmp_rok2 = zgrzewy(i).rok
            Catch ex As Exception
                tmp_dzien = 1
                tmp_msc = 1
                tmp_rok2 = 2000
            End Try

            ' DateSerial rolls over out-of-range parts, so month 13 becomes January of the next
            ' year and does not throw.
            zgrzewy(i).data_zgrzewu = DateSerial(tmp_rok2, tmp_msc, tmp_dzien)

            If zgrzewy(i).data_zgrzewu > data_tmp_do Then data_tmp_do = zgrzewy(i).data_zgrzewu
            If zgrzewy(i).data_zgrzewu < data_tmp_od Then data_tmp_od = zgrzewy(i).data_zgrzewu

            ' Each step reads at least two fields, so liczba_pol slots always hold every reading.
            ' ReDim without Preserve also wipes any earlier values for this index.
            ReDim zgrzewy(i).U(liczba_pol)
            ReDim zgrzewy(i).I(liczba_pol)
            ReDim zgrzewy(i).R(liczba_pol)
            ReDim zgrzewy(i).T(liczba_pol)
            ReDim zgrzewy(i).T1(liczba_pol)

            tmp_style = Globalization.NumberStyles.Number

            ' FindStringExact returns -1 when the text is absent, so each site and operator enters
            ' its combo once, after the "all" entry.
            tmp_num = budowa_combo1.FindStringExact(zgrzewy(i).budowa)

            If tmp_num = -1 Then
                budowa_combo1.Items.Add(zgrzewy(i).budowa)
            Else
                tmp_num = -1
            End If

            tmp_num2 = operator_combo1.FindStringExact(zgrzewy(i).operator_m)

            If tmp_num2 = -1 Then
                operator_combo1.Items.Add(zgrzewy(i).operator_m)
            Else
                tmp_num2 = -1
            End If

            If dodatkowy_pomiar = 1 Then
                krok_odczytu = 3
            Else
                krok_odczytu = 2
            End If

            ' Readings are stored from index 1, and index 0 stays zero for the look-backs below.
            iWiersze = 1

            ' For example, with pocz_pomiary 10, liczba_pol 20 and step 2, fields 10,12,…,18 give
            ' 5 readings.
            For tmp_num = pocz_pomiary To liczba_pol - krok_odczytu Step krok_odczytu

                Try
                    ' The number format held in enUS fixes the decimal separator whatever the
                    ' system culture. An unparsable pair becomes U=1, I=1 instead of stopping the
                    ' load.
                    tmp_napiecie = Single.Parse(Pola(tmp_num), enUS.NumberFormat)
                    tmp_prad = Single.Parse(Pola(tmp_num + 1), enUS.NumberFormat)
                Catch ex As Exception
                    tmp_napiecie = 1
                    tmp_prad = 1
                End Try

                If dodatkowy_pomiar = 1 Then
                    Try
                        tmp_temp = Single.Parse(Pola(tmp_num + 2), enUS.NumberFormat)
                    Catch ex As Exception
                        tmp_temp = 0
                    End Try

                    zgrzewy(i).T1(iWiersze) = tmp_temp
                End If

                ' A zero voltage with a positive current field stores that field straight into R.
                ' With a non-positive field the row counter steps back, so the next reading takes
                ' this slot.
                If tmp_napiecie = 0 Then

                    zgrzewy(i).U(iWiersze) = 0

                    If tmp_prad > 0 Then
                        zgrzewy(i).R(iWiersze) = tmp_prad
                    Else
                        iWiersze = iWiersze - 1
                    End If

                Else
                    zgrzewy(i).U(iWiersze) = tmp_napiecie
                    zgrzewy(i).I(iWiersze) = tmp_prad

                    Try
                        If tmp_prad > 0 Then
                            ' R is in milliohms. For example, U=2 V and I=400 A give 2/400*1000 =
                            ' 5.
                            zgrzewy(i).R(iWiersze) = tmp_napiecie / tmp_prad * 1000
                        Else
                            ' A non-positive current repeats the previous resistance. For the
                            ' first row this is R(0), which is 0.
                            zgrzewy(i).R(iWiersze) = zgrzewy(i).R(iWiersze - 1)
                        End If


                    Catch ex As Exception
                        ' The Catch covers a look-back to index -1 when the counter has stepped
                        ' back to 0.
                        zgrzewy(i).R(iWiersze) = 1
                    End Try

                End If

                ' Only in mode 10 does the first row's resistance become the weld's reference R0.
                ' Otherwise R0 keeps whatever the record already holds.
                If rezystancja_skorygowana = 10 Then
                    If iWiersze = 1 Then
                        zgrzewy(i).R0 = zgrzewy(i).R(iWiersze)
                    End If
                End If

                ' With no reference resistance the temperature is left at 0 and is not computed.
                If zgrzewy(i).R0 = 0 Then
                    zgrzewy(i).T(iWiersze) = 0
                Else
                    If zgrzewy(i).R(iWiersze) > 0 Then
                        ' Linear resistance-temperature model. For example, R=5.5, R0=5,
                        ' alfa=0.004 and T0=20 give 0.5/0.02+20 = 45.
                        zgrzewy(i).T(iWiersze) = ((zgrzewy(i).R(iWiersze) - zgrzewy(i).R0) / (zgrzewy(i).R0 * alfa)) + T0
                    Else
                        If iWiersze > 0 Then
                            zgrzewy(i).T(iWiersze) = zgrzewy(i).T(iWiersze - 1)
                        Else
                            zgrzewy(i).T(iWiersze) = 0
                        End If
                    End If

                End If

                ' The maxima span all welds in the text, not only the current one.
                If zgrzewy(i).U(iWiersze) > maxU Then maxU = zgrzewy(i).U(iWiersze)
                If zgrzewy(i).I(iWiersze) > maxI Then maxI = zgrzewy(i).I(iWiersze)
                If zgrzewy(i).R(iWiersze) > maxR Then maxR = zgrzewy(i).R(iWiersze)
                If zgrzewy(i).T(iWiersze) > maxT Then maxT = zgrzewy(i).T(iWiersze)

                iWiersze = iWiersze + 1
            Next

            ' The count ends one past the last stored row, so 5 readings give 6. WykresFast and
            ' WykresLinia loop to count-2 from 0 and read indices 1..5.
            zgrzewy(i).liczba_odczytow = iWiersze
        Next

        ' If no weld was parsed, the pickers receive the reversed start bounds, 2100 and 2000.
        DateTimePicker1.Value = data_tmp_od
        DateTimePicker2.Value = data_tmp_do
        biezacy_zgrzew = 1
        filtr_zgrzewy_od.Minimum = 1
        ' The weld-number filters span every line index, including lines that were skipped as too
        ' short.
        filtr_zgrzewy_od.Maximum = liczba_linii
        filtr_zgrzewy_od.Value = 1
        filtr_zgrzewy_do.Maximum = liczba_linii
        filtr_zgrzewy_do.Minimum = 1
        filtr_zgrzewy_do.Value = liczba_linii
        ' Item 0 is the "all" entry, so both filters start unrestricted.
        budowa_combo1.Text = budowa_combo1.Items(0)
        operator_combo1.Text = operator_combo1.Items(0)

    End Sub
    ''' <summary>
    ''' Asks for a file, rebuilds the text from it and hands it to Przetworz_tekst. The dialog's
    ''' filter index picks the format: index 1 is the shifted byte format, and indexes 2 to 4 are
    ''' read as plain lines.
    ''' </summary>
    Sub Czytaj_plik_z_dysku()
        Dim byteread As String
        Dim tekst_plikulinia As String
        Dim plikcalosctekst As String
        Dim tmpznak As String
        Dim odczytanyznak As Byte
        Dim licznik As Integer
        Dim kodowanie As Boolean
        Dim Nazwapliku As String
        Dim licznikpetli As Integer
        Dim otwieraczplik As New OpenFileDialog
        Dim nazwa_pliku_pelna As String


        licznikpetli = 0
        tekst_plikulinia = ""
        plikcalosctekst = ""
        byteread = ""
        tmpznak = ""
        odczytanyznak = 0
        licznik = 0
        ' This is read before the dialog is shown; the chosen path comes later from
        ' nazwa_pliku_pelna.
        Nazwapliku = otwieraczplik.FileName
        nazwa_pliku_pelna = ""
        kodowanie = False

        With otwieraczplik
            .Filter = aktulne_napisy.fileopen
            .FilterIndex = 1
            .RestoreDirectory = True
            .Title = aktulne_napisy.otworzplik
        End With

        TabControl1.SelectTab(0)


        Try
            If otwieraczplik.ShowDialog() = Windows.Forms.DialogResult.OK Then
                nazwa_pliku_pelna = otwieraczplik.FileName
            Else
                Exit Sub
            End If


            Select Case otwieraczplik.FilterIndex
                Case 1
                    Using czytanie As New IO.BinaryReader(System.IO.File.Open(nazwa_pliku_pelna, System.IO.FileMode.Open))

                        TextBox1.Text = ""

                        ' The loop reads before checking the end, so an empty file throws on the first
                        ' ReadByte and ends in the Catch below, with the file closed by Using.
                        Do
                            byteread = czytanie.ReadByte()

                            Select Case byteread

                                ' Byte 3 marks the end of a line and byte 4 is skipped, mirroring
                                ' how Zapisz_plik_na_dysku writes CR and LF.
                                Case 3
                                    tekst_plikulinia = tekst_plikulinia + vbCrLf
                                    plikcalosctekst = plikcalosctekst + tekst_plikulinia
                                    tekst_plikulinia = ""
                                Case 4
                                Case Else
                                    ' Other bytes are shifted down by 2 and 3 in turn. The toggle
                                    ' runs across line ends, matching the +2/+3 order the save
                                    ' routine uses.
                                    If kodowanie = True Then
                                        tekst_plikulinia = tekst_plikulinia & Chr(CDbl(byteread) - 3)
                                        kodowanie = False
                                    Else
                                        tekst_plikulinia = tekst_plikulinia & Chr(CDbl(byteread) - 2)
                                        kodowanie = True
                                    End If
                            End Select

                        Loop Until czytanie.BaseStream.Length = czytanie.BaseStream.Position
                    End Using
                    Tekst_Do_TextBoxa(plikcalosctekst)

                ' Plain-text formats get each line rejoined with CrLf. An empty file still yields
                ' one CrLf, because ReadLine runs before the end check.
                Case 2, 3, 4
                    Dim czytaj1 As StreamReader
                    czytaj1 = New StreamReader(nazwa_pliku_pelna)
                    TextBox1.Text = ""
                    Do
                        tekst_plikulinia = czytaj1.ReadLine
                        tekst_plikulinia = tekst_plikulinia & vbCrLf
                        plikcalosctekst = plikcalosctekst + tekst_plikulinia
                        tekst_plikulinia = ""
                    Loop Until czytaj1.EndOfStream
                    czytaj1.Dispose()
                    Tekst_Do_TextBoxa(plikcalosctekst)

            End Select


            ' Runs inside the Try, so a failure while parsing also ends in the error box below.
            Przetworz_tekst()

        Catch

            ' The caption shows liczba_linii as it stands, which may still hold the count from a
            ' previous load.
            MessageBox.Show(aktulne_napisy.plikerror, Str(liczba_linii))

        End Try
    End Sub
    ''' <summary>
    ''' Takes the readout text in TextBox1, from a file or from the machine, into the grid, the
    ''' chart and the map, and enables the weld tools when the machine type is known.
    ''' </summary>
    Sub Przetworz_tekst()
        Read_info_line()

        ' An unknown machine type skips weld parsing, and the weld tools are disabled further down.
        If rodzaj_maszyny <> _NIEZNANA Then
            Dane_eop()
        Else
            DataGridView1.Rows.Clear()
        End If

        If Wczytane_dane = True Then

            DataGridView1.Rows.Clear()
            ' The grid gets the operator filter and weld-number range that Dane_eop has just
            ' reset.
            Fillgrid_eop(operator_combo1.Text, filtr_zgrzewy_od.Value, filtr_zgrzewy_do.Value)
            If gridIndex > 0 Then
                DataGridView1.ClearSelection()
                DataGridView1.Rows(0).Selected = True
            End If
        End If


        If Stary_program = False Then
            ' The map is drawn only when the data has GPS, the network is up and internet_ping is
            ' set. It centres on the current weld, which Dane_eop sets to 1.
            If dane_plikowe.gps = 1 And My.Computer.Network.IsAvailable = True And internet_ping = True Then

                InitialZoom = 16
                InitialLatitude = zgrzewy(biezacy_zgrzew).lat_geo_google
                InitialLongitude = zgrzewy(biezacy_zgrzew).lng_geo_google
                InitialMapType = GoogleMapType.Satellite

                ' Initialize and AddMarker are script functions of the page loaded in WebBrowser2.
                ' The arguments are passed in the order those functions take them.
                WebBrowser2.Document.InvokeScript("Initialize", New Object() {InitialZoom, InitialLatitude, InitialLongitude, CInt(InitialMapType)})

                WebBrowser2.Document.InvokeScript("AddMarker", New Object() {"1", InitialLatitude, InitialLongitude})

                ToolStripButton6.Enabled = True

            End If
        End If

        ' Runs for unknown machine types too, drawing whatever zgrzewy holds at biezacy_zgrzew.
        WykresFast(biezacy_zgrzew)

        If rodzaj_maszyny <> _NIEZNANA Then

            ToolStripButton2.Enabled = True
            ToolStripButton5.Enabled = True
            ToolStripButton7.Enabled = True

            DrukujZgrzewMenuItem.Enabled = True
            ListaZgrzewowMenuItem.Enabled = True
            DrukujTekstMenuItem.Enabled = True
            ZapiszNaDysk_menu.Enabled = True

            ToolStripButton2.Enabled = True
            ToolStripButton5.Enabled = True
            ToolStripButton7.Enabled = True

            DateTimePicker1.Enabled = True
            DateTimePicker2.Enabled = True
            operator_combo1.Enabled = True
            budowa_combo1.Enabled = True
            filtr_zgrzewy_od.Enabled = True
            filtr_zgrzewy_do.Enabled = True
            Button3.Enabled = True
            RadioButton1.Enabled = True
            RadioButton2.Enabled = True
            RadioButton3.Enabled = True

            TabControl1.SelectTab(1)
        Else

            DrukujZgrzewMenuItem.Enabled = False
            ListaZgrzewowMenuItem.Enabled = False
            DrukujTekstMenuItem.Enabled = False
            ZapiszNaDysk_menu.Enabled = False

            ToolStripButton2.Enabled = False
            ToolStripButton5.Enabled = False
            ToolStripButton6.Enabled = False
            ToolStripButton7.Enabled = False

            DateTimePicker1.Enabled = False
            DateTimePicker2.Enabled = False
            operator_combo1.Enabled = False
            budowa_combo1.Enabled = False
            filtr_zgrzewy_od.Enabled = False
            filtr_zgrzewy_do.Enabled = False
            Button3.Enabled = False
            RadioButton1.Enabled = False
            RadioButton2.Enabled = False
            RadioButton3.Enabled = False

            TabControl1.SelectTab(0)
            TabControl1.TabPages(1).Enabled = False
            TabPage3.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Saves TextBox1. Filter index 1 writes the shifted byte format that Czytaj_plik_z_dysku
    ''' reads, and any other index writes plain lines.
    ''' </summary>
    Private Sub Zapisz_plik_na_dysku()
        ' odczytanyznak - przechowuje jeden znak z calosci_tekstu

        Dim calosc_tesktu As String
        Dim tekst_kodujacy As StringBuilder
        Dim odczytanyznak As Integer
        Dim licznik As Integer
        Dim kodowanie As Boolean
        Dim Zapisz As New SaveFileDialog
        Dim DrugiZapis As System.IO.StreamWriter
        Dim lines() As String
        Dim WynikOkno As DialogResult
        Dim NazwaPliku As String
        Dim plik As Integer
        Dim i As Integer

        tekst_kodujacy = New StringBuilder
        calosc_tesktu = TextBox1.Text

        kodowanie = False

        With Zapisz
            .Filter = aktulne_napisy.filesave
            .FilterIndex = 1
            .OverwritePrompt = True
            .Title = aktulne_napisy.zapiszplik
        End With
        WynikOkno = Zapisz.ShowDialog()

        If WynikOkno = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        Else
            NazwaPliku = Zapisz.FileName
        End If

        Select Case Zapisz.FilterIndex
            Case 1
                ' Mid and Asc are 1-based here, so the loop walks every character of the text.
                For licznik = 1 To Len(calosc_tesktu)

                    odczytanyznak = Asc(Mid(calosc_tesktu, licznik, 1))

                    Select Case odczytanyznak
                        ' CR and LF become the markers 3 and 4 without shifting, and do not flip
                        ' the toggle.
                        Case 13
                            tekst_kodujacy.Append(Chr(3))
                        Case 10
                            tekst_kodujacy.Append(Chr(4))
                        Case Else

                            ' Other characters are shifted up by 2 and 3 in turn, starting with
                            ' +2. For example, the text "AB" becomes the codes 67, 69.
                            If kodowanie = True Then
                                tekst_kodujacy.Append(Chr(odczytanyznak + 3))
                                kodowanie = False
                            Else
                                tekst_kodujacy.Append(Chr(odczytanyznak + 2))
                                kodowanie = True
                            End If

                    End Select

                Next licznik

                plik = FreeFile()


                ' Print writes the string without adding a line end, and FileClose with no
                ' arguments closes every file opened through FileOpen.
                FileOpen(plik, Zapisz.FileName, OpenMode.Output, OpenAccess.Default, OpenShare.Default)
                Print(plik, tekst_kodujacy.ToString)
                FileClose()
            Case Else
                DrugiZapis = New StreamWriter(Zapisz.FileName)
                ' Lines splits on line breaks, and WriteLine adds the writer's default line end
                ' after each line.
                lines = TextBox1.Lines
                For i = 0 To lines.GetUpperBound(0)
                    DrugiZapis.WriteLine(lines(i))
                Next

                DrugiZapis.Close()
        End Select

    End Sub
    ''' <summary>
    ''' Draws the stored readings of one weld as fast lines against time and shows each series by
    ''' its Wykres_* flag. T1 and its checkbox appear only for welds with the extra measurement.
    ''' </summary>
    Sub WykresFast(ByVal daneIndex As Integer)
        Dim dodatkowy_pomiar As Integer = 0
        Dim napiecie, prad, temperatura, opor, temperatura1 As Double
        Dim licznik As Integer
        Dim czas As Integer
        Dim tabczas(1000) As Integer

        ' The extra-measurement flag of the weld shown sets the time stride and the T1 series.
        dodatkowy_pomiar = zgrzewy(daneIndex).dodatkowy_pomiar

        ' The five series must already exist under these names, and old points are cleared so
        ' welds never overlay.
        Chart1.Series("U[V]").Points.Clear()
        Chart1.Series("I[A]").Points.Clear()
        Chart1.Series("R[mΩ]").Points.Clear()
        Chart1.Series("T[C]").Points.Clear()
        Chart1.Series("T1[C]").Points.Clear()


        For licznik = 1 To zgrzewy(daneIndex).liczba_odczytow - 3
            tabczas(licznik + 1) = (zgrzewy(daneIndex).T(licznik) + zgrzewy(daneIndex).T(licznik + 2)) / 2
        Next

        For licznik = 0 To zgrzewy(daneIndex).liczba_odczytow - 2

            ' Time advances by mnoznik times the fields per reading. For example, mnoznik 5 with
            ' pairs puts points at 10, 20, 30…
            If dodatkowy_pomiar = 1 Then
                czas = (licznik + 1) * zgrzewy(daneIndex).mnoznik * 3
            Else
                czas = (licznik + 1) * zgrzewy(daneIndex).mnoznik * 2
            End If

            ' Reading k is stored at index k+1, so licznik 0 draws the first row.
            napiecie = zgrzewy(daneIndex).U(licznik + 1)
            prad = zgrzewy(daneIndex).I(licznik + 1)
            opor = zgrzewy(daneIndex).R(licznik + 1)
            temperatura = zgrzewy(daneIndex).T(licznik + 1)
            temperatura1 = zgrzewy(daneIndex).T1(licznik + 1)

            Chart1.Series("U[V]").Points.AddXY(czas, napiecie)
            Chart1.Series("I[A]").Points.AddXY(czas, prad)
            Chart1.Series("R[mΩ]").Points.AddXY(czas, opor)
            Chart1.Series("T[C]").Points.AddXY(czas, temperatura)
            Chart1.Series("T1[C]").Points.AddXY(czas, temperatura1)
        Next

        Chart1.Series("U[V]").ChartType = SeriesChartType.FastLine
        Chart1.Series("I[A]").ChartType = SeriesChartType.FastLine
        Chart1.Series("R[mΩ]").ChartType = SeriesChartType.FastLine
        Chart1.Series("T[C]").ChartType = SeriesChartType.FastLine
        Chart1.Series("T1[C]").ChartType = SeriesChartType.FastLine

        If Wykres_U = True Then
            Chart1.Series("U[V]").Enabled = True
        Else
            Chart1.Series("U[V]").Enabled = False
        End If

        If Wykres_I = True Then
            Chart1.Series("I[A]").Enabled = True
        Else
            Chart1.Series("I[A]").Enabled = False
        End If

        If Wykres_R = True Then
            Chart1.Series("R[mΩ]").Enabled = True
        Else
            Chart1.Series("R[mΩ]").Enabled = False
        End If

        If Wykres_T = True Then
            Chart1.Series("T[C]").Enabled = True
        Else
            Chart1.Series("T[C]").Enabled = False
        End If

        If dodatkowy_pomiar = 1 Then

            If Wykres_T1 = True Then
                Chart1.Series("T1[C]").Enabled = True
            Else
                Chart1.Series("T1[C]").Enabled = False
            End If

            CheckBox5.Visible = True
        Else
            Chart1.Series("T1[C]").Enabled = False
            CheckBox5.Visible = False
        End If

    End Sub


    Sub WykresLinia(ByVal daneIndex As Integer)

        Dim napiecie, prad, opor As Double
        Dim licznik As Integer


        Chart1.Series("U").Points.Clear()
        Chart1.Series("I").Points.Clear()
        Chart1.Series("R").Points.Clear()


        For licznik = 0 To zgrzewy(daneIndex).liczba_odczytow - 2

            napiecie = zgrzewy(daneIndex).U(licznik + 1)
            prad = zgrzewy(daneIndex).I(licznik + 1)
            opor = zgrzewy(daneIndex).R(licznik + 1)

            Chart1.Series("U").Points.AddY(napiecie)
            Chart1.Series("U").Points.AddY(napiecie)
            Chart1.Series("I").Points.AddY(prad)
            Chart1.Series("I").Points.AddY(prad)
            Chart1.Series("R").Points.AddY(opor)
            Chart1.Series("R").Points.AddY(opor)

        Next

        Chart1.Series("U").ChartType = SeriesChartType.Line
        Chart1.Series("I").ChartType = SeriesChartType.Spline
        Chart1.Series("R").ChartType = SeriesChartType.FastLine

        Chart1.Series("U").IsValueShownAsLabel = False
        Chart1.Series("I").IsValueShownAsLabel = False

        Chart1.ChartAreas("ChartArea1").Area3DStyle.Enable3D = True


    End Sub


    ''' <summary>
    ''' Appends ten random points to Series1 (45 to 94) and Series2 (5 to 74) on each call.
    ''' Random.Next excludes its upper bound, and old points are not cleared.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim licz As Integer
        Dim RandomNumber As New Random()

        For licz = 0 To 9
            Chart1.Series("Series1").Points.AddY(RandomNumber.Next(45, 95))
            Chart1.Series("Series2").Points.AddY(RandomNumber.Next(5, 75))
        Next

        Chart1.Series("Series1").ChartType = SeriesChartType.Line
        Chart1.Series("Series2").ChartType = SeriesChartType.Spline

        Chart1.Series("Series1").IsValueShownAsLabel = True
        Chart1.Series("Series2").IsValueShownAsLabel = True


        Chart1.ChartAreas("ChartArea1").AxisX.IsMarginVisible = True

        Chart1.ChartAreas("ChartArea1").Area3DStyle.Enable3D = False


    End Sub

    ''' <summary>
    ''' Redraws the weld in biezacy_zgrzew with the current series flags.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        WykresFast(biezacy_zgrzew)

    End Sub


End Class
