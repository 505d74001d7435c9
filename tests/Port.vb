Public Class Port
    Private Const Ukryte = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance

    ''' <summary>
    ''' The welder stand-in sends plik once the program, started as a user starts it, opens the port
    ''' after Read from machine is clicked. Mono never raises DataReceived on Linux: once the bytes are
    ''' waiting, the port's own OnDataReceived raises it on a thread of its own, as on Windows.
    ''' </summary>
    Private Shared Function Odbierz(ByVal plik As String) As talmetec.Form1
        Dim welder = Process.Start(New ProcessStartInfo(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../stubs/welder/welder"), Path.Combine(Dane, plik)) With {.UseShellExecute = False})
        Try
            Czekaj(Function() File.Exists("/dev/ttyUSB0"))
            Dim f = NowyForm1()
            f.ToolPortlCombo1.SelectedItem = "/dev/ttyUSB0"
            f.ToolSpeedComboBox1.SelectedItem = "19200"
            f.ToolStripButton3.PerformClick()
            Dim port = CType(GetType(talmetec.Form1).GetField("_COMPort", Ukryte).GetValue(f), IO.Ports.SerialPort)
            Assert.Equal(19200, port.BaudRate)
            Czekaj(Function() port.IsOpen AndAlso port.BytesToRead > 0)
            Dim zdarzenie = GetType(IO.Ports.SerialDataReceivedEventArgs).GetConstructors(Ukryte)(0).Invoke({IO.Ports.SerialData.Chars})
            Dim wywolaj = GetType(IO.Ports.SerialPort).GetMethod("OnDataReceived", Ukryte, Nothing, {zdarzenie.GetType()}, Nothing)
            Dim blad As Exception = Nothing
            Dim watek As New Threading.Thread(Sub()
                                                  Try
                                                      wywolaj.Invoke(port, {zdarzenie})
                                                  Catch ex As Exception
                                                      blad = ex.InnerException
                                                  End Try
                                              End Sub)
            watek.Start()
            Czekaj(Function() blad IsNot Nothing OrElse Wiersze(f).Count = 3)
            Assert.Null(blad)
            Assert.False(port.IsOpen)
            Return f
        Finally
            ' socat ends, and removes its link, once the program has closed the port.
            If Not welder.WaitForExit(15000) Then
                welder.Kill()
                File.Delete("/dev/ttyUSB0")
            End If
        End Try
    End Function

    <Fact>
    Public Sub Czytaj_z_maszyny_zwykly_odczyt()
        Using f = Odbierz("eopx.txt")
            Assert.Equal(File.ReadAllText(Path.Combine(Dane, "eopx.txt")) & "koniec", f.TextBox1.Text)
            Assert.Equal(3, f.Chart1.Series("T[C]").Points.Count)
            Assert.True(f.ToolStripButton7.Enabled)
        End Using
        ' Bytes 2 after the last line: one of them is shifted by 3 below zero.
        Dim z_bajtami = Path.Combine(Path.GetTempPath(), "talmetec_stx.txt")
        File.WriteAllBytes(z_bajtami, File.ReadAllBytes(Path.Combine(Dane, "eopx.txt")).Concat({2, 2}).ToArray())
        Using f = Odbierz(z_bajtami)
            Assert.Equal(File.ReadAllText(Path.Combine(Dane, "eopx.txt")) & "koniec", f.TextBox1.Text)
        End Using
        File.Delete(z_bajtami)
    End Sub

    <Fact>
    Public Sub Czytaj_z_maszyny_odczyt_przesuniety()
        Using f = Odbierz("eopx.kms")
            Assert.Equal(File.ReadAllText(Path.Combine(Dane, "eopx.txt")) & "koniec", f.TextBox1.Text)
            Assert.Equal("KOWALSKI", f.DataGridView1.Rows(0).Cells(1).Value)
        End Using
    End Sub
End Class
