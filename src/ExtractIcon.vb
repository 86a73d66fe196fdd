' Shows the shell's icon for a file path by calling SHGetFileInfo and wrapping the returned icon
' handle in a System.Drawing.Icon. GetIcon fills a zeroed SHFILEINFO with flags for a small or
' large icon, and DisposeIcon later releases both the native handle and the wrapper. Option Strict
' Off allows the late-bound IIf result to be combined with the flag enum.
Option Strict Off
Imports System.Runtime.InteropServices

Public Class ExtractIcon
#Disable Warning CA2275 ' This type is not supported in partial-trust scenarios
    Private Declare Function SHGetFileInfo Lib "Shell32.dll" Alias "SHGetFileInfo" (ByVal pszPath As String, ByVal dwFileAttributes As Integer, ByRef psfi As SHFILEINFO, ByVal cbfileInfo As Integer, ByVal uFlags As SHGFI) As IntPtr
#Enable Warning CA2275 ' This type is not supported in partial-trust scenarios
    Private Declare Function DestroyIcon Lib "User32.dll" (ByVal handle As IntPtr) As Boolean

    Public Shared Function GetIcon(ByVal strPath As String, ByVal bSmall As Boolean) As System.Drawing.Icon
        ' The constructor fills the strings with exactly 260 and 80 null characters, matching
        ' their SizeConst, so the marshaled buffer has a fixed size.
        Dim fi As New SHFILEINFO(True)
        Dim cbFileInfo As Integer = Marshal.SizeOf(fi)
        ' SmallIcon is 1 and LargeIcon is 0, so bSmall True gives &H101 and False gives &H100.
        Dim uFlags As SHGFI = SHGFI.Icon Or IIf(bSmall, SHGFI.SmallIcon, SHGFI.LargeIcon)

        Try
            ' The return value is ignored, so the result depends only on what the call writes into
            ' fi.hIcon.
            SHGetFileInfo(strPath, 0, fi, cbFileInfo, uFlags)
            Return System.Drawing.Icon.FromHandle(fi.hIcon)
        Catch ex As Exception
            ErrorMsg("Unable to get file icon for " & strPath, ex)
            Return Nothing
        End Try
    End Function

    Public Shared Sub DisposeIcon(ByVal ico As System.Drawing.Icon)
        ' Icon.FromHandle does not take ownership of the handle, so it is destroyed here before
        ' the wrapper is disposed.
        DestroyIcon(ico.Handle)
        ico.Dispose()
    End Sub

    Private Enum SHGFI As Integer
        SmallIcon = &H1
        LargeIcon = &H0
        Icon = &H100
        DisplayName = &H200
        Typename = &H400
        SysIconIndex = &H4000
        UseFileAttributes = &H10
    End Enum

    Private Structure SHFILEINFO
        Public hIcon As IntPtr
        Public iIcon As Integer
        Public dwAttributes As Integer
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=260)> Public szDisplayName As String
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=80)> Public szTypeName As String

        Public Sub New(ByVal b As Boolean)
            Me.hIcon = IntPtr.Zero
            Me.iIcon = 0
            Me.dwAttributes = 0
            Me.szDisplayName = New String(Chr(0), 260)
            Me.szTypeName = New String(Chr(0), 80)
        End Sub
    End Structure


End Class
