Imports System.IO
Imports System.Net
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Math
Imports Microsoft.VisualBasic.FileIO
Imports System.Environment

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Minutenvergleich() As Double

    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents minuteCompareChart As System.Windows.Forms.DataVisualization.Charting.Chart

#Region "Minutenvergleich"

    Private Sub MinutenvergleichAktualisieren()

        If DateTimePicker1.Value <> Today.Date Or DateTimePicker2.Value <> Today.Date _
            Or DateTimePicker3.Value <> Today.Date Then 'Abfrage, dass man keine aktuellen Werte hat. Die werden gecached, daher funktioniert sonst keine Aktualisierung zu jeder halben Stunde.

            minuteCompareChart.Series.Clear()
            With minuteCompareChart
                .ChartAreas(0).AxisX.Title = "Zeit (Darstellbereich 00.00 bis 24.00 Uhr)"
                .ChartAreas(0).AxisY.Title = "Aktuelle Leistung in W"
                .Titles.Clear()
                .Titles.Add("Vergleich verschiedener Tage")
                .Titles(0).Font = New System.Drawing.Font("Arial", 16)

                .ChartAreas(0).AxisX.Interval = 24
                .ChartAreas(0).AxisX.Maximum = 288
                Dim CustomLabel As CustomLabel
                .ChartAreas(0).AxisX.CustomLabels.Clear()
                CustomLabel = New CustomLabel()
                CustomLabel.Text = "12.00"
                CustomLabel.FromPosition = 134
                CustomLabel.ToPosition = 154
                .ChartAreas(0).AxisX.CustomLabels.Add(CustomLabel)
                CustomLabel = New CustomLabel()
                CustomLabel.Text = "08.00"
                CustomLabel.FromPosition = 86
                CustomLabel.ToPosition = 106
                .ChartAreas(0).AxisX.CustomLabels.Add(CustomLabel)
                CustomLabel = New CustomLabel()
                CustomLabel.Text = "04.00"
                CustomLabel.FromPosition = 38
                CustomLabel.ToPosition = 58
                .ChartAreas(0).AxisX.CustomLabels.Add(CustomLabel)
                CustomLabel = New CustomLabel()
                CustomLabel.Text = "00.00"
                CustomLabel.FromPosition = -10
                CustomLabel.ToPosition = 10
                .ChartAreas(0).AxisX.CustomLabels.Add(CustomLabel)
                CustomLabel = New CustomLabel()
                CustomLabel.Text = "16.00"
                CustomLabel.FromPosition = 182
                CustomLabel.ToPosition = 202
                .ChartAreas(0).AxisX.CustomLabels.Add(CustomLabel)
                CustomLabel = New CustomLabel()
                CustomLabel.Text = "20.00"
                CustomLabel.FromPosition = 230
                CustomLabel.ToPosition = 250
                .ChartAreas(0).AxisX.CustomLabels.Add(CustomLabel)
                CustomLabel = New CustomLabel()
                CustomLabel.Text = "24.00"
                CustomLabel.FromPosition = 278
                CustomLabel.ToPosition = 298
                .ChartAreas(0).AxisX.CustomLabels.Add(CustomLabel)
            End With

            Dim i As Integer 'Für Schleifen

            If DateTimePicker1.Value <> Today.Date.AddDays(1) Then
                minuteCompareChart.Series.Add("A_" & DateTimePicker1.Value.ToString)
                minuteCompareChart.Series("A_" & DateTimePicker1.Value.ToString).ChartType = DataVisualization.Charting.SeriesChartType.Line
                DatenfileFehlt = False
                Minutenvergleich_EinlesenAusFile(DateTimePicker1.Value, Anlage)
                For i = 1 To 288
                    minuteCompareChart.Series("A_" & DateTimePicker1.Value.ToString).Points.AddY(Minutenvergleich(i) * 12)
                    '12 da Ergebnis in kWh/5Minuten
                Next
                minuteCompareChart.Series("A_" & DateTimePicker1.Value.ToString).Points.Invalidate()
            End If
            If DateTimePicker2.Value <> Today.Date.AddDays(1) Then
                minuteCompareChart.Series.Add("B_" & DateTimePicker2.Value.ToString)
                minuteCompareChart.Series("B_" & DateTimePicker2.Value.ToString).ChartType = DataVisualization.Charting.SeriesChartType.Line
                DatenfileFehlt = False
                Minutenvergleich_EinlesenAusFile(DateTimePicker2.Value, Anlage)
                For i = 1 To 288
                    minuteCompareChart.Series("B_" & DateTimePicker2.Value.ToString).Points.AddY(Minutenvergleich(i) * 12)
                    '12 da Ergebnis in kWh/5Minuten
                Next
                minuteCompareChart.Series("B_" & DateTimePicker2.Value.ToString).Points.Invalidate()
            End If
            If DateTimePicker3.Value <> Today.Date.AddDays(1) Then
                minuteCompareChart.Series.Add("C_" & DateTimePicker3.Value.ToString)
                minuteCompareChart.Series("C_" & DateTimePicker3.Value.ToString).ChartType = DataVisualization.Charting.SeriesChartType.Line
                DatenfileFehlt = False
                Minutenvergleich_EinlesenAusFile(DateTimePicker3.Value, Anlage)
                For i = 1 To 288
                    minuteCompareChart.Series("C_" & DateTimePicker3.Value.ToString).Points.AddY(Minutenvergleich(i) * 12)
                    '12 da Ergebnis in kWh/5Minuten
                Next
                minuteCompareChart.Series("C_" & DateTimePicker3.Value.ToString).Points.Invalidate()
            End If
        End If
    End Sub

    Private Sub Minutenvergleich_EinlesenAusFile(ByVal Datum As Date, ByVal Anlage As Integer)

        Dim Jahr, Monat, Tag As String
        Dim PVLog As String
        Dim PVLogFaktor As Double
        Jahr = Datum.Year.ToString
        Monat = Datum.Month.ToString
        Tag = Datum.Day.ToString

        Select Case Anlage
            Case 1
                PVLog = "PVL_P_" & PV1.PVLogNummer.ToString & "_"
                PVLogFaktor = 1 / PV1.Anlagenleistung
            Case 2
                PVLog = "PVL_B_" & PV2.PVLogNummer.ToString & "_"
                PVLogFaktor = 1 / PV2.Anlagenleistung
            Case 3
                PVLog = "PVL_E_" & PV3.PVLogNummer.ToString & "_"
                PVLogFaktor = 1 / PV3.Anlagenleistung
            Case Else
                PVLog = "Fehler"
        End Select

        For i As Integer = 0 To 288
            Minutenvergleich(i) = 0
        Next

        If System.IO.File.Exists(saveLocation.Text + PVLog + Jahr + "_" + Monat + "_" + Tag + "_min.txt") Then
            Using parser As New TextFieldParser(saveLocation.Text + PVLog + Jahr + "_" + Monat + "_" + Tag + "_min.txt")
                parser.TextFieldType = FieldType.Delimited
                parser.SetDelimiters(";")
                Dim currentRow As String()
                Dim i As Integer

                'Loop through all fields in the file. 
                'If any lines are corrupt, report an error and continue parsing. 
                For i = 1 To 4
                    Try
                        currentRow = parser.ReadFields()
                    Catch ex As MalformedLineException
                        MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                    End Try
                Next

                i = 1
                While Not parser.EndOfData

                    Try
                        currentRow = parser.ReadFields()
                        If Val(currentRow(0)) > 0 Then
                            If currentRow(5) <> "" Then
                                Minutenvergleich(i) = CDbl(currentRow(5)) * PVLogFaktor
                            Else 'Es ist kein Wert im File vorhanden (mehrere Möglichkeiten:
                                Minutenvergleich(i) = 0 '0 Leistung beziehungsweise einfach fehlender Wert. 
                            End If
                        End If

                        i = i + 1
                    Catch ex As MalformedLineException
                        MsgBox("Line " & ex.Message & "is not valid and will be skipped.")
                    End Try

                End While
            End Using
            Datenkorrektur()
        Else
            DatenfileFehlt = True
        End If

    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        minuteCompareChart.Series.Clear()
        MinutenvergleichAktualisieren()
    End Sub

#End Region

#Region "Stream und Datenfile Allgmein"

    Private Function getStreamFromURL(ByVal url As String, ByRef Fehler As Boolean) As StreamReader 'Reading data from a url

        Dim request As WebRequest = WebRequest.Create(url)
        request.Timeout = 5000

        Try
            Dim reader As New StreamReader(request.GetResponse.GetResponseStream)
            Fehler = False
            Return reader
        Catch ex As Exception
            MessageBox.Show("URL Kann nicht gelesen werden, Abbruch: " & url)
            Fehler = True
            Exit Function

        End Try

    End Function

    Private Function getStreamFromFile(ByVal file As String) As StreamReader
        'Opens the file and returns its stream

        Try
            Dim reader As New StreamReader(file)
            Return reader
        Catch ex As Exception
            MessageBox.Show("File Kann nicht gelesen werden, Abbruch: " & file) 'Inforamtion für den Benutzer 
            Exit Function
        End Try

    End Function

    Private Function getStringFromURL(ByVal url As String, ByRef Fehler As Boolean) As String
        'Directly read a url to a string
        Dim reader As StreamReader = getStreamFromURL(url, Fehler)
        If Fehler Then Return ""
        Using reader
            Return reader.ReadToEnd 'Benötigt eine ganze Weile
        End Using

    End Function

    Private Function readFileToArray(ByVal filename As String, ByVal length As Integer, ByVal counterfield As Integer, ByVal valuefield As Integer) As Double()

        'Reads a value file into a double array
        'Assumes that :
        '    The Counter is at "counterfield" and numerical (if counterfield = -1 then all lines are counted. Not recommended)
        '    The value is at "valuefield" and numerical
        'filename: the name of the file
        'length: length of this array (last value of the counter)
        'counterfield: column with the counter value
        'valuefield: column with the needed value

        Dim werte(length) As Double
        If System.IO.File.Exists(saveLocation.Text + filename) Then

            filename = saveLocation.Text + filename
            Dim lines() As String = IO.File.ReadAllLines(filename)
            Dim counter As Integer = 0
            Dim cut() As String
            If counterfield = -1 Then
                'Startwert aus der sechsten Zeile: Stunde im 4. Eintrag (*12) und Minute im 5. Eintrag (/5)
                cut = lines(5).Replace(" ", "").Split(";")
                counter = Val(cut(3)) * 12 + Val(cut(4)) / 5 '5min
            End If

            'fill the array with zeros
            For i As Integer = 0 To length
                werte(i) = 0
            Next

            'now set the values from the file
            For Each line As String In lines
                cut = line.Replace(" ", "").Split(";")
                If counterfield = -1 Then
                    'Einfach das hier immer rechnen. 5 Minuten Erhöhen

                    counter = counter + 1
                Else
                    counter = CInt(Val(cut(counterfield)))
                End If
                If cut.Length < valuefield + 1 Then 'Es kann auch leere Zeilen geben.
                    'nothing
                ElseIf cut(valuefield) = "" Then
                    'nothing
                ElseIf cut(valuefield) = "EinspeisunginkWh" Then 'Headerzeile, die brauch ich nicht
                    'nothing

                Else
                    If counter > 0 Then
                        werte(counter) = CDbl(cut(valuefield))
                    End If
                End If
            Next
        Else

            werte(0) = 999999

        End If
        Return werte

    End Function

    Private Function readMinFileToArray(ByVal filename As String, ByVal length As Integer, ByVal counterfield As Integer, ByVal valuefield As Integer) As Double()

        'Reads a value file into a double array
        'Assumes that :
        '    The Counter is at "counterfield" and numerical (if counterfield = -1 then all lines are counted. Not recommended)
        '    The value is at "valuefield" and numerical
        'filename: the name of the file
        'length: length of this array (last value of the counter)
        'counterfield: column with the counter value
        'valuefield: column with the needed value

        Dim werte(length) As Double
        If System.IO.File.Exists(saveLocation.Text + filename) Then

            filename = saveLocation.Text + filename
            Dim lines() As String = IO.File.ReadAllLines(filename)
            Dim counter As Integer = 0
            Dim cut() As String
            If counterfield = -1 Then
                counter = -5 '5min
            End If

            'fill the array with zeros
            For i As Integer = 0 To length
                werte(i) = 0
            Next

            'now set the values from the file
            For Each line As String In lines
                cut = line.Replace(" ", "").Split(";")
                If counterfield = -1 Then
                    'Einfach das hier immer rechnen. 5 Minuten Erhöhen

                    counter = counter + 1
                Else
                    counter = CInt(Val(cut(counterfield)))
                End If
                If cut.Length < valuefield + 1 Then 'Es kann auch leere Zeilen geben.
                    'nothing
                ElseIf cut(valuefield) = "" Then
                    'nothing
                ElseIf cut(valuefield) = "EinspeisunginkWh" Then 'Headerzeile, die brauch ich nicht
                    'nothing

                Else
                    If counter > 0 Then
                        werte(counter) = CDbl(cut(valuefield))
                    End If
                End If
            Next
        Else

            werte(0) = 999999

        End If
        Return werte

    End Function

#End Region

#Region "PV-LOG Crawler"

    Private Sub getFromPVLog(ByVal pvlID As Integer, ByVal pcID As Integer)

        'This sub gets the data from http://www.pv-log.com/

        Dim Fehler As Boolean 'Wenn was nicht geht

        Dim reader As StreamReader = getStreamFromURL("http://www.pv-log.com/Anlage/" & pvlID & ".php?File=days_hist.js", Fehler) 'Get the data from the web-page
        If Fehler Then Exit Sub
        Daten = "" 'Data: Clear the value from the last run

        Dim TagesausgabeList As New List(Of String) 'Die einzelnen Zeilen aus dem Data-File in eine Liste haun

        While Not reader.EndOfStream
            'Add every line (datapoint) to the list
            TagesausgabeList.Add(reader.ReadLine.Replace("da[dx++]=""", "").Replace("""", ""))
        End While

        reader.Close()
        TagesausgabeList.Reverse() 'Inhalt umdrehen, sodas wir vorne anfangen

        Dim CurrentLine, CurrentEntry() As String 'Current Line: Aktuell gelesene Zeile; CurrentEntry: Aufgespaltene Daten
        Dim Dateiname As String

        Dim Monatserträge(13) As Double
        Dim Monat As Integer

        For Monat = 1 To 12
            Monatserträge(Monat) = 0
        Next

        For Each CurrentLine In TagesausgabeList
            'Fileheader schreiben (erste Zeile im File, einmal pro Monat)

            CurrentEntry = CurrentLine.Split({";"c, "."c, "|"c})

            Dateiname = "PVL_" & pcID & "_" & CurrentEntry(2).Trim() & "_" & CInt(CurrentEntry(1)) & "_0_t.txt"
            Dim FileName As String = saveLocation.Text & Dateiname
            Dim xElement As XElement = <a><![CDATA[Home
Solaranlage
--------------------------------------------------------------------------------------------------------
Tag; Monat; Jahr; Einspeisung in kWh
 
]]></a>
            File.WriteAllText(FileName, xElement.Value)

        Next

        For Each CurrentLine In TagesausgabeList
            CurrentEntry = CurrentLine.Split({";"c, "."c, "|"c})
            'CurrentEntry: 0 = Tag; 1 = Monat; 2 = Jahr; 3 = Einspeisung
            'For every line (d.h. data point) write a datapoint in a file

            'Dateiname: PVL_pcID_Jahr_Monat_0_t.txt (Jahr in CurrentEntry(2))
            Dateiname = "PVL_" & pcID & "_" & CurrentEntry(2).Trim() & "_" & CInt(CurrentEntry(1)) & "_0_t.txt"
            CurrentEntry(3) = (CInt(CurrentEntry(3)) / 1000).ToString
            File.AppendAllText(saveLocation.Text & Dateiname, String.Join("; ", CurrentEntry) & Environment.NewLine) 'Geht recht easy

        Next

    End Sub

    ''' <summary>
    ''' Minute values of the day in the boxes from PV-Log, stored under the letter of the plant whose
    ''' number pcID is (P plant 1, B plant 2, E plant 3).
    ''' </summary>
    Private Sub getMinFromPVLog(ByVal pvlID As Integer, ByVal pcID As Integer)
        Dim Typ As String = IIf(pcID = PV1.PVLogNummer, "P", IIf(pcID = PV2.PVLogNummer, "B", "E"))
        Dim Tag As New Date(CInt(yearBox.Text), CInt(monthBox.Text), CInt(dayBox.Text))
        getMinFromMellaNex("http://www.pv-log.com/Anlage/" & pvlID & ".php?File=min" & Tag.ToString("yyMMdd") & ".js", pcID, Typ)
    End Sub

#End Region

#Region "MellaNex Crawler"

    ''' <summary>
    ''' Reads a minute file with lines m[mi++]="DD.MM.YY HH:MM:SS|W" (mean power of five minutes) and
    ''' writes one file of 288 five-minute values for each day that it holds.
    ''' </summary>
    Private Sub getMinFromMellaNex(ByVal url As String, ByVal pcID As Integer, ByVal Typ As String)
        Dim Fehler As Boolean
        Dim reader As StreamReader = getStreamFromURL(url, Fehler)
        If Fehler Then Exit Sub
        Dim Tage As New Dictionary(Of Date, Double())
        Dim CurrentLine, CurrentEntry() As String
        While Not reader.EndOfStream
            CurrentLine = reader.ReadLine
            If CurrentLine.StartsWith("m[mi++]=") Then
                'CurrentEntry: 0 = Tag; 1 = Monat; 2 = Jahr; 3 = Stunde; 4 = Minute; 5 = Sekunde; 6 = Leistung
                CurrentEntry = CurrentLine.Replace("m[mi++]=""", "").Replace("""", "").Split({"."c, " "c, ":"c, "|"c})
                Dim Tag As New Date(2000 + CInt(CurrentEntry(2)), CInt(CurrentEntry(1)), CInt(CurrentEntry(0)))
                If Not Tage.ContainsKey(Tag) Then Tage(Tag) = New Double(287) {}
                Tage(Tag)((CInt(CurrentEntry(3)) * 60 + CInt(CurrentEntry(4))) \ 5) = Val(CurrentEntry(6))
            End If
        End While
        reader.Close()

        For Each Tag As Date In Tage.Keys
            Dim xElement As XElement = <a><![CDATA[Home
Solaranlage
--------------------------------------------------------------------------------------------------------
Tag; Monat; Jahr; Stunde; Minute; Leistung in W
 
]]></a>
            Dim Zeilen As New System.Text.StringBuilder(xElement.Value)
            For i As Integer = 0 To 287
                Zeilen.AppendLine(String.Join("; ", Tag.Day, Tag.Month, Tag.Year, i \ 12, (i Mod 12) * 5, Tage(Tag)(i)))
            Next
            File.WriteAllText(saveLocation.Text & "PVL_" & Typ & "_" & pcID & "_" & Tag.Year & "_" & Tag.Month & "_" & Tag.Day & "_min.txt", Zeilen.ToString)
        Next
    End Sub

#End Region

#Region "FreeSol Crawler"

    Private Sub getFromFreeSol(ByVal FreeSolURL As String, ByVal pcID As Integer, ByVal TageswerteBerechnen As Boolean)

        'Getting Data from FreeSol.org

        Try
            Dim Fehler As Boolean
            Dim reader As StreamReader = getStreamFromURL(FreeSolURL, Fehler) 'Get the data from the web-page
            If Fehler Then Exit Sub
            Daten = "" 'Data: Clear the value from the last run

            Dim CurrentEntry() As String 'CurrentEntry: Aufgespaltene Daten
            Dim CurrentLine As String 'Zeile aus der Liste
            Dim Dateiname As String 'Name des Datenfiles
            Dim i, Tag As Integer 'Loop-Counter
            Dim FSAnlage As Solaranlage

            Dim TagesausgabeList As New List(Of String) 'Die einzelnen Zeilen aus dem Data-File in eine Liste haun

            While Not reader.EndOfStream
                'Add every line (datapoint) to the list
                TagesausgabeList.Add(reader.ReadLine.Replace("da[dx++]=""", "").Replace("""", ""))
            End While
            reader.Close()
            TagesausgabeList.Reverse() 'Inhalt umdrehen, sodas wir vorne anfangen

            If TageswerteBerechnen Then
                Dim Korrektur(TagesausgabeList.Count, 3) As String 'Einspeisung: 2

                For i = 0 To TagesausgabeList.Count - 1 'Inhalte kopieren.
                    CurrentEntry = TagesausgabeList(i).Split({";"c})
                    Korrektur(i, 1) = CurrentEntry(0)
                    Korrektur(i, 2) = CurrentEntry(1)
                Next

                For i = 0 To TagesausgabeList.Count - 1 'negative Werte auf 0
                    If Val(Korrektur(i, 2)) > Val(Korrektur(i + 1, 2)) Then
                        Korrektur(i + 1, 2) = 0
                    End If
                Next

                For i = 0 To TagesausgabeList.Count - 2 'Generell Differenzen rechnen:
                    If Val(Korrektur(i, 2)) > 0 And Val(Korrektur(i + 1, 2)) > 0 Then
                        '^Damit alle Daten nach dem Aktivierungsdatum und keine mit Protokollierungsabbruch:
                        Korrektur(i + 1, 3) = ((Val(Korrektur(i + 1, 2)) - Val(Korrektur(i, 2))) / 10).ToString
                        TagesausgabeList(i) = Korrektur(i, 1) & ";" & Korrektur(i + 1, 3)
                    Else
                        TagesausgabeList(i) = Korrektur(i, 1) & ";" & "0"
                    End If
                Next
                TagesausgabeList(TagesausgabeList.Count - 1) = Korrektur(TagesausgabeList.Count - 1, 1) & ";" & "0" 'letzten Wert 0 schreiben
            End If

            Dim FileEnde As String
            'Es wird ein File pro Monat geschrieben
            FileEnde = "_" & yearBox.Text & "_" & monthBox.Text & "_0_t.txt"

            DatenfileFehlt = True

            'Daten von F2 einlesen:
            ReDim FSAnlage.Tagesertrag(31)

            For Tag = 1 To 31 'Vorlöschen
                FSAnlage.Tagesertrag(Tag) = 0
            Next

            FSAnlage.Tagesertrag = readFileToArray("FS_" & pcID & FileEnde, 32, 0, 3)

            'Tageserträge des Monats übernehmen
            For Each CurrentLine In TagesausgabeList
                CurrentEntry = CurrentLine.Split({";"c, "."c, "|"c})
                'CurrentEntry: 0 = Tag; 1 = Monat; 2 = Jahr; 3 = Einspeisung

                'Nur in den Monat schreiben
                If Val(CurrentEntry(1)) = Val(monthBox.Text) And Val(CurrentEntry(2)) + 2000 = Val(yearBox.Text) Then
                    'Datenbeginn: Wenn der Datequelle Müll ist, ignorieren!
                    If CInt(CurrentEntry(3)) > 0 Then FSAnlage.Tagesertrag(CInt(Val(CurrentEntry(0)))) = CInt(CurrentEntry(3)) / 1000
                End If

            Next

            'Datenfile2 Schreiben, erst wenn alle Einträge gelesen sind:
            For Each CurrentLine In TagesausgabeList
                CurrentEntry = CurrentLine.Split({";"c, "."c, "|"c})

                'Nur in den Monat schreiben
                If Val(CurrentEntry(1)) = Val(monthBox.Text) And Val(CurrentEntry(2)) + 2000 = Val(yearBox.Text) Then
                    'Datenfile2-Name:
                    Dateiname = "FS_" & pcID & "_20" & CurrentEntry(2).Trim() & "_" & CInt(CurrentEntry(1)) & "_0_t.txt"
                    Dim FileName As String = saveLocation.Text & Dateiname
                    Dim xElement As XElement = <a><![CDATA[Home
Solaranlage
--------------------------------------------------------------------------------------------------------
Tag; Monat; Jahr; Einspeisung in kWh
 
]]></a>
                    File.WriteAllText(FileName, xElement.Value)
                End If

            Next

            'Daten in CSV-Tagesdatenfile2 schreiben
            Dim Felder(4) As String
            For i = 1 To Date.DaysInMonth(CInt(Val(yearBox.Text)), CInt(Val(monthBox.Text)))
                'Datenfile2-Name:
                Dateiname = "FS_" & pcID & "_" & CInt(Val(yearBox.Text)) & "_" & CInt(Val(monthBox.Text)) & "_0_t.txt"
                Felder(0) = i.ToString
                Felder(1) = monthBox.Text
                Felder(2) = yearBox.Text
                Felder(3) = FSAnlage.Tagesertrag(i).ToString
                File.AppendAllText(saveLocation.Text & Dateiname, String.Join("; ", Felder) & Environment.NewLine)

            Next

        Catch ex As Exception 'wenn was nicht geht.
            MessageBox.Show("Daten können nicht gelesen werden, Abbruch: " & FreeSolURL)
        End Try

    End Sub

#End Region

End Class
