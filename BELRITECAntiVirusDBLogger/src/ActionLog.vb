Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' One action taken on a file, keyed by FileID, ProductID and ActionID, and tied to its file and
''' its product through those keys.
''' </summary>
<Table()> _
Public Class ActionLog
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

#Region "Private Fields"

    Private _FileID As Guid

    Private _ProductID As Guid

    Private _ActionID As Guid

    Private _LocalDateTime As DateTime

    Private _UTCLocalDateTime As DateTime

    Private _File As EntityRef(Of File)

    Private _Product As EntityRef(Of Product)

#End Region

#Region "Constructor"

    ''' <summary>
    ''' EntityRef is a structure, so both references start empty with no loaded or assigned value,
    ''' and the key setters accept changes until File or Product is set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._File = CType(Nothing, EntityRef(Of File))
        Me._Product = CType(Nothing, EntityRef(Of Product))
        ' Runs after the references are initialised, so the defaults OnCreated writes go through
        ' the property setters.
        OnCreated()
    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Part of the key and of the foreign key to File. Once File is assigned, change it through
    ''' File.
    ''' </summary>
    <Column(Storage:="_FileID", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property FileID() As Guid
        Get
            Return Me._FileID
        End Get
        Set(ByVal value As Guid)
            ' Only a real change does anything: setting the same Guid raises no events and does
            ' not throw, even with File assigned.
            If ((Me._FileID = value) = False) Then
                If Me._File.HasLoadedOrAssignedValue Then
                    ' Changing the key alone would leave File pointing at a row whose key no
                    ' longer matches.
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._FileID = value
                Me.SendPropertyChanged("FileID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Part of the key and of both foreign keys. Once File or Product is assigned, change it
    ''' through them.
    ''' </summary>
    <Column(Storage:="_ProductID", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property ProductID() As Guid
        Get
            Return Me._ProductID
        End Get
        Set(ByVal value As Guid)
            If ((Me._ProductID = value) = False) Then
                ' ProductID is part of both associations' keys, so either reference being set
                ' blocks a direct change.
                If (Me._File.HasLoadedOrAssignedValue OrElse Me._Product.HasLoadedOrAssignedValue) Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._ProductID = value
                Me.SendPropertyChanged("ProductID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ActionID belongs to no association, so no reference check applies; OnCreated gives each log
    ''' a new Guid.
    ''' </summary>
    <Column(Storage:="_ActionID", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property ActionID() As Guid
        Get
            Return Me._ActionID
        End Get
        Set(ByVal value As Guid)
            If ((Me._ActionID = value) = False) Then
                Me.SendPropertyChanging()
                Me._ActionID = value
                Me.SendPropertyChanged("ActionID")
            End If
        End Set
    End Property

    <Column(Storage:="_LocalDateTime", DbType:="DateTime NOT NULL")> _
    Public Property LocalDateTime() As DateTime
        Get
            Return Me._LocalDateTime
        End Get
        Set(ByVal value As DateTime)
            If ((Me._LocalDateTime = value) = False) Then
                Me.SendPropertyChanging()
                Me._LocalDateTime = value
                Me.SendPropertyChanged("LocalDateTime")
            End If
        End Set
    End Property

    <Column(Storage:="_UTCLocalDateTime", DbType:="DateTime NOT NULL")> _
    Public Property UTCLocalDateTime() As DateTime
        Get
            Return Me._UTCLocalDateTime
        End Get
        Set(ByVal value As DateTime)
            If ((Me._UTCLocalDateTime = value) = False) Then
                Me.SendPropertyChanging()
                Me._UTCLocalDateTime = value
                Me.SendPropertyChanged("UTCLocalDateTime")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The composite key FileID,ProductID must match the File row's own FileID,ProductID pair.
    ''' </summary>
    <Association(Name:="File_ActionLog", Storage:="_File", IsForeignKey:=True, ThisKey:="FileID,ProductID", OtherKey:="FileID,ProductID")> _
    Public Property File() As File
        Get
            Return Me._File.Entity
        End Get
        Set(ByVal value As File)
            ' The change runs when the value differs or the reference was never loaded or
            ' assigned; for example, assigning Nothing to a new log still runs and sets both keys
            ' to Guid.Empty, while assigning an already loaded File again does nothing.
            Dim previousValue As File = Me._File.Entity
            ' As in File.Product: the reference is set or cleared before the file's set changes,
            ' so the set's callback finds nothing to change.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._File.HasLoadedOrAssignedValue = False)) Then
                ' Raised before any field changes, so listeners can record the state before the
                ' change.
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._File.Entity = Nothing
                    previousValue.ActionLogs.Remove(Me)
                End If
                Me._File.Entity = value
                If (Not (value) Is Nothing) Then
                    value.ActionLogs.Add(Me)
                    ' Copies both key columns of the file.
                    Me._FileID = value.FileID
                    Me._ProductID = value.ProductID
                Else
                    ' Nothing for a Guid is Guid.Empty, so clearing File empties both key parts.
                    Me._FileID = Nothing
                    Me._ProductID = Nothing
                End If
                Me.SendPropertyChanged("File")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ProductID alone links to Product, but it is the same field the File association reads as
    ''' half of its key.
    ''' </summary>
    <Association(Name:="Product_ActionLog", Storage:="_Product", IsForeignKey:=True, ThisKey:="ProductID", OtherKey:="ProductID")> _
    Public Property Product() As Product
        Get
            Return Me._Product.Entity
        End Get
        Set(ByVal value As Product)
            Dim previousValue As Product = Me._Product.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._Product.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Same order as in File: cleared before Remove so the product's collection
                    ' callback finds nothing to change.
                    Me._Product.Entity = Nothing
                    previousValue.ActionLogs.Remove(Me)
                End If
                Me._Product.Entity = value
                If (Not (value) Is Nothing) Then
                    value.ActionLogs.Add(Me)
                    ' Only ProductID is copied; FileID keeps its value.
                    Me._ProductID = value.ProductID
                Else
                    Me._ProductID = Nothing
                End If
                Me.SendPropertyChanged("Product")
            End If
        End Set
    End Property

#End Region

#Region "INotifyPropertyChanged Interface"

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance with an empty name serves every changing event, since it carries no
    ''' per-property data.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the event's hidden delegate field; it is Nothing with no
        ' handler, so nothing is raised then.
        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Me.PropertyChangedEvent IsNot Nothing Then
            ' Changed events get new args each time because each carries its property's name.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Each new log gets its own id and the time it was created, local and in UTC.
    ''' </summary>
    Private Sub OnCreated()
        ' Setting through the properties raises change events; inside the constructor no handler
        ' can be attached yet, though an override of SendPropertyChanging would run here.
        Me.ActionID = Guid.NewGuid
        Me.LocalDateTime = DateTime.Now
        ' Now and UtcNow are read by separate calls, so the two times can differ by the moment
        ' between them as well as the zone offset.
        Me.UTCLocalDateTime = DateTime.UtcNow
    End Sub

#End Region

End Class
