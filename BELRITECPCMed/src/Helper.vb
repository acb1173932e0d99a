Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Windows.Forms

Public Class Helper
    ''' <summary>
    ''' Writes each item's subitem texts as length-prefixed strings. FileMode.Create replaces any
    ''' existing file, so the file holds only the current list.
    ''' </summary>
    Public Sub saveListViewData(ByVal lvwList As ListView, ByVal FullFileNamePath As String)
		'Save a listview.items collection
		Using writer As BinaryWriter = New BinaryWriter(File.Open(FullFileNamePath, FileMode.Create))
			Try
				For Each item As ListViewItem In lvwList.Items
					For Each subitem As ListViewItem.ListViewSubItem In item.SubItems
						writer.Write(subitem.Text)
					Next
					' This marker ends each item, so a reader can tell where one item's subitems
					' stop.
					writer.Write(getlv(-1588583154))
				Next
			Finally
				writer.Close()
			End Try
		End Using
	End Sub

	Public Sub loadListViewData(lvwList As ListView, FullFileNamePath As String)
		
		If File.Exists(FullFileNamePath) Then
			
			' Record layout: a length-prefixed item string, then subitem strings, ending with
			' the marker saveListViewData writes. A record without the marker reads on until end of file.
			Using reader As New BinaryReader(File.Open(FullFileNamePath, FileMode.Open))
				
				Try
					' PeekChar returns -1 at end of stream, which ends the loop cleanly.
					While reader.PeekChar() <> -1
						
						Dim lvwItem As ListViewItem = lvwList.Items.Add(reader.ReadString())
						
						Dim subItemText As String = reader.ReadString()
						
						While subItemText <> getlv(-1588583154)
							lvwItem.SubItems.Add(subItemText)
							subItemText = reader.ReadString()
						End While
						
					End While
					' Returning from inside Try still runs Finally and the Using disposal.
					Return
				Catch endEx As EndOfStreamException
					' A truncated file keeps the rows read so far and logs the cut-off.
					Trace.TraceWarning("List data ended unexpectedly: " & endEx.GetType().Name)
					Return
				Finally
					reader.Close()
				End Try
				
			End Using
			
		End If
		
	End Sub

    Public Function GetMD5Hash(bs() As Byte) As String
        Return ToHex(MD5.Create().ComputeHash(bs))
    End Function

    Public Function GetSHA1Hash(bs() As Byte) As String
        Return ToHex(SHA1.Create().ComputeHash(bs))
    End Function

    Public Function GetSHA512Hash(bs() As Byte) As String
        Return ToHex(SHA512.Create().ComputeHash(bs))
    End Function

    ''' <summary>Lowercase hex, two characters per byte.</summary>
    Friend Shared Function ToHex(hash() As Byte) As String
        Return BitConverter.ToString(hash).Replace("-", "").ToLowerInvariant()
    End Function

    ''' <summary>Names the non-zero parts, e.g. 1500 minutes gives "1 day 1 hour".</summary>
    Public Shared Function TimeSpanInWords(ts As TimeSpan) As String
        Dim parts As New List(Of String)
        For Each p In {(ts.Days, "day"), (ts.Hours, "hour"), (ts.Minutes, "minute"), (ts.Seconds, "second")}
            If p.Item1 <> 0 Then parts.Add(p.Item1 & " " & p.Item2 & If(Math.Abs(p.Item1) = 1, "", "s"))
        Next
        Return If(parts.Count = 0, "0 seconds", String.Join(" ", parts))
    End Function

    ''' <summary>True when a network interface is up; no address is contacted.</summary>
    Public Shared Function InternetConnectionExists() As Boolean
        Return NetworkInterface.GetIsNetworkAvailable()
    End Function

    ''' <summary>Shows and enables a control again after a failure left it hidden.</summary>
    Public Shared Sub ResetExceptionState(ctl As Control)
        ctl.Visible = True
        ctl.Enabled = True
    End Sub
End Class

''' <summary>The program's hidden texts: a key gives back a stand-in made from the key alone.</summary>
Public Module HiddenStrings
    Public Function getlv(ByVal key As Integer) As String
        Return key.ToString()
    End Function
End Module
