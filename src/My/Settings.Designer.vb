Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "Funktion zum automatischen Speichern von My.Settings"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("c:\temp\")>  _
        Public Property Speicherort() As String
            Get
                Return CType(Me("Speicherort"),String)
            End Get
            Set
                Me("Speicherort") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LogStandHome() As String
            Get
                Return CType(Me("LogStandHome"),String)
            End Get
            Set
                Me("LogStandHome") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10.04.2011 00:00:00")>  _
        Public Property LogDatBezug() As String
            Get
                Return CType(Me("LogDatBezug"),String)
            End Get
            Set
                Me("LogDatBezug") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("30110,09")>  _
        Public Property LogStandBezug() As String
            Get
                Return CType(Me("LogStandBezug"),String)
            End Get
            Set
                Me("LogStandBezug") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property MinAktNurBeiVollstDaten() As Boolean
            Get
                Return CType(Me("MinAktNurBeiVollstDaten"),Boolean)
            End Get
            Set
                Me("MinAktNurBeiVollstDaten") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property L1Kurzbezeichnung() As String
            Get
                Return CType(Me("L1Kurzbezeichnung"),String)
            End Get
            Set
                Me("L1Kurzbezeichnung") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property L2Kurzbezeichnung() As String
            Get
                Return CType(Me("L2Kurzbezeichnung"),String)
            End Get
            Set
                Me("L2Kurzbezeichnung") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("3")>  _
        Public Property L3Kurzbezeichnung() As String
            Get
                Return CType(Me("L3Kurzbezeichnung"),String)
            End Get
            Set
                Me("L3Kurzbezeichnung") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("PV1")>  _
        Public Property L1Name() As String
            Get
                Return CType(Me("L1Name"),String)
            End Get
            Set
                Me("L1Name") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("PV2")>  _
        Public Property L2Name() As String
            Get
                Return CType(Me("L2Name"),String)
            End Get
            Set
                Me("L2Name") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("PV3")>  _
        Public Property L3Name() As String
            Get
                Return CType(Me("L3Name"),String)
            End Get
            Set
                Me("L3Name") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property L1PVLogNummer() As String
            Get
                Return CType(Me("L1PVLogNummer"),String)
            End Get
            Set
                Me("L1PVLogNummer") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property L2PVLogNummer() As String
            Get
                Return CType(Me("L2PVLogNummer"),String)
            End Get
            Set
                Me("L2PVLogNummer") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property L3PVLogNummer() As String
            Get
                Return CType(Me("L3PVLogNummer"),String)
            End Get
            Set
                Me("L3PVLogNummer") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property L1MellaNexURL() As String
            Get
                Return CType(Me("L1MellaNexURL"),String)
            End Get
            Set
                Me("L1MellaNexURL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property L2MellaNexURL() As String
            Get
                Return CType(Me("L2MellaNexURL"),String)
            End Get
            Set
                Me("L2MellaNexURL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property L3MellaNexURL() As String
            Get
                Return CType(Me("L3MellaNexURL"),String)
            End Get
            Set
                Me("L3MellaNexURL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property L1FreeSolURL() As String
            Get
                Return CType(Me("L1FreeSolURL"),String)
            End Get
            Set
                Me("L1FreeSolURL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property L2FreeSolURL() As String
            Get
                Return CType(Me("L2FreeSolURL"),String)
            End Get
            Set
                Me("L2FreeSolURL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property L3FreeSolURL() As String
            Get
                Return CType(Me("L3FreeSolURL"),String)
            End Get
            Set
                Me("L3FreeSolURL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L1FreeSolEinlesen() As Boolean
            Get
                Return CType(Me("L1FreeSolEinlesen"),Boolean)
            End Get
            Set
                Me("L1FreeSolEinlesen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L2FreeSolEinlesen() As Boolean
            Get
                Return CType(Me("L2FreeSolEinlesen"),Boolean)
            End Get
            Set
                Me("L2FreeSolEinlesen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L3FreeSolEinlesen() As Boolean
            Get
                Return CType(Me("L3FreeSolEinlesen"),Boolean)
            End Get
            Set
                Me("L3FreeSolEinlesen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L1LoggerAktiv() As Boolean
            Get
                Return CType(Me("L1LoggerAktiv"),Boolean)
            End Get
            Set
                Me("L1LoggerAktiv") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L2LoggerAktiv() As Boolean
            Get
                Return CType(Me("L2LoggerAktiv"),Boolean)
            End Get
            Set
                Me("L2LoggerAktiv") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L3LoggerAktiv() As Boolean
            Get
                Return CType(Me("L3LoggerAktiv"),Boolean)
            End Get
            Set
                Me("L3LoggerAktiv") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L1PVLogEinlesen() As Boolean
            Get
                Return CType(Me("L1PVLogEinlesen"),Boolean)
            End Get
            Set
                Me("L1PVLogEinlesen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L2PVLogEinlesen() As Boolean
            Get
                Return CType(Me("L2PVLogEinlesen"),Boolean)
            End Get
            Set
                Me("L2PVLogEinlesen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L3PVLogEinlesen() As Boolean
            Get
                Return CType(Me("L3PVLogEinlesen"),Boolean)
            End Get
            Set
                Me("L3PVLogEinlesen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L1MellaNexEinlesen() As Boolean
            Get
                Return CType(Me("L1MellaNexEinlesen"),Boolean)
            End Get
            Set
                Me("L1MellaNexEinlesen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L2MellaNexEinlesen() As Boolean
            Get
                Return CType(Me("L2MellaNexEinlesen"),Boolean)
            End Get
            Set
                Me("L2MellaNexEinlesen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property L3MellaNexEinlesen() As Boolean
            Get
                Return CType(Me("L3MellaNexEinlesen"),Boolean)
            End Get
            Set
                Me("L3MellaNexEinlesen") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property l1Anlagenleistung() As String
            Get
                Return CType(Me("l1Anlagenleistung"),String)
            End Get
            Set
                Me("l1Anlagenleistung") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property l2Anlagenleistung() As String
            Get
                Return CType(Me("l2Anlagenleistung"),String)
            End Get
            Set
                Me("l2Anlagenleistung") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("10")>  _
        Public Property l3Anlagenleistung() As String
            Get
                Return CType(Me("l3Anlagenleistung"),String)
            End Get
            Set
                Me("l3Anlagenleistung") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("950")>  _
        Public Property L1Jahressollertrag() As String
            Get
                Return CType(Me("L1Jahressollertrag"),String)
            End Get
            Set
                Me("L1Jahressollertrag") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("950")>  _
        Public Property L2Jahressollertrag() As String
            Get
                Return CType(Me("L2Jahressollertrag"),String)
            End Get
            Set
                Me("L2Jahressollertrag") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("950")>  _
        Public Property L3Jahressollertrag() As String
            Get
                Return CType(Me("L3Jahressollertrag"),String)
            End Get
            Set
                Me("L3Jahressollertrag") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("frees")>  _
        Public Property FilePrefix() As String
            Get
                Return CType(Me("FilePrefix"),String)
            End Get
            Set
                Me("FilePrefix") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CBSolar() As Boolean
            Get
                Return CType(Me("CBSolar"),Boolean)
            End Get
            Set
                Me("CBSolar") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CBBezug() As Boolean
            Get
                Return CType(Me("CBBezug"),Boolean)
            End Get
            Set
                Me("CBBezug") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CBEinspeisung() As Boolean
            Get
                Return CType(Me("CBEinspeisung"),Boolean)
            End Get
            Set
                Me("CBEinspeisung") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CBVerbrauch() As Boolean
            Get
                Return CType(Me("CBVerbrauch"),Boolean)
            End Get
            Set
                Me("CBVerbrauch") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CBSolarverbrauch() As Boolean
            Get
                Return CType(Me("CBSolarverbrauch"),Boolean)
            End Get
            Set
                Me("CBSolarverbrauch") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CBBasisverbrauch() As Boolean
            Get
                Return CType(Me("CBBasisverbrauch"),Boolean)
            End Get
            Set
                Me("CBBasisverbrauch") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://datenportal.example/Daten/")>  _
        Public Property PortalURL() As String
            Get
                Return CType(Me("PortalURL"),String)
            End Get
            Set
                Me("PortalURL") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PortalAktiv() As Boolean
            Get
                Return CType(Me("PortalAktiv"),Boolean)
            End Get
            Set
                Me("PortalAktiv") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global._2011_02_25_SelteLio_Webseite_auslesen.My.MySettings
            Get
                Return Global._2011_02_25_SelteLio_Webseite_auslesen.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
