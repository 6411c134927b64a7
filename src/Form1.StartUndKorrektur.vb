' Sets up the main form at start, keeps its settings between runs, and corrects the 5-minute
' yields of the three PV objects. Form1_Load sizes the arrays and copies the stored settings into
' the controls, and some of them into PV1 to PV3. It stops if the storage folder is missing;
' otherwise it reads Korrekturwerte.txt into kw through DatenkorrekturwerteEinlesen and then calls
' Grafikaktualisierung. Form1_FormClosing writes the same controls back. Datenkorrektur works on
' whatever the Minutenertrag arrays hold when it is called and then applies the kw entries to
' daily and monthly totals, so kw must be read first. The day buttons step dayBox within the month
' shown and redraw.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Tagesertrag gets slots 0 to 32, so days 1 to 31 index directly. Monatsertrag and
        ' MonatsertragVorjahr get MaxArry - 19 = 13, i.e. slots 0 to 13, so months 1 to 12 index
        ' directly.
        Const MaxArry = 32
        ReDim PV1.Tagesertrag(MaxArry)
        ReDim PV2.Tagesertrag(MaxArry)
        ReDim PV3.Tagesertrag(MaxArry)
        ReDim PV1.Monatsertrag(MaxArry - 19)
        ReDim PV2.Monatsertrag(MaxArry - 19)
        ReDim PV3.Monatsertrag(MaxArry - 19)
        ReDim PV1.MonatsertragVorjahr(MaxArry - 19)
        ReDim PV2.MonatsertragVorjahr(MaxArry - 19)
        ReDim PV3.MonatsertragVorjahr(MaxArry - 19)
        ' 287 + 1 gives slots 0 to 288. Datenkorrektur relies on this when it reads slot i - 1 at
        ' i = 1 and slot i + 1 at i = 287.
        ReDim PV1.Minutenertrag(287 + 1)
        ReDim PV2.Minutenertrag(287 + 1)
        ReDim PV3.Minutenertrag(287 + 1)
        ReDim Minutenvergleich(288)
        ReDim Datenkonsistenz(3, 12)
        verteil = New Double() {3, 5, 8, 11, 13, 13, 13, 12, 9, 7, 4, 2}

        Anlage = 1
        RadioButton4.Checked = True
        My.Settings.Reload()
        saveLocation.Text = My.Settings.Speicherort
        TB_L2PVLogNummer.Text = My.Settings.LogStandHome
        TB_L3PVLogNummer.Text = My.Settings.LogStandBezug
        CheckBox2.Checked = My.Settings.MinAktNurBeiVollstDaten
        TB_L1Kurzbezeichnung.Text = My.Settings.L1Kurzbezeichnung
        TB_L2Kurzbezeichnung.Text = My.Settings.L2Kurzbezeichnung
        TB_L3Kurzbezeichnung.Text = My.Settings.L3Kurzbezeichnung
        ' Empty stored values fall back to defaults, so the labels below always get non-blank
        ' text.
        If TB_L1Kurzbezeichnung.Text = "" Then TB_L1Kurzbezeichnung.Text = "1"
        If TB_L2Kurzbezeichnung.Text = "" Then TB_L2Kurzbezeichnung.Text = "2"
        If TB_L3Kurzbezeichnung.Text = "" Then TB_L3Kurzbezeichnung.Text = "3"
        TB_L1Name.Text = My.Settings.L1Name
        TB_L2Name.Text = My.Settings.L2Name
        TB_L3Name.Text = My.Settings.L3Name
        If TB_L1Name.Text = "" Then TB_L1Name.Text = "PV1"
        If TB_L2Name.Text = "" Then TB_L2Name.Text = "PV2"
        If TB_L3Name.Text = "" Then TB_L3Name.Text = "PV3"
        ' Label3, Label5 and Label4 take TB_L1Name, TB_L2Name and TB_L3Name in that order; the
        ' label numbers do not follow the L numbers.
        Label3.Text = TB_L1Name.Text
        Label5.Text = TB_L2Name.Text
        Label4.Text = TB_L3Name.Text
        TB_L1PVLogNummer.Text = My.Settings.L1PVLogNummer
        TB_L2PVLogNummer.Text = My.Settings.L2PVLogNummer
        TB_L3PVLogNummer.Text = My.Settings.L3PVLogNummer
        ' Val reads a leading number and stops at the first character it cannot use, so a blank
        ' box gives 0 rather than an error.
        PV1.PVLogNummer = Val(TB_L1PVLogNummer.Text)
        PV2.PVLogNummer = Val(TB_L2PVLogNummer.Text)
        PV3.PVLogNummer = Val(TB_L3PVLogNummer.Text)
        TB_L1FreeSolURL.Text = My.Settings.L1FreeSolURL
        TB_L2FreeSolURL.Text = My.Settings.L2FreeSolURL
        TB_L3FreeSolURL.Text = My.Settings.L3FreeSolURL
        TB_L1MellaNexURL.Text = My.Settings.L1MellaNexURL
        TB_L2MellaNexURL.Text = My.Settings.L2MellaNexURL
        TB_L3MellaNexURL.Text = My.Settings.L3MellaNexURL
        CB_L1LoggerAktiv.Checked = My.Settings.L1LoggerAktiv
        CB_L2LoggerAktiv.Checked = My.Settings.L2LoggerAktiv
        CB_L3LoggerAktiv.Checked = My.Settings.L3LoggerAktiv
        CB_L1PVLogEinlesen.Checked = My.Settings.L1PVLogEinlesen
        CB_L1FreeSolEinlesen.Checked = My.Settings.L1FreeSolEinlesen
        CB_L2FreeSolEinlesen.Checked = My.Settings.L2FreeSolEinlesen
        CB_L3FreeSolEinlesen.Checked = My.Settings.L3FreeSolEinlesen

        TB_L1Anlagenleistung.Text = My.Settings.l1Anlagenleistung
        ' The comma is swapped for a period because Val reads only a period as decimal mark: "5,5"
        ' gives 5.5, while without the swap it would give 5. All three objects take their value
        ' from the same L1 box.
        PV1.Anlagenleistung = Val(TB_L1Anlagenleistung.Text.Replace(",", "."))
        PV2.Anlagenleistung = Val(TB_L1Anlagenleistung.Text.Replace(",", "."))
        PV3.Anlagenleistung = Val(TB_L1Anlagenleistung.Text.Replace(",", "."))

        TB_L1Jahressollertrag.Text = My.Settings.L1Jahressollertrag
        PV1.Jahressollertrag = Val(TB_L1Jahressollertrag.Text)

        TextBox1.Text = My.Settings.FilePrefix

        ' Items 0 to 5 must exist in CheckedListBox1. Form1_FormClosing reads them back in the
        ' same order into the same settings.
        CheckedListBox1.SetItemChecked(0, My.Settings.CBSolar)
        CheckedListBox1.SetItemChecked(1, My.Settings.CBBezug)
        CheckedListBox1.SetItemChecked(2, My.Settings.CBEinspeisung)
        CheckedListBox1.SetItemChecked(3, My.Settings.CBVerbrauch)
        CheckedListBox1.SetItemChecked(4, My.Settings.CBSolarverbrauch)
        CheckedListBox1.SetItemChecked(5, My.Settings.CBBasisverbrauch)

        ' This check comes after the settings are loaded, because DatenkorrekturwerteEinlesen
        ' below builds its file path from saveLocation.Text. When the folder is missing, the form
        ' closes before any file is read. Form1_FormClosing stores saveLocation.Text as
        ' Speicherort, so if it runs it saves the fallback text set here.
        If Not System.IO.Directory.Exists(saveLocation.Text) Then
            MessageBox.Show("Es existiert kein Verzeichnis " & saveLocation.Text & ", bitte anlegen.")
            saveLocation.Text = "c:\temp\"
            Me.Close()
            Exit Sub
        End If
        Me.Text = "FreeSol EV 2.29"

        Me.WindowState = FormWindowState.Maximized

        ' Month and year come from yesterday. On the first of a month they show the previous
        ' month, and on January 1 the previous year, while dayBox below takes today's day.
        monthBox.Text = (Today.AddDays(-1)).Month.ToString
        yearBox.Text = (Today.AddDays(-1)).Year.ToString

        ' Reading the correction file here, after the folder check, means kw is filled before
        ' Grafikaktualisierung is first called.
        DatenkorrekturwerteEinlesen()

        arguments = System.Environment.GetCommandLineArgs()
        dayBox.Text = Today.Day.ToString
        ' The three pickers start at the day before yesterday, yesterday and today.
        DateTimePicker1.Value = Today.Date.AddDays(-2)
        DateTimePicker2.Value = Today.Date.AddDays(-1)
        DateTimePicker3.Value = Today.Date

        Grafikaktualisierung()
        ' SelectTab(2) opens the third tab, because the index starts at 0.
        TabControl1.SelectTab(2)
        statusBox.Text = ""
        TextBox13.Text = My.Settings.PortalURL
        CheckBox8.Checked = My.Settings.PortalAktiv


    End Sub


    ''' <summary>
    ''' Mirrors Form1_Load. The controls written back here are the ones Form1_Load fills, under the
    ''' same setting names, so a setting added to one handler needs the matching line in the other.
    ''' Nothing is persisted until My.Settings.Save at the end.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        My.Settings.Speicherort = saveLocation.Text
        My.Settings.MinAktNurBeiVollstDaten = CheckBox2.Checked
        My.Settings.L1Kurzbezeichnung = TB_L1Kurzbezeichnung.Text
        My.Settings.L2Kurzbezeichnung = TB_L2Kurzbezeichnung.Text
        My.Settings.L3Kurzbezeichnung = TB_L3Kurzbezeichnung.Text
        My.Settings.L1Name = TB_L1Name.Text
        My.Settings.L2Name = TB_L2Name.Text
        My.Settings.L3Name = TB_L3Name.Text
        My.Settings.L1PVLogNummer = TB_L1PVLogNummer.Text
        My.Settings.L2PVLogNummer = TB_L2PVLogNummer.Text
        My.Settings.L3PVLogNummer = TB_L3PVLogNummer.Text
        My.Settings.L1FreeSolURL = TB_L1FreeSolURL.Text
        My.Settings.L2FreeSolURL = TB_L2FreeSolURL.Text
        My.Settings.L3FreeSolURL = TB_L3FreeSolURL.Text
        My.Settings.L1MellaNexURL = TB_L1MellaNexURL.Text
        My.Settings.L2MellaNexURL = TB_L2MellaNexURL.Text
        My.Settings.L3MellaNexURL = TB_L3MellaNexURL.Text
        My.Settings.L1LoggerAktiv = CB_L1LoggerAktiv.Checked
        My.Settings.L2LoggerAktiv = CB_L2LoggerAktiv.Checked
        My.Settings.L3LoggerAktiv = CB_L3LoggerAktiv.Checked
        My.Settings.L1PVLogEinlesen = CB_L1PVLogEinlesen.Checked
        My.Settings.L1FreeSolEinlesen = CB_L1FreeSolEinlesen.Checked
        My.Settings.L2FreeSolEinlesen = CB_L2FreeSolEinlesen.Checked
        My.Settings.L3FreeSolEinlesen = CB_L3FreeSolEinlesen.Checked

        My.Settings.l1Anlagenleistung = TB_L1Anlagenleistung.Text
        My.Settings.L1Jahressollertrag = TB_L1Jahressollertrag.Text

        My.Settings.FilePrefix = TextBox1.Text

        My.Settings.CBSolar = CheckedListBox1.GetItemChecked(0)
        My.Settings.CBBezug = CheckedListBox1.GetItemChecked(1)
        My.Settings.CBEinspeisung = CheckedListBox1.GetItemChecked(2)
        My.Settings.CBVerbrauch = CheckedListBox1.GetItemChecked(3)
        My.Settings.CBSolarverbrauch = CheckedListBox1.GetItemChecked(4)
        My.Settings.CBBasisverbrauch = CheckedListBox1.GetItemChecked(5)

        My.Settings.PortalURL = TextBox13.Text
        My.Settings.PortalAktiv = CheckBox8.Checked

        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' File paths are built by plain concatenation, as in DatenkorrekturwerteEinlesen, so the
    ''' folder text must end in a backslash; leaving the box adds one if it is missing.
    ''' </summary>
    Private Sub saveLocation_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles saveLocation.Leave
        If Not saveLocation.Text.EndsWith("\") Then
            saveLocation.AppendText("\")
        End If
    End Sub
    ''' <summary>
    ''' Removes negative 5-minute values by offsetting them against a neighbour and clears values
    ''' above a limit, then overrides daily and monthly totals from kw. PV1 moves the whole negative
    ''' amount into one neighbour. PV2 and PV3 split the sum evenly between the slot and that
    ''' neighbour. When no neighbour is large enough, PV2 and PV3 zero the slot in both arrays
    ''' together.
    ''' </summary>
    Private Sub Datenkorrektur()
        Dim i As Integer
        ' The previous slot is tried first, then the next. If neither holds at least the negative
        ' amount, PV1 keeps the negative value. Example: slot i-1 = 50 and slot i = -20 give 30
        ' and 0. Slot 0 is never tested itself; it is only used as the neighbour of slot 1.
        For i = 1 To 287
            If PV1.Minutenertrag(i) < 0 Then
                If PV1.Minutenertrag(i - 1) >= -PV1.Minutenertrag(i) Then
                    PV1.Minutenertrag(i - 1) = PV1.Minutenertrag(i - 1) + PV1.Minutenertrag(i)
                    PV1.Minutenertrag(i) = 0
                Else
                    If PV1.Minutenertrag(i + 1) >= -PV1.Minutenertrag(i) Then
                        PV1.Minutenertrag(i + 1) = PV1.Minutenertrag(i + 1) + PV1.Minutenertrag(i)
                        PV1.Minutenertrag(i) = 0
                    End If
                End If
            End If
        Next
        ' Slot 288 has no next slot, so only the previous one is tried.
        i = 288
        If PV1.Minutenertrag(i) < 0 Then
            If PV1.Minutenertrag(i - 1) >= -PV1.Minutenertrag(i) Then
                PV1.Minutenertrag(i - 1) = PV1.Minutenertrag(i - 1) + PV1.Minutenertrag(i)
                PV1.Minutenertrag(i) = 0
            End If
        End If

        ' Example: slot i-1 = 50 and slot i = -20 sum to 30, which is halved, leaving 15 in both.
        ' Because the loop runs upward, a next slot changed here is checked again on the following
        ' pass.
        For i = 1 To 287
            If PV2.Minutenertrag(i) < 0 Then
                If PV2.Minutenertrag(i - 1) >= -PV2.Minutenertrag(i) Then
                    PV2.Minutenertrag(i - 1) = PV2.Minutenertrag(i - 1) + PV2.Minutenertrag(i)
                    PV2.Minutenertrag(i - 1) = PV2.Minutenertrag(i - 1) / 2
                    PV2.Minutenertrag(i) = PV2.Minutenertrag(i - 1)
                Else
                    If PV2.Minutenertrag(i + 1) >= -PV2.Minutenertrag(i) Then
                        PV2.Minutenertrag(i + 1) = PV2.Minutenertrag(i + 1) + PV2.Minutenertrag(i)
                        PV2.Minutenertrag(i + 1) = PV2.Minutenertrag(i + 1) / 2
                        PV2.Minutenertrag(i) = PV2.Minutenertrag(i + 1)
                    Else
                        PV2.Minutenertrag(i) = 0
                        PV3.Minutenertrag(i) = 0
                    End If
                End If
            End If
            ' Values over 2000 are cleared in PV2 and PV3 at the same index, whether or not they
            ' came from the splitting above.
            If PV2.Minutenertrag(i) > 2000 Then
                PV2.Minutenertrag(i) = 0
                PV3.Minutenertrag(i) = 0
            End If
        Next
        i = 288
        If PV2.Minutenertrag(i) < 0 Then
            If PV2.Minutenertrag(i - 1) >= -PV2.Minutenertrag(i) Then
                PV2.Minutenertrag(i - 1) = PV2.Minutenertrag(i - 1) + PV2.Minutenertrag(i)
                PV2.Minutenertrag(i - 1) = PV2.Minutenertrag(i - 1) / 2
                PV2.Minutenertrag(i) = PV2.Minutenertrag(i - 1)
            Else
                PV2.Minutenertrag(i) = 0
                PV3.Minutenertrag(i) = 0
            End If
        End If
        If PV2.Minutenertrag(i) > 2000 Then
            PV2.Minutenertrag(i) = 0
            PV3.Minutenertrag(i) = 0
        End If


        For i = 1 To 287
            If PV3.Minutenertrag(i) < 0 Then
                If PV3.Minutenertrag(i - 1) >= -PV3.Minutenertrag(i) Then
                    PV3.Minutenertrag(i - 1) = PV3.Minutenertrag(i - 1) + PV3.Minutenertrag(i)
                    PV3.Minutenertrag(i - 1) = PV3.Minutenertrag(i - 1) / 2
                    PV3.Minutenertrag(i) = PV3.Minutenertrag(i - 1)
                Else
                    If PV3.Minutenertrag(i + 1) >= -PV3.Minutenertrag(i) Then
                        PV3.Minutenertrag(i + 1) = PV3.Minutenertrag(i + 1) + PV3.Minutenertrag(i)
                        PV3.Minutenertrag(i + 1) = PV3.Minutenertrag(i + 1) / 2
                        PV3.Minutenertrag(i) = PV3.Minutenertrag(i + 1)
                    Else
                        PV2.Minutenertrag(i) = 0
                        PV3.Minutenertrag(i) = 0
                    End If
                End If
            End If
            ' The PV3 limit is the L1 power times 1000 times 2: with "5,5" in the box it is 5.5 *
            ' 1000 * 2 = 11000. Exceeding it clears the slot in PV2 as well as PV3.
            If PV3.Minutenertrag(i) > Val(TB_L1Anlagenleistung.Text.Replace(",", ".")) * 1000 * 2 Then
                PV2.Minutenertrag(i) = 0
                PV3.Minutenertrag(i) = 0
            End If

        Next
        i = 288
        If PV3.Minutenertrag(i) < 0 Then
            If PV3.Minutenertrag(i - 1) >= -PV3.Minutenertrag(i) Then
                PV3.Minutenertrag(i - 1) = PV3.Minutenertrag(i - 1) + PV3.Minutenertrag(i)
                PV3.Minutenertrag(i - 1) = PV3.Minutenertrag(i - 1) / 2
                PV3.Minutenertrag(i) = PV3.Minutenertrag(i - 1)
            Else
                PV2.Minutenertrag(i) = 0
                PV3.Minutenertrag(i) = 0
            End If
        End If
        If PV3.Minutenertrag(i) > Val(TB_L1Anlagenleistung.Text.Replace(",", ".")) * 1000 * 2 Then
            PV2.Minutenertrag(i) = 0
            PV3.Minutenertrag(i) = 0
        End If
        'Zuerst holen wir uns die Tageswerte:
        Dim j, k As Integer
        Dim schluessel As String
        ' Entries with t > 0 that match the year and month boxes replace that day's Tagesertrag
        ' with w. The month total is then recomputed from days 1 to 31 after each entry. t must
        ' lie in 1 to 32 and m in 0 to 13, the sizes set in Form1_Load, or the assignment throws.
        ' Keys other than PV1, PV2 and PV3 are ignored.
        For i = 1 To kwAZ
            If Val(yearBox.Text) = kw(i).j And Val(monthBox.Text) = kw(i).m And kw(i).t > 0 Then
                schluessel = kw(i).a
                If schluessel = "PV1" Then
                    PV1.Tagesertrag(kw(i).t) = kw(i).w
                    PV1.Monatsertrag(kw(i).m) = 0
                    For j = 1 To 31
                        PV1.Monatsertrag(kw(i).m) = PV1.Monatsertrag(kw(i).m) + PV1.Tagesertrag(j)
                    Next
                ElseIf schluessel = "PV2" Then
                    PV2.Tagesertrag(kw(i).t) = kw(i).w
                    PV2.Monatsertrag(kw(i).m) = 0
                    For k = 1 To 31
                        PV2.Monatsertrag(kw(i).m) = PV2.Monatsertrag(kw(i).m) + PV2.Tagesertrag(k)
                    Next
                ElseIf schluessel = "PV3" Then
                    PV3.Tagesertrag(kw(i).t) = kw(i).w
                    PV3.Monatsertrag(kw(i).m) = 0
                    For k = 1 To 31
                        PV3.Monatsertrag(kw(i).m) = PV3.Monatsertrag(kw(i).m) + PV3.Tagesertrag(k)
                    Next
                End If
            End If
        Next
        ' Runs after the daily pass, so an entry with t = 0 sets that month's total to w and
        ' replaces the sum just built. Only the year is matched here, so such entries apply to any
        ' month of the year shown.
        For i = 1 To kwAZ
            If Val(yearBox.Text) = kw(i).j Then
                If kw(i).t = 0 Then
                    schluessel = kw(i).a
                    Select Case schluessel
                        Case "PV1"
                            PV1.Monatsertrag(kw(i).m) = kw(i).w
                        Case "PV2"
                            PV2.Monatsertrag(kw(i).m) = kw(i).w
                        Case "PV3"
                            PV3.Monatsertrag(kw(i).m) = kw(i).w
                    End Select
                End If
            End If

        Next
    End Sub
    ''' <summary>
    ''' Reads Korrekturwerte.txt in two passes. The first counts the usable lines to size kw, and
    ''' the second fills kw from index 1. Both passes skip the same comment lines; each line that the
    ''' second skips as not valid leaves one slot at the end empty.
    ''' </summary>
    Private Sub DatenkorrekturwerteEinlesen()
        'Die FreeSol-Logdaten liegen in X Dateien in Log-Verzeichnis vor
        'In jeder Datei liegen bis zu 31 Datensaetze in 288 Zeilen für jeden Tag vor.
        '0:00 - 23:55 ; is eine Durschnittszahl in W des Ertrages im 5 Minutenintervall
        'in der Übersicht ist Zeile 1 nicht vorhanden, sondern beginnt erst mit dem 2.Wert dies ist also sowas 0:05 Uhr.
        Dim FileName As String = saveLocation.Text & "Korrekturwerte.txt"
        ' Without the file, kw and kwAZ are left as they were.
        If File.Exists(FileName) Then
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser( _
            FileName)
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                ' Both "." and " " split fields. The value must use a comma as decimal mark:
                ' "3,25" stays one field and becomes 3.25, while "3.25" would split into 3 and 25,
                ' and w would get 3.
                MyReader.SetDelimiters(".", " ")
                kwAZ = 0
                Dim currentRow As String()
                'Loop through all fields in the file. 
                'If any lines are corrupt, report an error and continue parsing. 
                While Not MyReader.EndOfData
                    Try
                        currentRow = MyReader.ReadFields()
                        ' A line whose first field starts with an apostrophe is a comment and is
                        ' not counted. The second pass applies the same test, so the count matches
                        ' the slots that get filled.
                        If Not currentRow(0).StartsWith("'") Then

                            kwAZ = kwAZ + 1
                        End If

                    Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                        MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                    End Try
                End While
                ' kw gets slots 0 to kwAZ. Slot 0 stays unused because both the filling below and
                ' Datenkorrektur start at 1.
                ReDim kw(kwAZ)
            End Using
            'Einlesen von Monatsdaten
            Using MyReader As New Microsoft.VisualBasic.FileIO.TextFieldParser( _
            FileName)
                MyReader.TextFieldType = FileIO.FieldType.Delimited
                MyReader.SetDelimiters(".", " ")
                Dim currentRow As String()
                Dim zeile As Integer
                'Loop through all fields in the file. 
                'If any lines are corrupt, report an error and continue parsing. 
                zeile = 1
                While Not MyReader.EndOfData
                    Try
                        currentRow = MyReader.ReadFields()
                        If Not currentRow(0).StartsWith("'") Then
                            ' These three fields use implicit conversion from string, which throws
                            ' on text that is not a number; the general Catch below handles that.
                            kw(zeile).t = currentRow(0)
                            kw(zeile).m = currentRow(1)
                            kw(zeile).j = currentRow(2)
                            kw(zeile).a = currentRow(3)
                            currentRow(4) = currentRow(4).Replace(",", ".")
                            ' Unlike the fields above, a value that is not a number does not throw
                            ' here; Val gives 0 instead.
                            kw(zeile).w = Val(currentRow(4))
                            zeile = zeile + 1
                        End If

                    Catch ex As Microsoft.VisualBasic.FileIO.MalformedLineException
                        MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                    Catch ex As Exception
                        ' Too few fields or a day, month or year that is not a number: the entry
                        ' is cleared, so a half-filled one applies no correction.
                        kw(zeile) = Nothing
                        MsgBox("Line " & Join(currentRow) & " is not valid and will be skipped.")
                    End Try
                End While
            End Using
        End If

    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' The month length comes from the year and month boxes. Moving back from day 1 wraps to
        ' the last day of the same month, e.g. 30 for a 30-day month, without changing month or
        ' year. A day of 0 or less is left as it is.
        Dim tagAnzahl As Integer = DateTime.DaysInMonth(yearBox.Text, monthBox.Text)
        Dim tag As Integer

        tag = dayBox.Text
        If tag > 1 Then
            tag = tag - 1
        ElseIf tag = 1 Then
            tag = tagAnzahl
        End If
        dayBox.Text = tag.ToString
        Grafikaktualisierung()
        statusBox.Text = ""
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim tagAnzahl As Integer = DateTime.DaysInMonth(yearBox.Text, monthBox.Text)
        Dim tag As Integer

        tag = dayBox.Text
        ' Moving forward from the last day, or from any day past it, wraps to 1 within the same
        ' month.
        If tag < tagAnzahl Then
            tag = tag + 1
        Else
            tag = 1
        End If
        dayBox.Text = tag.ToString
        Grafikaktualisierung()
        statusBox.Text = ""
    End Sub
    ''' <summary>
    ''' Shared by Button3 and minuteRefreshButton, so both refresh the day's minute values the same
    ''' way.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click, minuteRefreshButton.Click
        MinutenwerteTagAktualisieren()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MinutenwerteVortagAktualisieren()
    End Sub
End Class
