Imports System.Data

''' <summary>
''' The typed DataSet the table adapters fill: one table per adapter, with the columns it maps.
''' </summary>
Public Class LogDBDataSet
    Inherits DataSet

    ''' <summary>
    ''' Each table is added under the name its constructor passes, so it can be looked up by name as
    ''' well as by position.
    ''' </summary>
    Public Sub New()
        Tables.AddRange({New FileDataTable, New ActionLogDataTable, New ProductEventDataTable})
    End Sub

    Public Class FileDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("File")
            ' A DataColumn created without a type holds String, so only FileID and ProductID are
            ' Guid here.
            Columns.AddRange({New DataColumn("ChromosomeA"), New DataColumn("ChromosomeB"), New DataColumn("FileID", GetType(Guid)), New DataColumn("FileName"), New DataColumn("FilePath"), New DataColumn("ProductID", GetType(Guid)), New DataColumn("MalewareName"), New DataColumn("CheckSum")})
        End Sub
    End Class

    Public Class ActionLogDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("ActionLog")
            ' Same five columns as the ActionLog entity: three Guid key parts and two Date times.
            Columns.AddRange({New DataColumn("FileID", GetType(Guid)), New DataColumn("ProductID", GetType(Guid)), New DataColumn("ActionID", GetType(Guid)), New DataColumn("LocalDateTime", GetType(Date)), New DataColumn("UTCLocalDateTime", GetType(Date))})
        End Sub
    End Class

    Public Class ProductEventDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("ProductEvent")
            ' EventDescription has no type given, so it is a String column.
            Columns.AddRange({New DataColumn("ProductID", GetType(Guid)), New DataColumn("EventID", GetType(Guid)), New DataColumn("EventUTCTime", GetType(Date)), New DataColumn("EventDescription")})
        End Sub
    End Class

End Class
