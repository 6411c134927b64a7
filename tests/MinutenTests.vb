''' <summary>
''' Exercises Form1's minute view end to end. Each test writes logger files under Web(), which are
''' served from a local port, or writes minute files straight into a folder from Ordner(). It then
''' opens a form on that folder through Öffnen with adjusted settings, sets the date, clicks a
''' button and checks the stored files, the energy labels and the minuteChart series. The shared
''' curves Solar, Bezug and Einspeisung feed several tests, and Erwartet holds the label texts they
''' produce. Every test closes its form in Finally, so a failing assertion leaves no window open.
''' </summary>
Public Class MinutenTests
    ' 1200 W generated and 600 W fed in from 08:00 to 15:55 (slots 97 to 192), 300 W bought all day.
    Private Shared ReadOnly Solar As Func(Of Integer, Double) = Function(i) If(i > 96 And i <= 192, 1200, 0)
    Private Shared ReadOnly Bezug As Func(Of Integer, Double) = Function(i) 300
    Private Shared ReadOnly Einspeisung As Func(Of Integer, Double) = Function(i) If(i > 96 And i <= 192, 600, 0)

    ''' <summary>
    ''' The form takes its date from these three text boxes, so tests set a day here before clicking
    ''' a load or navigation button.
    ''' </summary>
    Private Shared Sub Tag(f As Form1, t As Date)
        f.yearBox.Text = t.Year.ToString : f.monthBox.Text = t.Month.ToString : f.dayBox.Text = t.Day.ToString
    End Sub

    ''' <summary>
    ''' The order of the labels here must match the order of Erwartet, because the two arrays are
    ''' compared position by position.
    ''' </summary>
    Private Shared Function Labels(f As Form1) As String()
        Return {f.Label27.Text, f.Label28.Text, f.Label31.Text, f.Label33.Text, f.Label38.Text, f.Label36.Text,
                f.Label37.Text, f.Label42.Text, f.Label46.Text, f.Label45.Text}
    End Function

    ''' <summary>
    ''' With 288 five-minute slots a day, the curves give 1200 W × 8 h = 9600, 300 W × 24 h = 7200
    ''' and 600 W × 8 h = 4800. 12000 is 9600 + 7200 − 4800, the second 4800 is 9600 − 4800, and the
    ''' shares are 4800/9600 = 50%, 4800/12000 = 40% and 7200/12000 = 60%.
    ''' </summary>
    Private Shared ReadOnly Erwartet As String() = {"9600", "7200", "4800", "12000", "4800", "50%", "40%", "7200", "300 W", "60%"}

    <Fact>
    Public Sub Logger_TagLadenZeigtKurvenUndEnergiewerte()
        Dim w = Web(), d = Ordner(), t = #3/10/2024#
        Loggerdatei(w & "log1/minutes.js", t, Solar)
        Loggerdatei(w & "log1/frees_b.js", t, Bezug)
        Loggerdatei(w & "log1/frees_e.js", t, Einspeisung)
        Dim url = "http://127.0.0.1:" & Port & "/log1"
        Dim f = Öffnen(d, Sub(s)
                              ' All three plants point at the same folder, and the prefix "frees"
                              ' matches the frees_b and frees_e files written above.
                              s.L1MellaNexURL = url : s.L2MellaNexURL = url : s.L3MellaNexURL = url : s.FilePrefix = "frees"
                          End Sub)
        Try
            Tag(f, t)
            f.minuteRefreshButton.PerformClick()
            ' The refresh stores the downloaded day as a minute file in the save folder, named
            ' after the date that Tag set.
            Assert.True(File.Exists(d & "PVL_E_13_2024_3_10_min.txt"))
            Assert.Equal(Erwartet, Labels(f))
            Assert.Equal(6, f.minuteChart.Series.Count)
            Assert.Equal(288, f.minuteChart.Series("PV1").Points.Count)
            ' Point 96 is slot 97, the first slot with generation. There consumption is 1200 + 300
            ' − 600 = 900 and self-use is 1200 − 600 = 600, while point 0 at midnight shows only
            ' the 300 bought.
            Assert.Equal(1200.0, f.minuteChart.Series("PV1").Points(96).YValues(0))
            Assert.Equal(900.0, f.minuteChart.Series("Verbrauch").Points(96).YValues(0))
            Assert.Equal(600.0, f.minuteChart.Series("Eigenverbrauch").Points(96).YValues(0))
            Assert.Equal(300.0, f.minuteChart.Series("Basisverbrauch").Points(0).YValues(0))

            ' A day with purchase only: no generation, so no self-consumption share.
            Minutendatei(d & "PVL_P_11_2024_3_11_min.txt", t.AddDays(1), Function(i) 0)
            Minutendatei(d & "PVL_B_12_2024_3_11_min.txt", t.AddDays(1), Bezug)
            Minutendatei(d & "PVL_E_13_2024_3_11_min.txt", t.AddDays(1), Function(i) 0)
            ' Button11 steps on to the next day; its minute files already exist in the folder, so
            ' the view is built from them.
            f.Button11.PerformClick()
            ' With zero generation, Label36 shows a text instead of a percentage, while Label37
            ' still yields 0 once the % sign is trimmed.
            Assert.Equal({"nicht berechenbar", "0"}, {f.Label36.Text, f.Label37.Text.TrimEnd("%"c)})
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PVLog_TagLadenSpeichertDreiDateien()
        Dim w = Web(), d = Ordner(), t = #3/12/2024#
        Loggerdatei(w & "Anlage/11/min240312.js", t, Solar)
        Loggerdatei(w & "Anlage/12/min240312.js", t, Bezug)
        Loggerdatei(w & "Anlage/13/min240312.js", t, Einspeisung)
        ' Only L1PVLogEinlesen is set; the three plants' files sit under Anlage/11, 12 and 13 and
        ' are named min plus the date as yyMMdd.
        Dim f = Öffnen(d, Sub(s) s.L1PVLogEinlesen = True)
        Try
            Tag(f, t)
            f.minuteRefreshButton.PerformClick()
            Assert.True(File.Exists(d & "PVL_B_12_2024_3_12_min.txt"))
            ' The stored line for 08:00 carries 600 W, the first slot of the feed-in curve.
            Assert.Contains("12; 3; 2024; 8; 0; 600", File.ReadAllLines(d & "PVL_E_13_2024_3_12_min.txt"))
            Assert.Equal(Erwartet, Labels(f))
            Assert.Equal("Idle", f.WebStatus)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GespeicherterTag_WirdOhneDownloadGezeigt()
        ' The served files hold a flat 50, so Erwartet can only match if the stored minute files
        ' are shown instead of a fresh download.
        Dim w = Web(), d = Ordner(), t = #3/13/2024#
        For Each n In {"11", "12", "13"}
            Loggerdatei(w & "Anlage/" & n & "/min240313.js", t, Function(i) 50)
        Next
        Minutendatei(d & "PVL_P_11_2024_3_13_min.txt", t, Solar)
        Minutendatei(d & "PVL_B_12_2024_3_13_min.txt", t, Bezug)
        Minutendatei(d & "PVL_E_13_2024_3_13_min.txt", t, Einspeisung)
        Dim f = Öffnen(d, Sub(s)
                              s.L1PVLogEinlesen = True : s.MinAktNurBeiVollstDaten = True
                          End Sub)
        Try
            Tag(f, t)
            f.minuteRefreshButton.PerformClick()
            Assert.Equal(Erwartet, Labels(f))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Vortag_SpeichertHeuteUndGestern()
        Dim w = Web(), d = Ordner(), t = #3/15/2024#
        Loggerdatei(w & "log2/minutes.js", t, Solar)
        ' The files ending in v carry the previous day's data, while the plain files carry day t.
        Loggerdatei(w & "log2/minutesv.js", t.AddDays(-1), Solar)
        For Each a In {"b", "e"}
            Loggerdatei(w & "log2/frees_" & a & ".js", t, Bezug)
            Loggerdatei(w & "log2/frees_" & a & "v.js", t.AddDays(-1), Bezug)
        Next
        Dim url = "http://127.0.0.1:" & Port & "/log2"
        Dim f = Öffnen(d, Sub(s)
                              s.L1MellaNexURL = url : s.L2MellaNexURL = url : s.L3MellaNexURL = url : s.FilePrefix = "frees"
                          End Sub)
        Try
            ' No date is set before Button1; the assertions expect minute files for both t and the
            ' day before.
            f.Button1.PerformClick()
            Assert.True(File.Exists(d & "PVL_P_11_2024_3_15_min.txt"))
            Assert.True(File.Exists(d & "PVL_P_11_2024_3_14_min.txt"))
            Assert.True(File.Exists(d & "PVL_E_13_2024_3_14_min.txt"))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MonatLaden_HoltJedenTag()
        Dim w = Web(), d = Ordner()
        For tg = 1 To 28
            Dim t = New Date(2023, 2, tg)
            For Each n In {"11", "12", "13"}
                ' Each day's value equals its day number, so a stored file shows which day's
                ' download it holds.
                Loggerdatei(w & "Anlage/" & n & "/min" & t.ToString("yyMMdd") & ".js", t, Function(i) tg)
            Next
        Next
        Dim f = Öffnen(d, Sub(s) s.L1PVLogEinlesen = True)
        Try
            Tag(f, #2/5/2023#)
            f.Button12.PerformClick()
            For tg = 1 To 28
                ' Replace rewrites the leading day field to 1, so one expected line fits every
                ' file, while the trailing value must still equal tg.
                Assert.Contains("1; 2; 2023; 0; 0; " & tg, File.ReadAllLines(d & "PVL_P_11_2023_2_" & tg & "_min.txt").Select(Function(z) z.Replace("" & tg & "; 2; 2023", "1; 2; 2023")))
            Next
            ' Loading the whole month leaves the day box on the day that was selected before.
            Assert.Equal("5", f.dayBox.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Datenkorrektur_MinutenwerteNegativUndZuGroß()
        Dim d = Ordner(), t = #3/20/2024#
        ' Plant 1: slot 101 (-20) taken up by slot 100 (50); slot 200 (-20) by slot 201 (50).
        Minutendatei(d & "PVL_P_11_2024_3_20_min.txt", t, Function(i) If(i = 100 Or i = 201, 50, If(i = 101 Or i = 200, -20, 0)))
        ' Plant 2: the sum of slots 100 and 101 split over both; slot 150 zeroed by plant 3's over-limit value.
        Minutendatei(d & "PVL_B_12_2024_3_20_min.txt", t, Function(i) If(i = 100, 50, If(i = 101, -20, 300)))
        Minutendatei(d & "PVL_E_13_2024_3_20_min.txt", t, Function(i) If(i = 150, 20000, 0))
        Dim f = Öffnen(d)
        Try
            ' Starting one day early and clicking Button11 steps onto t.
            Tag(f, t.AddDays(-1))
            f.Button11.PerformClick()
            ' The slot numbers in the comments above count from 1, so p subtracts 1 to get the
            ' point index.
            Dim p = Function(s As String, i As Integer) f.minuteChart.Series(s).Points(i - 1).YValues(0)
            Assert.Equal({30.0, 0, 0, 30}, {p("PV1", 100), p("PV1", 101), p("PV1", 200), p("PV1", 201)})
            ' After correction PV1 keeps 30 W in two five-minute slots: 60 × 5/60 = 5.
            Assert.Equal("5", f.Label27.Text)
            Assert.Equal({15.0, 15, 0, 300}, {p("PV2", 100), p("PV2", 101), p("PV2", 150), p("PV2", 151)})
            Assert.Equal(0.0, p("PV3", 150))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Serienauswahl_VerstecktAbgewählteKurven()
        Dim d = Ordner(), t = #3/21/2024#
        Minutendatei(d & "PVL_P_11_2024_3_21_min.txt", t, Solar)
        ' With CBBezug off, PV2 stays in the chart but is drawn transparent; only PV1 has a file
        ' for this day.
        Dim f = Öffnen(d, Sub(s) s.CBBezug = False)
        Try
            Tag(f, t.AddDays(-1))
            f.Button11.PerformClick()
            Assert.Equal(Color.Transparent, f.minuteChart.Series("PV2").Color)
            Assert.Equal(Color.Orange, f.minuteChart.Series("PV1").Color)
            f.CheckedListBox1.SetItemChecked(1, True)
            ' Button10 then Button11 go back and forward again, which reloads the same day with
            ' the new series selection.
            f.Button10.PerformClick() : f.Button11.PerformClick()
            Assert.Equal(Color.Blue, f.minuteChart.Series("PV2").Color)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Minutenvergleich_DreiTageEinerAnlage()
        Dim d = Ordner()
        For tg = 1 To 3
            Dim wert = 100 * tg
            Minutendatei(d & "PVL_B_12_2024_3_" & tg & "_min.txt", New Date(2024, 3, tg), Function(i) wert)
        Next
        Dim f = Öffnen(d)
        Try
            ' RadioButton5 picks plant 2, the only plant whose B files were written for these
            ' days.
            f.RadioButton5.Checked = True
            Assert.Equal(2, f.Anlage)
            f.DateTimePicker1.Value = #3/1/2024# : f.DateTimePicker2.Value = #3/2/2024# : f.DateTimePicker3.Value = #3/3/2024#
            f.TabControl1.SelectTab(3)
            f.Button14.PerformClick()
            ' One series is drawn for each of the three picked dates, in picker order.
            Assert.Equal(3, f.minuteCompareChart.Series.Count)
            ' W per kWp of the plant (5 kWp), times 12 as the chart draws it.
            Assert.Equal({240.0, 480, 720}, Enumerable.Range(0, 3).Select(Function(i) f.minuteCompareChart.Series(i).Points(0).YValues(0)))
        Finally
            f.Close()
        End Try
    End Sub
End Class
