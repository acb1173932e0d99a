' Declares a pooled COM+ serviced component exposing both scanner interfaces, with synchronized,
' just-in-time activated instances.
Imports System.EnterpriseServices
Imports BELRITECPCMed

<ComClass(), Synchronization(SynchronizationOption.Required),
 ObjectPooling(MinPoolSize:=3, MaxPoolSize:=10),
 JustInTimeActivation(), EventTrackingEnabled(), MustRunInClientContext(False),
 ComponentAccessControl()>
Partial Public Class AVServer
    Inherits ServicedComponent
    Implements IAntiVirusScanner, IAntiVirusServerScanner
    ''' <summary>
    ''' Shared, so all pooled instances (three to ten) use one ServerScanner; WithEvents lets
    ''' Handles clauses receive its events.
    ''' </summary>
    Private Shared WithEvents Scanner As ServerScanner
End Class
