Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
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
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PreventSleepMode() As Boolean
            Get
                Return CType(Me("PreventSleepMode"),Boolean)
            End Get
            Set
                Me("PreventSleepMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ExcludeFileFilter() As String
            Get
                Return CType(Me("ExcludeFileFilter"),String)
            End Get
            Set
                Me("ExcludeFileFilter") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property NumberofScans() As ULong
            Get
                Return CType(Me("NumberofScans"),ULong)
            End Get
            Set
                Me("NumberofScans") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TotalThreatsClean() As ULong
            Get
                Return CType(Me("TotalThreatsClean"),ULong)
            End Get
            Set
                Me("TotalThreatsClean") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property ActiveThreats() As ULong
            Get
                Return CType(Me("ActiveThreats"),ULong)
            End Get
            Set
                Me("ActiveThreats") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property QuarantineInfectedFile() As Boolean
            Get
                Return CType(Me("QuarantineInfectedFile"),Boolean)
            End Get
            Set
                Me("QuarantineInfectedFile") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("30")>  _
        Public Property DefinitionUpdates() As Integer
            Get
                Return CType(Me("DefinitionUpdates"),Integer)
            End Get
            Set
                Me("DefinitionUpdates") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Daily")>  _
        Public Property CompleteSystemScanPeriod() As String
            Get
                Return CType(Me("CompleteSystemScanPeriod"),String)
            End Get
            Set
                Me("CompleteSystemScanPeriod") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("6:00 PM")>  _
        Public Property CompleteSystemScanTime() As String
            Get
                Return CType(Me("CompleteSystemScanTime"),String)
            End Get
            Set
                Me("CompleteSystemScanTime") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("6.00PM")>  _
        Public Property CompleteSystemScanStartingFrom() As Date
            Get
                Return CType(Me("CompleteSystemScanStartingFrom"),Date)
            End Get
            Set
                Me("CompleteSystemScanStartingFrom") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ReAttemptDefDownloadOnFailure() As Boolean
            Get
                Return CType(Me("ReAttemptDefDownloadOnFailure"),Boolean)
            End Get
            Set
                Me("ReAttemptDefDownloadOnFailure") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property DownloadAttempts() As Long
            Get
                Return CType(Me("DownloadAttempts"),Long)
            End Get
            Set
                Me("DownloadAttempts") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property ScanJuice() As Integer
            Get
                Return CType(Me("ScanJuice"),Integer)
            End Get
            Set
                Me("ScanJuice") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property DriveScanJuice() As Integer
            Get
                Return CType(Me("DriveScanJuice"),Integer)
            End Get
            Set
                Me("DriveScanJuice") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property VerifyDefinitionsOnDownload() As Boolean
            Get
                Return CType(Me("VerifyDefinitionsOnDownload"),Boolean)
            End Get
            Set
                Me("VerifyDefinitionsOnDownload") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property TalkToMe() As Boolean
            Get
                Return CType(Me("TalkToMe"),Boolean)
            End Get
            Set
                Me("TalkToMe") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property OnlyScanUnsignedFiles() As Boolean
            Get
                Return CType(Me("OnlyScanUnsignedFiles"),Boolean)
            End Get
            Set
                Me("OnlyScanUnsignedFiles") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrioritiseOnAccess() As Boolean
            Get
                Return CType(Me("PrioritiseOnAccess"),Boolean)
            End Get
            Set
                Me("PrioritiseOnAccess") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property EnableDirectInjection() As Boolean
            Get
                Return CType(Me("EnableDirectInjection"),Boolean)
            End Get
            Set
                Me("EnableDirectInjection") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property EnableFastScan() As Boolean
            Get
                Return CType(Me("EnableFastScan"),Boolean)
            End Get
            Set
                Me("EnableFastScan") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property EnableProcessMonitoring() As Boolean
            Get
                Return CType(Me("EnableProcessMonitoring"),Boolean)
            End Get
            Set
                Me("EnableProcessMonitoring") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property FilterFilesOnScan() As Boolean
            Get
                Return CType(Me("FilterFilesOnScan"),Boolean)
            End Get
            Set
                Me("FilterFilesOnScan") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property InternalSerialID() As String
            Get
                Return CType(Me("InternalSerialID"),String)
            End Get
            Set
                Me("InternalSerialID") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property OnDemandScanMode() As Global.BELRITECPCMed.OnDemandScanModeType
            Get
                Return CType(Me("OnDemandScanMode"),Global.BELRITECPCMed.OnDemandScanModeType)
            End Get
            Set
                Me("OnDemandScanMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AutoScanUSBDevices() As Boolean
            Get
                Return CType(Me("AutoScanUSBDevices"),Boolean)
            End Get
            Set
                Me("AutoScanUSBDevices") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RegCode() As String
            Get
                Return CType(Me("RegCode"),String)
            End Get
            Set
                Me("RegCode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RegName() As String
            Get
                Return CType(Me("RegName"),String)
            End Get
            Set
                Me("RegName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property OrderID() As String
            Get
                Return CType(Me("OrderID"),String)
            End Get
            Set
                Me("OrderID") = value
            End Set
        End Property
    End Class
End Namespace
