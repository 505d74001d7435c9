Imports System.Globalization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents numer_zgrzewu_label As System.Windows.Forms.Label
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents budowa_combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents operator_combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents Plik As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ZapiszNaDysk_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DrukujToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DrukujZgrzewMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListaZgrzewowMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolPortlCombo1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents filtr_zgrzewy_od As System.Windows.Forms.NumericUpDown
    Friend WithEvents filtr_zgrzewy_do As System.Windows.Forms.NumericUpDown
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ToolSpeedComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents WebBrowser2 As System.Windows.Forms.WebBrowser
    Friend WithEvents PrintDocument3 As System.Drawing.Printing.PrintDocument
    Friend WithEvents DrukujTekstMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox

    Dim pages As Generic.Dictionary(Of Int32, pageDetails)
    Dim maxPagesWide As Int32
    Dim maxPagesTall As Int32
    ''' <summary>
    ''' VB gives the upper bound here, so this array has 1001 elements, indices 0 to 1000.
    ''' </summary>
    Public zgrzewy(1000) As typ_odczyty_eopp
    Public maxU As Single = 0
    Public maxI As Single = 0
    Public maxR As Single = 0
    Public maxT As Single = 0
    ''' <summary>
    ''' Upper bound 3, so four entries, indices 0 to 3. Both language codes, 1 and 2, fall inside
    ''' this range.
    ''' </summary>
    Public napisy(3) As typ_napisy
    Public aktulne_napisy As typ_napisy
    Public jezyk As Integer = _EN
    Private odczyt As typ_linia_informacyjna
    Public dane_plikowe As typ_zapamietywane_dane
    Public liczba_linii As Integer
    Private Pola() As String
    Public liczba_pol As Integer
    Public opcje_tekst As String
    Public biezacy_zgrzew As Integer = 1
    ''' <summary>
    ''' Stays _NIEZNANA until the machine type is set.
    ''' </summary>
    Public rodzaj_maszyny As Integer = _NIEZNANA
    Public filtr_od As Integer
    Public filtr_do As Integer
    Public filtr_operator As String
    Public filtr_budowa As String
    Private data_tmp_do As Date
    Private data_tmp_od As Date
    Dim rezystancja_zmierzona As Single = 1
    Dim rezystancja_skorygowana As Single = 1
    Dim temperatura_otoczenia As Single = 20
    Dim pocz_pomiary As Integer


    Public rs_port As String = "COM1"
    ''' <summary>
    ''' Kept as text. SerialPort.BaudRate takes an Integer, so this value must be converted before
    ''' it is applied.
    ''' </summary>
    Public rs_speed As String = "57600"

    ''' <summary>
    ''' The receive buffer holds 2048 chars, indices 0 to 2047.
    ''' </summary>
    Private RXArray(2047) As Char
    Private RXCnt As Integer

    Private szyfr_text As String


    ''' <summary>
    ''' Both ports are created when the form is built but stay closed until opened in code. In VB,
    ''' field initializers run before the rest of Sub New, so these objects already exist when
    ''' InitializeComponent runs.
    ''' </summary>
    Private WithEvents COMPort As New System.IO.Ports.SerialPort
    Private WithEvents COMPort_tmp As New System.IO.Ports.SerialPort
    Dim Numberofbytes As Integer = 0
    Dim Numberofbytes1 As Integer = -1

    Dim rozpoczeta_transmisja As Integer = 0
    Public alfa As Single = 0.0055
    Dim T0 As Integer = 20
    Dim Wykres_U As Boolean
    Dim Wykres_I As Boolean
    Dim Wykres_R As Boolean
    Dim Wykres_T As Boolean
    Dim Wykres_T1 As Boolean
    Dim Wczytane_dane As Boolean = False
    Dim Stary_program As Boolean = False
    Dim Nowy_program1116 As Boolean = False
    Dim transmisja_rs As Boolean = False
    Dim gridIndex As Integer = 0
    Dim nrlinii As Integer = 0
    Dim internet_ping As Boolean

    ''' <summary>
    ''' A fixed en-US format always uses a period as the decimal separator, so the text does not
    ''' change with the user's Windows locale. For example, 1.5 stays "1.5" instead of the Polish
    ''' "1,5".
    ''' </summary>
    Dim enUS As CultureInfo = CultureInfo.CreateSpecificCulture("en-US")
    Dim nfi As NumberFormatInfo = enUS.NumberFormat

    Dim names_eopx() As String = {"Nr", "OPERATOR", "BUDOWA", "NR DOK.", "DATA", "CZAS", "MATERIAŁ", "ŚR.", "R.ZM.", "R.SK.", "PRĄD", "NAP.", "TEMP.", "CZAS PODG.", "CZAS FAZY", "CZAS STUDZ", "WYNIK"}
    Dim names_eopx_en() As String = {"No.", "OPERATOR", "BUILD", "No. doc.", "DATE", "TIME", "MATERIAL", "DIAM.", "R.ZM.", "R.SK.", "I", "V", "T", "CZAS PODG.", "CZAS FAZY", "CZAS STUDZ", "RESULT"}
    ''' <summary>
    ''' Each header array has 17 entries and must match its width array in length and column order.
    ''' Widths are Byte, so a value above 255 will not compile.
    ''' </summary>
    Dim width_eopx() As Byte = {40, 70, 70, 50, 60, 50, 70, 40, 55, 50, 50, 50, 50, 60, 55, 55, 55}
    Dim names_eopx_prn() As String = {"Nr", "OPERATOR", "BUDOWA", "NR DOK.", "DATA", "CZAS", "MATERIAŁ", "ŚR.", "R.ZM.", "R.SK.", "PRĄD", "NAP.", "TEMP.", "CZAS PODG.", "CZAS FAZY", "CZAS STUDZ", "WYNIK"}
    ''' <summary>
    ''' Print widths for the same 17 columns. They differ from the screen widths in width_eopx, so a
    ''' column change must be made in both arrays.
    ''' </summary>
    Dim width_eopx_prn() As Byte = {40, 80, 90, 50, 60, 50, 100, 40, 50, 50, 50, 50, 50, 50, 50, 50, 50}
    Dim names_eope_pl() As String = {"Nr", "OPERATOR", "BUDOWA", "TRYB.", "DATA", "CZAS", "PROD.", "TYP", "ŚR.", "REZ.", "U", "TEMP.", "CZAS", "WYNIK", "KOD", "LP.POM", " "}
    Dim names_eope() As String = {"No.", "OPERATOR", "BUILD", "MODE", "DATE", "TIME", "PROD.", "TYPE", "DIAM.", "R", "V", "T", "TIME", "RESULT", "CODE", "No.M.", " "}
    Dim width_eope() As Byte = {40, 75, 70, 50, 60, 60, 50, 50, 40, 50, 50, 50, 50, 60, 50, 50, 50}
    Dim names_eope_prn() As String = {"Nr", "OPERATOR", "BUDOWA", "TRYB.", "DATA", "CZAS", "PROD.", "TYP", "ŚR.", "REZ.", "U", "TEMP.", "CZAS", "WYNIK", "KOD", "LP.POM", " "}
    ''' <summary>
    ''' Print widths for the same 17 columns as names_eope_prn. The last column is blank and only 10
    ''' wide, and these widths add up to 1050.
    ''' </summary>
    Dim width_eope_prn() As Byte = {40, 90, 90, 50, 60, 60, 50, 80, 40, 50, 50, 50, 60, 50, 170, 50, 10}

#Region "INTERNET"

    Dim InitialZoom As Integer
    Dim InitialLatitude As Double
    Dim InitialLongitude As Double
    Dim InitialMapType As GoogleMapType
    ''' <summary>
    ''' Machine type codes used by rodzaj_maszyny.
    ''' </summary>
    Public Const _EOPE As Integer = 0
    Public Const _EOPX As Integer = 1
    Public Const _NIEZNANA As Integer = 2 ' niezinicjowana lub nieznany typ

    Public Const _ZNACZNIK As Integer = 1
    ''' <summary>
    ''' Language codes for jezyk. They start at 1, so 0 is neither Polish nor English.
    ''' </summary>
    Public Const _PL As Integer = 1
    Public Const _EN As Integer = 2

#End Region

    ''' <summary>
    ''' Controls are created here. Any code that touches a control must run after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even if disposing a component throws.
        Try
            ' The component list is only disposed on an explicit Dispose call, not when the
            ' finalizer runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class ' end of Form1
