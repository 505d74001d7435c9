''' <summary>
''' Switching the language through the two menu items changes the form's captions, the combo's first
''' item, the grid column names and the print captions between Polish and English.
''' </summary>
Public Class Jezyk
    <Fact>
    Public Sub Przelaczenie_na_angielski_i_polski_zmienia_napisy()
        Using f = NowyForm1()
            f.ToolStripMenuItem4.PerformClick()
            Assert.Equal({"Wyjście z programu", "Odczyt", "Wykres", "Pokaż zgrzewy", "Zgrzewy od:", "Usuń filtry", ".wszystko"},
                         {f.ToolStripButton1.Text, f.TabPage1.Text, f.TabPage2.Text, f.GroupBox1.Text, f.Label9.Text, f.Button3.Text, f.operator_combo1.Text})
            ' The column Name changes as well as its text, so any lookup of a column by name
            ' depends on the current language.
            Assert.Equal("BUDOWA", f.DataGridView1.Columns(2).Name)
            Assert.Equal("Data wydruku: ", f.aktulne_napisy.wydruk_dataw)
            f.ToolStripMenuItem1.PerformClick()
            Assert.Equal({"Exit", "Receive–Data", "Graph", "Show Welds", "Welds from:", "Delete filter", ".all"},
                         {f.ToolStripButton1.Text, f.TabPage1.Text, f.TabPage2.Text, f.GroupBox1.Text, f.Label9.Text, f.Button3.Text, f.operator_combo1.Text})
            Assert.Equal("PLACE", f.DataGridView1.Columns(2).Name)
        End Using
    End Sub
End Class
