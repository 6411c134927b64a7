''' <summary>
''' Checks the day and month views. Day lists and charts are read from FS_ day files, and month
''' lists from PVL_ year files, which a refresh rewrites from the day sums. Further tests cover
''' downloads of daily totals, consistency colours between day and month values, and a correction
''' file read at start-up. Zeigen shows a month, Zelle reads a cell by row and column, and Meldungen
''' counts the notices an action raises.
''' </summary>
Public Class TagesMonatsTests

    <Fact>
    Public Sub Tagesgrafik_ZeilenSummeUndMonatshochrechnung()
        ' Yesterday's month is used so that the form's update state, found at start-up, falls
        ' inside the month shown.
        Dim d = Ordner(), gestern = Today.AddDays(-1)
        Dim j = gestern.Year, m = gestern.Month, tage = Date.DaysInMonth(j, m)
        ' One value is written per day up to yesterday; the days after it have no entry.
        Tagesdatei(d & "FS_11_" & j & "_" & m & "_0_t.txt", j, m, Enumerable.Repeat(10.0, gestern.Day).ToArray())
        Tagesdatei(d & "FS_12_" & j & "_" & m & "_0_t.txt", j, m, Enumerable.Repeat(2.5, gestern.Day).ToArray())
        Dim f = Öffnen(d)
        Try
            ' The projection uses the Aktualisierungsstand that the first redraw found: yesterday.
            Zeigen(f, j, m)
            ' soll is this month's share, taken from verteil with a zero-based month index, of a
            ' yearly target of 1000.
            Dim soll = 1000 * f.verteil(m - 1) / 100
            ' There is one row per day of the month, plus a month row at index tage.
            Assert.Equal(tage + 1, f.dayList.Items.Count)
            ' "2.00" and "0.50" are 10 and 2.5 divided by 5. The last column compares 2 with soll
            ' spread evenly over the month's days.
            Assert.Equal({"1", "10.0", "2.5", "0.0", "2.00", "0.50", " ", (2 / (soll / tage) * 100).ToString("###")},
                         f.dayList.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))
            Assert.Equal({"Monat", (10 * gestern.Day).ToString, (2.5 * gestern.Day).ToString("####")},
                         {Zelle(f.dayList, tage, 0), Zelle(f.dayList, tage, 1), Zelle(f.dayList, tage, 2)})
            ' The projection adds the share already reached to the remaining days counted at
            ' target. For example, yesterday being the 10th of a 30-day month gives 20/soll × 100
            ' + 20/30 × 100.
            Dim hochrechnung = 2 * gestern.Day / soll * 100 + (tage - gestern.Day) / tage * 100
            Assert.Equal(hochrechnung.ToString("###"), Zelle(f.dayList, tage, 7))
            Assert.Equal(3, f.dayChart.Series.Count)
            Assert.Equal(tage, f.dayChart.Series(0).Points.Count)
            ' The chart plots the divided value, so the first point is 2.0 rather than 10.
            Assert.Equal(2.0, f.dayChart.Series(0).Points(0).YValues(0))

            Zeigen(f, 2020, 1)
            ' A month with no day file puts a notice in the second chart title.
            Assert.Equal("Datenfile fehlt", f.dayChart.Titles(1).Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Aktualisieren_OhneQuelle_SchreibtMonatssummenInsJahresfile()
        Dim d = Ordner()
        Tagesdatei(d & "FS_11_2024_3_0_t.txt", 2024, 3, 10, 20, 30)
        Tagesdatei(d & "FS_11_2024_4_0_t.txt", 2024, 4, 5, 5)
        ' The year file starts with 999 for March and 50 for May, to show which months a refresh
        ' replaces.
        Jahresdatei(d & "PVL_11_2024_0_0_m.txt", 2024, 0, 0, 999, 0, 50, 0, 0, 0, 0, 0, 0, 0)
        Dim f = Öffnen(d)
        Try
            Zeigen(f, 2024, 3)
            ' The test refreshes March, moves to April with Button6 and refreshes again, so the
            ' year file receives both month sums.
            f.refreshButton.PerformClick()
            f.Button6.PerformClick()
            f.refreshButton.PerformClick()
            Dim zeilen = File.ReadAllLines(d & "PVL_11_2024_0_0_m.txt")
            ' March becomes 10 + 20 + 30 = 60 and April 5 + 5 = 10; May keeps 50 because it has no
            ' day file.
            Assert.Contains("3; 2024; 60", zeilen)
            Assert.Contains("4; 2024; 10", zeilen)
            Assert.Contains("5; 2024; 50", zeilen)
            ' Rows 2 and 3 of monthList are March and April.
            Assert.Equal({"60", "10"}, {Zelle(f.monthList, 2, 1), Zelle(f.monthList, 3, 1)})
            Assert.Equal(0, f.TabControl1.SelectedIndex)
            ' May has a month value but no day file: the day sum falls short, green.
            Assert.Equal(2, f.Datenkonsistenz(1, 5))
            Assert.Equal(Color.LimeGreen, f.monthList.Items(4).SubItems(1).ForeColor)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Aktualisieren_VomPortalUndVonDenLoggern()
        Dim w = Web(), d = Ordner(), pvlog = "", tage = "", bezug = "", einsp = ""
        For t = 31 To 1 Step -1
            ' Both lists run newest first; the portal list uses four-digit years and the other
            ' list two-digit years.
            pvlog &= "da[dx++]=""" & t.ToString("00") & ".03.2024|" & 1000 * t & """" & vbLf
            tage &= "da[dx++]=""" & t.ToString("00") & ".03.24|" & 500 * t & """" & vbLf
        Next
        ' 32 meter readings give 31 daily differences, and the last pair spans 31 March to 1
        ' April.
        For t = 32 To 1 Step -1
            Dim tag = New Date(2024, 3, 1).AddDays(t - 1).ToString("dd.MM.yy")
            bezug &= "da[dx++]=""" & tag & ";" & 1000000 + (t - 1) * 50000 & """" & vbLf
            einsp &= "da[dx++]=""" & tag & ";" & 3000000 + (t - 1) * 20000 & """" & vbLf
        Next
        Schreiben(w & "Anlage/11/days_hist.js", pvlog)
        Schreiben(w & "l9/days_hist.js", tage)
        Schreiben(w & "l9/frees_bt.js", bezug)
        Schreiben(w & "l9/frees_et.js", einsp)
        Dim url = "http://127.0.0.1:" & Port & "/l9"
        Dim f = Öffnen(d, Sub(s)
                              s.L1PVLogEinlesen = True : s.L1FreeSolEinlesen = True : s.L2FreeSolEinlesen = True : s.L3FreeSolEinlesen = True
                              s.L1FreeSolURL = url : s.L2FreeSolURL = url : s.L3FreeSolURL = url : s.FilePrefix = "frees"
                          End Sub)
        Try
            Zeigen(f, 2024, 3)
            f.refreshButton.PerformClick()
            ' Plant 1 from the portal (Wh), plants 2 and 3 as differences of meter readings (0.1 Wh).
            Assert.Equal({"1.0", "5.0", "2.0"}, {Zelle(f.dayList, 0, 1), Zelle(f.dayList, 0, 2), Zelle(f.dayList, 0, 3)})
            Assert.Equal({"31.0", "5.0", "2.0"}, {Zelle(f.dayList, 30, 1), Zelle(f.dayList, 30, 2), Zelle(f.dayList, 30, 3)})
            ' 496 = 1 + 2 + … + 31, 155 = 31 × 5 and 62 = 31 × 2.
            Assert.Equal({"496", "155", "62"}, {Zelle(f.monthList, 2, 1), Zelle(f.monthList, 2, 2), Zelle(f.monthList, 2, 3)})
            ' Plant 1 from its logger's days_hist.js as well, in its own FS_ file.
            Assert.Contains("2; 3; 2024; 1; ", File.ReadAllLines(d & "FS_11_2024_3_0_t.txt"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Aktualisieren_FehlerInDerQuelle_LässtDateiUndMeldet()
        Dim w = Web(), d = Ordner(), url = "http://127.0.0.1:" & Port & "/l8"
        ' The entry for 2 March has no value after the bar; the entry for 1 March does.
        Schreiben(w & "l8/days_hist.js", "da[dx++]=""02.03.24|""" & vbLf & "da[dx++]=""01.03.24|9000""" & vbLf)
        Tagesdatei(d & "FS_11_2024_3_0_t.txt", 2024, 3, 7, 7)
        Dim f = Öffnen(d, Sub(s)
                              s.L1FreeSolEinlesen = True : s.L3FreeSolEinlesen = True
                              ' With the prefix "fehlt", no matching frees files exist for plant
                              ' 3.
                              s.L1FreeSolURL = url : s.L3FreeSolURL = url : s.FilePrefix = "fehlt"
                          End Sub)
        Try
            Zeigen(f, 2024, 3)
            ' An entry without a value and a missing file: one notice each, and the day file keeps its values.
            Assert.Equal(2, Meldungen(Sub() f.refreshButton.PerformClick()))
            ' Even 1 March keeps 7.0, although the list carries 9000 for it.
            Assert.Equal({"7.0", "7.0"}, {Zelle(f.dayList, 0, 1), Zelle(f.dayList, 1, 1)})
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Monatsgrafik_SummenHochrechnungRollierendUndKonsistenz()
        Dim d = Ordner()
        Jahresdatei(d & "PVL_11_2024_0_0_m.txt", 2024, 10, 20, 30, 40, 50, 60, 70, 80, 90, 100, 110, 120)
        Jahresdatei(d & "PVL_11_2023_0_0_m.txt", 2023, 200, 200, 200, 200, 200, 200, 200, 200, 200, 200, 200, 200)
        Tagesdatei(d & "FS_11_2024_1_0_t.txt", 2024, 1, 4, 6)
        Tagesdatei(d & "FS_11_2024_2_0_t.txt", 2024, 2, 20, 5)
        Dim f = Öffnen(d)
        Try
            Zeigen(f, 2024, 4)
            ' The sum is 10 + … + 120 = 780. 156.00 is 780/5, and 16 is 15.6 rounded, the figure
            ' the next assertion starts from.
            Assert.Equal({"Summe", "780", "156.00", "16"}, {Zelle(f.monthList, 12, 0), Zelle(f.monthList, 12, 1), Zelle(f.monthList, 12, 4), Zelle(f.monthList, 12, 7)})
            ' No update state yet: the projection counts the rest of its month (1.1.0001) at target.
            Assert.Equal((15.6 + f.verteil(3) * 30 / 31).ToString("###"), Zelle(f.monthList, 13, 7))
            ' The rolling year covers April 2023 to March 2024: 9 × 200 + 10 + 20 + 30 = 1860, and
            ' 1860/5 = 372.
            Assert.Equal({"roll.", "4", "2023", "3", "2024", "372"},
                         {Zelle(f.monthList, 15, 2), Zelle(f.monthList, 15, 3), Zelle(f.monthList, 15, 4), Zelle(f.monthList, 15, 5), Zelle(f.monthList, 15, 6), Zelle(f.monthList, 15, 7)})
            ' January agrees with its days, February's days are more, March has no day file.
            Assert.Equal({1, 0, 2}, {f.Datenkonsistenz(1, 1), f.Datenkonsistenz(1, 2), f.Datenkonsistenz(1, 3)})
            Assert.Equal(Color.Red, f.monthList.Items(1).SubItems(1).ForeColor)
            Assert.Equal(Color.LimeGreen, f.monthList.Items(2).SubItems(1).ForeColor)
            Assert.NotEqual(Color.Red, f.monthList.Items(0).SubItems(1).ForeColor)
            ' Per-cell colours only show when UseItemStyleForSubItems is False.
            Assert.False(f.monthList.Items(0).UseItemStyleForSubItems)
            ' April's value of 40 divided by 5 gives 8.0.
            Assert.Equal(8.0, f.monthChart.Series(0).Points(3).YValues(0))

            Zeigen(f, 2011, 4)
            ' Without any year files for the rolling months, the cell shows "unbek.".
            Assert.Equal("unbek.", Zelle(f.monthList, 15, 7))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Korrekturwerte_TagUndMonat()
        Dim d = Ordner()
        ' The lines cover a comment starting with ', decimal commas, day 0 as a month entry, a
        ' leading space and a line without a value.
        Schreiben(d & "Korrekturwerte.txt", "' Kommentar 1.3.2024 PV1 99" & vbLf & "5.3.2024 PV1 12,4" & vbLf & "7.3.2024 PV2 9" & vbLf & "0.3.2024 PV2 55,5" & vbLf &
                  " 6.3.2024 PV1 1" & vbLf & "1.3.2024 PV1" & vbLf)
        Tagesdatei(d & "FS_11_2024_3_0_t.txt", 2024, 3, 1, 1, 1, 1, 1, 1, 1)
        Tagesdatei(d & "FS_12_2024_3_0_t.txt", 2024, 3, 2, 2, 2, 2, 2, 2, 2)
        Dim f As Form1 = Nothing
        ' An empty first field and a line without a value are skipped with a notice each.
        Assert.Equal(2, Meldungen(Sub() f = Öffnen(d)))
        Try
            Assert.Equal(5, f.kwAZ)
            Zeigen(f, 2024, 3)
            ' Day 1 stays 1.0 because the 99 sits on a comment line.
            Assert.Equal({"1.0", "12.4", "9.0"}, {Zelle(f.dayList, 0, 1), Zelle(f.dayList, 4, 1), Zelle(f.dayList, 6, 2)})
            ' The corrected day rebuilds plant 1's month value; plant 2's month entry wins over its days.
            Assert.Equal({"18", "56"}, {Zelle(f.monthList, 2, 1), Zelle(f.monthList, 2, 2)})
            ' Gainsboro marks only the month cell whose value came from the correction file.
            Assert.Equal(Color.Gainsboro, f.monthList.Items(2).SubItems(2).BackColor)
            Assert.NotEqual(Color.Gainsboro, f.monthList.Items(2).SubItems(1).BackColor)
        Finally
            f.Close()
        End Try
    End Sub
End Class
