' Sets up the main window when it loads and routes menu commands to printing and file routines.
' Loading seeds the filter combos and language, then restores port settings, window position, map
' geometry and a coefficient from raport.cfg, falling back to fixed defaults on any read failure.
' Saved port settings sit in COMPort_tmp and reach COMPort only if a port with the saved name
' exists; otherwise the first listed port gets default settings. Print, save and filter controls
' then start disabled, the network is checked, and the map tab is either filled from a local page
' or removed. The serial event handler is attached last.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "deklaracje"
#End Region

#Region "obsługa form"


    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim jezyk_plik As Integer
        Dim i As Integer
        Dim n As Integer
        Dim nazwy_portow As Array
        Dim indeks_predkosci As Integer = 12
        Dim pom As String = " "
        Dim id As Integer = 0
        Dim znaleziony As Boolean = False
        Dim tpx As Integer
        Dim tpy As Integer
        Dim plik As Integer

        ' The grid is given a fixed 17 columns before any data arrives.
        DataGridView1.ColumnCount = 17
        'Inicjalizacja  -----------------------------------------------------------------------------------------------------------------------------
        budowa_combo1.Items.Clear()
        operator_combo1.Items.Clear()
        budowa_combo1.Items.Add(".all")
        operator_combo1.Items.Add(".all")
        budowa_combo1.Text = (budowa_combo1.Items(0))
        operator_combo1.Text = (operator_combo1.Items(0))
        ' The language is applied from the current jezyk value before raport.cfg is read.
        Ustaw_jezyk(jezyk)
        'Odczyt ustawien z pliku ostatnio zapamietanych -----------------------------------------------------------------------------------------------------------------------------
        Try
            plik = FreeFile()
            ' The reads must stay in the same order and count as the fields written to raport.cfg.
            ' If any read fails, the catch below replaces the port, location and map fields with
            ' defaults.
            FileOpen(plik, Application.StartupPath & "\raport.cfg", OpenMode.Input)
            ' COMPort_tmp only holds the saved values; the live COMPort is set further down once
            ' the port list is known.
            With COMPort_tmp
                Input(plik, .PortName)
                Input(plik, .BaudRate)
                Input(plik, .DataBits)
                Input(plik, .Parity)
                Input(plik, .StopBits)
            End With

            Input(plik, tpx)
            Input(plik, tpy)
            ' The position is applied as soon as both coordinates are read; if a later read fails,
            ' the catch still moves the window to 30,30.
            Me.Location = New Point(tpx, tpy)
            ' n takes one field so that the following reads stay aligned with the file layout.
            Input(plik, n)
            Input(plik, jezyk_plik)
            Input(plik, dane_plikowe.wsp_x_mapa)
            Input(plik, dane_plikowe.wsp_y_mapa)
            Input(plik, dane_plikowe.width_mapa)
            Input(plik, dane_plikowe.height_mapa)
            Input(plik, dane_plikowe.wsp_temp)
            Input(plik, dane_plikowe.gps)
            ' alfa mirrors the stored coefficient; in the fallback path it is 0.0055 instead.
            alfa = (dane_plikowe.wsp_temp)
            FileClose(plik)
        Catch ex As Exception
            ' These are the fallback values used when raport.cfg is missing or unreadable.
            tpx = 30
            tpy = 30
            Me.Location = New Point(tpx, tpy)
            alfa = 0.0055
            ' With gps set to 1, the map tab is kept whenever the later network and ping checks
            ' succeed.
            dane_plikowe.gps = 1
            dane_plikowe.wsp_x_mapa = 30
            dane_plikowe.wsp_y_mapa = 30
            dane_plikowe.width_mapa = 700
            dane_plikowe.height_mapa = 600
            With COMPort_tmp
                .PortName = "COM3"
                .BaudRate = 57600
                .DataBits = 8
                .Parity = IO.Ports.Parity.None
                .StopBits = IO.Ports.StopBits.One

            End With
            ' The file may already be open when a later Input fails, so it is closed again; the
            ' empty inner catch absorbs the error when nothing was opened.
            Try
                FileClose(plik)
            Catch ex_e As Exception

            End Try
        End Try
        'Obsluga portów COM   -----------------------------------------------------------------------------------------------------------------------------

        nazwy_portow = IO.Ports.SerialPort.GetPortNames()
        ' For an empty port array UBound is -1, so this loop does not run; otherwise each name is
        ' listed and a match with the saved name copies all five saved settings into COMPort.
        For i = 0 To UBound(nazwy_portow)
            ToolPortlCombo1.Items.Add(nazwy_portow(i))
            If nazwy_portow(i) = (COMPort_tmp.PortName) Then
                id = i
                znaleziony = True
                With COMPort
                    .PortName = (COMPort_tmp.PortName)
                    .BaudRate = (COMPort_tmp.BaudRate)
                    .DataBits = (COMPort_tmp.DataBits)
                    .Parity = (COMPort_tmp.Parity)
                    .StopBits = (COMPort_tmp.StopBits)
                End With
            End If
        Next i
        ' With no ports, a single placeholder item is added, so id 0 selects it and the status bar
        ' shows the same text.
        If UBound(nazwy_portow) = -1 Then
            id = 0
            rs_port = "brak"
            rs_speed = "-"
            ToolPortlCombo1.Items.Add(aktulne_napisy.brakportu)
            pom = aktulne_napisy.brakportu
        Else
            ' With ports present but none matching, id stays 0 and the first listed port is used
            ' with 57600 baud, 8 data bits, no parity and one stop bit.
            If Not znaleziony Then
                ToolPortlCombo1.Text = (ToolPortlCombo1.Items(0))
                With COMPort
                    .PortName = (ToolPortlCombo1.Text)
                    .BaudRate = 57600
                    .DataBits = 8
                    .Parity = IO.Ports.Parity.None
                    .StopBits = IO.Ports.StopBits.One
                End With
            End If
            ' Str puts a leading space before a positive number, so COM3 at 57600 shows as "COM3/
            ' 57600".
            pom = COMPort.PortName & "/" & Str((COMPort.BaudRate))
        End If
        ToolStripStatusLabel2.Text = pom
        ' Items were added in the same order as nazwy_portow, so id indexes the matching port
        ' name.
        ToolPortlCombo1.Text = (ToolPortlCombo1.Items(id))
        'Predkosci portów com    -----------------------------------------------------------------------------------------------------------------------------
        ToolSpeedComboBox1.Items.Add("110")
        ToolSpeedComboBox1.Items.Add("300")
        ToolSpeedComboBox1.Items.Add("600")
        ToolSpeedComboBox1.Items.Add("1200")
        ToolSpeedComboBox1.Items.Add("1800")
        ToolSpeedComboBox1.Items.Add("2400")
        ToolSpeedComboBox1.Items.Add("4800")
        ToolSpeedComboBox1.Items.Add("7200")
        ToolSpeedComboBox1.Items.Add("9600")
        ToolSpeedComboBox1.Items.Add("14400")
        ToolSpeedComboBox1.Items.Add("19200")
        ToolSpeedComboBox1.Items.Add("38400")
        ToolSpeedComboBox1.Items.Add("57600")
        ToolSpeedComboBox1.Items.Add("115200")
        ToolSpeedComboBox1.Items.Add("230400")
        ToolSpeedComboBox1.Items.Add("460800")
        ToolSpeedComboBox1.Items.Add("921600")


        ' The integer rate is matched as text against the list, so it must be one of these values;
        ' 57600 gives index 12.
        indeks_predkosci = ToolSpeedComboBox1.FindStringExact(COMPort.BaudRate)
        ToolSpeedComboBox1.Text = (ToolSpeedComboBox1.Items(indeks_predkosci))
        'Ustawianie napisó pocztkowych -----------------------------------------------------------------------------------------------------------------------------
        numer_zgrzewu_label.Text = " "
        StatusStrip1.Text = " "
        ToolStripStatusLabel1.Text = " "
        ' These print, save and filter controls start disabled, and this method does not enable
        ' them.
        DrukujZgrzewMenuItem.Enabled = False
        ListaZgrzewowMenuItem.Enabled = False
        DrukujTekstMenuItem.Enabled = False
        ZapiszNaDysk_menu.Enabled = False
        ToolStripButton2.Enabled = False
        ToolStripButton5.Enabled = False
        ToolStripButton6.Enabled = False
        ToolStripButton7.Enabled = False
        DateTimePicker1.Enabled = False
        DateTimePicker2.Enabled = False
        operator_combo1.Enabled = False
        budowa_combo1.Enabled = False
        filtr_zgrzewy_od.Enabled = False
        filtr_zgrzewy_do.Enabled = False
        Button3.Enabled = False
        RadioButton1.Enabled = False
        RadioButton2.Enabled = False
        RadioButton3.Enabled = False
        CheckBox1.Checked = False
        CheckBox2.Checked = False
        CheckBox3.Checked = False
        CheckBox4.Checked = True
        CheckBox5.Checked = True

        ' The five chart flags follow the same off, off, off, on, on pattern as CheckBox1 to
        ' CheckBox5 above.
        Wykres_U = False
        Wykres_I = False
        Wykres_R = False
        Wykres_T = True
        Wykres_T1 = True
        RadioButton1.Checked = True
        RadioButton2.Checked = False
        RadioButton3.Checked = False
        'Sprawdzanie czy jest internet -----------------------------------------------------------------------------------------------------------------------------
        If My.Computer.Network.IsAvailable Then
            internet_ping = My.Computer.Network.Ping("google.com")
            If internet_ping Then
                ToolStripStatusLabel1.Text = "internet"
            Else
                ToolStripStatusLabel1.Text = "no internet"
            End If

        Else
            internet_ping = False
            ToolStripStatusLabel1.Text = "Brak sieci"
        End If

        'Ustawienia mapy -----------------------------------------------------------------------------------------------------------------------------
        If ((dane_plikowe.gps = 1) And (My.Computer.Network.IsAvailable) And internet_ping) Then
            WebBrowser2.DocumentText = My.Computer.FileSystem.ReadAllText(Application.StartupPath & "\GoogleMap1.htm")
            ' The page loads after DocumentText is set; its script functions exist once it is complete.
            Do Until WebBrowser2.ReadyState = WebBrowserReadyState.Complete
                ' DoEvents lets the browser process its messages while this loop waits; without
                ' it, the loop would block the page from finishing.
                Application.DoEvents()
            Loop
            InitialZoom = 12
            InitialLatitude = 50.733196
            InitialLongitude = 16.644795
            InitialMapType = GoogleMapType.RoadMap
            ' Initialize must run before AddMarker so the marker has a map to go on; the map type
            ' is passed as its integer value.
            WebBrowser2.Document.InvokeScript("Initialize", New Object() {InitialZoom, InitialLatitude, InitialLongitude, CInt(InitialMapType)})
            WebBrowser2.Document.InvokeScript("AddMarker", New Object() {"Name", InitialLatitude, InitialLongitude})


        Else
            TabControl1.TabPages.Remove(TabPage3)

        End If
        ' The serial event handler is attached only after the port settings are in place.
        AddHandler RsEvent, AddressOf EventHandler2
    End Sub

#End Region
#Region "Menu glowne"
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Czytaj_plik_z_dysku()
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Zapisz_plik_na_dysku()
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Dispose closes and releases the form.
        Dispose()
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub ToolStripButton7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DrukujZgrzewMenuItem.Click, ToolStripButton7.Click
        ' Removing before adding keeps exactly one PrintPage subscription, so repeated previews do
        ' not render each page twice.
        RemoveHandler PrintDocument1.PrintPage, AddressOf Me.PrintDocument1_PrintPage
        AddHandler PrintDocument1.PrintPage, AddressOf Me.PrintDocument1_PrintPage
        PrintPreviewDialog1.Document = PrintDocument1
        PrintPreviewDialog1.ShowDialog()
    End Sub

    Private Sub ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem7.Click
        With PrintDialog1
            .Document = PrintDocument1
            ' The dialog starts from the document's current printer settings.
            .PrinterSettings = PrintDocument1.PrinterSettings
        End With

        ' Settings are copied back only on OK, so Cancel leaves the document's printer unchanged.
        If (PrintDialog1.ShowDialog() = DialogResult.OK) Then
            PrintDocument1.PrinterSettings = PrintDialog1.PrinterSettings
        End If
    End Sub
#End Region

End Class
