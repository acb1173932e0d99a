' Maps one logged event of a product to a LINQ to SQL row keyed jointly by ProductID and EventID.
' Construction stamps a fresh EventID and the current UTC time, so a new event needs only its
' description and product from the caller. The Product property and Product.ProductEvents mirror
' each other, and assigning a product copies its ProductID into this row's key. Each column setter
' raises PropertyChanging before and PropertyChanged after a real change, for change tracking.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq


<Table()> _
Public Class ProductEvent
Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
#Region "Private Fields"

    '''Name:_ProductID
    ''' <summary>
    ''' Indicates the ID of the product the event belongs to.
    ''' </summary>
    ''' <remarks></remarks>
    Private _ProductID As Guid
    
    '''Name:_EventID
    ''' <summary>
    ''' Indicates the EventID, Should be passed by the severe/error events. Zero should be placed when generic exceptions being thrown.
    ''' </summary>
    ''' <remarks></remarks>
    Private _EventID As Guid

    '''Name:_EventUTCTime
    ''' <summary>
    ''' Indicates the UTCTime in which Event is Generated. 
    ''' </summary>
    ''' <remarks></remarks>
    Private _EventUTCTime As Nullable(Of DateTime)

    '''Name:_EventDescription
    ''' <summary>
    ''' Indicates the Description of the event. Used to store Message Part which is in the config file. 
    ''' </summary>
    ''' <remarks></remarks>
    Private _EventDescription As String

    '''Name:_Product
    ''' <summary>
    ''' Holds reference to Parent Table by its key column
    ''' </summary>
    ''' <remarks></remarks>
    Private _Product As EntityRef(Of Product)

#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
        ' The product reference starts unset, so the first Product assignment always runs its
        ' linking code.
        Me._Product = CType(Nothing, EntityRef(Of Product))
        OnCreated()
    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' ProductID is both half of the composite key and the foreign key to Product.
    ''' </summary>
    <Column(Storage:="_ProductID", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property ProductID() As Guid
        Get
            Return Me._ProductID
        End Get
        Set(ByVal value As Guid)
            If ((Me._ProductID = value) = False) Then
                ' With a product loaded or assigned, the key may change only through the Product
                ' property; setting it directly throws.
                If Me._Product.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._ProductID = value
                Me.SendPropertyChanged("ProductID")
            End If
        End Set
    End Property


    ''' <summary>
    ''' EventID is the other key half. OnCreated fills it with a new Guid, so each new event gets
    ''' its own key without the caller supplying one.
    ''' </summary>
    <Column(Storage:="_EventID", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property EventID() As Guid
        Get
            Return Me._EventID
        End Get
        Set(ByVal value As Guid)
            If ((Me._EventID = value) = False) Then
                Me.SendPropertyChanging()
                Me._EventID = value
                Me.SendPropertyChanged("EventID")
            End If
        End Set
    End Property

    <Column(Storage:="_EventUTCTime", DbType:="DateTime")> _
    Public Property EventUTCTime() As Nullable(Of DateTime)
        Get
            Return Me._EventUTCTime
        End Get
        Set(ByVal value As Nullable(Of DateTime))
            ' Nullable Equals treats two empty values as equal and otherwise compares the dates,
            ' so setting Nothing over Nothing raises no events.
            If (Me._EventUTCTime.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._EventUTCTime = value
                Me.SendPropertyChanged("EventUTCTime")
            End If
        End Set
    End Property

    <Column(Storage:="_EventDescription", DbType:="NVarChar(500)")> _
    Public Property EventDescription() As String
        Get
            Return Me._EventDescription
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._EventDescription, value) = False) Then
                Me.SendPropertyChanging()
                Me._EventDescription = value
                Me.SendPropertyChanged("EventDescription")
            End If
        End Set
    End Property



    <Association(Name:="Product_ProductEvent", Storage:="_Product", IsForeignKey:=True, ThisKey:="ProductID", OtherKey:="ProductID")> _
    Public Property Product() As Product
        Get
            Return Me._Product.Entity
        End Get
        Set(ByVal value As Product)
            Dim previousValue As Product = Me._Product.Entity
            ' The second test forces the first assignment through even when the value is Nothing,
            ' marking the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._Product.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The entity is cleared before Remove. Remove calls
                    ' Product.detach_ProductEvents, which sets this property to Nothing, and that
                    ' nested call then finds no change to make.
                    Me._Product.Entity = Nothing
                    previousValue.ProductEvents.Remove(Me)
                End If
                Me._Product.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Add calls Product.attach_ProductEvents, which sets this property again; that
                    ' nested call stops at the equality test because the entity is already stored.
                    value.ProductEvents.Add(Me)
                    ' The key is copied from the product directly, because the ProductID setter
                    ' would throw once a reference is assigned.
                    Me._ProductID = value.ProductID
                Else
                    ' For a Guid, Nothing is Guid.Empty, so removing the product empties the key.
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
    ''' One shared args object with an empty property name serves every changing event.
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

#Region "Event Handlers"
    ''' <summary>
    ''' OnCreated subroutine is invoked when object is initialized
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OnCreated()
        Me.EventID = Guid.NewGuid
        ' The time is taken when the object is built, not when it is saved. The DateTime column
        ' stores no time zone, so readers must treat the value as UTC.
        Me.EventUTCTime = DateTime.UtcNow
    End Sub

#End Region

End Class
