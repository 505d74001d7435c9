''' <summary>
''' Opening the form must run its load to the end: status text, a filled port list, speed 57600 and
''' the third tab removed.
''' </summary>
Public Class Start
    <Fact>
    Public Sub Okno_otwiera_sie_do_konca_Form1_Load()
        Using f = NowyForm1()
            Assert.Equal("no internet", f.ToolStripStatusLabel1.Text)
            Assert.True(f.ToolPortlCombo1.Items.Count > 0)
            Assert.Equal("57600", f.ToolSpeedComboBox1.Text)
            Assert.False(f.TabControl1.TabPages.Contains(f.TabPage3))
        End Using
    End Sub
End Class
