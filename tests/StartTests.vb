''' <summary>
''' Checks Form1's start-up state, date navigation, day-box validation and the persistence of
''' settings. Each test opens a form on a fresh folder from Ordner(). Auslösen triggers protected
''' handlers such as OnLeave and OnKeyDown by name. Persistence is checked by closing one form and
''' reading the same fields from a new Form1.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_LädtEinstellungenUndZeigtTab2()
        Dim f = Öffnen(Ordner(), Sub(s) s.L2Name = "Bezug")
        Try
            ' Month and year come from yesterday, while the day box holds today's day number.
            Assert.Equal(Today.AddDays(-1).Month.ToString, f.monthBox.Text)
            Assert.Equal(Today.AddDays(-1).Year.ToString, f.yearBox.Text)
            Assert.Equal(Today.Day.ToString, f.dayBox.Text)
            Assert.Equal("Bezug", f.TB_L2Name.Text)
            ' The L2Name setting fills both the settings field and Label5.
            Assert.Equal("Bezug", f.Label5.Text)
            Assert.Equal(2, f.TabControl1.SelectedIndex)
            Assert.Equal(6, f.minuteChart.Series.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Navigation_MonatJahrUndTag()
        Dim f = Öffnen(Ordner())
        Try
            f.yearBox.Text = "2025" : f.monthBox.Text = "1"
            ' Button5 goes back one month across the year boundary, from 1/2025 to 12/2024, and
            ' Button6 goes forward again.
            f.Button5.PerformClick()
            Assert.Equal({"12", "2024"}, {f.monthBox.Text, f.yearBox.Text})
            f.Button6.PerformClick()
            Assert.Equal({"1", "2025"}, {f.monthBox.Text, f.yearBox.Text})
            ' Button8 and Button9 step the year back and forward, leaving the month as it is.
            f.Button8.PerformClick()
            Assert.Equal("2024", f.yearBox.Text)
            f.Button9.PerformClick()
            Assert.Equal("2025", f.yearBox.Text)
            ' 2024 is a leap year, so 29 February is valid: Button11 moves to 1 March, and
            ' Button10 returns to 29.
            f.monthBox.Text = "2" : f.yearBox.Text = "2024" : f.dayBox.Text = "29"
            f.Button11.PerformClick()
            Assert.Equal("1", f.dayBox.Text)
            f.Button10.PerformClick()
            Assert.Equal("29", f.dayBox.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Einstellungen_BleibenNachBeendenUndNeustart()
        Dim d = Ordner()
        Dim f = Öffnen(d)
        ' Tab 4 holds the settings fields that are edited below.
        f.TabControl1.SelectTab(4)
        f.TB_L1Name.Text = "Dach"
        f.TB_L2FreeSolURL.Text = "http://127.0.0.1:1/b"
        f.TB_L3MellaNexURL.Text = "http://127.0.0.1:1/e"
        f.CB_L3FreeSolEinlesen.Checked = True
        f.TB_L1Jahressollertrag.Text = "900"
        f.saveLocation.Text = d.TrimEnd("/"c)
        ' Leaving the field appends a backslash to a path without a trailing separator.
        Auslösen(f.saveLocation, "OnLeave", EventArgs.Empty)
        Assert.Equal(d.TrimEnd("/"c) & "\", f.saveLocation.Text)
        ' The field is set back to d, so the value read after the restart is d itself.
        f.saveLocation.Text = d
        f.Close()
        ' This form is created directly rather than through Öffnen, so it can only show what the
        ' first form left behind.
        f = New Form1
        f.Show()
        Try
            Assert.Equal({"Dach", "http://127.0.0.1:1/b", "http://127.0.0.1:1/e", "900", d},
                         {f.TB_L1Name.Text, f.TB_L2FreeSolURL.Text, f.TB_L3MellaNexURL.Text, f.TB_L1Jahressollertrag.Text, f.saveLocation.Text})
            Assert.True(f.CB_L3FreeSolEinlesen.Checked)
            ' The restarted form also turns the yearly target text into the PV1 object's numeric
            ' value.
            Assert.Equal(900.0, f.PV1.Jahressollertrag)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Tagfeld_TagNachMonatsendeWirdEins()
        Dim f = Öffnen(Ordner())
        Try
            f.yearBox.Text = "2024" : f.monthBox.Text = "2"
            f.dayBox.Text = "30"
            ' 30 February 2024 does not exist, so leaving the field resets the day to 1; the valid
            ' 29 is kept, and an empty field also becomes 1.
            Auslösen(f.dayBox, "OnLeave", EventArgs.Empty)
            Assert.Equal("1", f.dayBox.Text)
            f.dayBox.Text = "29"
            Auslösen(f.dayBox, "OnLeave", EventArgs.Empty)
            Assert.Equal("29", f.dayBox.Text)
            f.dayBox.Text = ""
            Auslösen(f.dayBox, "OnLeave", EventArgs.Empty)
            Assert.Equal("1", f.dayBox.Text)
            f.dayBox.Text = "32"
            Dim taste As New KeyEventArgs(Keys.Return)
            ' Return runs the same check on 32, suppresses the key press and redraws the minute
            ' chart, whose title shows the reset date as day.month.year.
            Auslösen(f.dayBox, "OnKeyDown", taste)
            Assert.Equal("1", f.dayBox.Text)
            Assert.True(taste.SuppressKeyPress)
            Assert.Equal("1.2.2024", f.minuteChart.Titles(0).Text)
        Finally
            f.Close()
        End Try
    End Sub
End Class
