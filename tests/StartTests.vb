Public Class StartTests

    <Fact>
    Public Sub Start_LädtEinstellungenUndZeigtTab2()
        Dim f = Öffnen(Ordner(), Sub(s) s.L2Name = "Bezug")
        Try
            Assert.Equal(Today.AddDays(-1).Month.ToString, f.monthBox.Text)
            Assert.Equal(Today.AddDays(-1).Year.ToString, f.yearBox.Text)
            Assert.Equal(Today.Day.ToString, f.dayBox.Text)
            Assert.Equal("Bezug", f.TB_L2Name.Text)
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
            f.Button5.PerformClick()
            Assert.Equal({"12", "2024"}, {f.monthBox.Text, f.yearBox.Text})
            f.Button6.PerformClick()
            Assert.Equal({"1", "2025"}, {f.monthBox.Text, f.yearBox.Text})
            f.Button8.PerformClick()
            Assert.Equal("2024", f.yearBox.Text)
            f.Button9.PerformClick()
            Assert.Equal("2025", f.yearBox.Text)
            f.monthBox.Text = "2" : f.yearBox.Text = "2024" : f.dayBox.Text = "29"
            f.Button11.PerformClick()
            Assert.Equal("1", f.dayBox.Text)
            f.Button10.PerformClick()
            Assert.Equal("29", f.dayBox.Text)
        Finally
            f.Close()
        End Try
    End Sub
End Class
