''' <summary>
''' Starts Form1 as the program does and answers the dialogs that its jobs open.
''' </summary>
Module Pomoc
    Public ReadOnly Dane As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")

    Public Function NowyForm1() As talmetec.Form1
        Dim f As New talmetec.Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    Public Sub Czekaj(ByVal warunek As Func(Of Boolean), Optional ByVal sekundy As Integer = 20)
        Dim koniec = DateTime.Now.AddSeconds(sekundy)
        Do Until warunek() OrElse DateTime.Now > koniec
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(warunek(), "timed out")
    End Sub

    Private Function Kontrolki(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(Kontrolki(k)))
    End Function

    ''' <summary>
    ''' Runs akcja, which opens a file dialog, and answers the dialog as a user: the file type
    ''' typ (1-based, as FilterIndex), the file name plik, then Open or Save.
    ''' </summary>
    Public Sub OdpowiedzPlikiem(ByVal akcja As Action, ByVal plik As String, ByVal typ As Integer)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick,
            Sub()
                Dim okno = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(o) o.Modal AndAlso Kontrolki(o).OfType(Of ComboBox).Count = 2)
                If okno Is Nothing Then Return
                t.Stop()
                Dim combo = Kontrolki(okno).OfType(Of ComboBox).ToList()
                Dim typy = combo.First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDownList)
                typy.SelectedIndex = typ - 1
                combo.First(Function(c) c IsNot typy).Text = plik
                Kontrolki(okno).OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
            End Sub
        t.Start()
        akcja()
        t.Dispose()
    End Sub
End Module
