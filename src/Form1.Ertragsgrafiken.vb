' Shows the yields of three solar plants (PV1, PV2, PV3) for the month and year in monthBox and
' yearBox, as a day table and chart and as a month table and chart, reading text files per plant
' built from PVLogNummer, year and month. Grafikaktualisierung runs a refresh: Tagesgrafik loads
' and lists the shown month's day values, and Monatsgrafik loads the year's month values, checks
' them against summed day values through DatenkonsistenzPrüfen and adds projections and a rolling
' twelve-month sum. AktualisierungPrüfen then marks how current each plant's data are. The
' routines share state through the form fields and the texts of monthBox and yearBox, which
' several of them change temporarily and restore, and the navigation buttons change those boxes
' before refreshing.
Imports System.IO

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' State of the three plants; the file readers replace their yield arrays on each refresh, and
    ''' every table and chart reads them directly from these fields.
    ''' </summary>
    Public PV1 As Solaranlage
    Public PV2 As Solaranlage
    Public PV3 As Solaranlage
    Public Daten As String
    ''' <summary>
    ''' Set by the file readers when data are missing and never cleared by them, so each caller
    ''' resets it to False before reading.
    ''' </summary>
    Public DatenfileFehlt As Boolean
    ''' <summary>
    ''' Monthly distribution of the annual target in percent, indexed 0 to 11, so verteil(Monat - 1)
    ''' is the share of month Monat.
    ''' </summary>
    Public verteil() As Double
    ''' <summary>
    ''' Correction entries read from index 1 to kwAZ; Monatsgrafik shades a month cell for each
    ''' entry whose year matches the shown year.
    ''' </summary>
    Public kw() As Korrekturwerte
    Public kwAZ As Integer
    ''' <summary>
    ''' Indexed (plant 1 to 3, month 1 to 12): 1 when the summed day values match the month value
    ''' within 0.5, 0 when the sum is higher, 2 when it is lower; Monatsgrafik colors the cells red
    ''' or green from it.
    ''' </summary>
    Public Datenkonsistenz(,) As Integer
    Public Anlage As Integer
    Public arguments() As String

    ''' <summary>
    ''' Day arrays are used with index 1 to 31, with slot 0 serving as the missing-file marker;
    ''' month arrays are used with index 1 to 12. Jahressollertrag is compared with yields divided
    ''' by Anlagenleistung, so it is a target per unit of plant power.
    ''' </summary>
    Public Structure Solaranlage
        Dim Jahr, Monat, PVLogNummer As Integer
        Dim Tagesertrag(), Monatsertrag(), MonatsertragVorjahr(), Minutenertrag() As Double
        Dim Anlagenleistung, Jahressollertrag As Double
        Dim Aktualisierungsstand As Date
    End Structure

    ''' <summary>
    ''' As used in Monatsgrafik: a names the plant column (PV1, PV2, PV3), m the month row and j the
    ''' year, and t must be 0 for the cell to be shaded.
    ''' </summary>
    Public Structure Korrekturwerte
        Dim t, m, j As Integer
        Dim a As String
        Dim w As Double
    End Structure

    Friend WithEvents statusBox As System.Windows.Forms.TextBox
    Friend WithEvents monthBox As System.Windows.Forms.TextBox
    Friend WithEvents yearBox As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TB_L1Kurzbezeichnung As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents monthList As System.Windows.Forms.ListView
    Friend WithEvents monthChart As System.Windows.Forms.DataVisualization.Charting.Chart

#Region "Ertragsgrafik Tag"

    ''' <summary>
    ''' Fills dayList with one row per day plus a Monat row and draws the specific day yields;
    ''' column 7 compares PV1 alone with its daily target.
    ''' </summary>
    Private Sub Tagesgrafik()
        Dim Monat As Integer, Tage As Integer, f1(2) As Double, Summe(2) As Double, T_sollertrag As Double,
            Resttage As Integer, f5 As Double, lvi(7) As String

        ' Reset first, because the reader only ever sets the flag.
        DatenfileFehlt = False
        Datenwerte_Monat_EinlesenAusFile()
        Datenkorrektur()
        ' True only when all three day files are missing; the chart then shows the month and a
        ' note instead of series.
        If DatenfileFehlt Then
            dayChart.Titles.Clear()
            dayChart.Series.Clear()
            dayChart.Titles.Add(monthBox.Text + "/" + yearBox.Text)
            dayChart.Titles.Add("Datenfile fehlt")
        Else
            dayList.Items.Clear()

            dayList.Columns(0).Text = "Tag"
            dayList.Columns(1).Text = TB_L1Kurzbezeichnung.Text
            dayList.Columns(2).Text = TB_L2Kurzbezeichnung.Text
            dayList.Columns(3).Text = TB_L3Kurzbezeichnung.Text
            dayList.Columns(4).Text = "n" + TB_L1Kurzbezeichnung.Text
            dayList.Columns(5).Text = "n" + TB_L2Kurzbezeichnung.Text
            dayList.Columns(6).Text = "n" + TB_L3Kurzbezeichnung.Text
            dayList.Columns(7).Text = "% " + TB_L1Kurzbezeichnung.Text
            dayList.BeginUpdate()

            ' monthBox and yearBox must hold integers, because CInt throws on other text.
            Monat = CInt(monthBox.Text)
            Tage = DateTime.DaysInMonth(CInt(yearBox.Text), Monat)
            ' Expected day value: the month's share of the annual target, equal for all days.
            T_sollertrag = PV1.Jahressollertrag * verteil(Monat - 1) / 100 / Tage
            ' Example: Jahressollertrag 950, verteil(5) = 12 and 30 days give 950 * 12 / 100 / 30
            ' = 3.8 per day; 20 kWh from a 5 kWp plant is 4.0, so column 7 shows 105.
            For i1 = 1 To Tage
                ' Specific yield per unit of plant power; Summe keeps the absolute kWh.
                f1(0) = PV1.Tagesertrag(i1) / PV1.Anlagenleistung
                f1(1) = PV2.Tagesertrag(i1) / PV2.Anlagenleistung
                f1(2) = PV3.Tagesertrag(i1) / PV3.Anlagenleistung
                Summe(0) = Summe(0) + PV1.Tagesertrag(i1)
                Summe(1) = Summe(1) + PV2.Tagesertrag(i1)
                Summe(2) = Summe(2) + PV3.Tagesertrag(i1)
                f5 = f1(0) / T_sollertrag * 100
                lvi(0) = i1.ToString
                lvi(1) = Format(PV1.Tagesertrag(i1), "##0.0")
                lvi(2) = Format(PV2.Tagesertrag(i1), "##0.0")
                lvi(3) = Format(PV3.Tagesertrag(i1), "##0.0")
                lvi(4) = Ertragstext(f1(0))
                lvi(5) = Ertragstext(f1(1))
                lvi(6) = Ertragstext(f1(2))
                ' The format "###" prints nothing for values that round to zero, so a day without
                ' yield gets an empty percentage cell.
                lvi(7) = f5.ToString("###")
                dayList.Items.Add(New ListViewItem(lvi))
            Next

            ' Monatshochrechnung: the month's sum in percent of the month's target, plus the days
            ' after PV1.Aktualisierungsstand counted at target.
            Resttage = Math.Min(Tage, Math.Max(0, DateDiff(DateInterval.Day, PV1.Aktualisierungsstand.Date, New Date(CInt(yearBox.Text), Monat, Tage))))
            ' Resttage is clamped to Tage when Aktualisierungsstand lies before the month and to 0
            ' when it lies after month end; "/" gives a Double here. Example: June,
            ' Aktualisierungsstand June 20 gives Resttage 10, which adds 33.3 %; 399 kWh on 5 kWp
            ' is 79.8 against a month target of 114, or 70.0 %, so the row shows 103.
            f5 = Summe(0) / PV1.Anlagenleistung / (T_sollertrag * Tage) * 100 + Resttage / Tage * 100
            lvi(0) = "Monat"
            lvi(1) = Format(Summe(0), "####")
            lvi(2) = Format(Summe(1), "####")
            lvi(3) = Format(Summe(2), "####")
            lvi(4) = Ertragstext(Summe(0) / PV1.Anlagenleistung)
            lvi(5) = Ertragstext(Summe(1) / PV2.Anlagenleistung)
            lvi(6) = Ertragstext(Summe(2) / PV3.Anlagenleistung)
            lvi(7) = f5.ToString("###")
            dayList.Items.Add(New ListViewItem(lvi))
            dayList.EndUpdate()

            ' Series are keyed by the plant names from TB_L1Name to TB_L3Name; points are added in
            ' day order, so point k is day k.
            dayChart.Series.Clear()
            dayChart.Series.Add(TB_L1Name.Text)
            dayChart.Series.Add(TB_L2Name.Text)
            dayChart.Series.Add(TB_L3Name.Text)
            dayChart.Series(TB_L1Name.Text).Color = Color.Orange
            dayChart.Series(TB_L2Name.Text).Color = Color.Blue
            dayChart.Series(TB_L3Name.Text).Color = Color.LimeGreen
            dayChart.ChartAreas(0).AxisX.Title = "Tage im Monat"
            dayChart.ChartAreas(0).AxisY.Title = "spezifischer Ertrag in kWh/kWp"
            For i1 = 1 To Tage
                dayChart.Series(TB_L1Name.Text).Points.AddY(PV1.Tagesertrag(i1) / PV1.Anlagenleistung)
                dayChart.Series(TB_L2Name.Text).Points.AddY(PV2.Tagesertrag(i1) / PV2.Anlagenleistung)
                dayChart.Series(TB_L3Name.Text).Points.AddY(PV3.Tagesertrag(i1) / PV3.Anlagenleistung)
            Next
            ' NaN returns the Y axis to automatic scaling, so the range follows the new data.
            dayChart.ChartAreas(0).AxisY.Maximum = Double.NaN
            dayChart.ChartAreas(0).AxisY.Minimum = Double.NaN
            dayChart.Titles.Clear()
            dayChart.Titles.Add(monthBox.Text + "/" + yearBox.Text)
            dayChart.Titles(0).Font = New Font("Arial", 16)
            dayChart.ResetAutoValues()
            dayChart.Invalidate()
        End If
    End Sub

#End Region
#Region "Ertragsgrafik Monat"

    ''' <summary>
    ''' Builds 16 rows: months 1 to 12, Summe, the year projection in percent, the same projection
    ''' as a yield, and the rolling twelve-month value. Only column 7 carries PV1's percentages.
    ''' </summary>
    Private Sub Monatsgrafik()
        Dim Monat As Integer, f(2) As Double, M_sollertrag As Double

        DatenfileFehlt = False
        ' Besides the month values, this read runs DatenkonsistenzPrüfen, which loads every
        ' month's day files in turn and ends by rereading the shown month.
        Datenwerte_Jahr_EinlesenAusFile()
        If DatenfileFehlt Then
            monthChart.Titles.Clear()
            monthChart.Series.Clear()
            monthChart.Titles.Add(monthBox.Text + "/" + yearBox.Text)
            monthChart.Titles.Add("Datenfile fehlt")
        Else

            monthList.Items.Clear()

            ' monthchart initialisieren
            Dim Item(15) As ListViewItem,
                lvi(7) As String
            ' f8, f9 and f4 collect the verteil shares of months whose value for PV1, PV2 or PV3
            ' is below 0.05; the year projection counts those months at target.
            Dim Monatstext As String, f1(11) As Double, f4 As Double, f5 As Double, f6 As Double,
                f7 As Double, f8 As Double, f9 As Double,
                Jahresertragssumme1 As Double, Jahresertragssumme2 As Double, Jahresertragssumme3 As Double,
                JahresertragrollierterVormonat1 As String, JahresertragrollierterVormonat2 As String,
                JahresertragrollierterVormonat3 As String

            Jahresertragssumme1 = 0
            Jahresertragssumme2 = 0
            Jahresertragssumme3 = 0
            f4 = 0
            f5 = 0
            f6 = 0
            f7 = 0
            f8 = 0
            f9 = 0
            monthList.View = View.Details
            monthList.LabelEdit = False
            monthList.AllowColumnReorder = True
            monthList.FullRowSelect = True
            monthList.GridLines = True

            ' No sorting keeps the insertion order, which the code below relies on: rows 0 to 11
            ' are the months and row 12 is Summe.
            monthList.Sorting = Windows.Forms.SortOrder.None
            monthList.BeginUpdate()

            'Start monthlist 
            monthList.Columns(0).Text = "Monat"

            monthList.Columns(1).Text = TB_L1Kurzbezeichnung.Text
            monthList.Columns(2).Text = TB_L2Kurzbezeichnung.Text
            monthList.Columns(3).Text = TB_L3Kurzbezeichnung.Text
            monthList.Columns(4).Text = "n" + TB_L1Kurzbezeichnung.Text
            monthList.Columns(5).Text = "n" + TB_L2Kurzbezeichnung.Text
            monthList.Columns(6).Text = "n" + TB_L3Kurzbezeichnung.Text
            monthList.Columns(7).Text = "% " + TB_L1Kurzbezeichnung.Text

            monthList.Columns(0).Width = 50
            monthList.Columns(1).Width = 45
            monthList.Columns(2).Width = 45
            monthList.Columns(3).Width = 45
            monthList.Columns(4).Width = 45
            monthList.Columns(5).Width = 45
            monthList.Columns(6).Width = 45
            monthList.Columns(7).Width = 45

            monthList.Columns(0).TextAlign = HorizontalAlignment.Right
            monthList.Columns(1).TextAlign = HorizontalAlignment.Right
            monthList.Columns(2).TextAlign = HorizontalAlignment.Right
            monthList.Columns(3).TextAlign = HorizontalAlignment.Right
            monthList.Columns(4).TextAlign = HorizontalAlignment.Right
            monthList.Columns(5).TextAlign = HorizontalAlignment.Right
            monthList.Columns(6).TextAlign = HorizontalAlignment.Right
            monthList.Columns(7).TextAlign = HorizontalAlignment.Right
            ' End monthlist

            ' Beginn übergeordnete Monatsliste


            For i1 = 0 To 11
                Monat = i1 + 1
                ' Daten von File 
                f1(0) = PV1.Monatsertrag(Monat) / PV1.Anlagenleistung
                f1(1) = PV2.Monatsertrag(Monat) / PV2.Anlagenleistung
                f1(2) = PV3.Monatsertrag(Monat) / PV3.Anlagenleistung

                Jahresertragssumme1 = Jahresertragssumme1 + PV1.Monatsertrag(Monat)
                Jahresertragssumme2 = Jahresertragssumme2 + PV2.Monatsertrag(Monat)
                Jahresertragssumme3 = Jahresertragssumme3 + PV3.Monatsertrag(Monat)

                If Monat < 10 Then
                    Monatstext = "  " + Monat.ToString
                Else
                    Monatstext = Monat.ToString
                End If
                If PV1.Monatsertrag(Monat) < 0.05 Then
                    f8 = f8 + verteil(i1)
                End If
                If PV2.Monatsertrag(Monat) < 0.05 Then
                    f9 = f9 + verteil(i1)
                End If
                If PV3.Monatsertrag(Monat) < 0.05 Then
                    f4 = f4 + verteil(i1)
                End If

                ' Percent of the month target. Example: a target of 950 at a share of 12 is 114,
                ' and 120 achieved shows 105.
                f5 = (f1(0) / (PV1.Jahressollertrag * verteil(i1) / 100)) * 100
                f6 = (f1(1) / (PV2.Jahressollertrag * verteil(i1) / 100)) * 100
                f7 = (f1(2) / (PV3.Jahressollertrag * verteil(i1) / 100)) * 100
                'Werte zum Anzeigen in Liste vorbereiten
                lvi(0) = Monatstext
                lvi(1) = Format((PV1.Monatsertrag(Monat)), "####")
                lvi(2) = Format((PV2.Monatsertrag(Monat)), "####")
                lvi(3) = Format((PV3.Monatsertrag(Monat)), "####")
                lvi(4) = Ertragstext(f1(0))
                lvi(5) = Ertragstext(f1(1))
                lvi(6) = Ertragstext(f1(2))
                lvi(7) = f5.ToString("###")
                Item(i1) = New ListViewItem(lvi)
            Next

            ' Jahressumme Ertrag1
            f1(0) = Jahresertragssumme1 / PV1.Anlagenleistung
            f1(1) = Jahresertragssumme2 / PV2.Anlagenleistung
            f1(2) = Jahresertragssumme3 / PV3.Anlagenleistung

            ' Percent of the annual target reached by the year's sum so far.
            f5 = (f1(0) / PV1.Jahressollertrag) * 100
            f6 = (f1(1) / PV2.Jahressollertrag) * 100
            f7 = (f1(2) / PV3.Jahressollertrag) * 100
            'Werte zum Anzeigen in Liste vorbereiten
            lvi(0) = "Summe"
            lvi(1) = Format((Jahresertragssumme1), "####")
            lvi(2) = Format((Jahresertragssumme2), "####")
            lvi(3) = Format((Jahresertragssumme3), "####")
            lvi(4) = Ertragstext(f1(0))
            lvi(5) = Ertragstext(f1(1))
            lvi(6) = Ertragstext(f1(2))
            lvi(7) = (f5).ToString("###")
            Item(12) = New ListViewItem(lvi)

            ' Jahreshochrechnung
            f5 = (f1(0) / PV1.Jahressollertrag) * 100 + f8 + verteil(CInt(monthBox.Text) - 1) * (DateTime.DaysInMonth(PV1.Aktualisierungsstand.Year, PV1.Aktualisierungsstand.Month) - PV1.Aktualisierungsstand.Day) / DateTime.DaysInMonth(PV1.Aktualisierungsstand.Year, PV1.Aktualisierungsstand.Month)
            ' The same projection is made for each plant: the year percent so far, plus the shares
            ' of months still below 0.05, plus the shown month's share times the fraction of days
            ' after Aktualisierungsstand in that date's month. Example: 600 of 950 is 63.2 %,
            ' empty months July to December with shares summing to 40, and a June share of 12 with
            ' Aktualisierungsstand June 20 adds 12 * 10 / 30 = 4, giving 107.
            f6 = (f1(1) / PV2.Jahressollertrag) * 100 + f9 + verteil(CInt(monthBox.Text) - 1) * (DateTime.DaysInMonth(PV2.Aktualisierungsstand.Year, PV2.Aktualisierungsstand.Month) - PV2.Aktualisierungsstand.Day) / DateTime.DaysInMonth(PV2.Aktualisierungsstand.Year, PV2.Aktualisierungsstand.Month)
            f7 = (f1(2) / PV3.Jahressollertrag) * 100 + f4 + verteil(CInt(monthBox.Text) - 1) * (DateTime.DaysInMonth(PV3.Aktualisierungsstand.Year, PV3.Aktualisierungsstand.Month) - PV3.Aktualisierungsstand.Day) / DateTime.DaysInMonth(PV3.Aktualisierungsstand.Year, PV3.Aktualisierungsstand.Month)

            ' Only PV1's projection is placed in the row.
            lvi(0) = "Jahr"
            lvi(1) = "%"
            lvi(2) = ""
            lvi(3) = ""
            lvi(4) = ""
            lvi(5) = ""
            lvi(6) = ""
            lvi(7) = (f5).ToString("###")


            Item(13) = New ListViewItem(lvi)

            ' Jahreshochrechnung cumuliert
            f5 = f5 * PV1.Jahressollertrag / 100
            ' Converts the projected percentage back to the unit of Jahressollertrag: 107.2 % of
            ' 950 gives about 1018.
            f6 = f6 * PV2.Jahressollertrag / 100
            f7 = f7 * PV3.Jahressollertrag / 100

            lvi(0) = "Jahr"
            lvi(1) = "kWh"
            lvi(2) = yearBox.Text
            lvi(3) = ""
            lvi(4) = ""
            lvi(5) = ""
            lvi(6) = ""
            lvi(7) = (f5).ToString("###")


            Item(14) = New ListViewItem(lvi)
            ' Ende Jahreshochrechnung
            ' Beginn rollierender Jahresertrag
            JahresertragrollierterVormonat1 = "unbek."
            JahresertragrollierterVormonat2 = "unbek."
            JahresertragrollierterVormonat3 = "unbek."


            If Val(yearBox.Text) >= 2010 Then ' Bis 2009 keine Zählerablesungen


                ' yearBox is switched because the reader builds its file name from it; the second
                ' read after restoring the year must come last, so that Monatsertrag and
                ' Datenkonsistenz again describe the shown year.
                yearBox.Text = (Val(yearBox.Text) - 1).ToString
                Datenwerte_Jahr_EinlesenAusFile()
                For i1 = 1 To 12
                    PV1.MonatsertragVorjahr(i1) = PV1.Monatsertrag(i1)
                    PV2.MonatsertragVorjahr(i1) = PV2.Monatsertrag(i1)
                    PV3.MonatsertragVorjahr(i1) = PV3.Monatsertrag(i1)
                Next

                yearBox.Text = (Val(yearBox.Text) + 1).ToString
                Datenwerte_Jahr_EinlesenAusFile()

                Dim Bedingung1, Bedingung2, Bedingung3 As Boolean
                Bedingung1 = True : Bedingung2 = True : Bedingung3 = True
                Dim Jahresertrag1_roll, Jahresertrag2_roll, Jahresertrag3_roll As Double
                Jahresertrag1_roll = 0 : Jahresertrag2_roll = 0 : Jahresertrag3_roll = 0


                ' Months before the shown month come from the shown year, and the shown month
                ' through December from the previous year, so the twelve months end with the
                ' previous month. Example: April 2015 sums January to March 2015 and April to
                ' December 2014; for January the first loop is empty and all twelve months come
                ' from the previous year.
                For i1 = 1 To CInt(monthBox.Text) - 1
                    Jahresertrag1_roll = Jahresertrag1_roll + PV1.Monatsertrag(i1)
                    Jahresertrag2_roll = Jahresertrag2_roll + PV2.Monatsertrag(i1)
                    Jahresertrag3_roll = Jahresertrag3_roll + PV3.Monatsertrag(i1)
                    ' A single month below 0.05 anywhere in the span leaves that plant's rolling
                    ' value as "unbek.".
                    If PV1.Monatsertrag(i1) < 0.05 Then
                        Bedingung1 = False
                    End If
                    If PV2.Monatsertrag(i1) < 0.05 Then
                        Bedingung2 = False
                    End If

                    If PV3.Monatsertrag(i1) < 0.05 Then
                        Bedingung3 = False
                    End If
                Next
                For i1 = CInt(monthBox.Text) To 12
                    Jahresertrag1_roll = Jahresertrag1_roll + PV1.MonatsertragVorjahr(i1)
                    Jahresertrag2_roll = Jahresertrag2_roll + PV2.MonatsertragVorjahr(i1)
                    Jahresertrag3_roll = Jahresertrag3_roll + PV3.MonatsertragVorjahr(i1)
                    If PV1.MonatsertragVorjahr(i1) < 0.05 Then
                        Bedingung1 = False
                    End If

                    If PV2.MonatsertragVorjahr(i1) < 0.05 Then
                        Bedingung2 = False
                    End If

                    If PV3.MonatsertragVorjahr(i1) < 0.05 Then
                        Bedingung3 = False
                    End If

                Next
                If Bedingung1 = True Then
                    JahresertragrollierterVormonat1 = (Jahresertrag1_roll / PV1.Anlagenleistung).ToString("####0")
                End If
                If Bedingung2 = True Then
                    JahresertragrollierterVormonat2 = (Jahresertrag2_roll / PV2.Anlagenleistung).ToString("####0")
                End If
                If Bedingung3 = True Then
                    JahresertragrollierterVormonat3 = (Jahresertrag3_roll / PV3.Anlagenleistung).ToString("####0")
                End If
            End If
            ' Ende rollierender Jahresertrag
            lvi(0) = "Jahr"
            lvi(1) = "kWh"
            lvi(2) = "roll."
            lvi(3) = (Val(monthBox.Text)).ToString
            lvi(4) = (Val(yearBox.Text) - 1).ToString
            lvi(5) = (Val(monthBox.Text) - 1).ToString
            lvi(6) = (Val(yearBox.Text)).ToString
            lvi(7) = JahresertragrollierterVormonat1

            Item(15) = New ListViewItem(lvi)


            ' All 16 rows are added at once; the styling below addresses them by these fixed
            ' indices.
            monthList.Items.AddRange(Item)

            Dim i2 As Integer


            For i2 = 0 To 15
                ' Subitem colors only show when UseItemStyleForSubItems is False; the Summe row is
                ' switched back so that its gray back color covers the whole row.
                monthList.Items(i2).UseItemStyleForSubItems = False
            Next


            monthList.Items(12).UseItemStyleForSubItems = True
            monthList.Items(12).BackColor = Color.Gray

            ' Shades the cell of each correction entry with t = 0 for the shown year, in the
            ' column chosen by a; entries for other years are skipped.
            For i1 = 1 To kwAZ
                If (Val(yearBox.Text) = kw(i1).j) Then
                    If kw(i1).t = 0 Then
                        Select Case kw(i1).a
                            Case "PV1"
                                monthList.Items(kw(i1).m - 1).SubItems(1).BackColor = Color.Gainsboro
                            Case "PV2"
                                monthList.Items(kw(i1).m - 1).SubItems(2).BackColor = Color.Gainsboro
                            Case "PV3"
                                monthList.Items(kw(i1).m - 1).SubItems(3).BackColor = Color.Gainsboro
                        End Select
                    End If
                End If
            Next
            For i1 = 1 To 12
                For i2 = 1 To 3
                    ' A value of 1 keeps the default color, so only mismatches beyond 0.5 stand
                    ' out.
                    If Datenkonsistenz(i2, i1) = 0 Then
                        monthList.Items(i1 - 1).SubItems(i2).ForeColor = Color.Red
                    ElseIf Datenkonsistenz(i2, i1) = 2 Then
                        monthList.Items(i1 - 1).SubItems(i2).ForeColor = Color.LimeGreen
                    End If
                Next
            Next
            monthList.EndUpdate()
            ' Ende monthlist

            monthChart.Series.Clear()
            monthChart.Series.Add(TB_L1Name.Text)
            monthChart.Series.Add(TB_L2Name.Text)
            monthChart.Series.Add(TB_L3Name.Text)
            monthChart.Series(TB_L1Name.Text).Color = Color.Orange
            monthChart.Series(TB_L2Name.Text).Color = Color.Blue
            monthChart.Series(TB_L3Name.Text).Color = Color.LimeGreen

            monthChart.ChartAreas(0).AxisX.Title = "Monate im Jahr"
            monthChart.ChartAreas(0).AxisY.Title = "spezifischer Ertrag in kWh/(kWp*d)"
            ' One point per month in month order; only the PV1 series also shows its values as
            ' labels with one decimal.
            For i1 = 1 To 12
                monthChart.Series(TB_L1Name.Text).Points.AddY(PV1.Monatsertrag(i1) / PV1.Anlagenleistung)
                monthChart.Series(TB_L2Name.Text).Points.AddY(PV2.Monatsertrag(i1) / PV2.Anlagenleistung)
                monthChart.Series(TB_L3Name.Text).Points.AddY(PV3.Monatsertrag(i1) / PV3.Anlagenleistung)
            Next

            monthChart.ChartAreas(0).AxisY.Maximum = Double.NaN
            monthChart.ChartAreas(0).AxisY.Minimum = Double.NaN
            monthChart.Titles.Clear()
            monthChart.Titles.Add(yearBox.Text)
            monthChart.Titles(0).Font = New Font("Arial", 16)
            monthChart.Series(TB_L1Name.Text).IsValueShownAsLabel = True
            monthChart.Series(TB_L1Name.Text).LabelFormat = "###0.0"

            monthChart.ResetAutoValues()
            monthChart.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Values below 0.05 become a single space, so empty days and months stay blank; other values
    ''' show two decimals, e.g. 3.456 becomes 3.46 with the current culture's separator.
    ''' </summary>
    Private Function Ertragstext(ByVal f As Double) As String
        If f < 0.05 Then
            Ertragstext = " "
        Else
            Ertragstext = Format(f, "##0.00")
        End If
    End Function

    ''' <summary>
    ''' With an empty yearBox nothing is read and DatenfileFehlt keeps its value. Only
    ''' FileNotFoundException is caught; any other error reaches the caller.
    ''' </summary>
    Private Sub Datenwerte_Jahr_EinlesenAusFile()
        Dim Dateiname As String
        'Monatsdatei öffnen
        If yearBox.Text = "" Then
        Else
            Dateiname = "_" + yearBox.Text + "_0_0_m.txt"
            'Datei vom PC lesen -> oder auch nicht
            'Abfrage Datei vorhanden Falls Datei nicht da wird ein Fehler generiert
            Try
                PV1.Monatsertrag = readFileToArray("PVL_" & PV1.PVLogNummer & Dateiname, 13, 0, 2)
                PV2.Monatsertrag = readFileToArray("PVL_" & PV2.PVLogNummer & Dateiname, 13, 0, 2)
                PV3.Monatsertrag = readFileToArray("PVL_" & PV3.PVLogNummer & Dateiname, 13, 0, 2)
                ' Datenkorrektur runs before DatenkonsistenzPrüfen, so the check compares day sums
                ' with the month values as they stand after Datenkorrektur.
                Datenkorrektur()
                DatenkonsistenzPrüfen()

            Catch ex As FileNotFoundException
                DatenfileFehlt = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the day values of the shown month. Plant 1 comes from PV-Log when CB_L1PVLogEinlesen is
    ''' ticked, otherwise from FreeSol. DatenfileFehlt is set when none of the three files exists.
    ''' </summary>
    Private Sub Datenwerte_Monat_EinlesenAusFile()
        ' This method only sets DatenfileFehlt and never clears it, so callers reset the flag
        ' before calling.
        Dim Dateiname As String
        ' monthBox.Text is used without padding, so March gives "_<year>_3_0_t.txt".
        Dateiname = "_" + yearBox.Text + "_" + monthBox.Text + "_0_t.txt"
        PV1.Tagesertrag = readFileToArray(If(CB_L1PVLogEinlesen.Checked, "PVL_", "FS_") & PV1.PVLogNummer & Dateiname, 32, 0, 3)
        PV2.Tagesertrag = readFileToArray("FS_" & PV2.PVLogNummer & Dateiname, 32, 0, 3)
        PV3.Tagesertrag = readFileToArray("FS_" & PV3.PVLogNummer & Dateiname, 32, 0, 3)
        ' readFileToArray marks a missing file with 999999 in slot 0.
        If PV1.Tagesertrag(0) = 999999 And PV2.Tagesertrag(0) = 999999 And PV3.Tagesertrag(0) = 999999 Then
            DatenfileFehlt = True
        End If
    End Sub

    ''' <summary>
    ''' Writes the year file of month values of each plant. The shown month gets the sum of the day
    ''' values in memory, so corrections count; the other months keep what the file had.
    ''' </summary>
    Private Sub MonatswerteFilesAktualisieren()
        Dim Monat As Integer = CInt(monthBox.Text)
        ' Loops over copies of the three structures, which is enough because the loop only reads
        ' them.
        For Each PV As Solaranlage In New Solaranlage() {PV1, PV2, PV3}
            Dim Dateiname As String = "PVL_" & PV.PVLogNummer & "_" & yearBox.Text & "_0_0_m.txt"
            ' Reads the existing year file, so the months other than the shown one are written
            ' back unchanged.
            Dim Monatswerte() As Double = readFileToArray(Dateiname, 13, 0, 2)
            Monatswerte(Monat) = 0
            ' Sums slots 1 to 31 whatever the month's length.
            For i As Integer = 1 To 31
                Monatswerte(Monat) = Monatswerte(Monat) + PV.Tagesertrag(i)
            Next
            ' The CDATA section keeps the multi-line header text verbatim, line breaks included,
            ' and its Value starts the file content.
            Dim xElement As XElement = <a><![CDATA[Home
Solaranlage
--------------------------------------------------------------------------------------------------------
Monat; Jahr; Einspeisung in kWh
 
]]></a>
            Dim Zeilen As New System.Text.StringBuilder(xElement.Value)
            For i As Integer = 1 To 12
                ' Each line is "month; year; value"; the Double is turned into text with the
                ' current culture, so the decimal separator follows system settings.
                Zeilen.AppendLine(i & "; " & yearBox.Text & "; " & Monatswerte(i))
            Next
            ' Writes to saveLocation.Text followed by the file name and replaces any existing file
            ' there.
            File.WriteAllText(saveLocation.Text & Dateiname, Zeilen.ToString)
        Next
    End Sub

    ''' <summary>
    ''' For each month it loads that month's day files by switching monthBox, sums days 1 to 31 and
    ''' compares the sum with Monatsertrag of the same month, so Monatsertrag must already hold the
    ''' shown year. Example: days summing to 310.2 against a month value of 309.0 differ by 1.2,
    ''' which is more than 0.5, and mark 0.
    ''' </summary>
    Private Sub DatenkonsistenzPrüfen()
        Dim i1 As Integer, i2 As Integer, F1(2) As Double, m As String
        m = monthBox.Text
        For i1 = 1 To 3
            For i2 = 1 To 12
                ' Every cell starts as consistent, and only differences beyond 0.5 change it.
                Datenkonsistenz(i1, i2) = 1
            Next
        Next


        For i1 = 1 To 12

            F1(0) = 0
            F1(1) = 0
            F1(2) = 0


            ' Reset for each month because the reader only sets the flag; when all three day files
            ' of a month are missing the sums stay 0, so a month value above 0.5 marks 2.
            DatenfileFehlt = False
            ' Changed temporarily because Datenwerte_Monat_EinlesenAusFile builds its file name
            ' from monthBox.
            monthBox.Text = i1.ToString
            Datenwerte_Monat_EinlesenAusFile()
            If DatenfileFehlt = False Then
                For i2 = 1 To 31
                    F1(0) = F1(0) + PV1.Tagesertrag(i2)
                    F1(1) = F1(1) + PV2.Tagesertrag(i2)
                    F1(2) = F1(2) + PV3.Tagesertrag(i2)
                Next
            End If
            If F1(0) - PV1.Monatsertrag(i1) > 0.5 Then
                Datenkonsistenz(1, i1) = 0
            ElseIf F1(0) - PV1.Monatsertrag(i1) < -0.5 Then
                Datenkonsistenz(1, i1) = 2
            End If
            If F1(1) - PV2.Monatsertrag(i1) > 0.5 Then
                Datenkonsistenz(2, i1) = 0
            ElseIf F1(1) - PV2.Monatsertrag(i1) < -0.5 Then
                Datenkonsistenz(2, i1) = 2
            End If
            If F1(2) - PV3.Monatsertrag(i1) > 0.5 Then
                Datenkonsistenz(3, i1) = 0
            ElseIf F1(2) - PV3.Monatsertrag(i1) < -0.5 Then
                Datenkonsistenz(3, i1) = 2
            End If
        Next
        ' Restores the shown month and rereads it so that Tagesertrag matches it again; the flag
        ' is cleared because a missing month in the loop may have set it even though the year file
        ' was read.
        monthBox.Text = m
        Datenwerte_Monat_EinlesenAusFile()
        DatenfileFehlt = False
    End Sub

#End Region
#Region "Buttons"


    ''' <summary>
    ''' Steps back one month and wraps January to December of the previous year; the text of
    ''' monthBox is converted to Integer implicitly.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim Monat As Integer
        Monat = monthBox.Text
        If Monat > 1 Then
            Monat = Monat - 1
        ElseIf Monat = 1 Then
            Monat = 12
            yearBox.Text = (Val(yearBox.Text) - 1).ToString
        End If
        monthBox.Text = Monat.ToString
        Grafikaktualisierung()
        statusBox.Text = ""
    End Sub

    ''' <summary>
    ''' Steps forward one month and wraps December to January of the next year.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim Monat As Integer
        Monat = monthBox.Text
        If Monat < 12 Then
            Monat = Monat + 1
        ElseIf Monat = 12 Then
            Monat = 1
            yearBox.Text = (Val(yearBox.Text) + 1).ToString
        End If
        monthBox.Text = Monat.ToString
        Grafikaktualisierung()
        statusBox.Text = ""
    End Sub

    ''' <summary>
    ''' Moves back one year; the Integer result is converted back to text implicitly.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        yearBox.Text = CInt(yearBox.Text) - 1
        Grafikaktualisierung()
        statusBox.Text = ""
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        yearBox.Text = CInt(yearBox.Text) + 1
        Grafikaktualisierung()
        statusBox.Text = ""

    End Sub

#End Region
#Region "Hilfen"

    ''' <summary>
    ''' For each plant it takes the last day with more than 0.05 in Tagesertrag as
    ''' Aktualisierungsstand and shows it with a status label. It runs only when yesterday's month
    ''' number equals the number in monthBox.
    ''' </summary>
    Private Sub AktualisierungPrüfen()
        'stimmt alles bis gestern?

        Dim i1 As Integer, i2 As Integer, i3 As Integer

        If Today.AddDays(-1).Month = Val(monthBox.Text) Then
            For i1 = 31 To 1 Step -1
                If PV1.Tagesertrag(i1) > 0.05 Then
                    ' Today minus yesterday's day number is the last day of the previous month,
                    ' and adding i1 gives day i1 of yesterday's month. Example: today the 15th,
                    ' yesterday the 14th, and i1 = 12 give Today.AddDays(-3), the 12th.
                    PV1.Aktualisierungsstand = Today.AddDays(-Today.AddDays(-1).Day + i1 - 1)
                    ' Setting the counter to 1 makes Next step it to 0, ending the loop after the
                    ' first day found.
                    i1 = 1
                    Label2.Text = PV1.Aktualisierungsstand.ToString("dd.MM.yyyy")
                    ' "aktuell" means the last day with yield is yesterday; only day numbers are
                    ' compared.
                    If (Today.AddDays(-1).Day = PV1.Aktualisierungsstand.Day) Then
                        Label8.Text = "aktuell"
                        Label8.BackColor = Color.Lime
                    Else
                        Label8.Text = "nicht aktuell"
                        Label8.BackColor = Color.Red
                    End If
                End If
            Next
            For i2 = 31 To 1 Step -1
                If PV2.Tagesertrag(i2) > 0.05 Then
                    PV2.Aktualisierungsstand = Today.AddDays(-Today.AddDays(-1).Day + i2 - 1)
                    i2 = 1
                    Label7.Text = PV2.Aktualisierungsstand.ToString("dd.MM.yyyy")
                    If (Today.AddDays(-1).Day = PV2.Aktualisierungsstand.Day) Then
                        Label10.Text = "aktuell"
                        Label10.BackColor = Color.Lime
                    Else
                        Label10.Text = "nicht aktuell"
                        Label10.BackColor = Color.Red
                    End If
                End If
            Next
            For i3 = 31 To 1 Step -1
                If PV3.Tagesertrag(i3) > 0.05 Then
                    PV3.Aktualisierungsstand = Today.AddDays(-Today.AddDays(-1).Day + i3 - 1)

                    i3 = 1
                    Label6.Text = PV3.Aktualisierungsstand.ToString("dd.MM.yyyy")
                    If (Today.AddDays(-1).Day = PV3.Aktualisierungsstand.Day) Then
                        Label9.Text = "aktuell"
                        Label9.BackColor = Color.Lime
                    Else
                        Label9.Text = "nicht aktuell"

                        Label9.BackColor = Color.Red
                    End If
                End If
            Next

            ' Green when all three plants reached yesterday, yellow when at least one did, red
            ' otherwise; a plant without any day above 0.05 keeps its earlier Aktualisierungsstand
            ' here.
            If ((Today.AddDays(-1).Day = PV1.Aktualisierungsstand.Day) And (Today.AddDays(-1).Day = PV2.Aktualisierungsstand.Day) And (Today.AddDays(-1).Day = PV3.Aktualisierungsstand.Day)) Then
                Label1.Text = "Daten aktuell"
                Label1.BackColor = Color.Lime
            ElseIf ((Today.AddDays(-1).Day = PV1.Aktualisierungsstand.Day) Or (Today.AddDays(-1).Day = PV2.Aktualisierungsstand.Day) Or (Today.AddDays(-1).Day = PV3.Aktualisierungsstand.Day)) Then
                Label1.Text = "Daten teils aktuell"
                Label1.BackColor = Color.Yellow
            Else
                Label1.Text = "Daten nicht aktuell"
                Label1.BackColor = Color.Red

            End If
        End If
    End Sub

    ''' <summary>
    ''' Tagesgrafik and Monatsgrafik read Aktualisierungsstand before AktualisierungPrüfen updates
    ''' it in this pass. My.Settings.Reload replaces the in-memory settings with the stored ones.
    ''' </summary>
    Private Sub Grafikaktualisierung()
        Tagesgrafik()
        Monatsgrafik()
        MinutenwerteAnzeigen()
        AktualisierungPrüfen()
        My.Settings.Reload()
    End Sub


    ''' <summary>
    ''' Shows the German help text on the tables, markings and data files.
    ''' </summary>
    Private Sub Hilfe_Button(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MessageBox.Show("Das Tool visualisiert Solarertragsdaten und Eigenverbaruchsdaten einer Solaranlage." _
        + vbNewLine + vbNewLine _
  + " Das Tool ist getestet mit der Anordnung Solarwerte (erste Spalte), Bezugswerte (2. Spalte), Einspeisung (3. Spalte)" _
                + vbNewLine + vbNewLine _
            + "'Aktualisieren' lädt Daten des aktuell eingestellten Monats neu." _
            + vbNewLine + vbNewLine _
            + "'Tagesgrafik' zeigt absolute und spezifische Erträge für aktuellen Monat. Die Werte in der Zeile 'Monat' sind dabei Hochrechnungen in % auf den Gesamtmonat, wenn ab dem morgigen Tag Sollwerte erzielt werden." _
            + vbNewLine + vbNewLine _
            + "'Monatsgrafik' funktioniert analog. Rot markierte Monatswerte zeigen Abweichungen zu dem aus der Summe der Tageswerte berechneten Monatswert. Grau hinterlegte Zellen zeigen manuell korrigierte Werte (dort sind auch oft zusätzlich Abweichungen zu finden). Die Werte in der Zeile 'Jahr' bei 'Monatsgrafik' sind Hochrechnungen in % auf das Gesamtjahr, wenn ab dem morgigen Tag Sollwerte erzielt werden. In der Zeile mit ""roll."" werden rollierend die Jahressummen vom Vormonat des eingestellten Monats bis 12 Monate zurück angegeben." + vbNewLine + vbNewLine _
            + " Alle Werte in kWh pro Tag oder Monat " _
            + vbNewLine + vbNewLine _
            + " Vorsilbe 'n': spezifische (normierte) Ertragswerte in kWh/kWp" _
                        + vbNewLine + vbNewLine _
            + " Vorsilbe '%': Ertragswerte in Prozent des erwarteten Tageswerts (aus Monatsverteilung, alle Tage im Monat haben gleichen Erwartungswert, Anlage hat 950 kWh/kWp)" _
            + vbNewLine + vbNewLine _
            + " Minutenwerte: Erlaubt Detailanzeige eines Einzeltages. Beim ersten Laden Aktualisieren drücken, Anzeige dauert etwas." _
            + vbNewLine + vbNewLine _
            + "Daten aktuell: Wenn die Daten vom Vortag geladen sind, wird der Stand als aktuell betrachtet. Dies sollte bis ca. 9 Uhr Folgetag möglich sein. Trotzdem können natürlich einzelne alte Monate fehlen, dies wird dann in der Monatsansicht angezeigt." _
            + vbNewLine + vbNewLine _
            + "Der Gebrauch des Korrekturwerte.txt Files, das im Verzeichnis des *.exe liegen muss, ist im File selbst beschrieben. Hellgrau hinterlegte Tabellenwerte markieren jeweils Einträge, die durch das Korrekturfile überschrieben wurden. Falls im Laufenden Monat Tageskorrekturen vorgenommen wurden, aber keine Monatskorrektur, wird der Monatswert auf die Summe der korrigierten Tageswerte angepasst, ohne als grau hinterlegt gekennzeichnet zu sein. Am Monatsende muss der Monatswert dann manuell korrigiert werden." _
            + vbNewLine + vbNewLine _
            + "Während eines Datendownloads sollte man kein Datum ändern, könnte zum Abspeichern in falschen Files führen")
    End Sub
    ''' <summary>
    ''' Ends the application from the context menu.
    ''' </summary>
    Private Sub ContextExit(ByVal sender As Object, ByVal e As EventArgs) Handles BeendenToolStripMenuItem.Click
        Application.Exit()
    End Sub

#End Region


End Class
