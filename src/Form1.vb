' Handles the refresh button on a Windows Forms window. It reads the year and month from the form
' and copies them into the shared PV1, PV2 and PV3 objects. It then fetches data from PVLog and
' FreeSol for each line whose checkbox is ticked. Afterwards it runs Datenkorrektur,
' MonatswerteFilesAktualisieren and Grafikaktualisierung in that order, so corrections act on
' freshly downloaded data before files and charts are rebuilt. The WebStatus and Status strings,
' which are shared with other code in the class, hold the busy state and the text shown in
' statusBox.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind event procedures to these controls; the click handler
    ''' below reads the L1 to L3 checkboxes and FreeSol URL text boxes declared here to decide which
    ''' downloads run.
    ''' </summary>
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents dayChart As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents CB_L3FreeSolEinlesen As System.Windows.Forms.CheckBox
    Friend WithEvents CB_L2FreeSolEinlesen As System.Windows.Forms.CheckBox
    Friend WithEvents CB_L1FreeSolEinlesen As System.Windows.Forms.CheckBox
    Friend WithEvents CB_L3LoggerAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents CB_L1PVLogEinlesen As System.Windows.Forms.CheckBox
    Friend WithEvents CB_L2LoggerAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents CB_L1LoggerAktiv As System.Windows.Forms.CheckBox
    Friend WithEvents TB_L3FreeSolURL As System.Windows.Forms.TextBox
    Friend WithEvents TB_L3PVLogNummer As System.Windows.Forms.TextBox
    Friend WithEvents TB_L3Name As System.Windows.Forms.TextBox
    Friend WithEvents TB_L3Kurzbezeichnung As System.Windows.Forms.TextBox
    Friend WithEvents TB_L2FreeSolURL As System.Windows.Forms.TextBox
    Friend WithEvents TB_L2PVLogNummer As System.Windows.Forms.TextBox
    Friend WithEvents TB_L2Name As System.Windows.Forms.TextBox
    Friend WithEvents TB_L2Kurzbezeichnung As System.Windows.Forms.TextBox
    Friend WithEvents TB_L1FreeSolURL As System.Windows.Forms.TextBox
    Friend WithEvents TB_L1PVLogNummer As System.Windows.Forms.TextBox
    Friend WithEvents TB_L1Name As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents TB_L1Anlagenleistung As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TB_L1Jahressollertrag As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBox1 As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox13 As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button

    Private Sub refreshButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles refreshButton.Click
        ' WebStatus works as a guard: with any value other than "Idle" the click does nothing, so
        ' a second fetch cannot start while one is marked as running.
        If WebStatus = "Idle" Then
            WebStatus = "Tageswerte"
            Status = "Datenabruf. Bitte warten."
            statusBox.Text = Status
            ' Refresh repaints the status box at once, so the wait message is visible before the
            ' downloads below run.
            statusBox.Refresh()
            refreshButton.Enabled = False
            ' Val reads leading digits and ignores the rest, so "2023x" gives 2023, and empty or
            ' non-numeric text gives 0, which CInt keeps as 0; no range check happens here.
            PV1.Jahr = CInt(Val(yearBox.Text))
            PV1.Monat = CInt(Val(monthBox.Text))
            ' All three objects take the year and month from PV1, so every line is fetched for the
            ' same period.
            PV2.Jahr = PV1.Jahr
            PV3.Jahr = PV1.Jahr
            PV2.Monat = PV1.Monat
            PV3.Monat = PV1.Monat
            If CB_L1PVLogEinlesen.Checked Then getFromPVLog(PV1.PVLogNummer, PV1.PVLogNummer)
            If CB_L1FreeSolEinlesen.Checked Then getFromFreeSol(TB_L1FreeSolURL.Text & "/days_hist.js", PV1.PVLogNummer, False)
            If CB_L2FreeSolEinlesen.Checked Then getFromFreeSol(TB_L2FreeSolURL.Text & "/" & TextBox1.Text & "_bt.js", PV2.PVLogNummer, True)
            If CB_L3FreeSolEinlesen.Checked Then getFromFreeSol(TB_L3FreeSolURL.Text & "/" & TextBox1.Text & "_et.js", PV3.PVLogNummer, True)
            ' This message and the return of WebStatus to "Idle" come once the selected downloads
            ' have returned; the button stays disabled until the post-processing below completes.
            Status = "Datendownload erfolgreich."
            WebStatus = "Idle"
            statusBox.Text = Status
            ' Correction runs before the monthly files and charts are updated, so both are built
            ' from corrected values.
            Datenkorrektur()
            MonatswerteFilesAktualisieren()
            Grafikaktualisierung()
            MonatswerteFilesAktualisieren()
            Grafikaktualisierung()
            TabControl1.SelectTab(0)
            refreshButton.Enabled = True
            ' Label11 shows the local time at which this refresh finished.
            Label11.Text = Now.ToString()
        End If
    End Sub
End Class
