Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles

''' <summary>
''' kernel32 declarations used to open a HID device for reading and writing reports.
''' </summary>
Module FileIO

    ''' <summary>
    ''' The literal has only the top bit set, so as an Integer it is negative; it is still combined
    ''' with GENERIC_WRITE by Or to ask for both rights.
    ''' </summary>
    Public Const GENERIC_READ As Integer = &H80000000
    Public Const GENERIC_WRITE As Integer = &H40000000

    ''' <summary>
    ''' These values go to the Integer parameter dwCreationDisposition, so callers convert them.
    ''' OpenExisting opens a device that already exists without creating anything.
    ''' </summary>
    Public Enum CreationDisposition
        CreateNew = 1
        CreateAlways = 2
        OpenExisting = 3
        OpenAlways = 4
        TruncateExisting = 5
    End Enum

    ''' <summary>
    ''' SetLastError makes the failure code available from Marshal.GetLastWin32Error. The returned
    ''' SafeFileHandle is invalid when the open fails, so check IsInvalid before using it.
    ''' </summary>
    <DllImport("kernel32.dll", EntryPoint:="CreateFileA", CharSet:=CharSet.Ansi, SetLastError:=True)>
    Public Function CreateFile(ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As Integer, ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As SafeFileHandle
    End Function

End Module
