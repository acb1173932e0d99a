''' <summary>
''' The program's hidden texts. Each stays hidden: a key gives back a stand-in made from the key
''' alone, the same for the same key, so that comparisons between two hidden texts still hold.
''' </summary>
Friend Module EncodedStrings
    Public Function DecodeString(ByVal key As Integer) As String
        Return key.ToString()
    End Function
End Module

''' <summary>Hidden texts read from resources: a stand-in made from the text alone; empty stays empty.</summary>
Friend NotInheritable Class StringHelper
    Public Shared Function Decode(ByVal text As String) As String
        Return If(String.IsNullOrEmpty(text), "", Hex(text.GetHashCode()))
    End Function
End Class
