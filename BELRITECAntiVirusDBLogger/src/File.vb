' Maps a file record to a LINQ to SQL row keyed jointly by FileID and ProductID, and keeps its
' three hash columns in step with the file on disk. Setting FilePath reads the file at FilePath
' plus FileName and stores its SHA-1, SHA-512 and MD5 digests as lowercase hex. FileName therefore
' has to be set before FilePath for the hashes to be filled. The Product property and
' Product.Files mirror each other: each side updates the other, and the product's ProductID is
' copied into this row's key. Every column setter raises PropertyChanging before and
' PropertyChanged after a real change, which change tracking relies on.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Text
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic.FileIO
Imports System.IO

''' <summary>
''' With no name given, the Table attribute maps the class to a table named after it; each row links
''' to one Product and to many ActionLog rows.
''' </summary>
<Table()> _
Public Class File
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged



#Region "Private Fields"

    '''Name: _ChromosomeA
    ''' <summary>
    ''' SHA-1 Hash Value
    ''' </summary>
    ''' <remarks></remarks>

    Private _ChromosomeA As String

    '''Name: _ChromosomeB
    ''' <summary>
    ''' SHA-512 Hash Value
    ''' </summary>
    ''' <remarks></remarks>
    Private _ChromosomeB As String

    '''Name:_FileID
    ''' <summary>
    ''' The ID of the File
    ''' </summary>
    ''' <remarks></remarks>
    Private _FileID As Guid

    '''Name:_FileName
    ''' <summary>
    ''' The name of the File
    ''' </summary>
    ''' <remarks></remarks>
    Private _FileName As String

    '''Name:_FilePath
    ''' <summary>
    ''' The location of the file. E.g C:\
    ''' </summary>
    ''' <remarks></remarks>
    Private _FilePath As String

    '''Name:_ProductID
    ''' <summary>
    ''' The ProductID column represents the ID of the product files are associated with.
    ''' </summary>
    ''' <remarks></remarks>
    Private _ProductID As Guid

    '''Name:_MalewareName
    ''' <summary>
    ''' Name of the malware found in the file.
    ''' </summary>
    Private _MalewareName As String


    '''Name:_CheckSum
    ''' <summary>
    ''' MD5 Hash of the value
    ''' </summary>
    ''' <remarks></remarks>
    Private _CheckSum As String

    '''Name:_ActionLogs
    ''' <summary>
    '''Zero or many actionlogs associated with this file
    ''' </summary>

    ''' <remarks></remarks>
    Private _ActionLogs As EntitySet(Of ActionLog)

    '''Name:_Products
    ''' <summary>
    '''Single product associated with this file.
    ''' </summary>
    ''' <remarks></remarks>
    Private _Product As EntityRef(Of Product)


#End Region

#Region "Constructor"

    Public Sub New()
        MyBase.New()
        ' The set is built with attach and detach callbacks, so adding or removing an ActionLog
        ' also sets or clears that log's File.
        Me._ActionLogs = New EntitySet(Of ActionLog)(AddressOf Me.attach_ActionLogs, AddressOf Me.detach_ActionLogs)
        ' The product reference starts unset, so the first Product assignment always runs its
        ' linking code.
        Me._Product = CType(Nothing, EntityRef(Of Product))
        ' Gives every new instance its own FileID before any other property is set.
        OnCreated()
    End Sub

#End Region

#Region "Public Properties"

    ''' <summary>
    ''' Holds the SHA-1 digest as 40 hex characters, two for each of its 20 bytes, which fits
    ''' NVarChar(40).
    ''' </summary>
    <Column(Storage:="_ChromosomeA", DbType:="NVarChar(40)")> _
    Public Property ChromosomeA() As String
        Get
            Return Me._ChromosomeA
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and accepts Nothing on either side, so assigning an equal
            ' value raises no events and changes nothing.
            If (String.Equals(Me._ChromosomeA, value) = False) Then
                Me.SendPropertyChanging()
                Me._ChromosomeA = value
                Me.SendPropertyChanged("ChromosomeA")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the SHA-512 digest as 128 hex characters, two for each of its 64 bytes.
    ''' </summary>
    <Column(Storage:="_ChromosomeB", DbType:="NVarChar(128)")> _
    Public Property ChromosomeB() As String
        Get
            Return Me._ChromosomeB
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._ChromosomeB, value) = False) Then
                Me.SendPropertyChanging()
                Me._ChromosomeB = value
                Me.SendPropertyChanged("ChromosomeB")
            End If
        End Set
    End Property


    ''' <summary>
    ''' FileID is one half of a composite primary key with ProductID.
    ''' </summary>
    <Column(Storage:="_FileID", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property FileID() As Guid
        Get
            Return Me._FileID
        End Get
        Set(ByVal value As Guid)
            If ((Me._FileID = value) = False) Then
                Me.SendPropertyChanging()
                Me._FileID = value
                Me.SendPropertyChanged("FileID")
            End If
        End Set
    End Property

    <Column(Storage:="_FileName", DbType:="NVarChar(4000)")> _
    Public Property FileName() As String
        Get
            Return Me._FileName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FileName, value) = False) Then
                Me.SendPropertyChanging()
                Me._FileName = value
                Me.SendPropertyChanged("FileName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The full path is FilePath, the platform separator, then FileName; for example, C:\data and
    ''' a.exe give C:\data\a.exe on Windows.
    ''' </summary>
    <Column(Storage:="_FilePath", DbType:="NVarChar(4000)")> _
    Public Property FilePath() As String
        Get
            Return Me._FilePath
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._FilePath, value) = False) Then
                Me.SendPropertyChanging()
                Me._FilePath = value
                Me.SendPropertyChanged("FilePath")
                ' Hashing runs after the change event, so the new path stays stored even if
                ' hashing throws. Assigning the same path again skips this call and does not
                ' re-hash.
                OnFilePathChanged()
            End If
        End Set
    End Property

    ''' <summary>
    ''' ProductID is the other half of the key and also the foreign key to Product.
    ''' </summary>
    <Column(Storage:="_ProductID", DbType:="UniqueIdentifier NOT NULL", IsPrimaryKey:=True)> _
    Public Property ProductID() As Guid
        Get
            Return Me._ProductID
        End Get
        Set(ByVal value As Guid)
            If ((Me._ProductID = value) = False) Then
                ' Once a Product is loaded or assigned, the key may change only through the
                ' Product property, which keeps both in step; a direct set throws here.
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
    ''' The column is declared non-nullable, so the row needs a name here before it can be stored.
    ''' </summary>
    <Column(Storage:="_MalewareName", DbType:="NVarChar(500) NOT NULL", CanBeNull:=False)> _
    Public Property MalewareName() As String
        Get
            Return Me._MalewareName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._MalewareName, value) = False) Then
                Me.SendPropertyChanging()
                Me._MalewareName = value
                Me.SendPropertyChanged("MalewareName")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Holds the MD5 digest as 32 hex characters, two for each of its 16 bytes.
    ''' </summary>
    <Column(Storage:="_CheckSum", DbType:="NVarChar(32)")> _
    Public Property CheckSum() As String
        Get
            Return Me._CheckSum
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._CheckSum, value) = False) Then
                Me.SendPropertyChanging()
                Me._CheckSum = value
                Me.SendPropertyChanged("CheckSum")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ActionLog rows are matched on both FileID and ProductID. The setter copies the given items
    ''' into the existing set through Assign, so the same set object and its callbacks stay in use.
    ''' </summary>
    <Association(Name:="File_ActionLog", Storage:="_ActionLogs", ThisKey:="FileID,ProductID", OtherKey:="FileID,ProductID")> _
    Public Property ActionLogs() As EntitySet(Of ActionLog)
        Get
            Return Me._ActionLogs
        End Get
        Set(ByVal value As EntitySet(Of ActionLog))
            Me._ActionLogs.Assign(value)
        End Set
    End Property

    <Association(Name:="Product_File", Storage:="_Product", IsForeignKey:=True, ThisKey:="ProductID", OtherKey:="ProductID")> _
    Public Property Product() As Product
        Get
            Return Me._Product.Entity
        End Get
        Set(ByVal value As Product)
            Dim previousValue As Product = Me._Product.Entity
            ' The second test lets the first assignment run even when the value is Nothing or
            ' equal to the current one, so an unset reference becomes marked as assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._Product.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The entity is cleared before Remove. Remove calls Product.detach_Files,
                    ' which sets this property to Nothing, and that nested call then finds no
                    ' change to make.
                    Me._Product.Entity = Nothing
                    previousValue.Files.Remove(Me)
                End If
                Me._Product.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Add calls Product.attach_Files, which sets this property to the same product
                    ' again; that nested call stops at the equality test because the entity is
                    ' already stored.
                    value.Files.Add(Me)
                    ' The key is copied from the new product here; the ProductID setter would
                    ' throw now that a reference is assigned.
                    Me._ProductID = value.ProductID
                Else
                    ' For a Guid, Nothing is Guid.Empty, so clearing the product empties the key.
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
    ''' One shared args object with an empty property name serves every changing event, so listeners
    ''' learn only that this object is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing field VB creates for the event; it is Nothing while
        ' no handler is attached.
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
    ''' Attaches an ActionLog to this file
    ''' </summary>
    ''' <param name="entity"></param>
    ''' <remarks></remarks>
    Private Sub attach_ActionLogs(ByVal entity As ActionLog)
        ' Runs when an ActionLog joins ActionLogs; it raises this file's changing event and points
        ' the log back at this file.
        Me.SendPropertyChanging()
        entity.File = Me
    End Sub

    Private Sub detach_ActionLogs(ByVal entity As ActionLog)
        Me.SendPropertyChanging()
        ' Runs when a log leaves the set and clears its back reference.
        entity.File = Nothing
    End Sub

#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' OnCreated subroutine is invoked when object is initialized
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OnCreated()


        ' The key is set through the setter during construction, when no handler can be attached
        ' yet, so no listener sees this change.
        Me.FileID = Guid.NewGuid

    End Sub
    ''' <summary>
    ''' OnFilePathChanged subroutine is invoked whenever FilePath property is modified
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub OnFilePathChanged()
        If Not IsDBNull(Me.FileName) Then
            ' If no file exists at the combined path, the three hashes keep their earlier values.
            If FileIO.FileSystem.FileExists(Me.FilePath & Path.DirectorySeparatorChar & Me.FileName) Then
                Try
                    ' The file is read in full once for each digest, three reads in all. Each
                    ' failure is rethrown wrapped with a message naming the column, and any hash
                    ' set by an earlier step stays in place.
                    Me.ChromosomeA = GetSHA1Hash(FileIO.FileSystem.ReadAllBytes(Me.FilePath & Path.DirectorySeparatorChar & Me.FileName))
                Catch ex As Exception
                    Throw New Exception("Could not generate ChromosomeA for file given in fields FileName and FilePath", ex)
                End Try
                Try
                    Me.ChromosomeB = GetSHA512Hash(FileIO.FileSystem.ReadAllBytes(Me.FilePath & Path.DirectorySeparatorChar & Me.FileName))
                Catch ex As Exception
                    Throw New Exception("Could not generate ChromosomeB for file given in fields FileName and FilePath", ex)
                End Try
                Try
                    Me.CheckSum = GetMD5Hash(FileIO.FileSystem.ReadAllBytes(Me.FilePath & Path.DirectorySeparatorChar & Me.FileName))
                Catch ex As Exception
                    Throw New Exception("Could not generate CheckSum for file given in fields FileName and FilePath", ex)
                End Try
            End If
        End If
    End Sub
#End Region

#Region "ChromosomeB,ChromosomeA Utility Method"

    ''' <summary>
    ''' Each digest byte becomes two lowercase hex digits, for example 10 as 0a and 255 as ff. An
    ''' empty input still gives a full 32-character digest.
    ''' </summary>
    Protected Friend Function GetMD5Hash(ByVal bs() As Byte) As String
        Dim textHex As StringBuilder
        Dim md5Hasher As New MD5CryptoServiceProvider
        bs = md5Hasher.ComputeHash(bs)
        md5Hasher = Nothing

        textHex = New StringBuilder()
        For Each b As Byte In bs
            textHex.Append(b.ToString("x2").ToLower)
        Next

        GetMD5Hash = textHex.ToString

    End Function

    ''' <summary>
    ''' Same hex encoding as GetMD5Hash over the 64-byte SHA-512 digest, giving 128 characters.
    ''' </summary>
    Protected Friend Function GetSHA512Hash(ByVal bs() As Byte) As String
        Dim textHex As StringBuilder
        Dim sha512Hasher As New SHA512Managed
        bs = sha512Hasher.ComputeHash(bs)
        textHex = New StringBuilder()
        For Each b As Byte In bs
            textHex.Append(b.ToString("x2").ToLower)
        Next

        GetSHA512Hash = textHex.ToString
    End Function

    ''' <summary>
    ''' Same hex encoding over the 20-byte SHA-1 digest, giving 40 characters.
    ''' </summary>
    Protected Friend Function GetSHA1Hash(ByVal bs() As Byte) As String
        Dim textHex As StringBuilder
        Dim sha1Hasher As New SHA1CryptoServiceProvider
        bs = sha1Hasher.ComputeHash(bs)
        sha1Hasher = Nothing

        textHex = New StringBuilder()
        For Each b As Byte In bs
            textHex.Append(b.ToString("x2").ToLower)
        Next

        GetSHA1Hash = textHex.ToString
    End Function

#End Region


End Class
