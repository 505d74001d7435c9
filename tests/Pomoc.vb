<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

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

    Public Function Wczytany(ByVal plik As String, ByVal typ As Integer) As talmetec.Form1
        Dim f = NowyForm1()
        Odpowiedz(Sub() f.ToolStripButton4.PerformClick(), Path.Combine(Dane, plik), typ)
        Return f
    End Function

    ''' <summary>
    ''' The grid's weld rows, without the empty new row at its end.
    ''' </summary>
    Public Function Wiersze(ByVal f As talmetec.Form1) As List(Of DataGridViewRow)
        Return f.DataGridView1.Rows.Cast(Of DataGridViewRow).Where(Function(w) Not w.IsNewRow).ToList()
    End Function

    Public Sub Czekaj(ByVal warunek As Func(Of Boolean), Optional ByVal sekundy As Integer = 20)
        Dim koniec = DateTime.Now.AddSeconds(sekundy)
        Do Until warunek() OrElse DateTime.Now > koniec
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Assert.True(warunek(), "timed out")
    End Sub

    Public Function Kontrolki(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(k) {k}.Concat(Kontrolki(k)))
    End Function

    ''' <summary>
    ''' Runs akcja, which opens a window modally, and answers it as a user: a file dialog with the
    ''' file type typ (1-based, as FilterIndex), the file name plik, then Open or Save; any other
    ''' window with wOknie, called until the window is gone, or else by closing it (any window
    ''' still open after 30 s is closed, so that a test fails rather than hangs). Returns the
    ''' titles of the windows closed that way (messages).
    ''' </summary>
    Public Function Odpowiedz(ByVal akcja As Action, Optional ByVal plik As String = Nothing, Optional ByVal typ As Integer = 1, Optional ByVal wOknie As Action(Of Form) = Nothing) As List(Of String)
        Dim inne As New List(Of String)
        Dim t As New Timer With {.Interval = 100}
        Dim koniec = DateTime.Now.AddSeconds(30)
        AddHandler t.Tick,
            Sub()
                For Each okno In Application.OpenForms.Cast(Of Form).Where(Function(o) o.Modal).ToList()
                    If DateTime.Now > koniec Then
                        okno.Close()
                        Continue For
                    End If
                    Dim combo = Kontrolki(okno).Where(Function(c) c.GetType() Is GetType(ComboBox)).Cast(Of ComboBox).ToList()
                    If combo.Count = 2 AndAlso plik IsNot Nothing Then
                        Dim typy = combo.First(Function(c) c.Items.Cast(Of Object).Any(Function(i) CStr(i).Contains("*.")))
                        typy.SelectedIndex = typ - 1
                        combo.First(Function(c) c IsNot typy).Text = plik
                        plik = Nothing
                        Kontrolki(okno).OfType(Of Button).First(Function(b) b.Text = "Open" OrElse b.Text = "Save").PerformClick()
                    ElseIf wOknie IsNot Nothing Then
                        wOknie(okno)
                    ElseIf combo.Count = 0 Then
                        inne.Add(okno.Text)
                        okno.Close()
                    End If
                Next
            End Sub
        t.Start()
        akcja()
        t.Dispose()
        Return inne
    End Function

    Public Function Kontrolka(Of T As Control)(ByVal okno As Control) As T
        Return Kontrolki(okno).OfType(Of T).First()
    End Function
End Module
