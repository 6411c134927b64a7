' Loads, charts and sums a day of five-minute power readings for three measured lines: generation
' (P), grid draw (B) and feed-in (E). MinutenwerteTagAktualisieren picks the source. With
' CB_L1PVLogEinlesen checked it fetches through getMinFromPVLog unless the day files already
' exist; otherwise it downloads from three MellaNex URLs. Either way it ends in
' MinutenwerteAnzeigen or Grafikaktualisierung. MinutenwerteAnzeigen reads the day files into
' PV1/PV2/PV3.Minutenertrag through Minutenwerte_EinlesenAusFile, then draws six series and fills
' the energy and ratio labels. WebStatus is a shared busy flag that Button12_Click polls so that
' the days of a month are refreshed one after another.
Imports System
Imports System.IO
Imports System.Windows
Imports System.Net.WebClient
Imports System.Xml.XPath
Imports Microsoft.Win32
Imports System.Data.Odbc
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Net.Mail
Imports System.Net.Mime.ContentType
Imports System.Net.Mime.TransferEncoding
Imports System.Windows.Forms.DataVisualization
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing

Imports System.Drawing.Color


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Busy flag for the PV-Log fetch: "Idle" means free, and it holds "Minutenwerte" while the
    ''' three getMinFromPVLog calls run. Button12_Click spins on it, so every path that sets it must
    ''' set it back to "Idle".
    ''' </summary>
    Public WebStatus As String = "Idle"
    ''' <summary>
    ''' Last progress text, always copied straight into statusBox after it is set.
    ''' </summary>
    Public Status As String

    Friend WithEvents refreshButton As System.Windows.Forms.Button
    Friend WithEvents saveLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents minuteChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents minuteRefreshButton As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents dayBox As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents TB_L3MellaNexURL As System.Windows.Forms.TextBox
    Friend WithEvents TB_L2MellaNexURL As System.Windows.Forms.TextBox
    Friend WithEvents TB_L1MellaNexURL As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Refreshes the day given by yearBox/monthBox/dayBox. In the PV-Log branch the day controls
    ''' are disabled first to stop re-entry and re-enabled on every path inside the Idle check. If
    ''' WebStatus is not "Idle", nothing happens at all.
    ''' </summary>
    Private Sub MinutenwerteTagAktualisieren()
        If CB_L1PVLogEinlesen.Checked = True Then
            If WebStatus = "Idle" Then
                minuteRefreshButton.Enabled = False
                Button10.Enabled = False
                Button11.Enabled = False
                dayBox.Enabled = False

                Dim Datum As New Date
                Dim MinutenDateiExistiert As Boolean
                Dim MinutenDateiExistiert_L2 As Boolean
                Dim MinutenDateiExistiert_L3 As Boolean
                ' File names join saveLocation, a type prefix, the line's number and the raw box
                ' texts, for example "PVL_P_<nr>_2011_3_15_min.txt". Month and day are not
                ' zero-padded, so "03" and "3" name different files.
                MinutenDateiExistiert = File.Exists(saveLocation.Text + "PVL_P_" + PV1.PVLogNummer.ToString + "_" + yearBox.Text + "_" + monthBox.Text + "_" + dayBox.Text + "_min.txt")
                ' The And chain means MinutenDateiExistiert_L3 ends up True only when all three
                ' files (P, B and E) exist.
                MinutenDateiExistiert_L2 = MinutenDateiExistiert And File.Exists(saveLocation.Text + "PVL_B_" + PV2.PVLogNummer.ToString + "_" + yearBox.Text + "_" + monthBox.Text + "_" + dayBox.Text + "_min.txt")
                MinutenDateiExistiert_L3 = MinutenDateiExistiert_L2 And File.Exists(saveLocation.Text + "PVL_E_" + PV3.PVLogNummer.ToString + "_" + yearBox.Text + "_" + monthBox.Text + "_" + dayBox.Text + "_min.txt")
                ' Fetches again when any of the three files is missing, or always when CheckBox2
                ' is unchecked. With CheckBox2 checked and all files present, the cached files are
                ' only displayed.
                If MinutenDateiExistiert_L3 = False Or CheckBox2.Checked = False Then
                    ' Builds the entered date from 1.1.0001 by shifting year, then month, then
                    ' day. Days go last, so the 29th of February of a leap year fits. Example
                    ' for 15.3.2011: +2010 years gives 1.1.2011, +2 months gives 1.3.2011, +14
                    ' days gives 15.3.2011.
                    Datum = Datum.AddYears(CInt(yearBox.Text) - Datum.Year)
                    Datum = Datum.AddMonths(CInt(monthBox.Text) - Datum.Month)
                    Datum = Datum.AddDays(CInt(dayBox.Text) - Datum.Day)
                    ' With CheckBox2 checked, only dates up to PV1.Aktualisierungsstand are
                    ' fetched, because CompareTo <= 0 means Datum is not later. A later date only
                    ' shows the message.
                    If Datum.CompareTo(PV1.Aktualisierungsstand) <= 0 Or CheckBox2.Checked = False Then
                        If WebStatus = "Idle" Then
                            WebStatus = "Minutenwerte"
                            Status = "Minutenwerte einlesen"
                            statusBox.Text = Status
                            ' refreshButton is disabled only here and re-enabled only in this
                            ' success branch, so it stays locked for the whole fetch.
                            refreshButton.Enabled = False
                            ' The three lines are fetched one after another, each passing its
                            ' PVLogNummer as both arguments. WebStatus is set back to "Idle" only
                            ' after the third call returns.
                            getMinFromPVLog(PV1.PVLogNummer, PV1.PVLogNummer)
                            getMinFromPVLog(PV2.PVLogNummer, PV2.PVLogNummer)
                            getMinFromPVLog(PV3.PVLogNummer, PV3.PVLogNummer)
                            Status = "Minutenwerte übertragen."
                            WebStatus = "Idle"

                            statusBox.Text = Status


                            ' After a fetch the display goes through Grafikaktualisierung. The
                            ' cached-file path below calls MinutenwerteAnzeigen directly instead.
                            Grafikaktualisierung()
                            minuteRefreshButton.Enabled = True
                            refreshButton.Enabled = True
                            Button10.Enabled = True
                            Button11.Enabled = True
                            dayBox.Enabled = True
                            ' Label11 shows when the last PV-Log fetch finished.
                            Label11.Text = Now().ToString
                        End If
                    Else
                        MessageBox.Show("Minutenwerte sind erst nach erfolgreicher Aktualisierung der Tageswerte für diesen Tag verfügbar")
                    End If
                    ' Reached after both the fetch and the "too early" message, so the day
                    ' controls are never left disabled on this path.
                    minuteRefreshButton.Enabled = True
                    Button10.Enabled = True
                    Button11.Enabled = True
                    dayBox.Enabled = True
                Else
                    MinutenwerteAnzeigen()
                    minuteRefreshButton.Enabled = True
                    Button10.Enabled = True
                    Button11.Enabled = True
                    dayBox.Enabled = True
                End If

            End If
        Else
            ' The MellaNex path neither checks nor sets WebStatus and disables no controls. It
            ' fetches the current-day files (minutes.js, <TextBox1>_b.js and <TextBox1>_e.js)
            ' under type letters P, B and E. Each status text is set only after its call returns.
            Status = "Minutenwerte abrufen."
            statusBox.Text = Status
            getMinFromMellaNex(TB_L1MellaNexURL.Text & "/minutes.js", PV1.PVLogNummer, "P")
            Status = "Erzeugung erfolgreich abgerufen."
            statusBox.Text = Status
            getMinFromMellaNex(TB_L2MellaNexURL.Text & "/" & TextBox1.Text & "_b.js", PV2.PVLogNummer, "B")
            Status = "Bezug erfolgreich abgerufen."
            statusBox.Text = Status
            getMinFromMellaNex(TB_L3MellaNexURL.Text & "/" & TextBox1.Text & "_e.js", PV3.PVLogNummer, "E")
            Status = "Einspeisung erfolgreich abgerufen."
            statusBox.Text = Status

            MinutenwerteAnzeigen()

        End If
    End Sub

    ''' <summary>
    ''' Does the same three current-day downloads as the MellaNex branch above, then three
    ''' previous-day downloads whose names end in "v" (minutesv.js, _bv.js, _ev.js). It redraws
    ''' once, after all six calls.
    ''' </summary>
    Private Sub MinutenwerteVortagAktualisieren()

        Status = "Minutenwerte abrufen."
        statusBox.Text = Status
        getMinFromMellaNex(TB_L1MellaNexURL.Text & "/minutes.js", PV1.PVLogNummer, "P")
        Status = "Erzeugung erfolgreich abgerufen."
        statusBox.Text = Status
        getMinFromMellaNex(TB_L2MellaNexURL.Text & "/" & TextBox1.Text & "_b.js", PV2.PVLogNummer, "B")
        Status = "Bezug erfolgreich abgerufen."
        statusBox.Text = Status
        getMinFromMellaNex(TB_L3MellaNexURL.Text & "/" & TextBox1.Text & "_e.js", PV3.PVLogNummer, "E")
        Status = "Einspeisung erfolgreich abgerufen."
        statusBox.Text = Status


        Status = "Minutenwerte Vortag abrufen."
        statusBox.Text = Status
        getMinFromMellaNex(TB_L1MellaNexURL.Text & "/minutesv.js", PV1.PVLogNummer, "P")
        Status = "Erzeugung Vortag erfolgreich abgerufen."
        statusBox.Text = Status
        getMinFromMellaNex(TB_L2MellaNexURL.Text & "/" & TextBox1.Text & "_bv.js", PV2.PVLogNummer, "B")
        Status = "Bezug Vortag erfolgreich abgerufen."
        statusBox.Text = Status
        getMinFromMellaNex(TB_L3MellaNexURL.Text & "/" & TextBox1.Text & "_ev.js", PV3.PVLogNummer, "E")
        Status = "Einspeisung Vortag erfolgreich abgerufen."
        statusBox.Text = Status


        MinutenwerteAnzeigen()

    End Sub

    Private Sub MinutenwerteAnzeigen()
        ' Cleared first so that only files missing in this read raise the flag.
        ' Minutenwerte_EinlesenAusFile sets it for each file it cannot find.
        DatenfileFehlt = False
        Dim BasisV As Double
        Dim Bezug, Einspeisung, Solarertrag, Eigenverbrauch, Verbrauch As Double
        Dim i As Integer
        ' The last slot that holds data in any series.
        Dim LetzterSlot As Integer
        'Labels für Chartflächen
        Dim n12, n08, n04, n00, n16, n20, n24 As CustomLabel

        Minutenwerte_EinlesenAusFile()

        ' Scans back from slot 288 for the last slot where any series is above zero. Setting i to
        ' 1 makes the decrement end the loop. If all values are zero, LetzterSlot stays 0, so no
        ' points are drawn and the last-power label reads slot 0.
        i = 288
        While i > 0
            If PV1.Minutenertrag(i) > 0 Or PV2.Minutenertrag(i) > 0 Or PV3.Minutenertrag(i) > 0 Then
                LetzterSlot = i
                i = 1
            End If
            i = i - 1
        End While

        ' With a file missing and CheckBox2 checked, only the date and "Datenfile fehlt" are shown
        ' and every series is removed. The energy labels further down are still computed from
        ' whatever was read, with missing lines left at zero.
        If DatenfileFehlt = True And CheckBox2.Checked = True Then
            minuteChart.Titles.Clear()
            minuteChart.Series.Clear()
            minuteChart.Titles.Add(dayBox.Text & "." & monthBox.Text & "." & yearBox.Text)
            minuteChart.Titles.Item(0).Font = New Font("Arial", 16)
            minuteChart.Titles.Add("Datenfile fehlt")


        Else

            minuteChart.Series.Clear()
            ' Series are keyed by the texts of TB_L1Name, TB_L2Name and TB_L3Name. Chart series
            ' names must be unique, so these texts must differ from each other and from the three
            ' fixed names.
            minuteChart.Series.Add(TB_L1Name.Text)
            minuteChart.Series.Add(TB_L2Name.Text)
            minuteChart.Series.Add(TB_L3Name.Text)
            minuteChart.Series.Add("Verbrauch")
            minuteChart.Series.Add("Eigenverbrauch")
            minuteChart.Series.Add("Basisverbrauch")

            minuteChart.Series.Item(TB_L1Name.Text).Color = Color.Orange
            minuteChart.Series.Item(TB_L2Name.Text).Color = Color.Blue
            minuteChart.Series.Item(TB_L3Name.Text).Color = Color.LimeGreen
            minuteChart.Series.Item("Verbrauch").Color = Color.Black
            minuteChart.Series.Item("Eigenverbrauch").Color = Color.Red
            minuteChart.Series.Item("Basisverbrauch").Color = Color.Yellow

            minuteChart.ChartAreas.Item(0).AxisX.Title = "Zeit (Darstellbereich 0.00 bis 24.00 Uhr)"
            ' The X axis counts five-minute slots, 12 per hour and 288 per day. The custom labels
            ' below replace the automatic ones.
            minuteChart.ChartAreas.Item(0).AxisX.Interval = 24
            minuteChart.ChartAreas.Item(0).AxisX.Maximum = 288

            minuteChart.ChartAreas.Item(0).AxisX.CustomLabels.Clear()
            ' Each hour label is centred on slot hour*12 and spans ±10 slots. For 12.00 that is
            ' 144, so 134 to 154. The 00.00 label is centred on 0 and the 24.00 label on 288.
            n12 = New CustomLabel
            n12.Text = "12.00"
            n12.FromPosition = 134
            n12.ToPosition = 154
            minuteChart.ChartAreas.Item(0).AxisX.CustomLabels.Add(n12)

            n08 = New CustomLabel
            n08.Text = "08.00"
            n08.FromPosition = 86
            n08.ToPosition = 106
            minuteChart.ChartAreas.Item(0).AxisX.CustomLabels.Add(n08)

            n04 = New CustomLabel        'horizontale Achse skalieren 
            n04.Text = "04.00"
            n04.FromPosition = 38
            n04.ToPosition = 58
            minuteChart.ChartAreas.Item(0).AxisX.CustomLabels.Add(n04)

            n00 = New CustomLabel
            n00.Text = "00.00"
            n00.FromPosition = -10
            n00.ToPosition = 10
            minuteChart.ChartAreas.Item(0).AxisX.CustomLabels.Add(n00)

            n16 = New CustomLabel
            n16.Text = "16.00"
            n16.FromPosition = 182
            n16.ToPosition = 202
            minuteChart.ChartAreas.Item(0).AxisX.CustomLabels.Add(n16)

            n20 = New CustomLabel
            n20.Text = "20.00"
            n20.FromPosition = 230
            n20.ToPosition = 250
            minuteChart.ChartAreas.Item(0).AxisX.CustomLabels.Add(n20)

            n24 = New CustomLabel
            n24.Text = "24.00"
            n24.FromPosition = 278
            n24.ToPosition = 298
            minuteChart.ChartAreas.Item(0).AxisX.CustomLabels.Add(n24)

            minuteChart.ChartAreas.Item(0).AxisY.Title = "aktuelle Leistung in W"
            'y Achse beschriften

            minuteChart.Series.Item(TB_L2Name.Text).ChartType = DataVisualization.Charting.SeriesChartType.Line
            minuteChart.Series.Item(TB_L3Name.Text).ChartType = DataVisualization.Charting.SeriesChartType.Line
            minuteChart.Series.Item(TB_L1Name.Text).ChartType = DataVisualization.Charting.SeriesChartType.Line
            minuteChart.Series.Item("Verbrauch").ChartType = DataVisualization.Charting.SeriesChartType.Line
            minuteChart.Series.Item("Eigenverbrauch").ChartType = DataVisualization.Charting.SeriesChartType.Line
            minuteChart.Series.Item("Basisverbrauch").ChartType = DataVisualization.Charting.SeriesChartType.Line


            ' Basis load is the mean grid draw over slots 12 to 72, which is 61 slots. For
            ' example, a steady 300 W draw sums to 18300, and 18300 / 61 = 300 W.
            BasisV = 0
            For i = 12 To 72
                BasisV += PV2.Minutenertrag(i)
            Next i
            BasisV /= 61


            ' Points start at slot 1, so slot 0 is never plotted and point k-1 holds slot k. They
            ' stop at LetzterSlot, so trailing zero slots are left out.
            For i = 1 To LetzterSlot
                minuteChart.Series.Item(TB_L1Name.Text).Points.AddY(PV1.Minutenertrag(i))
                minuteChart.Series.Item(TB_L2Name.Text).Points.AddY(PV2.Minutenertrag(i))
                minuteChart.Series.Item(TB_L3Name.Text).Points.AddY(PV3.Minutenertrag(i))
                ' Consumption is draw plus generation minus feed-in. For example, 100 W draw +
                ' 2000 W generation - 1500 W feed-in = 600 W.
                minuteChart.Series.Item("Verbrauch").Points.AddY(PV2.Minutenertrag(i) + PV1.Minutenertrag(i) - PV3.Minutenertrag(i))
                ' Self-consumption is generation minus feed-in, here 2000 - 1500 = 500 W.
                minuteChart.Series.Item("Eigenverbrauch").Points.AddY(PV1.Minutenertrag(i) - PV3.Minutenertrag(i))
                minuteChart.Series.Item("Basisverbrauch").Points.AddY(BasisV)

            Next i

            minuteChart.Titles.Clear()
            minuteChart.Titles.Add(dayBox.Text & "." & monthBox.Text & "." & yearBox.Text)
            minuteChart.Titles.Item(0).Font = New Font("Arial", 16)


            ' Boxes 0 to 5 of CheckedListBox1 match the six series in the order they were added.
            ' An unchecked series is made transparent, but its points stay in the series.
            If CheckedListBox1.GetItemChecked(0) = False Then
                minuteChart.Series.Item(TB_L1Name.Text).Color = Color.Transparent
            End If
            If CheckedListBox1.GetItemChecked(1) = False Then
                minuteChart.Series.Item(TB_L2Name.Text).Color = Color.Transparent
            End If
            If CheckedListBox1.GetItemChecked(2) = False Then
                minuteChart.Series.Item(TB_L3Name.Text).Color = Color.Transparent
            End If
            If CheckedListBox1.GetItemChecked(3) = False Then
                minuteChart.Series.Item("Verbrauch").Color = Color.Transparent
            End If
            If CheckedListBox1.GetItemChecked(4) = False Then
                minuteChart.Series.Item("Eigenverbrauch").Color = Color.Transparent
            End If
            If CheckedListBox1.GetItemChecked(5) = False Then
                minuteChart.Series.Item("Basisverbrauch").Color = Color.Transparent
            End If
            ' Invalidate makes the chart redraw each series with its new points and colours.
            minuteChart.Series.Item(TB_L1Name.Text).Points.Invalidate()
            minuteChart.Series.Item(TB_L2Name.Text).Points.Invalidate()
            minuteChart.Series.Item(TB_L3Name.Text).Points.Invalidate()
            minuteChart.Series.Item("Verbrauch").Points.Invalidate()
            minuteChart.Series.Item("Eigenverbrauch").Points.Invalidate()
            minuteChart.Series.Item("Basisverbrauch").Points.Invalidate()
        End If

        'reales Minutenintegral
        Dim Zwischenwert As Double
        ' Each line's energy is the sum of all elements except index 0, divided by 12, because
        ' each five-minute slot is 1/12 hour. This turns W per slot into Wh. For example, a steady
        ' 1200 W over 12 slots gives 14400 / 12 = 1200 Wh.
        Zwischenwert = 0
        For Each MinutenWert In PV1.Minutenertrag
            Zwischenwert += MinutenWert
        Next MinutenWert
        Zwischenwert = Zwischenwert - PV1.Minutenertrag(0)
        Zwischenwert = Zwischenwert / 12
        Solarertrag = Zwischenwert
        Label27.Text = Zwischenwert.ToString
        Zwischenwert = 0
        For Each MinutenWert In PV2.Minutenertrag
            Zwischenwert += MinutenWert
        Next MinutenWert
        Zwischenwert = Zwischenwert - PV2.Minutenertrag(0)
        Zwischenwert = Zwischenwert / 12
        Bezug = Zwischenwert
        Label28.Text = Zwischenwert.ToString
        Zwischenwert = 0

        For Each MinutenWert In PV3.Minutenertrag
            Zwischenwert += MinutenWert
        Next MinutenWert
        Zwischenwert = Zwischenwert - PV3.Minutenertrag(0)
        Zwischenwert = Zwischenwert / 12
        Einspeisung = Zwischenwert
        Label31.Text = Zwischenwert.ToString
        ' Daily consumption uses the same formula as the Verbrauch series, applied to energies
        ' instead of powers.
        Verbrauch = Solarertrag + Bezug - Einspeisung
        Label33.Text = Verbrauch.ToString

        Eigenverbrauch = Solarertrag - Einspeisung
        ' Share of generation used on site. It is guarded against zero generation, which would
        ' otherwise divide by zero.
        If Not Solarertrag = 0 Then
            Label36.Text = (Eigenverbrauch / Solarertrag * 100).ToString("##.#") + "%"
        Else
            Label36.Text = "nicht berechenbar"
        End If
        If Not Verbrauch = 0 Then
            ' Share of consumption covered by own generation. For example, 500 Wh self-consumed of
            ' 2000 Wh consumed gives 25%.
            Label37.Text = (Eigenverbrauch / Verbrauch * 100).ToString("##0.#") + "%"
        Else
            Label37.Text = "nicht berechenbar"
        End If
        Label38.Text = (Solarertrag - Einspeisung).ToString

        ' Basis power times 24 hours gives daily basis energy in Wh. For example, 300 W gives
        ' 7200.
        Label42.Text = (24 * BasisV).ToString("#####")
        Label46.Text = BasisV.ToString("####") + " W"
        ' LetzterSlot is the last slot where any line is non-zero, so the generation value shown
        ' here can be 0.
        Label48.Text = PV1.Minutenertrag(LetzterSlot).ToString("####") + " W"
        If Not Verbrauch = 0 Then
            ' Share of daily consumption taken by the basis load, using the same 24 * BasisV
            ' energy as above.
            Label45.Text = (24 * BasisV / Verbrauch * 100).ToString("##0.#") + "%"
        Else
            Label45.Text = "nicht berechenbar"
        End If
    End Sub

    ''' <summary>
    ''' Fills the three Minutenertrag arrays from the day files for the selected date. Indices 0 to
    ''' 288 are zeroed first, so the arrays need at least 289 elements. A missing file then leaves
    ''' that line at zero instead of keeping the previous day's values.
    ''' </summary>
    Private Sub Minutenwerte_EinlesenAusFile()
        Dim i As Integer
        Dim Dateiname As String
        For i = 0 To 288
            PV2.Minutenertrag(i) = 0
            PV3.Minutenertrag(i) = 0
            PV1.Minutenertrag(i) = 0
        Next

        Dateiname = "_" + yearBox.Text + "_" + monthBox.Text + "_" + dayBox.Text + "_min.txt"
        Try
            ' The P, B and E prefixes match the type letters passed to getMinFromMellaNex.
            PV1.Minutenertrag = readMinFileToArray("PVL_P_" & PV1.PVLogNummer & Dateiname, 288, -1, 5)
        Catch ex As FileNotFoundException
            ' Only FileNotFoundException is caught, so any other read error propagates to the
            ' caller. Each file has its own Try, so one missing file does not stop the others from
            ' loading.
            DatenfileFehlt = True
        End Try
        Try
            PV2.Minutenertrag = readMinFileToArray("PVL_B_" & PV2.PVLogNummer & Dateiname, 288, -1, 5)
        Catch ex As FileNotFoundException
            DatenfileFehlt = True
        End Try
        Try
            PV3.Minutenertrag = readMinFileToArray("PVL_E_" & PV3.PVLogNummer & Dateiname, 288, -1, 5)
        Catch ex As FileNotFoundException
            DatenfileFehlt = True
        End Try
        ' Datenkorrektur runs only after all three arrays have been read.
        Datenkorrektur()
    End Sub

    ''' <summary>
    ''' Resets a day outside 1 to the number of days in the month back to 1. For example, 31 in
    ''' April (30 days) becomes 1. Val returns 0 for non-numeric text, which also resets to 1. CInt
    ''' on yearBox or monthBox throws if either is not numeric.
    ''' </summary>
    Private Sub dayBox_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles dayBox.Leave
        Dim maxTage As Integer
        maxTage = Date.DaysInMonth(CInt(yearBox.Text), CInt(monthBox.Text))
        If Val(dayBox.Text) < 1 Or Val(dayBox.Text) > maxTage Then dayBox.Text = "1"
    End Sub
    
    ''' <summary>
    ''' Enter does the same day check as leaving the box and then redraws. SuppressKeyPress keeps
    ''' the key from reaching the text box.
    ''' </summary>
    Private Sub dayBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dayBox.KeyDown
        If e.KeyCode = Keys.Return Then
            e.SuppressKeyPress = True
            Dim maxTage As Integer
            maxTage = Date.DaysInMonth(CInt(yearBox.Text), CInt(monthBox.Text))
            If Val(dayBox.Text) < 1 Or Val(dayBox.Text) > maxTage Then
                dayBox.Text = "1"
            End If
            Grafikaktualisierung()
        End If
    End Sub

    ''' <summary>
    ''' Refreshes every day of the selected month by putting each day into dayBox and clicking
    ''' minuteRefreshButton. It then restores the day the user had.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim maxTage As Integer
        Dim i As Integer
        Dim tmpDayBoxString As String
        maxTage = Date.DaysInMonth(CInt(yearBox.Text), CInt(monthBox.Text))

        tmpDayBoxString = dayBox.Text

        If WebStatus = "Idle" Then
            ' In the current month it stops at yesterday. On the 1st, maxTage becomes 0 and the
            ' loop does not run.
            If Today.Month = Val(monthBox.Text) And Today.Year = Val(yearBox.Text) Then maxTage = Today.Day - 1
            For i = 1 To maxTage
                ' Waits for the previous day's fetch to set WebStatus back to "Idle". DoEvents
                ' keeps the form responsive while it waits.
                While Not WebStatus = "Idle"
                    Application.DoEvents()
                End While
                Label29.Text = "Bitte warten bis Abschluß Aktualisierung, im Moment läuft Tag " + i.ToString()
                Label29.Refresh()
                dayBox.Text = i.ToString()
                ' PerformClick raises minuteRefreshButton's Click event for the day just written
                ' into dayBox.
                minuteRefreshButton.PerformClick()
            Next
            Label29.Text = ""
            dayBox.Text = tmpDayBoxString
        End If

    End Sub

    ''' <summary>
    ''' Anlage holds which of the three radio buttons is checked (1, 2 or 3), or 0 for none. The two
    ''' other buttons are cleared first, which may reset Anlage to 0 through their own handlers, and
    ''' the new value is set last. A button being unchecked resets Anlage only if Anlage still holds
    ''' its own number.
    ''' </summary>
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked = True Then
            RadioButton5.Checked = False
            RadioButton6.Checked = False
            Anlage = 1
        Else
            If Anlage = 1 Then Anlage = 0
        End If
    End Sub

    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        If RadioButton5.Checked = True Then
            RadioButton4.Checked = False
            RadioButton6.Checked = False
            Anlage = 2
        Else
            If Anlage = 2 Then Anlage = 0
        End If
    End Sub

    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        If RadioButton6.Checked = True Then
            RadioButton5.Checked = False
            RadioButton4.Checked = False
            Anlage = 3
        Else
            If Anlage = 3 Then Anlage = 0
        End If
    End Sub

    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
    End Sub

End Class
