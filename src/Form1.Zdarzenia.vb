Imports System.Threading
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub PrintDocument2_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument2.PrintPage


        Dim nagl_tab_H As Int32 = 40
        Dim nagl_tab_W As Int32 = 120

        Dim b As System.DateTime


        Dim gridCol As Integer
        Dim gridRow As Integer
        Dim Rectangle As Rectangle
        Dim Rectangle1 As Rectangle
        Dim Rectangle2 As Rectangle
        Dim Rectangle3 As Rectangle
        Dim rect As Rectangle
        Dim pageWidth As Int32

        Dim tekst_nagl As String
        Dim rowHeightFactor As Byte()

        Dim coord_x, coord_y As Integer


        ' The title sits at y 40. The date, machine and client lines follow at fixed y positions
        ' 70, 90 and 110, which nagl_tab_H is reassigned to below.
        Rectangle = New Rectangle(nagl_tab_W, nagl_tab_H, PrintDocument2.DefaultPageSettings.PrintableArea.Width, Label13.Height)

        nagl_tab_H = 70
        Rectangle1 = New Rectangle(nagl_tab_W, nagl_tab_H, PrintDocument2.DefaultPageSettings.PrintableArea.Width, Label1.Height)

        nagl_tab_H = 90
        Rectangle2 = New Rectangle(nagl_tab_W, nagl_tab_H, PrintDocument2.DefaultPageSettings.PrintableArea.Width, Label1.Height)

        nagl_tab_H = 110
        Rectangle3 = New Rectangle(nagl_tab_W, nagl_tab_H, PrintDocument2.DefaultPageSettings.PrintableArea.Width, Label1.Height)

        Dim format As New StringFormat()

        b = DateTime.Now
        ReDim rowHeightFactor(5000)

        format.Alignment = StringAlignment.Near
        format.LineAlignment = StringAlignment.Near

        e.Graphics.DrawString(aktulne_napisy.menu_lista_zgrzewow, Label13.Font, System.Drawing.Brushes.Black, Rectangle, format)
        e.Graphics.DrawString(aktulne_napisy.wydruk_dataw + b.ToString(), Label1.Font, System.Drawing.Brushes.Black, Rectangle1, format)
        ' The machine line joins the type, serial number and program version after their localized
        ' labels from aktulne_napisy.
        tekst_nagl = aktulne_napisy.wydruk_zgrzewarka & "   " & odczyt.typ & aktulne_napisy.wydruk_nrfabryczny & odczyt.nr_wyrobu & aktulne_napisy.wydruk_wersja & odczyt.wersja_programu
        e.Graphics.DrawString(tekst_nagl, Label1.Font, System.Drawing.Brushes.Black, Rectangle2, format)
        tekst_nagl = aktulne_napisy.wydruk_inwestor & odczyt.inwestor & aktulne_napisy.wydruk_wykonawca & odczyt.wykonawca

        e.Graphics.DrawString(tekst_nagl, Label1.Font, System.Drawing.Brushes.Black, Rectangle3, format)

        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center

        format.Alignment = StringAlignment.Near

        coord_x = 50
        coord_y = Rectangle.Bottom


        ' Static keeps the page index between PrintPage calls, because each call draws a single
        ' page and returns with HasMorePages set. It is reset to 0 on the last page so the next
        ' preview or print starts again at page 1.
        Static nextPageIndex As Integer = 0


        ' pages is shared with PrintDocument3_BeginPrint, which rebuilds it for text lines. When
        ' this runs, startRow and rows are used as grid row indexes.
        For j = nextPageIndex To pages.Count - 1
            rect = New Rectangle(coord_x, coord_y, DataGridView1.RowHeadersWidth, DataGridView1.ColumnHeadersHeight)
            coord_y += DataGridView1.ColumnHeadersHeight


            For gridRow = pages(j).startRow To pages(j).startRow + pages(j).rows - 1
            Next
            'dla kazdego wiersza ktory zajmuje wiecej niz jedna linie trzebea troche powiekszyc odstep
            coord_x += rect.Width

            ' The column header starts 70 units below the title box, clear of the three info lines
            ' drawn at y 70, 90 and 110.
            coord_y = Rectangle.Bottom + 70


            For gridCol = pages(j).startCol To pages(j).startCol + pages(j).columns - 1
                rect = New Rectangle(coord_x, coord_y, DataGridView1.Columns(gridCol).Width, DataGridView1.ColumnHeadersHeight)
                e.Graphics.FillRectangle(SystemBrushes.ControlLight, rect)
                e.Graphics.DrawRectangle(Pens.Black, rect)
                e.Graphics.DrawString(DataGridView1.Columns(gridCol).HeaderCell.Value.ToString, DataGridView1.Font, Brushes.Black, rect, format)
                coord_x += DataGridView1.Columns(gridCol).Width
            Next
            coord_y = Rectangle.Bottom + DataGridView1.ColumnHeadersHeight + 70

            For gridRow = pages(j).startRow To pages(j).startRow + pages(j).rows - 1
                coord_x = 50 + DataGridView1.RowHeadersWidth
                ' rowHeightFactor holds a height multiplier per grid row: 1 normally, 2 when column
                ' 1 or 2 holds more than 9 characters. It is indexed by grid row number, so rows
                ' above 5000 do not fit.
                rowHeightFactor(gridRow) = 1
                For gridCol = pages(j).startCol To pages(j).startCol + pages(j).columns - 1 ' to protect against case where total columns aren't in the page.. (page width < all column widths)
                    If (gridCol = 1 Or gridCol = 2) Then

                        If (Len(DataGridView1.Item(gridCol, gridRow).Value.ToString()) > 9 Or Len(DataGridView1.Item(gridCol, gridRow).Value.ToString()) > 9) Then
                            rowHeightFactor(gridRow) = 2

                        End If
                    End If
                Next
                For gridCol = pages(j).startCol To pages(j).startCol + pages(j).columns - 1 ' to protect against case where total columns aren't in the page.. (page width < all column widths)
                    ' Skip here if you want to implement "landscape mode, based on actual column widths.
                    rect = New Rectangle(coord_x, coord_y, DataGridView1.Columns(gridCol).Width, rowHeightFactor(gridRow) * DataGridView1.Rows(gridRow).Height)
                    e.Graphics.DrawRectangle(Pens.Black, rect)
                    e.Graphics.DrawString(DataGridView1.Item(gridCol, gridRow).Value.ToString, DataGridView1.Font, Brushes.Black, rect, format)
                    coord_x += DataGridView1.Columns(gridCol).Width
                Next

                ' The next row moves down by the same multiplied height, so doubled rows do not
                ' overlap the row below.
                coord_y += rowHeightFactor(gridRow) * DataGridView1.Rows(gridRow).Height

            Next

            If j <> pages.Count - 1 Then
                nextPageIndex = j + 1
                e.HasMorePages = True
                Return
            Else
                nextPageIndex = 0
            End If

        Next

    End Sub


    Private Sub PrintDocument2_EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument2.EndPrint


        Paramgrid_eop(0)
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)


        AddHandler PrintDocument1.PrintPage, AddressOf PrintDocument1_PrintPage      'tresc wydruko
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog()


    End Sub

    Private Sub Button1_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim printPrev As New PrintPreviewDialog()
        printPrev.Document = PrintDocument2
        printPrev.ShowDialog()
        printPrev.Dispose()
    End Sub


    Private Sub PrintDocument3_BeginPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument3.BeginPrint

        Dim gridX As Integer
        Dim print_font As Font

        print_font = New Font("Courier", 10)
        Dim wysokosc_zakladek_wydruku As Byte = 14

        PrintDocument3.OriginAtMargins = True
        PrintDocument3.DefaultPageSettings.Landscape = True ' ustawia wydruk w poziomie
        PrintDocument3.DefaultPageSettings.Margins = New Margins(0, 0, 0, 0) ' ustawia marginesy na 0


        pages = New Dictionary(Of Integer, pageDetails)

        Dim gridCol As Integer ' Current column being processed
        Dim gridRow As Integer ' '  row  ''   ''      ''    ''
        Dim temp_row As Integer

        Dim pageWidth As Integer
        Dim pageHeigh As Integer
        Dim klucz_strony As Integer
        Dim wysokosc_wiersza As Integer
        Dim kl_wiersz As Integer
        Dim ile_wydrukowanych_wierszy As Integer
        Dim wiesze_na_stronie As Integer
        pageWidth = CInt(PrintDocument3.DefaultPageSettings.PrintableArea.Width) - 40 - 2 * Label13.Height
        pageHeigh = CInt(PrintDocument3.DefaultPageSettings.PrintableArea.Height) - 40
        ' PrintPage splits TextBox1 the same way, so the startRow indexes computed here must point
        ' into that array.
        Dim linie_tekstu As String() = Split(TextBox1.Text, vbCrLf)
        ' The last piece is the empty one after the final line break (or Display1's "koniec"),
        ' so ile_linii is the index of the last line, and gridRow 0..ile_linii pages every line.
        Dim ile_linii As Integer = (linie_tekstu.GetUpperBound(0) - 1)


        klucz_strony = 0

        pages.Add(klucz_strony, New pageDetails()) ' Start our first page.

        gridX = 0 'zapamietanie ile kolumn sie miesci
        Dim temp_width As Integer = DataGridView1.RowHeadersWidth
        For gridCol = 0 To DataGridView1.Columns.Count - 1
            ' Column widths are fitted against pageHeigh, not pageWidth. The comparison is strict,
            ' so a column that exactly fills the remaining space starts a new page.
            If temp_width + DataGridView1.Columns(gridCol).Width < pageHeigh Then
                temp_width += DataGridView1.Columns(gridCol).Width
                gridX += 1
            Else
                ' This closes the current horizontal page with the number of columns that fitted.
                ' The next key then starts at gridCol, which holds only that one column so far.
                pages.Item(klucz_strony) = New pageDetails With {.columns = gridX, .rows = 0, .startCol = pages.Item(klucz_strony).startCol} 'zapamietanie ile kolumn sie miesci
                temp_width = DataGridView1.RowHeadersWidth + DataGridView1.Columns(gridCol).Width ' tak jak poatwieniue wyzej
                gridX = 1 ' zaczyna sie nowa zakladka
                klucz_strony += 1
                pages.Add(klucz_strony, New pageDetails With {.startCol = gridCol}) ' nowa strona, gridcol nowe miejsce startowe.
            End If
            ' On the last column, a page that never overflowed still has columns = 0 and gets the
            ' count here. Without this the rightmost page would print no columns.
            If gridCol = DataGridView1.Columns.Count - 1 Then ' sprawdzenie czy jest cos na koncu kolumn
                If pages.Item(klucz_strony).columns = 0 Then
                    pages.Item(klucz_strony) = New pageDetails With {.columns = gridX, .rows = 0, .startCol = pages.Item(klucz_strony).startCol}
                End If
            End If
        Next
        ' Keys are consecutive from 0, so Max + 1 is the number of pages across, for example keys
        ' 0..2 give 3.
        maxPagesWide = pages.Keys.Max + 1

        klucz_strony = 0
        ile_wydrukowanych_wierszy = 0
        wysokosc_wiersza = DataGridView1.ColumnHeadersHeight
        For gridRow = 0 To ile_linii ' ile stron w pionie

            ' Text lines, 14 units each, are fitted against pageWidth starting after the column
            ' header height. The strict comparison makes a line that would reach the edge go to
            ' the next page.
            If wysokosc_wiersza + wysokosc_zakladek_wydruku < pageWidth Then
                wysokosc_wiersza += wysokosc_zakladek_wydruku '1 przeskoczenie wiersza na wydruku
                ile_wydrukowanych_wierszy += 1
            Else 'i dla 0 kolumny powinno wykonac to samo co dla reszty tylko jeszce dojsc do maxcols
                ' Every page in the current band gets the same row count and startRow, taken from
                ' the band's first key. This keeps all horizontal slices of a band covering the
                ' same lines.
                pages.Item(klucz_strony) = New pageDetails With {.columns = pages.Item(klucz_strony).columns, .rows = ile_wydrukowanych_wierszy, .startCol = pages.Item(klucz_strony).startCol, .startRow = pages.Item(klucz_strony).startRow} ' zapisuje ile jest wierszy na danej stronie
                For kl_wiersz = 1 To maxPagesWide - 1
                    pages.Item(klucz_strony + kl_wiersz) = New pageDetails With {.columns = pages.Item(klucz_strony + kl_wiersz).columns, .rows = ile_wydrukowanych_wierszy, .startCol = pages.Item(klucz_strony + kl_wiersz).startCol, .startRow = pages.Item(klucz_strony).startRow}
                Next
                ' Keys are laid out band by band: key = band * maxPagesWide + horizontal index.
                ' For example, with 3 pages across, band 2 uses keys 6, 7 and 8.
                klucz_strony += maxPagesWide
                For temp_row = 0 To maxPagesWide - 1 ' ile stron w poziomie a klucz_strony to ile takich przekreczen bylo.
                    ' New band pages copy columns and startCol from the first band (keys
                    ' 0..maxPagesWide-1) and begin at the line that overflowed.
                    pages.Add(klucz_strony + temp_row, New pageDetails With {.columns = pages.Item(temp_row).columns, .rows = 0, .startCol = pages.Item(temp_row).startCol, .startRow = gridRow}) ' i tworzy sie odrazy o jeden wiersz w dol?
                Next
                ' The new page already holds the overflowing line, so its height restarts at two
                ' line heights and the count at 1.
                wysokosc_wiersza = wysokosc_zakladek_wydruku + wysokosc_zakladek_wydruku ' wysokosc na stronie plus glowka
                ile_wydrukowanych_wierszy = 1

            End If

            ' On the last line, pages of the final band that are still at rows = 0 receive the
            ' remaining count. Without this the last lines would not print.
            If gridRow = ile_linii Then ' sprawdzenie czy jest cos na koncu wierszy
                For temp_row = 0 To maxPagesWide - 1
                    If pages.Item(klucz_strony + temp_row).rows = 0 Then
                        pages.Item(klucz_strony + temp_row) = New pageDetails With {.columns = pages.Item(klucz_strony + temp_row).columns, .rows = ile_wydrukowanych_wierszy, .startCol = pages.Item(klucz_strony + temp_row).startCol, .startRow = pages.Item(klucz_strony + temp_row).startRow}

                    End If

                Next
            End If
        Next
        ' maxpagestall dziala tylko tak dlatego ze luki spowodowaly wypelnianie puste strony samymi zerami
        maxPagesTall = pages.Count \ maxPagesWide


    End Sub

    Private Sub PrintDocument3_PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument3.PrintPage


        Dim ave_CharWidth, ave_CharHeight As Single
        Dim t As System.DateTime
        Dim text_font As Font
        Dim wysokosc_zakladek As Byte
        Dim linie_tekstu As String()
        Dim coord_x, coord_y As Integer
        Dim Rectangle1, Rectangle4, Rectangle2, Rectangle3 As Rectangle
        Dim linia_poczatkowaX, linia_poczatkowaY, linia_koncowaX, linia_koncowaY As Point

        Dim format As New StringFormat()


        'daty do druku raportu
        Rectangle1 = New Rectangle(120, 40, PrintDocument3.DefaultPageSettings.PrintableArea.Width, Label13.Height)
        Rectangle2 = New Rectangle(120, 70, PrintDocument3.DefaultPageSettings.PrintableArea.Width, Label1.Height)
        Rectangle3 = New Rectangle(400, 70, PrintDocument3.DefaultPageSettings.PrintableArea.Width, Label1.Height)
        Rectangle4 = New Rectangle(120, 110, PrintDocument3.DefaultPageSettings.PrintableArea.Width, Label1.Height)


        t = DateTime.Now


        text_font = New Font("Courier", 12)
        wysokosc_zakladek = 14

        format.Alignment = StringAlignment.Near
        format.LineAlignment = StringAlignment.Near

        linia_poczatkowaX = New Point(100, 88)
        linia_koncowaX = New Point(1050, 88)

        e.Graphics.DrawLine(Pens.Black, linia_poczatkowaX, linia_koncowaX)
        e.Graphics.DrawString("Data wydruku: " + t.ToString(), Label1.Font, System.Drawing.Brushes.Black, Rectangle2, format)

        format.Alignment = StringAlignment.Center
        format.LineAlignment = StringAlignment.Center

        linie_tekstu = Split(TextBox1.Text, vbCrLf)
        ' ile_linii is computed the same way as in BeginPrint. The pages use indexes up to it.
        Dim ile_linii As Integer = (linie_tekstu.GetUpperBound(0) - 1)

        format.Alignment = StringAlignment.Near
        coord_x = 50
        coord_y = Rectangle1.Bottom
        Dim rect As Rectangle

        ' Static for the same reason as in PrintDocument2: one page per call. It is reset to 0
        ' after the last page so a second preview starts from the beginning. The text has no
        ' columns, so only the first page across of each band is printed.
        Static nextPageIndex As Integer = 0


        For j = nextPageIndex To pages.Count - 1 Step maxPagesWide
            rect = New Rectangle(coord_x, coord_y, DataGridView1.RowHeadersWidth, DataGridView1.ColumnHeadersHeight)
            ' Str puts a leading space before a positive number, which separates it from the label
            ' text.
            e.Graphics.DrawString(aktulne_napisy.wydruk_strona + Str(j \ maxPagesWide + 1), Label1.Font, System.Drawing.Brushes.Black, Rectangle3, format)

            coord_x += rect.Width
            coord_y = Rectangle1.Bottom + 10
            coord_y = Rectangle1.Bottom + DataGridView1.ColumnHeadersHeight + 10

            For i As Integer = pages(j).startRow To (pages(j).startRow + pages(j).rows - 1)
                coord_x = 50 + DataGridView1.RowHeadersWidth
                ' Each text line gets a fixed 1000-wide box of one line height. Longer text is
                ' clipped by the rectangle.
                rect = New Rectangle(coord_x, coord_y, 1000, wysokosc_zakladek)
                e.Graphics.DrawString(linie_tekstu(i), text_font, Brushes.Black, rect, format)
                coord_y += wysokosc_zakladek
            Next

            If j <> pages.Count - maxPagesWide Then
                nextPageIndex = j + maxPagesWide
                e.HasMorePages = True
                text_font.Dispose()
                Return
            Else
                nextPageIndex = 0
            End If
        Next
        text_font.Dispose()
    End Sub

    Private Sub PrintDocument3_EndPrint(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument3.EndPrint

    End Sub

    Private Sub Button1_Click_3(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim printPrev As New PrintPreviewDialog()
        printPrev.Document = PrintDocument3
        printPrev.ShowDialog()
        printPrev.Dispose()
    End Sub

    Private Sub DrukujTekstMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrukujTekstMenuItem.Click
        Dim printPrev As New PrintPreviewDialog()

        printPrev.Document = PrintDocument3
        printPrev.ShowDialog()
        printPrev.Dispose()

    End Sub


    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        '---------------------------------------------------------------------------------------------------
        'wybór zgrzewu podczas przemieszczania kursora w talicy
        '---------------------------------------------------------------------------------------------------

        ' Clearing the rows leaves no current cell, and so no weld to show.
        If DataGridView1.CurrentCellAddress.Y < 0 Then Exit Sub
        biezacy_zgrzew = DataGridView1.Rows(DataGridView1.CurrentCellAddress.Y).HeaderCell.Value

        ' The header cell value becomes the current weld number. Values below 1 are raised to 1
        ' before WykresFast is called.
        If biezacy_zgrzew < 1 Then biezacy_zgrzew = 1

        WykresFast(biezacy_zgrzew)

    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DataGridView1.ClearSelection()
        DataGridView1.Rows(0).Selected = True


    End Sub


    '-------------------------------------------------------------------------------------------------

    'zabezpieczenie przed wieloma watkami pracuj¹cyu na textbox
    '-------------------------------------------------------------------------------------------------
    Private Sub ReceivedText(ByVal text As String) ' zapis textboxa do kolekcji binary charsow
        ' InvokeRequired compares the thread ID of the complete caller to the thread ID of the GUI thread.

        If Me.TextBox1.InvokeRequired Then

            ' It's on a different thread, so use Invoke.
            Dim d As New SetTextCallback(AddressOf ReceivedText)
            ' Invoke blocks the calling thread until the UI thread has appended the text. Appends
            ' therefore keep their arrival order.
            Me.Invoke(d, New Object() {text})

        Else
            ' It's on the same thread, no need for Invoke.
            Me.TextBox1.Text &= text

        End If


    End Sub
    '---------------------------------------------------------------------------------------------------


    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' "brak" in rs_port marks that no serial port is available.
        If rs_port = "brak" Then
            MessageBox.Show(aktulne_napisy.brakportu_komunikat) ' uniemozliwienie korzystania z czego kolwiek poza probami otwarcia portu
        End If

    End Sub


    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub operator_combo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles operator_combo1.SelectedIndexChanged, DateTimePicker1.ValueChanged, DateTimePicker2.ValueChanged, RadioButton1.Click, RadioButton2.Click, RadioButton3.Click
        '-------------------------------------------------------------------------------------------------------------------------------------------------------
        'sortowanie tabeli przy wybraniu konkretnego opeatora
        'oraz przy zmianie zakresu dat i rodzaju zgrzewow (Fillgrid_eop czyta wszystkie filtry)

        '-------------------------------------------------------------------------------------------------------------------------------------------------------

        If Not Wczytane_dane Then ' Jezeli dane nie byly wczytane to nic nie zmieniamy
            Exit Sub
        End If

        DataGridView1.Rows.Clear()
        Fillgrid_eop(operator_combo1.Text, filtr_zgrzewy_od.Value, filtr_zgrzewy_do.Value) ' wypelnienie tebeli przefiltrowamymi danymi

        ' Row 0 is selected only when gridIndex is above 0, so an empty filter result does not
        ' index a missing row.
        If gridIndex > 0 Then
            DataGridView1.ClearSelection()
            DataGridView1.Rows(0).Selected = True ' Ustawia na pierwszej lini gdy zmieniany jest filtr.
        End If


    End Sub

    Private Sub operator_combo1_TextUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles operator_combo1.TextUpdate


        If Not Wczytane_dane Then ' Jezeli dane nie byly wczytane to nic nie zmieniamy
            Exit Sub
        End If

    End Sub


    Private Sub budowa_combo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles budowa_combo1.SelectedIndexChanged


        If Not Wczytane_dane Then
            Exit Sub
        End If

        DataGridView1.Rows.Clear()
        Fillgrid_eop(budowa_combo1.Text, filtr_zgrzewy_od.Value, filtr_zgrzewy_do.Value)

        If gridIndex > 0 Then
            DataGridView1.ClearSelection()
            DataGridView1.Rows(0).Selected = True ' Ustawia na pierwszej lini gdy zmieniany jest filtr.
        End If


    End Sub

    Private Sub budowa_combo1_TextUpdate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles budowa_combo1.TextUpdate

        Dim i As Integer

        If Not Wczytane_dane Then
            Exit Sub
        End If

        DataGridView1.Rows.Clear()
        Fillgrid_eop(budowa_combo1.Text, filtr_zgrzewy_od.Value, filtr_zgrzewy_do.Value)
        If gridIndex > 0 Then
            DataGridView1.ClearSelection()
            DataGridView1.Rows(0).Selected = True ' Ustawia na pierwszej lini gdy zmieniany jest filtr.
        End If


    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        'zapisywanie plików konfiguracyjnych

        dane_plikowe.wsp_temp = alfa

        Try

            Dim fich As Integer = FreeFile()
            FileOpen(fich, System.Windows.Forms.Application.StartupPath & "\raport.cfg", OpenMode.Output)

            ' The config file order is port settings, window position and size, map position and
            ' size, wsp_temp, then gps. Whatever reads raport.cfg must use the same order.
            With COMPort
                Write(fich, .PortName, .BaudRate, .DataBits, .Parity, .StopBits)
            End With
            Write(fich, Me.Location.X, Me.Location.Y, Me.Width, Me.Height)
            Write(fich, dane_plikowe.wsp_x_mapa, dane_plikowe.wsp_y_mapa, dane_plikowe.width_mapa, dane_plikowe.height_mapa)
            Write(fich, dane_plikowe.wsp_temp)
            Write(fich, dane_plikowe.gps)

            ' FileClose with no arguments closes every file opened with FileOpen.
            FileClose()
        Catch ex As Exception
        End Try
        ' The form is disposed whether or not saving succeeded, because the Catch is empty.
        Me.Dispose()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click

        Czytaj_plik_z_dysku()

    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        Me.Dispose()
    End Sub

    Private Sub ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click

        Czytaj_plik_z_dysku()

    End Sub

    Private Sub ZapiszNaDysk_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZapiszNaDysk_menu.Click

        Zapisz_plik_na_dysku()

    End Sub


    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        'zapisanei do pliku-dysk

        Zapisz_plik_na_dysku()

    End Sub


    Private Sub ToolStripButton6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton6.Click
        ' pokazanie mapy google
        ' The map is shown only when the network is available and the ping succeeds. A failed ping
        ' shows no message.
        If My.Computer.Network.IsAvailable Then

            internet_ping = My.Computer.Network.Ping("google.com")

            If internet_ping Then

                mapa.Location = New Point(dane_plikowe.wsp_x_mapa, dane_plikowe.wsp_y_mapa)
                mapa.Width = dane_plikowe.width_mapa
                mapa.Height = dane_plikowe.height_mapa
                mapa.Show()

            End If

        Else
            MsgBox("No internet")
        End If

    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem2.Click, ToolStripButton3.Click
        'przesylanie danych

        Dim ex As Exception

        If rs_port = "brak" Then
            MessageBox.Show(aktulne_napisy.brakportu_komunikat)
            Exit Sub
        End If


        ' RTS and DTR are dropped before an open port is closed. DoEvents and the 200 ms pause let
        ' the close finish before the same port is reopened.
        If COMPort.IsOpen = True Then
            COMPort.RtsEnable = False
            COMPort.DtrEnable = False

            ClosePort()
            Application.DoEvents()
            Thread.Sleep(200)

        End If

        COMPort.PortName = ToolPortlCombo1.Text
        rs_speed = ToolSpeedComboBox1.Text
        COMPort.BaudRate = CInt(rs_speed)
        COMPort.WriteTimeout = 2000
        ' The receive buffer is 16384 bytes.
        COMPort.ReadBufferSize = 16384 '16kB


        Try
            COMPort.Open()

        Catch ex

            MsgBox(ex.Message)
            Exit Sub
        End Try

        ' RTS and DTR are raised only when Open succeeded. A failed Open has ended here, so the
        ' text shown stays and Timer1 does not start.
        If COMPort.IsOpen = True Then
            COMPort.RtsEnable = True
            COMPort.DtrEnable = True
        End If
        TabControl1.SelectTab(0)
        ToolStripStatusLabel2.Text = ToolPortlCombo1.Text + "/" + ToolSpeedComboBox1.Text
        ToolStripLabel1.ForeColor = Color.Red
        Numberofbytes = 0
        Numberofbytes1 = -1
        rozpoczeta_transmisja = 0

        TextBox1.Text = ""

        ' The reception state is cleared and TextBox1 emptied before Timer1 starts, so a new
        ' transfer never appends to the previous one.
        transmisja_rs = True
        Timer1.Enabled = True
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click, ListaZgrzewowMenuItem.Click

        Dim printPrev As New PrintPreviewDialog()

        printPrev.Document = PrintDocument2
        printPrev.ShowDialog()
        printPrev.Dispose()

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If filtr_zgrzewy_od.Value > 0 Then
            DataGridView1.Rows.Clear()

            Fillgrid_eop(aktulne_napisy.filtr_wszystko, filtr_zgrzewy_od.Value, filtr_zgrzewy_do.Value)
            If gridIndex > 0 Then
                DataGridView1.ClearSelection()
                DataGridView1.Rows(0).Selected = True ' Ustawia na pierwszej lini gdy zmieniany jest filtr.
            End If

        End If


    End Sub

    Private Sub filtr_zgrzewy_od_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles filtr_zgrzewy_od.KeyUp


        ' This keeps the range ordered by pulling "from" down to "to". The grid is only refilled
        ' while "from" is above 0.
        If filtr_zgrzewy_od.Value > filtr_zgrzewy_do.Value Then
            filtr_zgrzewy_od.Value = filtr_zgrzewy_do.Value
        End If

        If filtr_zgrzewy_od.Value > 0 Then

            DataGridView1.Rows.Clear()

            Fillgrid_eop(aktulne_napisy.filtr_wszystko, filtr_zgrzewy_od.Value, filtr_zgrzewy_do.Value)
            If gridIndex > 0 Then
                DataGridView1.ClearSelection()
                DataGridView1.Rows(0).Selected = True ' Ustawia na pierwszej lini gdy zmieniany jest filtr.
            End If


        End If
    End Sub

    Private Sub filtr_zgrzewy_od_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles filtr_zgrzewy_od.Click

        If filtr_zgrzewy_od.Value > filtr_zgrzewy_do.Value Then
            filtr_zgrzewy_od.Value = filtr_zgrzewy_do.Value
        End If

        If filtr_zgrzewy_od.Value > 0 Then

            DataGridView1.Rows.Clear()

            Fillgrid_eop(aktulne_napisy.filtr_wszystko, filtr_zgrzewy_od.Value, filtr_zgrzewy_do.Value)
            If gridIndex > 0 Then
                DataGridView1.ClearSelection()
                DataGridView1.Rows(0).Selected = True ' Ustawia na pierwszej lini gdy zmieniany jest filtr.
            End If


        End If
    End Sub

    Private Sub filtr_zgrzewy_do_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles filtr_zgrzewy_do.Click

        ' This keeps the range ordered by raising "to" up to "from", the opposite of what the
        ' "from" handlers do.
        If filtr_zgrzewy_do.Value < filtr_zgrzewy_od.Value Then

            filtr_zgrzewy_do.Value = filtr_zgrzewy_od.Value

        End If

        If filtr_zgrzewy_od.Value > 0 Then

            DataGridView1.Rows.Clear()

            Fillgrid_eop(aktulne_napisy.filtr_wszystko, filtr_zgrzewy_od.Value, filtr_zgrzewy_do.Value)
            If gridIndex > 0 Then
                DataGridView1.ClearSelection()
                DataGridView1.Rows(0).Selected = True ' Ustawia na pierwszej lini gdy zmieniany jest filtr.
            End If

        End If
    End Sub

    Private Sub filtr_zgrzewy_do_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles filtr_zgrzewy_do.KeyUp

        If filtr_zgrzewy_do.Value < filtr_zgrzewy_od.Value Then

            filtr_zgrzewy_do.Value = filtr_zgrzewy_od.Value

        End If

        If filtr_zgrzewy_od.Value > 0 Then

            DataGridView1.Rows.Clear()

            Fillgrid_eop(aktulne_napisy.filtr_wszystko, filtr_zgrzewy_od.Value, filtr_zgrzewy_do.Value)
            If gridIndex > 0 Then
                DataGridView1.ClearSelection()
                DataGridView1.Rows(0).Selected = True ' Ustawia na pierwszej lini gdy zmieniany jest filtr.
            End If

        End If

    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged    ' do wyszukiwania wg daty

        Dim MojaData As Date = DateTimePicker1.Value
        Dim MojaData2 As Date = DateTimePicker2.Value
        ' TotalDays is a Double. Assigning it to an Integer rounds to the nearest even number on
        ' ties, for example 2.5 days gives 2.
        Dim licz_dni As Integer = MojaData.Subtract(MojaData2).TotalDays

    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' usuniecie filtrow: wszystkie daty, caly zakres zgrzewow, wszyscy operatorzy i budowy, wszystkie wyniki
        DateTimePicker1.Value = data_tmp_od
        DateTimePicker2.Value = data_tmp_do
        filtr_zgrzewy_od.Value = 1
        filtr_zgrzewy_do.Value = liczba_linii
        budowa_combo1.Text = budowa_combo1.Items(0)
        operator_combo1.Text = operator_combo1.Items(0)
        RadioButton1.Checked = True
        operator_combo1_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged, CheckBox2.CheckedChanged, CheckBox3.CheckedChanged, CheckBox4.CheckedChanged, CheckBox5.CheckedChanged
        ' wybor przebiegow na wykresie
        Wykres_U = CheckBox1.Checked
        Wykres_I = CheckBox2.Checked
        Wykres_R = CheckBox3.Checked
        Wykres_T = CheckBox4.Checked
        Wykres_T1 = CheckBox5.Checked
        WykresFast(biezacy_zgrzew)
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        jezyk = _PL
        Ustaw_jezyk(jezyk)
    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        jezyk = _EN
        Ustaw_jezyk(jezyk)
    End Sub

End Class
