''' <summary>
''' Exiting through ToolStripButton1 writes raport.cfg next to the program and closes the form; the
''' next form read here restores position, values, port and speed from it. Closing through
''' ToolStripMenuItem5 with no file present leaves none behind.
''' </summary>
Public Class Wyjscie
    Private Shared ReadOnly Ustawienia As String = Path.Combine(Application.StartupPath, "raport.cfg")

    <Fact>
    Public Sub Wyjscie_zapisuje_ustawienia_a_nastepny_start_je_czyta()
        ' Deleting first keeps settings from earlier runs out of the test.
        File.Delete(Ustawienia)
        Try
            Dim f = NowyForm1()
            f.Location = New Point(50, 60)
            f.alfa = 0.004
            f.dane_plikowe.width_mapa = 640
            f.dane_plikowe.gps = 0
            f.ToolStripButton1.PerformClick()
            Assert.True(f.IsDisposed)
            Assert.True(File.Exists(Ustawienia))
            Using g = NowyForm1()
                Assert.Equal(New Point(50, 60), g.Location)
                Assert.Equal(0.004F, g.alfa)
                Assert.Equal(640, g.dane_plikowe.width_mapa)
                Assert.Equal(0, g.dane_plikowe.gps)
                ' The port saved is whatever the first form had selected, which depends on the
                ' ports present.
                Assert.Equal(f.ToolPortlCombo1.Text, g.ToolPortlCombo1.Text)
                Assert.Equal("57600", g.ToolSpeedComboBox1.Text)
            End Using
            File.Delete(Ustawienia)
            Dim h = NowyForm1()
            h.ToolStripMenuItem5.PerformClick()
            Assert.True(h.IsDisposed)
            ' This way of closing must not write the file.
            Assert.False(File.Exists(Ustawienia))
        Finally
            File.Delete(Ustawienia)
        End Try
    End Sub
End Class
