<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim ChartArea2 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim ChartArea3 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim ChartArea4 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.monthBox = New System.Windows.Forms.TextBox()
        Me.yearBox = New System.Windows.Forms.TextBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.refreshButton = New System.Windows.Forms.Button()
        Me.statusBox = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.dayChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.dayList = New System.Windows.Forms.ListView()
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader()
        Me.monthChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.monthList = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader33 = New System.Windows.Forms.ColumnHeader()
        Me.minuteChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.dayBox = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.minuteRefreshButton = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.CheckedListBox1 = New System.Windows.Forms.CheckedListBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.minuteCompareChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker()
        Me.DateTimePicker3 = New System.Windows.Forms.DateTimePicker()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TB_L1Kurzbezeichnung = New System.Windows.Forms.TextBox()
        Me.TB_L2Kurzbezeichnung = New System.Windows.Forms.TextBox()
        Me.TB_L3Kurzbezeichnung = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.TB_L1Name = New System.Windows.Forms.TextBox()
        Me.TB_L2Name = New System.Windows.Forms.TextBox()
        Me.TB_L3Name = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.TB_L1PVLogNummer = New System.Windows.Forms.TextBox()
        Me.TB_L2PVLogNummer = New System.Windows.Forms.TextBox()
        Me.TB_L3PVLogNummer = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TB_L1FreeSolURL = New System.Windows.Forms.TextBox()
        Me.TB_L2FreeSolURL = New System.Windows.Forms.TextBox()
        Me.TB_L3FreeSolURL = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TB_L1MellaNexURL = New System.Windows.Forms.TextBox()
        Me.TB_L2MellaNexURL = New System.Windows.Forms.TextBox()
        Me.TB_L3MellaNexURL = New System.Windows.Forms.TextBox()
        Me.CB_L1LoggerAktiv = New System.Windows.Forms.CheckBox()
        Me.CB_L2LoggerAktiv = New System.Windows.Forms.CheckBox()
        Me.CB_L3LoggerAktiv = New System.Windows.Forms.CheckBox()
        Me.CB_L1FreeSolEinlesen = New System.Windows.Forms.CheckBox()
        Me.CB_L2FreeSolEinlesen = New System.Windows.Forms.CheckBox()
        Me.CB_L3FreeSolEinlesen = New System.Windows.Forms.CheckBox()
        Me.CB_L1PVLogEinlesen = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.TB_L1Anlagenleistung = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.TB_L1Jahressollertrag = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.saveLocation = New System.Windows.Forms.TextBox()
        Me.CheckBox2 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.CheckBox8 = New System.Windows.Forms.CheckBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.TextBox13 = New System.Windows.Forms.TextBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.BeendenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        Me.Button8.Location = New System.Drawing.Point(12, 10)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(35, 23)
        Me.Button8.TabIndex = 0
        Me.Button8.Text = "<<"
        Me.Button5.Location = New System.Drawing.Point(50, 10)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(30, 23)
        Me.Button5.TabIndex = 1
        Me.Button5.Text = "<"
        Me.monthBox.Location = New System.Drawing.Point(84, 12)
        Me.monthBox.Name = "monthBox"
        Me.monthBox.Size = New System.Drawing.Size(35, 20)
        Me.monthBox.TabIndex = 2
        Me.yearBox.Location = New System.Drawing.Point(123, 12)
        Me.yearBox.Name = "yearBox"
        Me.yearBox.Size = New System.Drawing.Size(50, 20)
        Me.yearBox.TabIndex = 3
        Me.Button6.Location = New System.Drawing.Point(177, 10)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(30, 23)
        Me.Button6.TabIndex = 4
        Me.Button6.Text = ">"
        Me.Button9.Location = New System.Drawing.Point(210, 10)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(35, 23)
        Me.Button9.TabIndex = 5
        Me.Button9.Text = ">>"
        Me.refreshButton.Location = New System.Drawing.Point(260, 10)
        Me.refreshButton.Name = "refreshButton"
        Me.refreshButton.Size = New System.Drawing.Size(100, 23)
        Me.refreshButton.TabIndex = 6
        Me.refreshButton.Text = "Aktualisieren"
        Me.statusBox.Location = New System.Drawing.Point(370, 12)
        Me.statusBox.Name = "statusBox"
        Me.statusBox.Size = New System.Drawing.Size(400, 20)
        Me.statusBox.TabIndex = 7
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(785, 15)
        Me.Label11.Name = "Label11"
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(1110, 10)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 8
        Me.Button2.Text = "Hilfe"
        Me.Label1.Location = New System.Drawing.Point(12, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(233, 50)
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label3.Location = New System.Drawing.Point(260, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(200, 18)
        Me.Label2.Location = New System.Drawing.Point(470, 42)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 18)
        Me.Label8.Location = New System.Drawing.Point(560, 42)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(90, 18)
        Me.Label5.Location = New System.Drawing.Point(260, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(200, 18)
        Me.Label7.Location = New System.Drawing.Point(470, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(80, 18)
        Me.Label10.Location = New System.Drawing.Point(560, 62)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 18)
        Me.Label4.Location = New System.Drawing.Point(260, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 18)
        Me.Label6.Location = New System.Drawing.Point(470, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 18)
        Me.Label9.Location = New System.Drawing.Point(560, 82)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 18)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Location = New System.Drawing.Point(0, 108)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Size = New System.Drawing.Size(1200, 692)
        Me.TabControl1.TabIndex = 9
        Me.TabPage1.Controls.Add(Me.dayChart)
        Me.TabPage1.Controls.Add(Me.dayList)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(1192, 666)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Tagesgrafik"
        Me.TabPage2.Controls.Add(Me.monthChart)
        Me.TabPage2.Controls.Add(Me.monthList)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(1192, 666)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Monatsgrafik"
        Me.TabPage3.Controls.Add(Me.minuteChart)
        Me.TabPage3.Controls.Add(Me.Panel1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(1192, 666)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Minutenwerte"
        Me.TabPage4.Controls.Add(Me.minuteCompareChart)
        Me.TabPage4.Controls.Add(Me.Panel2)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(1192, 666)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Minutenvergleich"
        Me.TabPage5.Controls.Add(Me.Label15)
        Me.TabPage5.Controls.Add(Me.Label16)
        Me.TabPage5.Controls.Add(Me.Label17)
        Me.TabPage5.Controls.Add(Me.Label14)
        Me.TabPage5.Controls.Add(Me.TB_L1Kurzbezeichnung)
        Me.TabPage5.Controls.Add(Me.TB_L2Kurzbezeichnung)
        Me.TabPage5.Controls.Add(Me.TB_L3Kurzbezeichnung)
        Me.TabPage5.Controls.Add(Me.Label19)
        Me.TabPage5.Controls.Add(Me.TB_L1Name)
        Me.TabPage5.Controls.Add(Me.TB_L2Name)
        Me.TabPage5.Controls.Add(Me.TB_L3Name)
        Me.TabPage5.Controls.Add(Me.Label20)
        Me.TabPage5.Controls.Add(Me.TB_L1PVLogNummer)
        Me.TabPage5.Controls.Add(Me.TB_L2PVLogNummer)
        Me.TabPage5.Controls.Add(Me.TB_L3PVLogNummer)
        Me.TabPage5.Controls.Add(Me.Label21)
        Me.TabPage5.Controls.Add(Me.TB_L1FreeSolURL)
        Me.TabPage5.Controls.Add(Me.TB_L2FreeSolURL)
        Me.TabPage5.Controls.Add(Me.TB_L3FreeSolURL)
        Me.TabPage5.Controls.Add(Me.Label22)
        Me.TabPage5.Controls.Add(Me.TB_L1MellaNexURL)
        Me.TabPage5.Controls.Add(Me.TB_L2MellaNexURL)
        Me.TabPage5.Controls.Add(Me.TB_L3MellaNexURL)
        Me.TabPage5.Controls.Add(Me.CB_L1LoggerAktiv)
        Me.TabPage5.Controls.Add(Me.CB_L2LoggerAktiv)
        Me.TabPage5.Controls.Add(Me.CB_L3LoggerAktiv)
        Me.TabPage5.Controls.Add(Me.CB_L1FreeSolEinlesen)
        Me.TabPage5.Controls.Add(Me.CB_L2FreeSolEinlesen)
        Me.TabPage5.Controls.Add(Me.CB_L3FreeSolEinlesen)
        Me.TabPage5.Controls.Add(Me.CB_L1PVLogEinlesen)
        Me.TabPage5.Controls.Add(Me.Label24)
        Me.TabPage5.Controls.Add(Me.TB_L1Anlagenleistung)
        Me.TabPage5.Controls.Add(Me.Label25)
        Me.TabPage5.Controls.Add(Me.TB_L1Jahressollertrag)
        Me.TabPage5.Controls.Add(Me.Label32)
        Me.TabPage5.Controls.Add(Me.TextBox1)
        Me.TabPage5.Controls.Add(Me.Label23)
        Me.TabPage5.Controls.Add(Me.saveLocation)
        Me.TabPage5.Controls.Add(Me.CheckBox2)
        Me.TabPage5.Controls.Add(Me.GroupBox3)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(1192, 666)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Einstellungen"
        ChartArea1.Name = "ChartArea1"
        Me.dayChart.ChartAreas.Add(ChartArea1)
        Me.dayChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dayChart.Location = New System.Drawing.Point(3, 3)
        Me.dayChart.Name = "dayChart"
        Me.dayChart.Size = New System.Drawing.Size(806, 660)
        Me.dayChart.TabIndex = 0
        Me.ColumnHeader8.Width = 45
        Me.ColumnHeader9.Width = 45
        Me.ColumnHeader10.Width = 45
        Me.ColumnHeader11.Width = 45
        Me.ColumnHeader12.Width = 45
        Me.ColumnHeader13.Width = 45
        Me.ColumnHeader14.Width = 45
        Me.ColumnHeader15.Width = 45
        Me.dayList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15})
        Me.dayList.Dock = System.Windows.Forms.DockStyle.Right
        Me.dayList.FullRowSelect = True
        Me.dayList.GridLines = True
        Me.dayList.Location = New System.Drawing.Point(809, 3)
        Me.dayList.Name = "dayList"
        Me.dayList.Size = New System.Drawing.Size(380, 660)
        Me.dayList.TabIndex = 1
        Me.dayList.View = System.Windows.Forms.View.Details
        ChartArea2.Name = "ChartArea2"
        Me.monthChart.ChartAreas.Add(ChartArea2)
        Me.monthChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.monthChart.Location = New System.Drawing.Point(3, 3)
        Me.monthChart.Name = "monthChart"
        Me.monthChart.Size = New System.Drawing.Size(806, 660)
        Me.monthChart.TabIndex = 0
        Me.monthList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader33})
        Me.monthList.Dock = System.Windows.Forms.DockStyle.Right
        Me.monthList.FullRowSelect = True
        Me.monthList.GridLines = True
        Me.monthList.Location = New System.Drawing.Point(809, 3)
        Me.monthList.Name = "monthList"
        Me.monthList.Size = New System.Drawing.Size(380, 660)
        Me.monthList.TabIndex = 1
        Me.monthList.View = System.Windows.Forms.View.Details
        ChartArea3.Name = "ChartArea3"
        Me.minuteChart.ChartAreas.Add(ChartArea3)
        Me.minuteChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.minuteChart.Location = New System.Drawing.Point(3, 3)
        Me.minuteChart.Name = "minuteChart"
        Me.minuteChart.Size = New System.Drawing.Size(806, 660)
        Me.minuteChart.TabIndex = 0
        Me.Panel1.Controls.Add(Me.Button10)
        Me.Panel1.Controls.Add(Me.dayBox)
        Me.Panel1.Controls.Add(Me.Button11)
        Me.Panel1.Controls.Add(Me.minuteRefreshButton)
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button12)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.CheckedListBox1)
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.Label35)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label39)
        Me.Panel1.Controls.Add(Me.Label31)
        Me.Panel1.Controls.Add(Me.Label40)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.Label41)
        Me.Panel1.Controls.Add(Me.Label38)
        Me.Panel1.Controls.Add(Me.Label43)
        Me.Panel1.Controls.Add(Me.Label36)
        Me.Panel1.Controls.Add(Me.Label37)
        Me.Panel1.Controls.Add(Me.Label44)
        Me.Panel1.Controls.Add(Me.Label42)
        Me.Panel1.Controls.Add(Me.Label45)
        Me.Panel1.Controls.Add(Me.Label47)
        Me.Panel1.Controls.Add(Me.Label46)
        Me.Panel1.Controls.Add(Me.Label48)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(869, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(320, 660)
        Me.Panel1.TabIndex = 1
        Me.Button10.Location = New System.Drawing.Point(6, 6)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(30, 23)
        Me.Button10.TabIndex = 0
        Me.Button10.Text = "<"
        Me.dayBox.Location = New System.Drawing.Point(40, 8)
        Me.dayBox.Name = "dayBox"
        Me.dayBox.Size = New System.Drawing.Size(35, 20)
        Me.dayBox.TabIndex = 1
        Me.Button11.Location = New System.Drawing.Point(79, 6)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(30, 23)
        Me.Button11.TabIndex = 2
        Me.Button11.Text = ">"
        Me.minuteRefreshButton.Location = New System.Drawing.Point(6, 36)
        Me.minuteRefreshButton.Name = "minuteRefreshButton"
        Me.minuteRefreshButton.Size = New System.Drawing.Size(140, 23)
        Me.minuteRefreshButton.TabIndex = 3
        Me.minuteRefreshButton.Text = "Aktualisieren"
        Me.Button3.Location = New System.Drawing.Point(152, 36)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(140, 23)
        Me.Button3.TabIndex = 4
        Me.Button3.Text = "Anzeigen"
        Me.Button1.Location = New System.Drawing.Point(6, 66)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(286, 23)
        Me.Button1.TabIndex = 5
        Me.Button1.Text = "Minutenwerte Vortag"
        Me.Button12.Location = New System.Drawing.Point(6, 96)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(140, 23)
        Me.Button12.TabIndex = 6
        Me.Button12.Text = "Monat laden"
        Me.Label29.Location = New System.Drawing.Point(152, 96)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(160, 45)
        Me.CheckedListBox1.CheckOnClick = True
        Me.CheckedListBox1.Items.AddRange(New Object() {"Solar", "Bezug", "Einspeisung", "Verbrauch", "Solarverbrauch", "Basisverbrauch"})
        Me.CheckedListBox1.Location = New System.Drawing.Point(6, 146)
        Me.CheckedListBox1.Name = "CheckedListBox1"
        Me.CheckedListBox1.Size = New System.Drawing.Size(286, 109)
        Me.CheckedListBox1.TabIndex = 7
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(6, 265)
        Me.Label34.Name = "Label34"
        Me.Label34.Text = "Solarertrag Wh"
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(170, 265)
        Me.Label27.Name = "Label27"
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(6, 287)
        Me.Label35.Name = "Label35"
        Me.Label35.Text = "Bezug Wh"
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(170, 287)
        Me.Label28.Name = "Label28"
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(6, 309)
        Me.Label39.Name = "Label39"
        Me.Label39.Text = "Einspeisung Wh"
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(170, 309)
        Me.Label31.Name = "Label31"
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(6, 331)
        Me.Label40.Name = "Label40"
        Me.Label40.Text = "Verbrauch Wh"
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(170, 331)
        Me.Label33.Name = "Label33"
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(6, 353)
        Me.Label41.Name = "Label41"
        Me.Label41.Text = "Solarverbrauch Wh"
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(170, 353)
        Me.Label38.Name = "Label38"
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(6, 375)
        Me.Label43.Name = "Label43"
        Me.Label43.Text = "Eigenverbrauchsquote" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Autarkiegrad"
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(170, 375)
        Me.Label36.Name = "Label36"
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(170, 388)
        Me.Label37.Name = "Label37"
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(6, 409)
        Me.Label44.Name = "Label44"
        Me.Label44.Text = "Basisverbrauch Wh" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Anteil Basisverbrauch"
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(170, 409)
        Me.Label42.Name = "Label42"
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(170, 422)
        Me.Label45.Name = "Label45"
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(6, 443)
        Me.Label47.Name = "Label47"
        Me.Label47.Text = "Basislast" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "letzte Leistung"
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(170, 443)
        Me.Label46.Name = "Label46"
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(170, 456)
        Me.Label48.Name = "Label48"
        ChartArea4.Name = "ChartArea4"
        Me.minuteCompareChart.ChartAreas.Add(ChartArea4)
        Me.minuteCompareChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.minuteCompareChart.Location = New System.Drawing.Point(3, 3)
        Me.minuteCompareChart.Name = "minuteCompareChart"
        Me.minuteCompareChart.Size = New System.Drawing.Size(806, 660)
        Me.minuteCompareChart.TabIndex = 0
        Me.Panel2.Controls.Add(Me.RadioButton4)
        Me.Panel2.Controls.Add(Me.RadioButton5)
        Me.Panel2.Controls.Add(Me.RadioButton6)
        Me.Panel2.Controls.Add(Me.DateTimePicker1)
        Me.Panel2.Controls.Add(Me.DateTimePicker2)
        Me.Panel2.Controls.Add(Me.DateTimePicker3)
        Me.Panel2.Controls.Add(Me.Button14)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(869, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(320, 660)
        Me.Panel2.TabIndex = 1
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(6, 10)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.TabIndex = 0
        Me.RadioButton4.Text = "Anlage 1"
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(6, 33)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.TabIndex = 1
        Me.RadioButton5.Text = "Anlage 2"
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(6, 56)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.TabIndex = 2
        Me.RadioButton6.Text = "Anlage 3"
        Me.DateTimePicker1.Location = New System.Drawing.Point(6, 90)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(200, 20)
        Me.DateTimePicker1.TabIndex = 3
        Me.DateTimePicker2.Location = New System.Drawing.Point(6, 116)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(200, 20)
        Me.DateTimePicker2.TabIndex = 4
        Me.DateTimePicker3.Location = New System.Drawing.Point(6, 142)
        Me.DateTimePicker3.Name = "DateTimePicker3"
        Me.DateTimePicker3.Size = New System.Drawing.Size(200, 20)
        Me.DateTimePicker3.TabIndex = 5
        Me.Button14.Location = New System.Drawing.Point(6, 175)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(200, 23)
        Me.Button14.TabIndex = 6
        Me.Button14.Text = "Vergleich anzeigen"
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(190, 12)
        Me.Label15.Name = "Label15"
        Me.Label15.Text = "Anlage 1"
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(440, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Text = "Anlage 2"
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(690, 12)
        Me.Label17.Name = "Label17"
        Me.Label17.Text = "Anlage 3"
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 38)
        Me.Label14.Name = "Label14"
        Me.Label14.Text = "Kurzbezeichnung"
        Me.TB_L1Kurzbezeichnung.Location = New System.Drawing.Point(190, 35)
        Me.TB_L1Kurzbezeichnung.Name = "TB_L1Kurzbezeichnung"
        Me.TB_L1Kurzbezeichnung.Size = New System.Drawing.Size(240, 20)
        Me.TB_L1Kurzbezeichnung.TabIndex = 0
        Me.TB_L2Kurzbezeichnung.Location = New System.Drawing.Point(440, 35)
        Me.TB_L2Kurzbezeichnung.Name = "TB_L2Kurzbezeichnung"
        Me.TB_L2Kurzbezeichnung.Size = New System.Drawing.Size(240, 20)
        Me.TB_L2Kurzbezeichnung.TabIndex = 1
        Me.TB_L3Kurzbezeichnung.Location = New System.Drawing.Point(690, 35)
        Me.TB_L3Kurzbezeichnung.Name = "TB_L3Kurzbezeichnung"
        Me.TB_L3Kurzbezeichnung.Size = New System.Drawing.Size(240, 20)
        Me.TB_L3Kurzbezeichnung.TabIndex = 2
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 66)
        Me.Label19.Name = "Label19"
        Me.Label19.Text = "Name"
        Me.TB_L1Name.Location = New System.Drawing.Point(190, 63)
        Me.TB_L1Name.Name = "TB_L1Name"
        Me.TB_L1Name.Size = New System.Drawing.Size(240, 20)
        Me.TB_L1Name.TabIndex = 3
        Me.TB_L2Name.Location = New System.Drawing.Point(440, 63)
        Me.TB_L2Name.Name = "TB_L2Name"
        Me.TB_L2Name.Size = New System.Drawing.Size(240, 20)
        Me.TB_L2Name.TabIndex = 4
        Me.TB_L3Name.Location = New System.Drawing.Point(690, 63)
        Me.TB_L3Name.Name = "TB_L3Name"
        Me.TB_L3Name.Size = New System.Drawing.Size(240, 20)
        Me.TB_L3Name.TabIndex = 5
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 94)
        Me.Label20.Name = "Label20"
        Me.Label20.Text = "PV-Log Nummer"
        Me.TB_L1PVLogNummer.Location = New System.Drawing.Point(190, 91)
        Me.TB_L1PVLogNummer.Name = "TB_L1PVLogNummer"
        Me.TB_L1PVLogNummer.Size = New System.Drawing.Size(240, 20)
        Me.TB_L1PVLogNummer.TabIndex = 6
        Me.TB_L2PVLogNummer.Location = New System.Drawing.Point(440, 91)
        Me.TB_L2PVLogNummer.Name = "TB_L2PVLogNummer"
        Me.TB_L2PVLogNummer.Size = New System.Drawing.Size(240, 20)
        Me.TB_L2PVLogNummer.TabIndex = 7
        Me.TB_L3PVLogNummer.Location = New System.Drawing.Point(690, 91)
        Me.TB_L3PVLogNummer.Name = "TB_L3PVLogNummer"
        Me.TB_L3PVLogNummer.Size = New System.Drawing.Size(240, 20)
        Me.TB_L3PVLogNummer.TabIndex = 8
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 122)
        Me.Label21.Name = "Label21"
        Me.Label21.Text = "FreeSol URL"
        Me.TB_L1FreeSolURL.Location = New System.Drawing.Point(190, 119)
        Me.TB_L1FreeSolURL.Name = "TB_L1FreeSolURL"
        Me.TB_L1FreeSolURL.Size = New System.Drawing.Size(240, 20)
        Me.TB_L1FreeSolURL.TabIndex = 9
        Me.TB_L2FreeSolURL.Location = New System.Drawing.Point(440, 119)
        Me.TB_L2FreeSolURL.Name = "TB_L2FreeSolURL"
        Me.TB_L2FreeSolURL.Size = New System.Drawing.Size(240, 20)
        Me.TB_L2FreeSolURL.TabIndex = 10
        Me.TB_L3FreeSolURL.Location = New System.Drawing.Point(690, 119)
        Me.TB_L3FreeSolURL.Name = "TB_L3FreeSolURL"
        Me.TB_L3FreeSolURL.Size = New System.Drawing.Size(240, 20)
        Me.TB_L3FreeSolURL.TabIndex = 11
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(10, 150)
        Me.Label22.Name = "Label22"
        Me.Label22.Text = "MellaNex URL"
        Me.TB_L1MellaNexURL.Location = New System.Drawing.Point(190, 147)
        Me.TB_L1MellaNexURL.Name = "TB_L1MellaNexURL"
        Me.TB_L1MellaNexURL.Size = New System.Drawing.Size(240, 20)
        Me.TB_L1MellaNexURL.TabIndex = 12
        Me.TB_L2MellaNexURL.Location = New System.Drawing.Point(440, 147)
        Me.TB_L2MellaNexURL.Name = "TB_L2MellaNexURL"
        Me.TB_L2MellaNexURL.Size = New System.Drawing.Size(240, 20)
        Me.TB_L2MellaNexURL.TabIndex = 13
        Me.TB_L3MellaNexURL.Location = New System.Drawing.Point(690, 147)
        Me.TB_L3MellaNexURL.Name = "TB_L3MellaNexURL"
        Me.TB_L3MellaNexURL.Size = New System.Drawing.Size(240, 20)
        Me.TB_L3MellaNexURL.TabIndex = 14
        Me.CB_L1LoggerAktiv.AutoSize = True
        Me.CB_L1LoggerAktiv.Location = New System.Drawing.Point(190, 175)
        Me.CB_L1LoggerAktiv.Name = "CB_L1LoggerAktiv"
        Me.CB_L1LoggerAktiv.TabIndex = 15
        Me.CB_L1LoggerAktiv.Text = "Logger aktiv"
        Me.CB_L2LoggerAktiv.AutoSize = True
        Me.CB_L2LoggerAktiv.Location = New System.Drawing.Point(440, 175)
        Me.CB_L2LoggerAktiv.Name = "CB_L2LoggerAktiv"
        Me.CB_L2LoggerAktiv.TabIndex = 16
        Me.CB_L2LoggerAktiv.Text = "Logger aktiv"
        Me.CB_L3LoggerAktiv.AutoSize = True
        Me.CB_L3LoggerAktiv.Location = New System.Drawing.Point(690, 175)
        Me.CB_L3LoggerAktiv.Name = "CB_L3LoggerAktiv"
        Me.CB_L3LoggerAktiv.TabIndex = 17
        Me.CB_L3LoggerAktiv.Text = "Logger aktiv"
        Me.CB_L1FreeSolEinlesen.AutoSize = True
        Me.CB_L1FreeSolEinlesen.Location = New System.Drawing.Point(190, 200)
        Me.CB_L1FreeSolEinlesen.Name = "CB_L1FreeSolEinlesen"
        Me.CB_L1FreeSolEinlesen.TabIndex = 18
        Me.CB_L1FreeSolEinlesen.Text = "FreeSol einlesen"
        Me.CB_L2FreeSolEinlesen.AutoSize = True
        Me.CB_L2FreeSolEinlesen.Location = New System.Drawing.Point(440, 200)
        Me.CB_L2FreeSolEinlesen.Name = "CB_L2FreeSolEinlesen"
        Me.CB_L2FreeSolEinlesen.TabIndex = 19
        Me.CB_L2FreeSolEinlesen.Text = "FreeSol einlesen"
        Me.CB_L3FreeSolEinlesen.AutoSize = True
        Me.CB_L3FreeSolEinlesen.Location = New System.Drawing.Point(690, 200)
        Me.CB_L3FreeSolEinlesen.Name = "CB_L3FreeSolEinlesen"
        Me.CB_L3FreeSolEinlesen.TabIndex = 20
        Me.CB_L3FreeSolEinlesen.Text = "FreeSol einlesen"
        Me.CB_L1PVLogEinlesen.AutoSize = True
        Me.CB_L1PVLogEinlesen.Location = New System.Drawing.Point(190, 225)
        Me.CB_L1PVLogEinlesen.Name = "CB_L1PVLogEinlesen"
        Me.CB_L1PVLogEinlesen.TabIndex = 21
        Me.CB_L1PVLogEinlesen.Text = "PV-Log einlesen"
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(10, 256)
        Me.Label24.Name = "Label24"
        Me.Label24.Text = "Anlagenleistung kWp"
        Me.TB_L1Anlagenleistung.Location = New System.Drawing.Point(190, 253)
        Me.TB_L1Anlagenleistung.Name = "TB_L1Anlagenleistung"
        Me.TB_L1Anlagenleistung.Size = New System.Drawing.Size(240, 20)
        Me.TB_L1Anlagenleistung.TabIndex = 22
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(10, 284)
        Me.Label25.Name = "Label25"
        Me.Label25.Text = "Jahressollertrag kWh/kWp"
        Me.TB_L1Jahressollertrag.Location = New System.Drawing.Point(190, 281)
        Me.TB_L1Jahressollertrag.Name = "TB_L1Jahressollertrag"
        Me.TB_L1Jahressollertrag.Size = New System.Drawing.Size(240, 20)
        Me.TB_L1Jahressollertrag.TabIndex = 23
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(10, 312)
        Me.Label32.Name = "Label32"
        Me.Label32.Text = "Dateivorsilbe"
        Me.TextBox1.Location = New System.Drawing.Point(190, 309)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(240, 20)
        Me.TextBox1.TabIndex = 24
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(10, 340)
        Me.Label23.Name = "Label23"
        Me.Label23.Text = "Speicherort"
        Me.saveLocation.Location = New System.Drawing.Point(190, 337)
        Me.saveLocation.Name = "saveLocation"
        Me.saveLocation.Size = New System.Drawing.Size(490, 20)
        Me.saveLocation.TabIndex = 25
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(190, 365)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.TabIndex = 26
        Me.CheckBox2.Text = "Minutenwerte nur bei vollständigen Tagesdaten laden"
        Me.GroupBox3.Controls.Add(Me.CheckBox8)
        Me.GroupBox3.Controls.Add(Me.Label55)
        Me.GroupBox3.Controls.Add(Me.Label54)
        Me.GroupBox3.Controls.Add(Me.TextBox13)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 400)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(680, 105)
        Me.GroupBox3.TabIndex = 27
        Me.GroupBox3.Text = "Portal"
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(10, 20)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.TabIndex = 0
        Me.CheckBox8.Text = "Portal aktiv"
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(180, 21)
        Me.Label55.Name = "Label55"
        Me.Label55.Text = "Einstellungen werden beim Beenden gespeichert"
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(10, 52)
        Me.Label54.Name = "Label54"
        Me.Label54.Text = "Portal URL"
        Me.TextBox13.Location = New System.Drawing.Point(180, 49)
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Size = New System.Drawing.Size(480, 20)
        Me.TextBox13.TabIndex = 1
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BeendenToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(116, 26)
        Me.BeendenToolStripMenuItem.Name = "BeendenToolStripMenuItem"
        Me.BeendenToolStripMenuItem.Size = New System.Drawing.Size(115, 22)
        Me.BeendenToolStripMenuItem.Text = "Beenden"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1200, 800)
        Me.ContextMenuStrip = Me.ContextMenuStrip1
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.statusBox)
        Me.Controls.Add(Me.refreshButton)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.yearBox)
        Me.Controls.Add(Me.monthBox)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button8)
        Me.Name = "Form1"
        Me.Text = "FreeSol EV 2.29"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents dayList As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents BeendenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
