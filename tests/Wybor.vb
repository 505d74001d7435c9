''' <summary>
''' Tests of what the grid selection, the series check boxes and the filters do to the chart and the
''' rows shown; Numery reads the weld numbers left in the grid, and every filter is undone with
''' Button3.
''' </summary>
Public Class Wybor
    Private Shared Function Numery(ByVal f As talmetec.Form1) As String
        ' Gives "" when the filters leave no rows.
        Return String.Join(",", Wiersze(f).Select(Function(w) w.Cells(0).Value))
    End Function

    Private Shared Sub Kliknij(ByVal c As Control)
        ' OnClick is protected, so it is called by reflection to raise Click on controls that have
        ' no PerformClick.
        c.GetType().GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub Wybrany_wiersz_rysuje_przebiegi_swojego_zgrzewu()
        Using f = Wczytany("eopx.txt", 3)
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(2).Cells(0)
            ' The third row, at index 2, becomes weld number 3.
            Assert.Equal(3, f.biezacy_zgrzew)
            Assert.Equal(4, f.Chart1.Series("T[C]").Points.Count)
            Assert.Equal({2.0, 4.0, 6.0, 8.0}, f.Chart1.Series("T[C]").Points.Select(Function(p) p.XValue))
        End Using
    End Sub

    <Fact>
    Public Sub Pola_wyboru_wlaczaja_i_wylaczaja_przebiegi()
        Using f = Wczytany("eopx.txt", 3)
            f.CheckBox1.Checked = True
            f.CheckBox4.Checked = False
            Assert.True(f.Chart1.Series("U[V]").Enabled)
            Assert.False(f.Chart1.Series("T[C]").Enabled)
            Assert.Equal(40.0, f.Chart1.Series("U[V]").Points(0).YValues(0))
            f.CheckBox3.Checked = True
            Assert.True(f.Chart1.Series("R[mΩ]").Enabled)
            f.CheckBox1.Checked = False
            Assert.False(f.Chart1.Series("U[V]").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Filtry_zawezaja_tabele_a_usun_filtry_przywraca()
        Using f = Wczytany("eopx.txt", 3)
            Assert.Equal("1,2,3", Numery(f))
            f.operator_combo1.SelectedItem = "NOWAK"
            Assert.Equal("2", Numery(f))
            ' Index 0 is the ".all" item, which lifts the operator filter.
            f.operator_combo1.SelectedIndex = 0
            f.budowa_combo1.SelectedItem = "OPOLE"
            Assert.Equal("2,3", Numery(f))
            f.Button3.PerformClick()
            Assert.Equal("1,2,3", Numery(f))
            Assert.Equal(".all", f.budowa_combo1.Text)

            f.filtr_zgrzewy_od.Value = 2
            ' Value is set first and Click is raised after it, as a user's click on the spinner
            ' would do.
            Kliknij(f.filtr_zgrzewy_od)
            Assert.Equal("2,3", Numery(f))
            f.filtr_zgrzewy_do.Value = 2
            Kliknij(f.filtr_zgrzewy_do)
            Assert.Equal("2", Numery(f))
            f.Button3.PerformClick()
            ' Resetting puts the upper bound back at 3, the number of welds loaded.
            Assert.Equal(3D, f.filtr_zgrzewy_do.Value)

            f.budowa_combo1.Text = "NIGDZIE"
            ' Typing is simulated by raising OnTextUpdate; a name matching no row empties the
            ' grid.
            GetType(ComboBox).GetMethod("OnTextUpdate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.budowa_combo1, {EventArgs.Empty})
            Assert.Equal("", Numery(f))
            f.Button3.PerformClick()
            f.RadioButton3.PerformClick()
            f.filtr_zgrzewy_od.Value = 3
            Kliknij(f.filtr_zgrzewy_od)
            ' RadioButton3 alone leaves weld 2, and a lower bound of 3 removes it too.
            Assert.Equal("", Numery(f))
            f.Button3.PerformClick()
            Assert.Equal("1,2,3", Numery(f))

            f.DateTimePicker1.Value = New Date(2024, 3, 15)
            ' A start date of 15 March drops weld 1, which is dated 14 March.
            Assert.Equal("2,3", Numery(f))
            f.DateTimePicker2.Value = New Date(2024, 3, 15)
            Assert.Equal("2", Numery(f))
            f.Button3.PerformClick()
            Assert.Equal("1,2,3", Numery(f))

            f.RadioButton2.PerformClick()
            Assert.Equal("1,3", Numery(f))
            f.RadioButton3.PerformClick()
            Assert.Equal("2", Numery(f))
            f.Button3.PerformClick()
            ' Resetting also brings the radio buttons back to RadioButton1.
            Assert.True(f.RadioButton1.Checked)
            Assert.Equal("1,2,3", Numery(f))
        End Using
    End Sub
End Class
