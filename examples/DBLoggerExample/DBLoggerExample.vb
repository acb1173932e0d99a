Imports BELRITEC.AntiVirus.DBLogger
Imports BELRITEC.AntiVirus.DBLogger.LogDBDataSetTableAdapters

' Logs this program's own file, an action on it and a product event to LogDB.sdf beside the
' program, then reads, updates and deletes the rows through the three table adapters.
Module DBLoggerExample
    Sub Main()
        ' The running program's own file is the file that gets logged, split below into a name and
        ' a directory.
        Dim exe = Reflection.Assembly.GetEntryAssembly().Location
        ' A fresh Guid on each run keeps this run's rows apart from rows that any earlier run left
        ' in the database.
        Dim product As New Product With {.ProductID = Guid.NewGuid}
        Dim file As New File With {.FileName = IO.Path.GetFileName(exe), .FilePath = IO.Path.GetDirectoryName(exe), .MalewareName = "Example.Test", .Product = product}
        Dim log As New ActionLog With {.File = file, .Product = product}
        Dim productEvent As New ProductEvent With {.Product = product, .EventDescription = "Scan finished"}
        Dim files As New FileTableAdapter, logs As New ActionLogTableAdapter, events As New ProductEventTableAdapter
        ' Each Insert takes the object's column values in the adapter's parameter order, and the
        ' log row names the file by FileID and ProductID.
        files.Insert(file.ChromosomeA, file.ChromosomeB, file.FileID, file.FileName, file.FilePath, file.ProductID, file.MalewareName, file.CheckSum)
        logs.Insert(log.FileID, log.ProductID, log.ActionID, log.LocalDateTime, log.UTCLocalDateTime)
        events.Insert(productEvent.ProductID, productEvent.EventID, productEvent.EventUTCTime, productEvent.EventDescription)
        Show("inserted", files.GetData(), logs.GetData(), events.GetData())
        ' Update takes the new column values first and the key columns last; here only the threat
        ' name changes, to Example.Cleaned, and the row is found by FileID and ProductID.
        files.Update(file.ChromosomeA, file.ChromosomeB, file.FileName, file.FilePath, "Example.Cleaned", file.CheckSum, file.FileID, file.ProductID)
        logs.Update(log.LocalDateTime.AddMinutes(1), log.UTCLocalDateTime.AddMinutes(1), log.FileID, log.ProductID, log.ActionID)
        events.Update(Date.UtcNow, "Quarantine emptied", productEvent.ProductID, productEvent.EventID)
        Show("updated", files.GetData(), logs.GetData(), events.GetData())
        ' Each Delete returns how many rows its key matched, and the counts print in file, log,
        ' event order.
        Console.WriteLine("deleted: {0} file, {1} log, {2} event", files.Delete(file.FileID, file.ProductID), logs.Delete(log.FileID, log.ProductID, log.ActionID), events.Delete(productEvent.ProductID, productEvent.EventID))
        Console.WriteLine("left: {0} rows", files.GetData().Rows.Count + logs.GetData().Rows.Count + events.GetData().Rows.Count)
    End Sub

    Sub Show(title As String, ParamArray tables As DataTable())
        Console.WriteLine(title & ":")
        For Each table In tables
            For Each row As DataRow In table.Rows
                ' ItemArray holds the row's values in column order; String.Join turns each one
                ' into text, so a DBNull shows as an empty field.
                Console.WriteLine("  " & table.TableName & ": " & String.Join(" | ", row.ItemArray))
            Next
        Next
    End Sub
End Module
