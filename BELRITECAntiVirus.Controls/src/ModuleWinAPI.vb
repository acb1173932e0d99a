' Declares the Win32 MapWindowPoints function, which converts point coordinates from one window's
' coordinate space into another's.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Runtime.InteropServices

Module ModuleWinAPI

    ''' <summary>
    ''' Only one Point is passed by reference, so cPoints is 1 here.
    ''' </summary>
    <DllImport("user32.dll", EntryPoint:="MapWindowPoints")> _
    Public Function MapWindowPoints(ByVal hwndFrom As HandleRef, _
        ByVal hwndTo As HandleRef, ByRef lpPoints As Point, _
        <MarshalAs(UnmanagedType.U4)> ByVal cPoints As Integer) _
        As Integer
    End Function

End Module
