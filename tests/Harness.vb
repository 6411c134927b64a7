' Drives the real Form1 as the program joins it: settings saved, form shown (Form1_Load runs),
' boxes set, buttons clicked, lists and labels read. The web stand-in runs in this process.
Imports Einstellungen = _2011_02_25_SelteLio_Webseite_auslesen.My.MySettings

Friend Module Harness
    Friend Const Port As Integer = 18089
    Friend Const Kopf As String = "Home" & vbLf & "Solaranlage" & vbLf & "----------" & vbLf
    Private webOrdner As String

    ''' <summary>The folder that the web stand-in serves; the stand-in and the proxy start once.</summary>
    Function Web() As String
        If webOrdner Is Nothing Then
            webOrdner = Ordner()
            Dim t As New Threading.Thread(Sub() Global.Portal.Portal.Main({Port.ToString, webOrdner}))
            t.IsBackground = True
            t.Start()
            Threading.Thread.Sleep(500)
            Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & Port)
        End If
        Return webOrdner
    End Function

    Function Ordner() As String
        Dim d = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName()) & "/"
        Directory.CreateDirectory(d)
        Return d
    End Function

    Sub Schreiben(datei As String, text As String)
        Directory.CreateDirectory(Path.GetDirectoryName(datei))
        File.WriteAllText(datei, text)
    End Sub

    ''' <summary>A day file as the crawlers write it: day d gets werte(d - 1) kWh.</summary>
    Sub Tagesdatei(datei As String, jahr As Integer, monat As Integer, ParamArray werte() As Double)
        Dim s = Kopf & "Tag; Monat; Jahr; Einspeisung in kWh" & vbLf & " " & vbLf
        For d = 1 To werte.Length
            s &= d & "; " & monat & "; " & jahr & "; " & werte(d - 1) & vbLf
        Next
        Schreiben(datei, s)
    End Sub

    ''' <summary>A year file of month values: month m gets werte(m - 1) kWh.</summary>
    Sub Jahresdatei(datei As String, jahr As Integer, ParamArray werte() As Double)
        Dim s = Kopf & "Monat; Jahr; Einspeisung in kWh" & vbLf & " " & vbLf
        For m = 1 To 12
            s &= m & "; " & jahr & "; " & werte(m - 1) & vbLf
        Next
        Schreiben(datei, s)
    End Sub

    ''' <summary>A saved minute file: slot s (1 = 00:00) gets leistung(s) W.</summary>
    Sub Minutendatei(datei As String, tag As Date, leistung As Func(Of Integer, Double))
        Dim s = Kopf & "Tag; Monat; Jahr; Stunde; Minute; Leistung in W" & vbLf & " " & vbLf
        For i = 1 To 288
            s &= tag.Day & "; " & tag.Month & "; " & tag.Year & "; " & (i - 1) \ 12 & "; " & ((i - 1) Mod 12) * 5 & "; " & leistung(i) & vbLf
        Next
        Schreiben(datei, s)
    End Sub

    ''' <summary>A logger's or the portal's minute file: m[mi++]="DD.MM.YY HH:MM:SS|W", newest first.</summary>
    Sub Loggerdatei(datei As String, tag As Date, leistung As Func(Of Integer, Double))
        Dim s = "var m=new Array();mi=0;" & vbLf
        For i = 288 To 1 Step -1
            s &= "m[mi++]=""" & tag.AddMinutes((i - 1) * 5).ToString("dd.MM.yy HH:mm:ss") & "|" & leistung(i) & """" & vbLf
        Next
        Schreiben(datei, s)
    End Sub

    ''' <summary>Saves the settings that the tests share (plants 11, 12, 13 of 5 kWp, no source
    ''' ticked), then what the test sets, and opens the form.</summary>
    Function Öffnen(daten As String, Optional einstellen As Action(Of Einstellungen) = Nothing) As Form1
        Dim s = Einstellungen.Default
        s.Speicherort = daten
        s.L1PVLogNummer = "11" : s.L2PVLogNummer = "12" : s.L3PVLogNummer = "13"
        s.L1Name = "PV1" : s.L2Name = "PV2" : s.L3Name = "PV3"
        s.L1Kurzbezeichnung = "1" : s.L2Kurzbezeichnung = "2" : s.L3Kurzbezeichnung = "3"
        s.L1PVLogEinlesen = False : s.L1FreeSolEinlesen = False : s.L2FreeSolEinlesen = False : s.L3FreeSolEinlesen = False
        s.MinAktNurBeiVollstDaten = False
        s.l1Anlagenleistung = "5" : s.L1Jahressollertrag = "1000"
        s.CBSolar = True : s.CBBezug = True : s.CBEinspeisung = True
        s.CBVerbrauch = True : s.CBSolarverbrauch = True : s.CBBasisverbrauch = True
        If einstellen IsNot Nothing Then einstellen(s)
        s.Save()
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Shows month and year as the year-back button does.</summary>
    Sub Zeigen(f As Form1, jahr As Integer, monat As Integer)
        f.yearBox.Text = (jahr + 1).ToString
        f.monthBox.Text = monat.ToString
        f.Button8.PerformClick()
    End Sub

    ''' <summary>Raises a control's event as Windows Forms does, e.g. "OnLeave".</summary>
    Sub Auslösen(c As Control, methode As String, e As EventArgs)
        GetType(Control).GetMethod(methode, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>Runs a step, closes each message box that it shows and returns how many there were.</summary>
    Function Meldungen(schritt As Action) As Integer
        Dim anzahl = 0
        Dim uhr As New Timer With {.Interval = 100}
        AddHandler uhr.Tick, Sub()
                                 For Each fenster As Form In Application.OpenForms
                                     If Not TypeOf fenster Is Form1 Then fenster.Close() : anzahl += 1 : Exit For
                                 Next
                             End Sub
        uhr.Start()
        Try
            schritt()
        Finally
            uhr.Stop()
        End Try
        Return anzahl
    End Function

    Function Zelle(liste As ListView, zeile As Integer, spalte As Integer) As String
        Return liste.Items(zeile).SubItems(spalte).Text
    End Function
End Module
