Imports System.Data.Linq
Imports BELRITEC.AntiVirus.DBLogger
Imports BELRITEC.AntiVirus.DBLogger.LogDBDataSetTableAdapters
Imports Xunit

Public Class DBLoggerTests
    ' Points the log database at a new file in an empty folder.
    Private Shared Sub FreshDatabase()
        ' A GUID-named folder is new on every call, so each test starts with no rows.
        Dim folder = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid.ToString())
        IO.Directory.CreateDirectory(folder)
        AppDomain.CurrentDomain.SetData("DataDirectory", folder)
    End Sub

    <Fact>
    Public Sub FilePathFillsTheHashesAndAMissingFileKeepsThem()
        Dim name = Guid.NewGuid.ToString()
        IO.File.WriteAllText(IO.Path.Combine(IO.Path.GetTempPath(), name), "abc")
        ' FilePath is given without a trailing separator; the test expects the hash properties to
        ' be computed from the file at FilePath joined with FileName.
        Dim f As New File With {.FileName = name, .FilePath = IO.Path.GetTempPath().TrimEnd(IO.Path.DirectorySeparatorChar)}
        ' These are the SHA-1, SHA-512 and MD5 digests of the bytes "abc", expected in
        ' ChromosomeA, ChromosomeB and CheckSum in that order.
        Dim hashes = {"a9993e364706816aba3e25717850c26c9cd0d89d", "ddaf35a193617abacc417349ae20413112e6fa4e89a97ea20a9eeee64b55d39a2192992a274fc1a836ba3c23a3feebbd454d4423643ce80e2a9ac94fa54ca49f", "900150983cd24fb0d6963f7d28e17f72"}
        Assert.Equal(hashes, {f.ChromosomeA, f.ChromosomeB, f.CheckSum})
        ' Pointing at a folder that does not exist must not clear or change hashes already filled.
        f.FilePath = "/missing"
        Assert.Equal(hashes, {f.ChromosomeA, f.ChromosomeB, f.CheckSum})
    End Sub

    <Fact>
    Public Sub ProductIDOfAnAssignedProductCannotChange()
        ' Once an entity has an assigned Product, setting its ProductID foreign key directly
        ' throws ForeignKeyReferenceAlreadyHasValueException, as LINQ to SQL entities do; all
        ' three entity types are checked.
        Dim f As New File With {.Product = New Product}
        Dim e As New ProductEvent With {.Product = New Product}
        Dim a As New ActionLog With {.Product = New Product}
        Assert.Throws(Of ForeignKeyReferenceAlreadyHasValueException)(Sub() f.ProductID = Guid.NewGuid)
        Assert.Throws(Of ForeignKeyReferenceAlreadyHasValueException)(Sub() e.ProductID = Guid.NewGuid)
        Assert.Throws(Of ForeignKeyReferenceAlreadyHasValueException)(Sub() a.ProductID = Guid.NewGuid)
    End Sub

    <Fact>
    Public Sub AttachingCopiesTheKeys()
        Dim p As New Product With {.ProductID = Guid.NewGuid}
        Dim f As New File, a As New ActionLog
        ' Adding to a parent's collection sets the child's parent reference and copies keys: f
        ' gets p's ProductID, and a gets f's FileID and, through the file, p's ProductID.
        p.Files.Add(f)
        f.ActionLogs.Add(a)
        Assert.Same(p, f.Product)
        Assert.Equal({p.ProductID, f.FileID, p.ProductID}, {f.ProductID, a.FileID, a.ProductID})
    End Sub

    <Fact>
    Public Sub FileRowsRoundTrip()
        FreshDatabase()
        Dim adapter As New FileTableAdapter, id = Guid.NewGuid, product = Guid.NewGuid
        ' Insert returns the affected row count, 1. The arguments are positional, and the next
        ' assertion shows the two GUIDs land in FileID and ProductID.
        Assert.Equal(1, adapter.Insert("a", "b", id, "x.exe", "/tmp", product, "Eicar", "c"))
        Dim table = adapter.GetData()
        Assert.Equal({id, product}, {table.Rows(0)("FileID"), table.Rows(0)("ProductID")})
        ' The column is spelled MalewareName as the table defines it; Update on the changed table
        ' writes back one row.
        table.Rows(0)("MalewareName") = "Eicar.B"
        Assert.Equal(1, adapter.Update(table))
        Assert.Equal("Eicar.B", adapter.GetData().Rows(0)("MalewareName"))
        ' Delete is keyed by FileID and ProductID together, and removes the only row.
        Assert.Equal(1, adapter.Delete(id, product))
        Assert.Equal(0, adapter.GetData().Rows.Count)
    End Sub

    <Fact>
    Public Sub FileWithoutMalwareNameIsRefused()
        FreshDatabase()
        ' With every column argument Nothing, the test expects Insert to throw
        ' ArgumentNullException.
        Assert.Throws(Of ArgumentNullException)(Function() New FileTableAdapter().Insert(Nothing, Nothing, Guid.NewGuid, Nothing, Nothing, Guid.NewGuid, Nothing, Nothing))
    End Sub

    <Fact>
    Public Sub ActionLogRowsRoundTrip()
        FreshDatabase()
        ' A new ActionLog is inserted with its default keys and dates, so this round trip depends
        ' only on the entity's defaults.
        Dim adapter As New ActionLogTableAdapter, a As New ActionLog
        Assert.Equal(1, adapter.Insert(a.FileID, a.ProductID, a.ActionID, a.LocalDateTime, a.UTCLocalDateTime))
        Assert.Equal(a.LocalDateTime, adapter.GetData().Rows(0)("LocalDateTime"))
        ' Update takes the two new dates first, then the three key columns that find the row.
        Assert.Equal(1, adapter.Update(#1/2/2003#, #1/2/2003#, a.FileID, a.ProductID, a.ActionID))
        Assert.Equal(#1/2/2003#, adapter.GetData().Rows(0)("UTCLocalDateTime"))
        Assert.Equal(1, adapter.Delete(a.FileID, a.ProductID, a.ActionID))
        Assert.Equal(0, adapter.GetData().Rows.Count)
    End Sub

    <Fact>
    Public Sub ProductEventRowsRoundTrip()
        FreshDatabase()
        Dim adapter As New ProductEventTableAdapter, e As New ProductEvent With {.ProductID = Guid.NewGuid, .EventDescription = "Scan started"}
        Assert.Equal(1, adapter.Insert(e.ProductID, e.EventID, e.EventUTCTime, e.EventDescription))
        Assert.Equal("Scan started", adapter.GetData().Rows(0)("EventDescription"))
        ' Update takes Nothing and then the new description, followed by the two keys; only the
        ' description change is checked.
        Assert.Equal(1, adapter.Update(Nothing, "Scan ended", e.ProductID, e.EventID))
        Assert.Equal("Scan ended", adapter.GetData().Rows(0)("EventDescription"))
        Assert.Equal(1, adapter.Delete(e.ProductID, e.EventID))
        Assert.Equal(0, adapter.GetData().Rows.Count)
    End Sub
End Class
