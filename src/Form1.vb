Imports System.Globalization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series2 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series3 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series4 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim Series5 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.Plik = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZapiszNaDysk_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrukujToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrukujZgrzewMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListaZgrzewowMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DrukujTekstMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolPortlCombo1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolSpeedComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripDropDownButton1 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.CheckBox3 = New System.Windows.Forms.CheckBox()
        Me.CheckBox4 = New System.Windows.Forms.CheckBox()
        Me.CheckBox5 = New System.Windows.Forms.CheckBox()
        Me.numer_zgrzewu_label = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.WebBrowser2 = New System.Windows.Forms.WebBrowser()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.operator_combo1 = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.budowa_combo1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.filtr_zgrzewy_od = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.filtr_zgrzewy_do = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument2 = New System.Drawing.Printing.PrintDocument()
        Me.PrintDocument3 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.filtr_zgrzewy_od, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.filtr_zgrzewy_do, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Plik, Me.DrukujToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1050, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'Plik
        '
        Me.Plik.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem2, Me.ToolStripMenuItem3, Me.ZapiszNaDysk_menu, Me.ToolStripMenuItem5})
        Me.Plik.Name = "Plik"
        Me.Plik.Size = New System.Drawing.Size(38, 20)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(180, 22)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(180, 22)
        '
        'ZapiszNaDysk_menu
        '
        Me.ZapiszNaDysk_menu.Name = "ZapiszNaDysk_menu"
        Me.ZapiszNaDysk_menu.Size = New System.Drawing.Size(180, 22)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(180, 22)
        '
        'DrukujToolStripMenuItem
        '
        Me.DrukujToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DrukujZgrzewMenuItem, Me.ListaZgrzewowMenuItem, Me.DrukujTekstMenuItem, Me.ToolStripMenuItem7})
        Me.DrukujToolStripMenuItem.Name = "DrukujToolStripMenuItem"
        Me.DrukujToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        '
        'DrukujZgrzewMenuItem
        '
        Me.DrukujZgrzewMenuItem.Name = "DrukujZgrzewMenuItem"
        Me.DrukujZgrzewMenuItem.Size = New System.Drawing.Size(180, 22)
        '
        'ListaZgrzewowMenuItem
        '
        Me.ListaZgrzewowMenuItem.Name = "ListaZgrzewowMenuItem"
        Me.ListaZgrzewowMenuItem.Size = New System.Drawing.Size(180, 22)
        '
        'DrukujTekstMenuItem
        '
        Me.DrukujTekstMenuItem.Name = "DrukujTekstMenuItem"
        Me.DrukujTekstMenuItem.Size = New System.Drawing.Size(180, 22)
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(180, 22)
        Me.ToolStripMenuItem7.Text = "Ustawienia drukarki"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripSeparator1, Me.ToolStripButton3, Me.ToolStripButton4, Me.ToolStripButton2, Me.ToolStripSeparator2, Me.ToolStripButton7, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripSeparator3, Me.ToolStripLabel1, Me.ToolPortlCombo1, Me.ToolSpeedComboBox1, Me.ToolStripDropDownButton1})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1050, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(120, 22)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(110, 22)
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(90, 22)
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(90, 22)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(90, 22)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(90, 22)
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(40, 22)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(32, 22)
        Me.ToolStripLabel1.Text = "Port:"
        '
        'ToolPortlCombo1
        '
        Me.ToolPortlCombo1.Name = "ToolPortlCombo1"
        Me.ToolPortlCombo1.Size = New System.Drawing.Size(100, 25)
        '
        'ToolSpeedComboBox1
        '
        Me.ToolSpeedComboBox1.Name = "ToolSpeedComboBox1"
        Me.ToolSpeedComboBox1.Size = New System.Drawing.Size(70, 25)
        '
        'ToolStripDropDownButton1
        '
        Me.ToolStripDropDownButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButton1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripMenuItem1})
        Me.ToolStripDropDownButton1.Name = "ToolStripDropDownButton1"
        Me.ToolStripDropDownButton1.Size = New System.Drawing.Size(110, 22)
        Me.ToolStripDropDownButton1.Text = "Język / Language"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem4.Text = "Polski"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(152, 22)
        Me.ToolStripMenuItem1.Text = "English"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ToolStripStatusLabel2})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 818)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(1050, 22)
        Me.StatusStrip1.TabIndex = 2
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(886, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(149, 17)
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 56)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(690, 480)
        Me.TabControl1.TabIndex = 3
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TextBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(682, 454)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextBox1.Location = New System.Drawing.Point(3, 3)
        Me.TextBox1.MaxLength = 0
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.TextBox1.Size = New System.Drawing.Size(676, 448)
        Me.TextBox1.TabIndex = 0
        Me.TextBox1.WordWrap = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Chart1)
        Me.TabPage2.Controls.Add(Me.CheckBox1)
        Me.TabPage2.Controls.Add(Me.CheckBox2)
        Me.TabPage2.Controls.Add(Me.CheckBox3)
        Me.TabPage2.Controls.Add(Me.CheckBox4)
        Me.TabPage2.Controls.Add(Me.CheckBox5)
        Me.TabPage2.Controls.Add(Me.numer_zgrzewu_label)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(682, 454)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Chart1
        '
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Location = New System.Drawing.Point(6, 6)
        Me.Chart1.Name = "Chart1"
        Series1.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series1.Name = "U[V]"
        Series2.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series2.Name = "I[A]"
        Series3.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series3.Name = "R[mΩ]"
        Series4.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series4.Name = "T[C]"
        Series5.ChartType = System.Windows.Forms.DataVisualization.Charting.SeriesChartType.FastLine
        Series5.Name = "T1[C]"
        Me.Chart1.Series.Add(Series1)
        Me.Chart1.Series.Add(Series2)
        Me.Chart1.Series.Add(Series3)
        Me.Chart1.Series.Add(Series4)
        Me.Chart1.Series.Add(Series5)
        Me.Chart1.Size = New System.Drawing.Size(670, 410)
        Me.Chart1.TabIndex = 0
        Me.Chart1.Text = "Chart1"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(10, 426)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(48, 17)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "U[V]"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(90, 426)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(44, 17)
        Me.CheckBox2.TabIndex = 2
        Me.CheckBox2.Text = "I[A]"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(170, 426)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(60, 17)
        Me.CheckBox3.TabIndex = 3
        Me.CheckBox3.Text = "R[mΩ]"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox4
        '
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(250, 426)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(48, 17)
        Me.CheckBox4.TabIndex = 4
        Me.CheckBox4.Text = "T[C]"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(330, 426)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(54, 17)
        Me.CheckBox5.TabIndex = 5
        Me.CheckBox5.Text = "T1[C]"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'numer_zgrzewu_label
        '
        Me.numer_zgrzewu_label.AutoSize = True
        Me.numer_zgrzewu_label.Location = New System.Drawing.Point(450, 427)
        Me.numer_zgrzewu_label.Name = "numer_zgrzewu_label"
        Me.numer_zgrzewu_label.Size = New System.Drawing.Size(10, 13)
        Me.numer_zgrzewu_label.TabIndex = 6
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.WebBrowser2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(682, 454)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'WebBrowser2
        '
        Me.WebBrowser2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser2.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser2.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser2.Name = "WebBrowser2"
        Me.WebBrowser2.Size = New System.Drawing.Size(682, 454)
        Me.WebBrowser2.TabIndex = 0
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(12, 544)
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(1026, 270)
        Me.DataGridView1.TabIndex = 4
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.operator_combo1)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.budowa_combo1)
        Me.GroupBox2.Location = New System.Drawing.Point(712, 56)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(326, 90)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Operator:"
        '
        'operator_combo1
        '
        Me.operator_combo1.FormattingEnabled = True
        Me.operator_combo1.Location = New System.Drawing.Point(90, 22)
        Me.operator_combo1.Name = "operator_combo1"
        Me.operator_combo1.Size = New System.Drawing.Size(226, 21)
        Me.operator_combo1.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Budowa:"
        '
        'budowa_combo1
        '
        Me.budowa_combo1.FormattingEnabled = True
        Me.budowa_combo1.Location = New System.Drawing.Point(90, 54)
        Me.budowa_combo1.Name = "budowa_combo1"
        Me.budowa_combo1.Size = New System.Drawing.Size(226, 21)
        Me.budowa_combo1.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox3.Location = New System.Drawing.Point(712, 152)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(326, 90)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(10, 26)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 13)
        Me.Label11.TabIndex = 0
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(110, 22)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(206, 20)
        Me.DateTimePicker1.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(10, 58)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(90, 13)
        Me.Label12.TabIndex = 2
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(110, 54)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(206, 20)
        Me.DateTimePicker2.TabIndex = 3
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.filtr_zgrzewy_od)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.filtr_zgrzewy_do)
        Me.GroupBox4.Location = New System.Drawing.Point(712, 248)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(326, 60)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 26)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 13)
        Me.Label9.TabIndex = 0
        '
        'filtr_zgrzewy_od
        '
        Me.filtr_zgrzewy_od.Location = New System.Drawing.Point(90, 22)
        Me.filtr_zgrzewy_od.Name = "filtr_zgrzewy_od"
        Me.filtr_zgrzewy_od.Size = New System.Drawing.Size(70, 20)
        Me.filtr_zgrzewy_od.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(175, 26)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(30, 13)
        Me.Label10.TabIndex = 2
        '
        'filtr_zgrzewy_do
        '
        Me.filtr_zgrzewy_do.Location = New System.Drawing.Point(215, 22)
        Me.filtr_zgrzewy_do.Name = "filtr_zgrzewy_do"
        Me.filtr_zgrzewy_do.Size = New System.Drawing.Size(70, 20)
        Me.filtr_zgrzewy_do.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Controls.Add(Me.RadioButton2)
        Me.GroupBox1.Controls.Add(Me.RadioButton3)
        Me.GroupBox1.Location = New System.Drawing.Point(712, 314)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(326, 60)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(10, 26)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(80, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(110, 26)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(80, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(210, 26)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(90, 17)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(712, 384)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(150, 28)
        Me.Button3.TabIndex = 9
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Label13.Location = New System.Drawing.Point(712, 430)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(326, 25)
        Me.Label13.TabIndex = 10
        Me.Label13.Visible = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(712, 460)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(326, 16)
        Me.Label1.TabIndex = 11
        Me.Label1.Visible = False
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(712, 490)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(150, 20)
        Me.TextBox2.TabIndex = 12
        Me.TextBox2.Visible = False
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(868, 490)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(150, 20)
        Me.TextBox3.TabIndex = 13
        Me.TextBox3.Visible = False
        '
        'PrintDocument1
        '
        '
        'PrintDocument2
        '
        '
        'PrintDocument3
        '
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(800, 600)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1050, 840)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "talmetec"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.filtr_zgrzewy_od, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.filtr_zgrzewy_do, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


    ''' <summary>
    ''' TextBox1 fills the first tab. MaxLength 0 lifts the usual length cap of a WinForms TextBox.
    ''' WordWrap is off and both scroll bars are on, so long lines scroll sideways instead of
    ''' wrapping.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Chart1 gets five FastLine series, added in the order U[V], I[A], R[mΩ], T[C], T1[C], so
    ''' Series(0) to Series(4) follow that order. A lookup by name must use these exact strings,
    ''' including the Ω sign. CheckBox1 to CheckBox5 carry the same labels in the same order.
    ''' </summary>
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents numer_zgrzewu_label As System.Windows.Forms.Label
    ''' <summary>
    ''' The designer sets no properties on PrintDocument1, PrintDocument2 or PrintDocument3, so each
    ''' prints with default page settings until code changes them.
    ''' </summary>
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    ''' <summary>
    ''' The preview dialog is created hidden with an 800 by 600 client area.
    ''' </summary>
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' The grid is read-only, selects whole rows, allows one selected row and blocks row deletion.
    ''' It is anchored on all four sides, so it stretches with the form while the tab control above
    ''' it keeps a fixed size.
    ''' </summary>
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents PrintDocument2 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents budowa_combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents operator_combo1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' ToolStripStatusLabel1 has Spring set, so it takes whatever width the status strip has left
    ''' over. This keeps ToolStripStatusLabel2 pinned at the right edge.
    ''' </summary>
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
    ''' <summary>
    ''' The port and speed combos get no items from the designer. The defaults for these settings
    ''' live in rs_port and rs_speed.
    ''' </summary>
    Friend WithEvents ToolPortlCombo1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' ToolStripMenuItem7 is the only entry in the print menu that gets its Text in the designer.
    ''' </summary>
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' No Minimum or Maximum is set on these two NumericUpDown boxes, so the control defaults of 0
    ''' to 100 apply.
    ''' </summary>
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
    ''' <summary>
    ''' Timer1 is created with the components container and a 500 ms interval. It starts disabled,
    ''' so it ticks twice a second only after code enables it.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    ''' <summary>
    ''' Label1, Label13, TextBox2 and TextBox3 are all created with Visible set to False.
    ''' </summary>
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
    ''' <summary>
    ''' Only RadioButton1 has TabStop set. No radio button is checked in the designer, so the group
    ''' starts with none selected.
    ''' </summary>
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' The language drop-down has two fixed items, Polski and English. Their text stays the same
    ''' whichever language is active.
    ''' </summary>
    Friend WithEvents ToolStripDropDownButton1 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' pages is declared without New, so it is Nothing until code assigns a dictionary.
    ''' </summary>
    Dim pages As Generic.Dictionary(Of Int32, pageDetails)
    Dim maxPagesWide As Int32
    Dim maxPagesTall As Int32
    ''' <summary>
    ''' VB gives the upper bound here, so this array has 1001 elements, indices 0 to 1000.
    ''' </summary>
    Public zgrzewy(1000) As typ_odczyty_eopp
    ''' <summary>
    ''' The four maxima start at 0.
    ''' </summary>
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
    ''' <summary>
    ''' jezyk starts at _EN, which is 2.
    ''' </summary>
    Public jezyk As Integer = _EN
    Private odczyt As typ_linia_informacyjna
    Public dane_plikowe As typ_zapamietywane_dane
    Public liczba_linii As Integer
    ''' <summary>
    ''' Pola has no bounds, so it is Nothing until it is assigned or given a size with ReDim.
    ''' </summary>
    Private Pola() As String
    Public liczba_pol As Integer
    Public opcje_tekst As String
    ''' <summary>
    ''' biezacy_zgrzew starts at 1, not 0.
    ''' </summary>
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
    ''' <summary>
    ''' Both resistances start at 1. temperatura_otoczenia starts at 20, the same value as T0.
    ''' </summary>
    Dim rezystancja_zmierzona As Single = 1
    Dim rezystancja_skorygowana As Single = 1
    Dim temperatura_otoczenia As Single = 20
    Dim pocz_pomiary As Integer


    ''' <summary>
    ''' rs_port is the default port name used when no other port has been chosen.
    ''' </summary>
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
    ''' <summary>
    ''' RXCnt starts at 0. Valid indices into RXArray run from 0 to 2047.
    ''' </summary>
    Private RXCnt As Integer

    Private szyfr_text As String


    ''' <summary>
    ''' Both ports are created when the form is built but stay closed until opened in code. In VB,
    ''' field initializers run before the rest of Sub New, so these objects already exist when
    ''' InitializeComponent runs.
    ''' </summary>
    Private WithEvents COMPort As New System.IO.Ports.SerialPort
    Private WithEvents COMPort_tmp As New System.IO.Ports.SerialPort
    ''' <summary>
    ''' The two byte counters start from different values: Numberofbytes at 0 and Numberofbytes1 at
    ''' -1.
    ''' </summary>
    Dim Numberofbytes As Integer = 0
    Dim Numberofbytes1 As Integer = -1

    Dim rozpoczeta_transmisja As Integer = 0
    ''' <summary>
    ''' alfa is a Single, so 0.0055 is held only to single precision.
    ''' </summary>
    Public alfa As Single = 0.0055
    Dim T0 As Integer = 20
    Dim Wykres_U As Boolean
    Dim Wykres_I As Boolean
    Dim Wykres_R As Boolean
    Dim Wykres_T As Boolean
    Dim Wykres_T1 As Boolean
    ''' <summary>
    ''' These flags all start False. Wczytane_dane is set explicitly, and the others take the
    ''' Boolean default.
    ''' </summary>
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
    ''' <summary>
    ''' nfi is enUS.NumberFormat. Passing it to ToString or Parse makes the decimal separator a
    ''' period whatever the Windows locale is.
    ''' </summary>
    Dim nfi As NumberFormatInfo = enUS.NumberFormat

    ''' <summary>
    ''' names_eopx and names_eopx_en must stay index-aligned with each other and with width_eopx.
    ''' The screen widths in width_eopx add up to 930.
    ''' </summary>
    Dim names_eopx() As String = {"Nr", "OPERATOR", "BUDOWA", "NR DOK.", "DATA", "CZAS", "MATERIAŁ", "ŚR.", "R.ZM.", "R.SK.", "PRĄD", "NAP.", "TEMP.", "CZAS PODG.", "CZAS FAZY", "CZAS STUDZ", "WYNIK"}
    Dim names_eopx_en() As String = {"No.", "OPERATOR", "BUILD", "No. doc.", "DATE", "TIME", "MATERIAL", "DIAM.", "R.ZM.", "R.SK.", "I", "V", "T", "CZAS PODG.", "CZAS FAZY", "CZAS STUDZ", "RESULT"}
    ''' <summary>
    ''' Each header array has 17 entries and must match its width array in length and column order.
    ''' Widths are Byte, so a value above 255 will not compile.
    ''' </summary>
    Dim width_eopx() As Byte = {40, 70, 70, 50, 60, 50, 70, 40, 55, 50, 50, 50, 50, 60, 55, 55, 55}
    ''' <summary>
    ''' The print widths in width_eopx_prn add up to 960. The print header texts are the same as the
    ''' Polish screen headers.
    ''' </summary>
    Dim names_eopx_prn() As String = {"Nr", "OPERATOR", "BUDOWA", "NR DOK.", "DATA", "CZAS", "MATERIAŁ", "ŚR.", "R.ZM.", "R.SK.", "PRĄD", "NAP.", "TEMP.", "CZAS PODG.", "CZAS FAZY", "CZAS STUDZ", "WYNIK"}
    ''' <summary>
    ''' Print widths for the same 17 columns. They differ from the screen widths in width_eopx, so a
    ''' column change must be made in both arrays.
    ''' </summary>
    Dim width_eopx_prn() As Byte = {40, 80, 90, 50, 60, 50, 100, 40, 50, 50, 50, 50, 50, 50, 50, 50, 50}
    ''' <summary>
    ''' names_eope_pl and names_eope each have 17 entries, and the last one in each is a single
    ''' space. They pair with width_eope by index, and those screen widths add up to 905.
    ''' </summary>
    Dim names_eope_pl() As String = {"Nr", "OPERATOR", "BUDOWA", "TRYB.", "DATA", "CZAS", "PROD.", "TYP", "ŚR.", "REZ.", "U", "TEMP.", "CZAS", "WYNIK", "KOD", "LP.POM", " "}
    Dim names_eope() As String = {"No.", "OPERATOR", "BUILD", "MODE", "DATE", "TIME", "PROD.", "TYPE", "DIAM.", "R", "V", "T", "TIME", "RESULT", "CODE", "No.M.", " "}
    Dim width_eope() As Byte = {40, 75, 70, 50, 60, 60, 50, 50, 40, 50, 50, 50, 50, 60, 50, 50, 50}
    ''' <summary>
    ''' names_eope_prn pairs with width_eope_prn by index. The widest print column is KOD, at 170.
    ''' </summary>
    Dim names_eope_prn() As String = {"Nr", "OPERATOR", "BUDOWA", "TRYB.", "DATA", "CZAS", "PROD.", "TYP", "ŚR.", "REZ.", "U", "TEMP.", "CZAS", "WYNIK", "KOD", "LP.POM", " "}
    ''' <summary>
    ''' Print widths for the same 17 columns as names_eope_prn. The last column is blank and only 10
    ''' wide, and these widths add up to 1050.
    ''' </summary>
    Dim width_eope_prn() As Byte = {40, 90, 90, 50, 60, 60, 50, 80, 40, 50, 50, 50, 60, 50, 170, 50, 10}

#Region "INTERNET"

    ''' <summary>
    ''' These start-up map settings hold their type defaults (0, and the first GoogleMapType member)
    ''' until code assigns them.
    ''' </summary>
    Dim InitialZoom As Integer
    Dim InitialLatitude As Double
    Dim InitialLongitude As Double
    Dim InitialMapType As GoogleMapType
    ''' <summary>
    ''' Machine type codes used by rodzaj_maszyny.
    ''' </summary>
    Public Const _EOPE As Integer = 0
    ''' <summary>
    ''' The constant groups reuse the same numbers. _EOPX, _ZNACZNIK and _PL are all 1, and
    ''' _NIEZNANA and _EN are both 2. A comparison against a constant from the wrong group will
    ''' compile and can still match.
    ''' </summary>
    Public Const _EOPX As Integer = 1
    Public Const _NIEZNANA As Integer = 2 ' niezinicjowana lub nieznany typ

    ''' <summary>
    ''' _ZNACZNIK shares the value 1 with _EOPX and _PL.
    ''' </summary>
    Public Const _ZNACZNIK As Integer = 1
    ''' <summary>
    ''' Language codes for jezyk. They start at 1, so 0 is neither Polish nor English.
    ''' </summary>
    Public Const _PL As Integer = 1
    ''' <summary>
    ''' _EN is also the starting value of jezyk.
    ''' </summary>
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
                ' Timer1 was created with Me.components, so disposing the container also disposes
                ' the timer. Controls in the Controls collection are not in this container.
                components.Dispose()
            End If
        Finally
            ' The base Form.Dispose disposes child controls such as the grid, chart and browser.
            ' It must run even if the container's Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class ' end of Form1
