Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the single-page weld report. HasMorePages is never set, so output is always one page.
    ''' Readings beyond the 30 x 6 table are sampled, not continued.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim prnRect As Rectangle = e.MarginBounds
        Dim chartImageRect As Rectangle
        Dim txt As String
        Dim scale1, scale2 As Single
        Dim titleFont, smallFont, regFont As Font
        Dim format As StringFormat
        Dim cols_count, cols_count2, cols_count3 As Integer
        Dim cols_count_2, cols_count2_2, cols_count3_2 As Integer
        Dim odstep_kol, ile_wierszy_na_str, ile_str_h As Integer
        ' These are absolute X positions in page units, not offsets from the margin. Each row
        ' resets X to MarginBounds.X before its first cell.
        cols_count = 250
        cols_count2 = 400
        cols_count3 = 600
        cols_count_2 = 220
        cols_count2_2 = 370
        cols_count3_2 = 560
        ' Horizontal step between reading columns; 6 columns take 660 units.
        odstep_kol = 110
        ' The table holds at most 30 rows x 6 columns = 180 cells.
        ile_wierszy_na_str = 30
        ile_str_h = 6


        titleFont = New Font("Times New Roman", 16)
        regFont = New Font("Times New Roman", 12)
        ' The height of smallFont, a regular Arial 10, sets the row pitch of the reading table.
        smallFont = New Font("Arial", 10)
        txt = "Przebieg procesu zgrzewania"
        ' All three sizes measure the same text. Only the heights are used, as the line pitch for
        ' each font.
        Dim titleSize As SizeF = e.Graphics.MeasureString(txt, titleFont)
        Dim regSize As SizeF = e.Graphics.MeasureString(txt, regFont)
        Dim smallRegSize As SizeF = e.Graphics.MeasureString(txt, smallFont)
        ' Every DrawString below is clipped to prnRect, whose height is one title line. Only X and
        ' Y move from cell to cell.
        format = New StringFormat
        'czesc poczatkowa wydruku informująca o rodzaju zgrzewarki, podatakch dotyczących programu
        prnRect.Height = titleSize.Height
        prnRect.Y -= CInt(regSize.Height) 'cofamy sie o wysokosc regSize aby wydruk zaczynał się od samego poczatku
        If rodzaj_maszyny = _EOPX Then
            format.Alignment = StringAlignment.Near
            e.Graphics.DrawString(aktulne_napisy.wydruk_chartTitle, titleFont, Brushes.Blue, prnRect, format)
            prnRect.Y += CInt(titleSize.Height)
            ' In this layout the machine line uses smallFont and carries a fixed " EOPX  " after
            ' the label.
            Dim line = aktulne_napisy.wydruk_zgrzewarka + " EOPX  " + odczyt.typ + aktulne_napisy.wydruk_nrfabryczny + odczyt.nr_wyrobu + aktulne_napisy.wydruk_wersja + odczyt.wersja_programu
            e.Graphics.DrawString(line, smallFont, Brushes.Black, prnRect, format)
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_numer_zgrzewu, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count
            ' Str reserves a leading space for the sign, so non-negative numbers print with one
            ' leading blank.
            e.Graphics.DrawString(Str(zgrzewy(biezacy_zgrzew).nr_zgrzewu), regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2
            e.Graphics.DrawString(aktulne_napisy.wydruk_data, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).data_zgrzewu, regFont, Brushes.Black, prnRect, format)
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_nrdoc, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).nr_dok, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2
            e.Graphics.DrawString(aktulne_napisy.wydruk_czas_zgrzewu, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3
            ' Hour and minute are joined as stored, with no padding added here.
            Dim czas_zgrzewu As String = zgrzewy(biezacy_zgrzew).godzina + ":" + zgrzewy(biezacy_zgrzew).minuta
            e.Graphics.DrawString(czas_zgrzewu, regFont, Brushes.Black, prnRect, format)
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_operator, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).operator_m, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2
            e.Graphics.DrawString(aktulne_napisy.wydruk_budowa, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).budowa, regFont, Brushes.Black, prnRect, format)
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_material, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).material, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2
            e.Graphics.DrawString(aktulne_napisy.wydruk_srednica, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).srednica + " mm", regFont, Brushes.Black, prnRect, format)
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_rez_zm, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).rez_zm + " mΩ", regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2
            e.Graphics.DrawString(aktulne_napisy.wydruk_rez_kor, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).rez_kor + " mΩ", regFont, Brushes.Black, prnRect, format)
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_i, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).prad + " A", regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2
            e.Graphics.DrawString(aktulne_napisy.wydruk_u, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).napiecie + " V", regFont, Brushes.Black, prnRect, format)
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_temp, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).temp_otoczenia + " C", regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2
            e.Graphics.DrawString(aktulne_napisy.wydruk_czas, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).czas + " s", regFont, Brushes.Black, prnRect, format)
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_faza, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).czas_fazy + " s", regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2
            e.Graphics.DrawString(aktulne_napisy.wydruk_blad, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).blad, regFont, Brushes.Black, prnRect, format)
        Else

            format.Alignment = StringAlignment.Near
            e.Graphics.DrawString(aktulne_napisy.wydruk_chartTitle, titleFont, Brushes.Blue, prnRect, format)
            prnRect.Y += CInt(titleSize.Height)
            Dim line = aktulne_napisy.wydruk_zgrzewarka + "  " + odczyt.typ + aktulne_napisy.wydruk_nrfabryczny + odczyt.nr_wyrobu + aktulne_napisy.wydruk_wersja + odczyt.wersja_programu
            e.Graphics.DrawString(line, regFont, Brushes.Black, prnRect, format)
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_numer_zgrzewu, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count_2
            e.Graphics.DrawString(Str(zgrzewy(biezacy_zgrzew).nr_zgrzewu), regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2_2
            e.Graphics.DrawString(aktulne_napisy.wydruk_data, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3_2
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).data_czas, regFont, Brushes.Black, prnRect, format)
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_operator, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count_2
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).operator_m, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2_2
            e.Graphics.DrawString(aktulne_napisy.wydruk_budowa, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3_2
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).budowa, regFont, Brushes.Black, prnRect, format)
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_trybpracy, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count_2
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).tryb_pracy, regFont, Brushes.Black, prnRect, format)
            'dla trybu AUTO
            If zgrzewy(biezacy_zgrzew).tryb_pracy = "AUTO" Then


                ' The producer, fitting type, diameter and fitting code rows are printed only in
                ' AUTO mode. In other modes the resistance row follows the work mode row directly.
                prnRect.X = cols_count2_2
                e.Graphics.DrawString(aktulne_napisy.wydruk_producent, regFont, Brushes.Black, prnRect, format)
                prnRect.X = cols_count3_2
                e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).producent_kszt, regFont, Brushes.Black, prnRect, format)
                prnRect.X = e.MarginBounds.X
                prnRect.Y += CInt(regSize.Height)
                e.Graphics.DrawString(aktulne_napisy.wydruk_material, regFont, Brushes.Black, prnRect, format)
                prnRect.X = cols_count_2
                e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).typ_kszt, regFont, Brushes.Black, prnRect, format)
                prnRect.X = cols_count2_2
                e.Graphics.DrawString(aktulne_napisy.wydruk_srednica, regFont, Brushes.Black, prnRect, format)
                prnRect.X = cols_count3_2
                e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).srednica + " mm", regFont, Brushes.Black, prnRect, format)
                prnRect.X = e.MarginBounds.X
                prnRect.Y += CInt(regSize.Height)
                e.Graphics.DrawString(aktulne_napisy.wydruk_ksztaltka, regFont, Brushes.Black, prnRect, format)
                prnRect.X = cols_count_2
                e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).kod_kszt, regFont, Brushes.Black, prnRect, format)
            End If
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_rez, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count_2
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).rezystancja + " Ω", regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2_2
            e.Graphics.DrawString(aktulne_napisy.wydruk_u, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3_2
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).napiecie + " V", regFont, Brushes.Black, prnRect, format)
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_temp, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count_2
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).temp_otoczenia + " °C", regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count2_2
            e.Graphics.DrawString(aktulne_napisy.wydruk_czaszadany, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count3_2
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).czas + " s", regFont, Brushes.Black, prnRect, format)
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(regSize.Height)
            e.Graphics.DrawString(aktulne_napisy.wydruk_blad, regFont, Brushes.Black, prnRect, format)
            prnRect.X = cols_count_2
            e.Graphics.DrawString(zgrzewy(biezacy_zgrzew).blad, regFont, Brushes.Black, prnRect, format)
        End If
        ' Calculate the size of the chart image
        ' Maintian the chart's aspect ratio
        chartImageRect = New Rectangle(e.MarginBounds.X, prnRect.Bottom, Me.Chart1.Size.Width, Me.Chart1.Size.Height)

        ' Example: a 800 x 400 chart with 650 x 900 margins gives scale1 = 0.8125 and scale2 =
        ' 2.25. The minimum, 0.8125, yields 650 x 325. If both scales exceed 1, the chart is
        ' enlarged.
        scale1 = ((e.MarginBounds.Width / 1.0F) / chartImageRect.Width)
        scale2 = (CSng(e.MarginBounds.Height) / chartImageRect.Height)

        ' The width and height are converted back to Integer after scaling, so they can be off by
        ' one unit.
        chartImageRect.Width *= Math.Min(scale1, scale2)
        chartImageRect.Height *= Math.Min(scale1, scale2)

        ' Draw the chart
        Me.Chart1.Printing.PrintPaint(e.Graphics, chartImageRect)

        ' Y now equals the chart's bottom edge, because the chart started one title height below
        ' the old Y.
        prnRect.Y += chartImageRect.Height + CInt(titleSize.Height)

        'drukowanie wartosci odczytanych z zgrzewarki
        Dim start_Y As Integer = prnRect.Y

        ' This is the sampling step. With 360 readings it is 360 / 180 = 2, so every second
        ' reading is shown. With 180 or fewer it is 1.
        Dim mianownik As Double
        If zgrzewy(biezacy_zgrzew).liczba_odczytow > ile_wierszy_na_str * ile_str_h Then
            mianownik = zgrzewy(biezacy_zgrzew).liczba_odczytow / (ile_wierszy_na_str * ile_str_h)
        Else : mianownik = 1
        End If


        ' The table fills column by column: column k holds readings i + 30k, times the step.
        For i = 1 To ile_wierszy_na_str
            prnRect.X = e.MarginBounds.X
            prnRect.Y += CInt(smallRegSize.Height)
            ' For other machine types the loop still advances Y but draws nothing.
            If rodzaj_maszyny = _EOPX Then
                Dim Ti As Integer
                Dim T_val_i As String
                For k = 0 To ile_str_h - 1
                    ' With step 1, i = 3 and k = 2 give 63; with step 2 they give 126. CInt rounds
                    ' fractional steps to the nearest index.
                    Ti = CInt(mianownik * (i + ile_wierszy_na_str * k))

                    ' Column k is skipped entirely when there are no more than 30k readings.
                    If zgrzewy(biezacy_zgrzew).liczba_odczytow > ile_wierszy_na_str * k Then

                        ' Any failure reading T(Ti) prints a blank value instead of ending the
                        ' page.
                        Try : T_val_i = Str(Int(zgrzewy(biezacy_zgrzew).T(Ti))) ' niepoczujemy statysfakcji jesli wyskoczy jakikolwiek blad w odczytie
                        Catch ex As Exception
                            T_val_i = " "
                        End Try

                        Dim line = "t" + Str(Ti) + "=" + T_val_i + " " + "°C"

                        ' X advances only when a cell is drawn, so a skipped cell shifts the rest
                        ' of that row left.
                        If Ti < zgrzewy(biezacy_zgrzew).liczba_odczytow Then
                            e.Graphics.DrawString(line, smallFont, Brushes.Black, prnRect, format)
                            prnRect.X += odstep_kol
                        End If
                    End If
                Next k
            End If

        Next i
        titleFont.Dispose()
        regFont.Dispose()
        smallFont.Dispose()
        format.Dispose()
    End Sub
    ''' <summary>
    ''' Builds the whole page map before any page prints. Columns are split first, then the rows of
    ''' each band of pages.
    ''' </summary>
    Private Sub PrintDocument2_BeginPrint(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs) Handles PrintDocument2.BeginPrint
        'set the orientation to landspace - as it gives us more width
        PrintDocument2.OriginAtMargins = True
        PrintDocument2.DefaultPageSettings.Landscape = True
        ' OriginAtMargins with zero margins places the drawing origin at the page corner.
        PrintDocument2.DefaultPageSettings.Margins = New Printing.Margins(0, 0, 0, 0)

        'dimension the pages dictionary object to have the size of all pages in the grid
        pages = New Dictionary(Of Integer, pageDetails)

        ' Columns are fitted against maxHeight, which comes from PrintableArea.Height. Rows are
        ' fitted against maxWidth, which is PrintableArea.Width less 40 and four Label13 heights.
        ' Swapping the two limits changes how many columns and rows fit on each page.
        Dim currColCount As Integer
        Dim currRowCount As Integer
        Dim maxWidth As Integer
        Dim maxHeight As Integer
        Dim colEnd As Integer
        Dim runningWidthCount As Integer
        Dim runningHeightCount As Integer
        Dim rowEnd As Integer
        Dim y As Integer
        Dim x As Integer

        'the datagridview does contain a margin around the edge
        'but it wasn't included when considering the printable area for a page,
        'so the printer driver handles the width of the margins (with the OriginAtMargins set to True) so it is not in the printedArea value
        maxWidth = CInt(PrintDocument2.DefaultPageSettings.PrintableArea.Width) - 40 - (4 * Label13.Height)

        'the datagridview does contain a margin around the edge.......
        maxHeight = CInt(PrintDocument2.DefaultPageSettings.PrintableArea.Height) - 40

        'temp test to see how many params can fit in the grid...
        'just want to know how many are there, not to draw them in the table
        Paramgrid_eop(1)

        ' Keys 0 to maxPagesWide - 1 form the first band. The column pass fills only these keys.
        colEnd = 0
        'this first page will always exist and have at least 1 column...
        pages.Add(colEnd, New pageDetails())


        ' If the grid has no columns, only page 0 exists and maxPagesWide becomes 1.
        currColCount = 0
        'Start the running width count at the width of the row headers ("count" of the params names) so that to it we add the width of columns 
        runningWidthCount = DataGridView1.RowHeadersWidth

        'check how many columns can fit on each page width wise...
        'setup page definitions for each page...(column)
        'we'll use this ofr both cases when there are multiple columns and when there are no
        For y = 0 To DataGridView1.Columns.Count - 1

            'have we filled the the width of my page with what we have added so far???
            If runningWidthCount + DataGridView1.Columns(y).Width < maxHeight Then

                'no, so just increase the running count of all the columns added so far
                runningWidthCount += DataGridView1.Columns(y).Width

                'and increase the current count of columns added to the page so far (to help us define the page we're working on)
                currColCount += 1
            Else

                'yes we ve filled the page (at least with whatever we have summed up so far)

                'so first set attributes for the page we just filled
                pages(colEnd) = New pageDetails() With {.columns = currColCount, .rows = 0, .startCol = pages(colEnd).startCol}

                'reset the runningWidthCount value for the new page
                runningWidthCount = DataGridView1.RowHeadersWidth + DataGridView1.Columns(y).Width

                'the new page already holds the current column
                currColCount = 1

                'move on to the next page index
                colEnd = colEnd + 1

                'add the extra page now to the dictionary (the one we will be working on) and setup its start column...
                pages.Add(colEnd, New pageDetails() With {.startCol = y})

            End If

            'now, if we are currently processing the last column of the grid, make sure the last page is added
            'to the pages dictionary
            If y = DataGridView1.Columns.Count - 1 Then
                'yes - we've reached the last column of the grid - but
                'make sure that the last page has its column count gotten properly

                'was this last page added to the pages dictionary yet - or has it been defined partly by the last iteration
                If pages(colEnd).columns = 0 Then
                    ' A page opened by the last Else also still has 0 columns here, so it gets
                    ' currColCount = 1.
                    pages(colEnd) = New pageDetails() With {.columns = currColCount, .rows = 0, .startCol = pages(colEnd).startCol}
                End If

            End If

        Next

        'increase the number of pages wide... 
        maxPagesWide = pages.Keys.Max + 1

        'now the columns are done with , we start the rows...

        rowEnd = 0
        ' Each entry is replaced whole. Fields left out of a With list are not carried over, so
        ' startCol and startRow must be copied explicitly every time.
        currRowCount = 0
        runningHeightCount = DataGridView1.ColumnHeadersHeight

        ' The last grid row is left out of pagination. With one row or fewer, the loop does not
        ' run and no page gets a row count.
        For x = 0 To DataGridView1.Rows.Count - 2

            If runningHeightCount + DataGridView1.Rows(x).Height < maxWidth Then

                runningHeightCount += DataGridView1.Rows(x).Height
                currRowCount += 1
            Else

                ' rowEnd always points at the first column page of the current band. That page is
                ' closed first, and its startRow is copied to the other pages in the band.
                pages(rowEnd) = New pageDetails() With {.columns = pages(rowEnd).columns, .rows = currRowCount, .startCol = pages(rowEnd).startCol, .startRow = pages(rowEnd).startRow}

                'the current page may already exist if we already created
                'a page for the column span - so just add/update the row for the page

                For y = 1 To maxPagesWide - 1
                    pages(rowEnd + y) = New pageDetails() With {.columns = pages(rowEnd + y).columns, .rows = currRowCount, .startCol = pages(rowEnd + y).startCol, .startRow = pages(rowEnd).startRow}
                Next

                ' Moves to the next band. For example, with 3 pages wide, band 2 starts at key 6.
                rowEnd = rowEnd + maxPagesWide

                For y = 0 To maxPagesWide - 1
                    ' The new band reuses the column split of the first band. Row x becomes its
                    ' first row, so currRowCount restarts at 1.
                    pages.Add(rowEnd + y, New pageDetails() With {.columns = pages(y).columns, .rows = 0, .startCol = pages(y).startCol, .startRow = x})
                Next

                'FINALLY RESET RUNNING SIZES AND COUNTS FOR THE NEXT PAGE
                runningHeightCount = DataGridView1.ColumnHeadersHeight + DataGridView1.Rows(x).Height

                'reset the page row count to 1  - we have added a new row to this page
                currRowCount = 1

            End If

            'NEED TO CHECK FOR THE LAST PAGE ROW IF THE LAST ROW WASN'T ACTUALLY COUNTED...
            'IF WE REACH THE LAST ROW THEN MAKE SURE THAT THE LAST ROWS ARE COUNTED AS 
            'PART OF WHATEVER THEY SHOULD BE - NEW ROW IF OUR PAGE DEFINITION DID CALCULATE IT
            'OR OLD PAGE DEF IF WE DIDN'T EXCEED THE LIMIT MOVING TO THE LAST ROW...

            If x = DataGridView1.Rows.Count - 2 Then

                ' A band that was never closed still has rows = 0. Its pages receive the rows
                ' counted so far.
                For y = 0 To maxPagesWide - 1

                    If pages(rowEnd + y).rows = 0 Then
                        pages(rowEnd + y) = New pageDetails() With {.columns = pages(rowEnd + y).columns, .rows = currRowCount, .startCol = pages(rowEnd + y).startCol, .startRow = pages(rowEnd + y).startRow}
                    End If

                Next

            End If


        Next

        ' Every band adds exactly maxPagesWide entries, so this division is exact; for example, 9
        ' entries at 3 wide give 3 pages tall.
        maxPagesTall = pages.Count \ maxPagesWide

    End Sub

End Class
