' Stands in for the outside Twitter client library (a social service). The program only holds one.
Public Class TwitterClient
End Class
