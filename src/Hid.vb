Imports System.Runtime.InteropServices
Imports Microsoft.Win32.SafeHandles

''' <summary>
''' hid.dll declarations and the helpers frmMonitor uses to read a device's attributes and
''' report sizes.
''' </summary>
Public Class Hid

    ''' <summary>
    ''' Callers must set Size to Marshal.SizeOf of this structure before calling HidD_GetAttributes,
    ''' because hid.dll checks that field.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure HIDD_ATTRIBUTES
        Public Size As Integer
        Public VendorID As UShort
        Public ProductID As UShort
        Public VersionNumber As UShort
    End Structure

    ''' <summary>
    ''' HidP_GetCaps fills this structure by position, so the field order and the 17-element
    ''' Reserved array must match the native layout. The report lengths include the report ID byte.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)>
    Public Structure HIDP_CAPS
        Public Usage As Short
        Public UsagePage As Short
        Public InputReportByteLength As Short
        Public OutputReportByteLength As Short
        Public FeatureReportByteLength As Short
        <MarshalAs(UnmanagedType.ByValArray, SizeConst:=17)> Public Reserved() As Short
        Public NumberLinkCollectionNodes As Short
        Public NumberInputButtonCaps As Short
        Public NumberInputValueCaps As Short
        Public NumberInputDataIndices As Short
        Public NumberOutputButtonCaps As Short
        Public NumberOutputValueCaps As Short
        Public NumberOutputDataIndices As Short
        Public NumberFeatureButtonCaps As Short
        Public NumberFeatureValueCaps As Short
        Public NumberFeatureDataIndices As Short
    End Structure

    ''' <summary>
    ''' These public fields hold results for callers. GetDeviceCapabilities returns its value
    ''' instead of storing it, so a caller assigns it here.
    ''' </summary>
    Public DeviceAttributes As HIDD_ATTRIBUTES
    Public Capabilities As HIDP_CAPS

    ''' <summary>
    ''' This returns the HID interface class GUID that FindDeviceFromGuid and
    ''' RegisterForDeviceNotifications take.
    ''' </summary>
    <DllImport("hid.dll")>
    Public Shared Sub HidD_GetHidGuid(ByRef HidGuid As System.Guid)
    End Sub

    <DllImport("hid.dll")>
    Public Shared Function HidD_GetAttributes(ByVal HidDeviceObject As SafeFileHandle, ByRef Attributes As HIDD_ATTRIBUTES) As Boolean
    End Function

    ''' <summary>
    ''' hid.dll allocates the preparsed data, and it must be released with HidD_FreePreparsedData.
    ''' </summary>
    <DllImport("hid.dll")>
    Private Shared Function HidD_GetPreparsedData(ByVal HidDeviceObject As SafeFileHandle, ByRef PreparsedData As IntPtr) As Boolean
    End Function

    <DllImport("hid.dll")>
    Private Shared Function HidD_FreePreparsedData(ByVal PreparsedData As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' The Integer result is a status code, not a byte count.
    ''' </summary>
    <DllImport("hid.dll")>
    Private Shared Function HidP_GetCaps(ByVal PreparsedData As IntPtr, ByRef Capabilities As HIDP_CAPS) As Integer
    End Function

    <DllImport("hid.dll")>
    Private Shared Function HidD_FlushQueue(ByVal HidDeviceObject As SafeFileHandle) As Boolean
    End Function

    ''' <summary>
    ''' Reads the report sizes and top-level usage of an open device.
    ''' </summary>
    Public Function GetDeviceCapabilities(ByVal hidHandle As SafeFileHandle) As HIDP_CAPS
        ' If HidD_GetPreparsedData fails, Caps is returned with all-zero lengths and a Reserved
        ' array of Nothing.
        Dim PreparsedData As IntPtr
        Dim Caps As New HIDP_CAPS
        If HidD_GetPreparsedData(hidHandle, PreparsedData) Then
            ' Caps keeps its zero values unless this call fills it. The preparsed data is freed
            ' only after the caps are copied out.
            HidP_GetCaps(PreparsedData, Caps)
            HidD_FreePreparsedData(PreparsedData)
        End If
        Return Caps
    End Function

    ''' <summary>
    ''' Describes the top-level usage, e.g. "UsagePage &HFF00, Usage &H1".
    ''' </summary>
    Public Function GetHidUsage(ByVal MyCapabilities As HIDP_CAPS) As String
        ' Hex prints a negative Short as its 16-bit pattern. A UsagePage of &HFF00, stored as
        ' -256, therefore prints as FF00.
        Return "UsagePage &H" & Hex(MyCapabilities.UsagePage) & ", Usage &H" & Hex(MyCapabilities.Usage)
    End Function

    ''' <summary>
    ''' Drops the input reports the device has queued.
    ''' </summary>
    Public Function FlushQueue(ByVal hidHandle As SafeFileHandle) As Boolean
        ' Returns the Boolean result of hid.dll unchanged.
        Return HidD_FlushQueue(hidHandle)
    End Function

End Class
