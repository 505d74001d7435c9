Imports System.Drawing.Printing

''' <summary>
''' Tests of the print jobs: each test loads a sample file into the form through Wczytany, triggers
''' a report, list or text printout, and then inspects the pages it produces. Podglad lets the
''' preview window render and copies its page images before closing it. Gorny finds the first pixel
''' row that matches one of the colour tests below, and Linie cuts a page into 14-pixel bands of
''' text. Strony is a print controller that draws each page onto a bitmap instead of a printer or
''' window, so the long text can be counted page by page.
''' </summary>
Public Class Druk
    ''' <summary>
    ''' Clicks klik, which opens a print preview, and returns copies of the pages that the preview
    ''' made once it has made them all (the preview disposes its own when it closes).
    ''' </summary>
    Private Shared Function Podglad(ByVal klik As Action) As Bitmap()
        ' Stays Nothing if the preview closes before it has any pages; the callers index it
        ' directly.
        Dim strony As Bitmap() = Nothing
        ' Odpowiedz calls this lambda on every timer tick while the preview is open, so an early
        ' Return just waits for the next tick.
        Odpowiedz(klik, wOknie:=Sub(okno)
                                    ' The page list is a private field read by reflection; the
                                    ' preview fills it only after it has rendered every page.
                                    Dim pole = GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                    Dim strony_podgladu As PreviewPageInfo() = pole.GetValue(Kontrolka(Of PrintPreviewControl)(okno))
                                    If strony_podgladu Is Nothing OrElse strony_podgladu.Length = 0 Then Return
                                    ' Copies are needed because the preview disposes its own
                                    ' images when it closes.
                                    strony = strony_podgladu.Select(Function(s) New Bitmap(s.Image)).ToArray()
                                    ' Closing the preview ends the modal loop, which lets the
                                    ' click in Podglad return.
                                    okno.Close()
                                End Sub)
        Return strony
    End Function

    ''' <summary>
    ''' The topmost pixel row of the page that holds a pixel of the kind asked, or -1.
    ''' </summary>
    Private Shared Function Gorny(ByVal obraz As Bitmap, ByVal jaki As Func(Of Color, Boolean)) As Integer
        ' Rows are scanned top to bottom and each row left to right, so the first match is the
        ' smallest y.
        For y = 0 To obraz.Height - 1
            For x = 0 To obraz.Width - 1
                If jaki(obraz.GetPixel(x, y)) Then Return y
            Next
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The lines of text that a Print text page shows: each 14-unit box from the first line's top
    ''' down to the first empty one, as a string of its dark pixels.
    ''' </summary>
    Private Shared Function Linie(ByVal strona As Bitmap, ByVal gora As Integer) As List(Of String)
        Dim wynik As New List(Of String)
        ' The bound Height - 14 keeps y + 13 inside the bitmap; with a height of 100 and gora of
        ' 40 the bands start at 40, 54, 68 and 82.
        For y = gora To strona.Height - 14 Step 14
            Dim linia As New Text.StringBuilder
            For yy = y To y + 13
                For x = 0 To strona.Width - 1
                    linia.Append(If(Czarny(strona.GetPixel(x, yy)), "1"c, "0"c))
                Next
            Next
            ' The first band without a dark pixel ends the scan, so a blank line in the middle
            ' also ends the count.
            If Not linia.ToString().Contains("1") Then Exit For
            wynik.Add(linia.ToString())
        Next
        Return wynik
    End Function

    ''' <summary>
    ''' Red and orange are kept apart by the green channel, below 90 for red and from 101 to 179 for
    ''' orange, so no pixel matches both.
    ''' </summary>
    Private Shared ReadOnly Czarny As Func(Of Color, Boolean) = Function(c) c.R < 80 AndAlso c.G < 80 AndAlso c.B < 80
    Private Shared ReadOnly Czerwony As Func(Of Color, Boolean) = Function(c) c.R > 200 AndAlso c.G < 90 AndAlso c.B < 90
    Private Shared ReadOnly Pomaranczowy As Func(Of Color, Boolean) = Function(c) c.R > 200 AndAlso c.G > 100 AndAlso c.G < 180 AndAlso c.B < 80

    <Fact>
    Public Sub Raport_zgrzewu_EOPx_z_wykresem()
        Using f = Wczytany("eopx.txt", 3)
            Dim strony = Podglad(Sub() f.ToolStripButton7.PerformClick())
            Assert.Single(strony)
            Dim tekst = Gorny(strony(0), Czarny)
            Dim wykres = Gorny(strony(0), Pomaranczowy)
            ' The text must start at least 100 pixels above the chart; if no orange pixel is
            ' found, wykres is -1, the range is empty and the test fails.
            Assert.InRange(tekst, 0, wykres - 100)
        End Using
    End Sub

    <Fact>
    Public Sub Raport_zgrzewu_EOPe_AUTO_ma_dodatkowe_wiersze()
        Using f = Wczytany("eope.kmt", 2)
            Dim auto = Gorny(Podglad(Sub() f.DrukujZgrzewMenuItem.PerformClick())(0), Czerwony)
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
            Dim reczny = Gorny(Podglad(Sub() f.DrukujZgrzewMenuItem.PerformClick())(0), Czerwony)
            ' In the first report the red content starts 30 to 80 pixels lower than in the second,
            ' which is the room the extra rows take.
            Assert.InRange(auto - reczny, 30, 80)
        End Using
    End Sub

    <Fact>
    Public Sub Raport_zgrzewu_na_papier_drukarki_PDF()
        Dim katalog = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Files already in the folder are counted first, so that only a new file can satisfy the
        ' wait.
        Dim przed = If(Directory.Exists(katalog), Directory.GetFiles(katalog).Length, 0)
        Using f = Wczytany("eopx.txt", 3)
            ' Print goes straight to the document's printer settings with no preview.
            f.PrintDocument1.Print()
        End Using
        ' Czekaj pumps messages while it polls, for up to 60 seconds.
        Czekaj(Function() Directory.Exists(katalog) AndAlso Directory.GetFiles(katalog).Length > przed, 60)
    End Sub

    <Fact>
    Public Sub Lista_zgrzewow_stronicuje_tabele_i_przywraca_kolumny()
        Using f = Wczytany("eopx.txt", 3)
            Dim strony = Podglad(Sub() f.ToolStripButton5.PerformClick())
            Assert.True(strony.Length > 1)
            Assert.All(strony, Sub(s) Assert.NotEqual(-1, Gorny(s, Czarny)))
            ' After the list job, column 6's width and the print captions must be back at their
            ' normal values.
            Assert.Equal(70, f.DataGridView1.Columns(6).Width)
            Assert.Equal("Print date:   ", f.aktulne_napisy.wydruk_dataw)
            Assert.Equal("INWESTOR", f.aktulne_napisy.wydruk_inwestor)
        End Using
    End Sub

    <Fact>
    Public Sub Drukuj_tekst_stronicuje_linie_tekstu()
        Using f = Wczytany("eopx.txt", 3)
            Dim strony = Podglad(Sub() f.DrukujTekstMenuItem.PerformClick())
            ' The top of the first text line is computed from the form's own control sizes, so it
            ' follows them if they change.
            Dim gora = 40 + f.Label13.Height + f.DataGridView1.ColumnHeadersHeight + 10
            Dim pokazane = strony.SelectMany(Function(s) Linie(s, gora)).Count()
            ' One printed line is expected for each line of the file, the header included.
            Assert.Equal(File.ReadAllLines(Path.Combine(Dane, "eopx.txt")).Length, pokazane)
        End Using
        ' A text of more than 1000 lines, printed on pages of its own to keep the memory small.
        Dim dlugi = Path.Combine(Path.GetTempPath(), "talmetec_dlugi.txt")
        Dim eopx = File.ReadAllLines(Path.Combine(Dane, "eopx.txt"))
        ' One header line plus 1100 copies of the first data line gives 1101 lines.
        File.WriteAllLines(dlugi, {eopx(0)}.Concat(Enumerable.Repeat(eopx(1), 1100)))
        Using f = Wczytany(dlugi, 3)
            Dim strony As New Strony With {.Gora = 40 + f.Label13.Height + f.DataGridView1.ColumnHeadersHeight + 10}
            ' With this controller nothing opens, and each page's bitmap is freed before the next
            ' page is drawn.
            f.PrintDocument3.PrintController = strony
            f.PrintDocument3.Print()
            Assert.Equal(1101, strony.Linie)
        End Using
        File.Delete(dlugi)
    End Sub

    ''' <summary>
    ''' Prints each page on a white bitmap of its own and counts the lines of text that it shows.
    ''' </summary>
    Private Class Strony
        Inherits PrintController
        ''' <summary>
        ''' The caller sets Gora before printing; Linie adds up over all pages of the job.
        ''' </summary>
        Public Gora, Linie As Integer
        Private strona As Bitmap

        Public Overrides Function OnStartPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs) As Graphics
            ' Only the 300 leftmost pixel columns are kept, which is enough for Linie to see dark
            ' pixels on each line; the height matches the page.
            strona = New Bitmap(300, e.PageBounds.Height)
            Dim g = Graphics.FromImage(strona)
            g.Clear(Color.White)
            Return g
        End Function

        Public Overrides Sub OnEndPage(ByVal document As PrintDocument, ByVal e As PrintPageEventArgs)
            ' The Graphics is disposed before the bitmap is read, so the page's drawing is
            ' complete when the lines are counted.
            e.Graphics.Dispose()
            Linie += Druk.Linie(strona, Gora).Count
            strona.Dispose()
        End Sub
    End Class

    <Fact>
    Public Sub Ustawienia_drukarki_zostaja_po_OK()
        Using f = NowyForm1()
            ' After OK closes the dialog, Odpowiedz finds no modal window, so the lambda is not
            ' called again.
            Odpowiedz(Sub() f.ToolStripMenuItem7.PerformClick(), wOknie:=Sub(okno)
                                                                              Kontrolka(Of NumericUpDown)(okno).Value = 2
                                                                              Kontrolki(okno).OfType(Of Button).First(Function(b) b.Text = "OK").PerformClick()
                                                                          End Sub)
            Assert.Equal(2, f.PrintDocument1.PrinterSettings.Copies)
            Assert.Equal("PDF", f.PrintDocument1.PrinterSettings.PrinterName)
        End Using
    End Sub
End Class
