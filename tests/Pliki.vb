''' <summary>
''' Tests of loading and saving files: each one drives the file dialogs through Odpowiedz, giving a
''' path and a filter index, and then checks the grid, the chart series, the combos and which tools
''' are enabled. The save test writes the same welds as encoded and plain text and reloads both,
''' comparing every cell.
''' </summary>
Public Class Pliki
    <Fact>
    Public Sub Czytaj_z_dysku_EOPx_tekst_do_tabeli_i_wykresu()
        Using f = NowyForm1()
            ' Filter index 3 selects the third file type; an empty result means no message window
            ' had to be closed.
            Dim okna = Odpowiedz(Sub() f.ToolStripButton4.PerformClick(), Path.Combine(Dane, "eopx.txt"), 3)
            Assert.Empty(okna)
            Dim w = Wiersze(f)
            Assert.Equal(3, w.Count)
            Assert.Equal({"1", "KOWALSKI", "WROCLAW", "D01", "2024-03-14", "10:05"}, Enumerable.Range(0, 6).Select(Function(k) CStr(w(0).Cells(k).Value)))
            Assert.Equal("O.K.", w(0).Cells(16).Value)
            Assert.Equal("12", w(1).Cells(16).Value)
            Assert.Contains("EOPx", f.ToolStripStatusLabel1.Text)
            Assert.Equal(3, f.Chart1.Series("T[C]").Points.Count)
            Assert.True(f.Chart1.Series("T[C]").Enabled)
            ' The operator combo lists ".all" first and then the operators found in the file.
            Assert.Equal({".all", "KOWALSKI", "NOWAK"}, f.operator_combo1.Items.Cast(Of String))
            Assert.True(f.ToolStripButton2.Enabled AndAlso f.ToolStripButton5.Enabled AndAlso f.ToolStripButton7.Enabled AndAlso f.Button3.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Czytaj_z_dysku_EOPe_kmt()
        Using f = NowyForm1()
            ' EOPe files open through a menu item and with file type 2.
            Odpowiedz(Sub() f.ToolStripMenuItem3.PerformClick(), Path.Combine(Dane, "eope.kmt"), 2)
            Dim w = Wiersze(f)
            Assert.Equal(2, w.Count)
            Assert.Equal({"1", "NOWAK", "LEGNICA", "AUTO", "19.05.24", "12:30", "PROD1", "MUFA", "110", "1.25"}, Enumerable.Range(0, 10).Select(Function(k) CStr(w(0).Cells(k).Value)))
            Assert.Equal("21", w(1).Cells(13).Value)
            Assert.True(f.Chart1.Series("I[A]").Enabled)
            ' For EOPe the T[C] series stays off and its check box is hidden.
            Assert.False(f.Chart1.Series("T[C]").Enabled)
            Assert.False(f.CheckBox4.Visible)
        End Using
    End Sub

    <Fact>
    Public Sub Czytaj_z_dysku_kms_odszyfrowuje()
        Using f = NowyForm1()
            ' A .kms file yields exactly the text of eopx.txt, so it is decoded before it is
            ' parsed into rows.
            Odpowiedz(Sub() f.ToolStripButton4.PerformClick(), Path.Combine(Dane, "eopx.kms"), 1)
            Assert.Equal(File.ReadAllText(Path.Combine(Dane, "eopx.txt")), f.TextBox1.Text)
            Assert.Equal(3, Wiersze(f).Count)
        End Using
    End Sub

    <Fact>
    Public Sub Zapis_na_dysk_kms_i_tekst_wraca_tymi_samymi_zgrzewami()
        Dim kms = Path.Combine(Path.GetTempPath(), "talmetec_zapis.kms")
        Dim txt = Path.Combine(Path.GetTempPath(), "talmetec_zapis.txt")
        File.Delete(kms)
        File.Delete(txt)
        Using f = NowyForm1()
            Odpowiedz(Sub() f.ToolStripButton4.PerformClick(), Path.Combine(Dane, "eopx.txt"), 3)
            Dim tekst = f.TextBox1.Text
            ' All cell values are joined in row order, so the comparisons cover every cell of
            ' every weld.
            Dim komorki = Function() String.Join("|", Wiersze(f).SelectMany(Function(w) w.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value))))
            Dim przed = komorki()
            Odpowiedz(Sub() f.ToolStripButton2.PerformClick(), kms, 1)
            Odpowiedz(Sub() f.ZapiszNaDysk_menu.PerformClick(), txt, 3)
            ' The .kms file on disk must differ from the plain text.
            Assert.NotEqual(tekst, File.ReadAllText(kms))
            Odpowiedz(Sub() f.ToolStripButton4.PerformClick(), kms, 1)
            Assert.Equal(tekst, f.TextBox1.Text)
            Assert.Equal(przed, komorki())
            Odpowiedz(Sub() f.ToolStripButton4.PerformClick(), txt, 3)
            Assert.Equal(przed, komorki())
        End Using
        File.Delete(kms)
        File.Delete(txt)
    End Sub

    <Fact>
    Public Sub Nieznana_maszyna_zostawia_tekst_i_wylacza_narzedzia()
        Dim plik = Path.Combine(Path.GetTempPath(), "talmetec_inny.txt")
        ' This header matches no known machine; the file has one more line.
        File.WriteAllText(plik, "Inny plik" & vbTab & "tekst" & vbCrLf & "linia" & vbCrLf)
        Using f = NowyForm1()
            Dim okna = Odpowiedz(Sub() f.ToolStripButton4.PerformClick(), plik, 4)
            Assert.Empty(okna)
            Assert.StartsWith("Inny plik", f.TextBox1.Text)
            Assert.Empty(Wiersze(f))
            ' With no machine recognised, saving, the report and the filter reset all stay
            ' disabled.
            Assert.False(f.ToolStripButton2.Enabled OrElse f.ToolStripButton7.Enabled OrElse f.Button3.Enabled)
            Assert.False(f.TabPage3.Enabled)
        End Using
        File.Delete(plik)
    End Sub
End Class
