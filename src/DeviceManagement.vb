Imports System.Runtime.InteropServices

''' <summary>
''' setupapi.dll and user32.dll declarations that list the devices of an interface class and
''' watch their arrival and removal.
''' </summary>
Public Class DeviceManagement

    Private Const DIGCF_PRESENT As Integer = &H2
    Private Const DIGCF_DEVICEINTERFACE As Integer = &H10
    Private Const DBT_DEVTYP_DEVICEINTERFACE As Integer = 5
    Private Const DEVICE_NOTIFY_WINDOW_HANDLE As Integer = 0

    <StructLayout(LayoutKind.Sequential)>
    Private Structure SP_DEVICE_INTERFACE_DATA
        Public cbSize As Integer
        Public InterfaceClassGuid As System.Guid
        Public Flags As Integer
        Public Reserved As IntPtr
    End Structure

    <DllImport("setupapi.dll", EntryPoint:="SetupDiGetClassDevsA", CharSet:=CharSet.Ansi)>
    Private Shared Function SetupDiGetClassDevs(ByRef ClassGuid As System.Guid, ByVal Enumerator As IntPtr, ByVal hwndParent As IntPtr, ByVal Flags As Integer) As IntPtr
    End Function

    <DllImport("setupapi.dll")>
    Private Shared Function SetupDiEnumDeviceInterfaces(ByVal DeviceInfoSet As IntPtr, ByVal DeviceInfoData As IntPtr, ByRef InterfaceClassGuid As System.Guid, ByVal MemberIndex As Integer, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Boolean
    End Function

    <DllImport("setupapi.dll", EntryPoint:="SetupDiGetDeviceInterfaceDetailA", CharSet:=CharSet.Ansi)>
    Private Shared Function SetupDiGetDeviceInterfaceDetail(ByVal DeviceInfoSet As IntPtr, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, ByVal DeviceInterfaceDetailData As IntPtr, ByVal DeviceInterfaceDetailDataSize As Integer, ByRef RequiredSize As Integer, ByVal DeviceInfoData As IntPtr) As Boolean
    End Function

    <DllImport("setupapi.dll")>
    Private Shared Function SetupDiDestroyDeviceInfoList(ByVal DeviceInfoSet As IntPtr) As Boolean
    End Function

    <DllImport("user32.dll", EntryPoint:="RegisterDeviceNotificationA", CharSet:=CharSet.Ansi)>
    Private Shared Function RegisterDeviceNotification(ByVal hRecipient As IntPtr, ByVal NotificationFilter As IntPtr, ByVal Flags As Integer) As IntPtr
    End Function

    ''' <summary>
    ''' Fills DevicePathName with the paths of the present devices of the class, in enumeration
    ''' order, up to the array's size. Returns True when at least one was found.
    ''' </summary>
    Public Function FindDeviceFromGuid(ByVal myGuid As System.Guid, ByRef DevicePathName() As String) As Boolean
        Dim DeviceFound As Boolean = False
        Dim DeviceInfoSet As IntPtr = SetupDiGetClassDevs(myGuid, IntPtr.Zero, IntPtr.Zero, DIGCF_PRESENT Or DIGCF_DEVICEINTERFACE)
        Dim MemberIndex As Integer = 0
        Dim InterfaceData As New SP_DEVICE_INTERFACE_DATA
        InterfaceData.cbSize = Marshal.SizeOf(InterfaceData)

        Do While MemberIndex < DevicePathName.Length AndAlso SetupDiEnumDeviceInterfaces(DeviceInfoSet, IntPtr.Zero, myGuid, MemberIndex, InterfaceData)
            ' The first call only asks for the size of the detail structure.
            Dim BufferSize As Integer = 0
            SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, InterfaceData, IntPtr.Zero, 0, BufferSize, IntPtr.Zero)
            Dim DetailData As IntPtr = Marshal.AllocHGlobal(BufferSize)
            ' cbSize is the size of the fixed part: a DWORD and one character, padded on 64 bits.
            Marshal.WriteInt32(DetailData, IIf(IntPtr.Size = 8, 8, 5))
            If SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, InterfaceData, DetailData, BufferSize, BufferSize, IntPtr.Zero) Then
                DevicePathName(MemberIndex) = Marshal.PtrToStringAnsi(New IntPtr(DetailData.ToInt64 + 4))
                DeviceFound = True
            End If
            Marshal.FreeHGlobal(DetailData)
            MemberIndex += 1
        Loop

        SetupDiDestroyDeviceInfoList(DeviceInfoSet)
        Return DeviceFound
    End Function

    ''' <summary>
    ''' Asks for WM_DEVICECHANGE messages about devices of the class to be sent to formHandle.
    ''' </summary>
    Public Function RegisterForDeviceNotifications(ByVal devicePathName As String, ByVal formHandle As IntPtr, ByVal classGuid As System.Guid, ByRef deviceNotificationHandle As IntPtr) As Boolean
        ' DEV_BROADCAST_DEVICEINTERFACE: size, device type, reserved, class GUID, name.
        Dim Size As Integer = 32 + 4
        Dim Filter As IntPtr = Marshal.AllocHGlobal(Size)
        Marshal.WriteInt32(Filter, 0, Size)
        Marshal.WriteInt32(Filter, 4, DBT_DEVTYP_DEVICEINTERFACE)
        Marshal.WriteInt32(Filter, 8, 0)
        Marshal.Copy(classGuid.ToByteArray, 0, New IntPtr(Filter.ToInt64 + 12), 16)
        Marshal.WriteInt32(Filter, 28, 0)
        deviceNotificationHandle = RegisterDeviceNotification(formHandle, Filter, DEVICE_NOTIFY_WINDOW_HANDLE)
        Marshal.FreeHGlobal(Filter)
        Return deviceNotificationHandle <> IntPtr.Zero
    End Function

    ''' <summary>
    ''' True when a WM_DEVICECHANGE message is about the device at mydevicePathName.
    ''' </summary>
    Public Function DeviceNameMatch(ByVal m As Message, ByVal mydevicePathName As String) As Boolean
        If m.LParam = IntPtr.Zero OrElse mydevicePathName Is Nothing Then Return False
        If Marshal.ReadInt32(m.LParam, 4) <> DBT_DEVTYP_DEVICEINTERFACE Then Return False
        Dim DeviceName As String = Marshal.PtrToStringAnsi(New IntPtr(m.LParam.ToInt64 + 28))
        Return String.Compare(DeviceName, mydevicePathName, True) = 0
    End Function

End Class
