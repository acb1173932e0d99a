Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

''' <summary>
''' The parent row for files, action logs and events. Its ProductID is the foreign key those rows
''' share, and for files and action logs it is also part of their keys.
''' </summary>
<Table()> _
Public Class Product
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged


#Region "Private Fields"

    '''Name:_ProductID
    ''' <summary>
    ''' The ProductID column represents the ID of the product files are associated with.
    ''' </summary>
    ''' <remarks></remarks>
    Private _ProductID As Guid

    '''Name:_OSVersion
    ''' <summary>
    ''' OSVersion column represents the version of the operating system the product runs under
    ''' </summary>
    ''' <remarks></remarks>
    Private _OSVersion As String


    '''Name:_RuntimeVersion
    ''' <summary>
    ''' RuntimeVersion column represents the version of the runtime the product runs under
    ''' </summary>
    ''' <remarks></remarks>
    Private _RuntimeVersion As String


    '''Name:_ActionLogs
    ''' <summary>
    '''Zero or many actionlogs associated with this product
    ''' </summary>

    ''' <remarks></remarks>
    Private _ActionLogs As EntitySet(Of ActionLog)



    '''Name:_Files
    ''' <summary>
    '''Zero or many files associated with this product
    ''' </summary>

    ''' <remarks></remarks>
    Private _Files As EntitySet(Of File)


    '''Name:_ProductEvents
    ''' <summary>
    '''One to many relation to Product.
    ''' </summary>
    ''' <remarks></remarks>
    Private _ProductEvents As EntitySet(Of ProductEvent)


#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
        ' Each set's attach and detach callbacks set the child's Product back to this instance or
        ' to Nothing, so adding to a set also updates the child's reference.
        Me._ActionLogs = New EntitySet(Of ActionLog)(AddressOf Me.attach_ActionLogs, AddressOf Me.detach_ActionLogs)
        Me._Files = New EntitySet(Of File)(AddressOf Me.attach_Files, AddressOf Me.detach_Files)
        Me._ProductEvents = New EntitySet(Of ProductEvent)(AddressOf Me.attach_ProductEvents, AddressOf Me.detach_ProductEvents)
        OnCreated()
    End Sub

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' OnCreated does not set this, so it stays Guid.Empty until assigned. Unlike the child
    ''' classes, no loaded reference blocks changing it.
    ''' </summary>
    <Column(Storage:="_ProductID", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property ProductID() As Guid
        Get
            Return Me._ProductID
        End Get
        Set(ByVal value As Guid)
            If ((Me._ProductID = value) = False) Then
                Me.SendPropertyChanging()
                Me._ProductID = value
                Me.SendPropertyChanged("ProductID")
            End If
        End Set
    End Property

    <Column(Storage:="_OSVersion", DbType:="NVarChar(500)")> _
    Public Property OSVersion() As String
        Get
            Return Me._OSVersion
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._OSVersion, value) = False) Then
                Me.SendPropertyChanging()
                Me._OSVersion = value
                Me.SendPropertyChanged("OSVersion")
            End If
        End Set
    End Property

    <Column(Storage:="_RuntimeVersion", DbType:="NVarChar(100)")> _
     Public Property RuntimeVersion() As String
         Get
             Return Me._RuntimeVersion
         End Get
         Set(ByVal value As String)
             If (String.Equals(Me._RuntimeVersion, value) = False) Then
                 Me.SendPropertyChanging()
                 Me._RuntimeVersion = value
                 Me.SendPropertyChanged("RuntimeVersion")
             End If
         End Set
     End Property


     ''' <summary>
     ''' Action logs are matched on ProductID alone here, while File matches them on FileID and
     ''' ProductID.
     ''' </summary>
     <Association(Name:="Product_ActionLog", Storage:="_ActionLogs", ThisKey:="ProductID", OtherKey:="ProductID")> _
     Public Property ActionLogs() As EntitySet(Of ActionLog)
         Get
             Return Me._ActionLogs
         End Get
         Set(ByVal value As EntitySet(Of ActionLog))
             Me._ActionLogs.Assign(value)
         End Set
     End Property


    ''' <summary>
    ''' Each file's ProductID is set from this key when the file is attached through Product or this
    ''' set.
    ''' </summary>
    <Association(Name:="Product_File", Storage:="_Files", ThisKey:="ProductID", OtherKey:="ProductID")> _
    Public Property Files() As EntitySet(Of File)
        Get
            Return Me._Files
        End Get
        Set(ByVal value As EntitySet(Of File))
            Me._Files.Assign(value)
        End Set
    End Property

    <Association(Name:="Product_ProductEvent", Storage:="_ProductEvents", ThisKey:="ProductID", OtherKey:="ProductID")> _
    Public Property ProductEvents() As EntitySet(Of ProductEvent)
        Get
            Return Me._ProductEvents
        End Get
        Set(ByVal value As EntitySet(Of ProductEvent))
            Me._ProductEvents.Assign(value)
        End Set
    End Property
#End Region

#Region "INotifyPropertyChanged Interface"


    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging


    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' One shared instance with an empty name, so change-tracking notifications allocate nothing.
    ''' No property name is reported before a change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Attaches an ActionLog to this product
    ''' </summary>
    ''' <param name="entity"></param>
    ''' <remarks></remarks>
    Private Sub attach_ActionLogs(ByVal entity As ActionLog)
        ' The child's Product setter adds it to this set again, but the set already holds it, and
        ' the setter finds the same product and stops.
        Me.SendPropertyChanging()
        entity.Product = Me
    End Sub
    ''' <summary>
    ''' Detaches an ActionLog from this product
    ''' </summary>
    ''' <param name="entity"></param>
    ''' <remarks></remarks>
    Private Sub detach_ActionLogs(ByVal entity As ActionLog)
        Me.SendPropertyChanging()
        entity.Product = Nothing
    End Sub

    ''' <summary>
    ''' Attaches a File to this product
    ''' </summary>
    ''' <param name="entity"></param>
    ''' <remarks></remarks>
    Private Sub attach_Files(ByVal entity As File)
        ' Raises PropertyChanging here, then lets File.Product set the file's ProductID from this
        ' product.
        Me.SendPropertyChanging()
        entity.Product = Me
    End Sub
    ''' <summary>
    ''' Detaches a File from this product
    ''' </summary>
    ''' <param name="entity"></param>
    ''' <remarks></remarks>
    Private Sub detach_Files(ByVal entity As File)
        Me.SendPropertyChanging()
        entity.Product = Nothing
    End Sub

    ''' <summary>
    ''' The same pattern as files: the event's Product setter also copies this ProductID into the
    ''' event's key.
    ''' </summary>
    Private Sub attach_ProductEvents(ByVal entity As ProductEvent)
        Me.SendPropertyChanging()
        entity.Product = Me
    End Sub


    Private Sub detach_ProductEvents(ByVal entity As ProductEvent)
        Me.SendPropertyChanging()
        entity.Product = Nothing
    End Sub



#End Region


#Region "Event Handlers"


    ''' <summary>
    ''' OnCreated subroutine is invoked when object is initialized
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OnCreated()
        ' Records the environment of the process that creates the instance. Rows loaded from the
        ' database get these values overwritten by the stored columns.
        Dim tmpVersion As System.OperatingSystem
        tmpVersion = System.Environment.OSVersion
        Me.OSVersion = tmpVersion.VersionString
        ' Environment.Version is the version of the common language runtime running this process,
        ' written as dotted numbers.
        Me.RuntimeVersion = System.Environment.Version.ToString
    End Sub


#End Region


End Class
