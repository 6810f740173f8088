''' <summary>
''' Finds the attached HID interfaces through setupapi and registers the form for their arrival
''' and removal.
''' </summary>
Public Class DeviceManagement

    Public Const WM_DEVICECHANGE As Integer = &H219
    Public Const DBT_DEVICEARRIVAL As Integer = &H8000
    Public Const DBT_DEVICEREMOVECOMPLETE As Integer = &H8004
    Const DBT_DEVTYP_DEVICEINTERFACE As Integer = 5
    Const DEVICE_NOTIFY_WINDOW_HANDLE As Integer = 0
    Const DIGCF_PRESENT As Integer = &H2
    Const DIGCF_DEVICEINTERFACE As Integer = &H10

    ''' <summary>
    ''' DEV_BROADCAST_DEVICEINTERFACE up to its name: size, type, reserved and class GUID.
    ''' </summary>
    Const BroadcastNameOffset As Integer = 28

    <StructLayout(LayoutKind.Sequential)> _
    Structure SP_DEVICE_INTERFACE_DATA
        Public cbSize As Integer
        Public InterfaceClassGuid As Guid
        Public Flags As Integer
        Public Reserved As IntPtr
    End Structure

    Declare Unicode Function SetupDiGetClassDevs Lib "setupapi.dll" Alias "SetupDiGetClassDevsW" _
        (ByRef ClassGuid As Guid, ByVal Enumerator As IntPtr, ByVal hwndParent As IntPtr, ByVal Flags As Integer) As IntPtr

    Declare Function SetupDiEnumDeviceInterfaces Lib "setupapi.dll" _
        (ByVal DeviceInfoSet As IntPtr, ByVal DeviceInfoData As IntPtr, ByRef InterfaceClassGuid As Guid, _
         ByVal MemberIndex As Integer, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA) As Boolean

    Declare Unicode Function SetupDiGetDeviceInterfaceDetail Lib "setupapi.dll" Alias "SetupDiGetDeviceInterfaceDetailW" _
        (ByVal DeviceInfoSet As IntPtr, ByRef DeviceInterfaceData As SP_DEVICE_INTERFACE_DATA, _
         ByVal DeviceInterfaceDetailData As IntPtr, ByVal DeviceInterfaceDetailDataSize As Integer, _
         ByRef RequiredSize As Integer, ByVal DeviceInfoData As IntPtr) As Boolean

    Declare Function SetupDiDestroyDeviceInfoList Lib "setupapi.dll" (ByVal DeviceInfoSet As IntPtr) As Boolean

    Declare Unicode Function RegisterDeviceNotification Lib "user32" Alias "RegisterDeviceNotificationW" _
        (ByVal hRecipient As IntPtr, ByVal NotificationFilter As IntPtr, ByVal Flags As Integer) As IntPtr

    Declare Function UnregisterDeviceNotification Lib "user32" (ByVal Handle As IntPtr) As Boolean

    ''' <summary>
    ''' Fills devicePathName, from index 0, with the paths of the attached interfaces of class
    ''' myGuid, as many as it holds.
    ''' </summary>
    ''' <returns>True when at least one was found.</returns>
    Public Function FindDeviceFromGuid(ByVal myGuid As Guid, ByVal devicePathName() As String) As Boolean

        Dim DeviceInfoSet As IntPtr = SetupDiGetClassDevs(myGuid, IntPtr.Zero, IntPtr.Zero, DIGCF_PRESENT Or DIGCF_DEVICEINTERFACE)
        Dim InterfaceData As New SP_DEVICE_INTERFACE_DATA
        Dim MemberIndex As Integer = 0
        Dim BufferSize As Integer
        Dim DetailData As IntPtr

        InterfaceData.cbSize = Marshal.SizeOf(InterfaceData)
        Try
            Do While MemberIndex <= UBound(devicePathName) AndAlso _
                SetupDiEnumDeviceInterfaces(DeviceInfoSet, IntPtr.Zero, myGuid, MemberIndex, InterfaceData)

                ' The first call only asks for the size of the detail structure.
                SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, InterfaceData, IntPtr.Zero, 0, BufferSize, IntPtr.Zero)
                DetailData = Marshal.AllocHGlobal(BufferSize)
                Try
                    ' cbSize is that of the fixed part: 8 on 64-bit Windows, 6 on 32-bit.
                    Marshal.WriteInt32(DetailData, If(IntPtr.Size = 8, 8, 6))
                    If SetupDiGetDeviceInterfaceDetail(DeviceInfoSet, InterfaceData, DetailData, BufferSize, BufferSize, IntPtr.Zero) Then
                        devicePathName(MemberIndex) = Marshal.PtrToStringUni(New IntPtr(DetailData.ToInt64 + 4))
                    End If
                Finally
                    Marshal.FreeHGlobal(DetailData)
                End Try
                MemberIndex += 1
            Loop
        Finally
            SetupDiDestroyDeviceInfoList(DeviceInfoSet)
        End Try

        Return MemberIndex > 0

    End Function

    ''' <summary>
    ''' Asks for WM_DEVICECHANGE messages to formHandle when an interface of class hidGuid
    ''' arrives or leaves.
    ''' </summary>
    Public Function RegisterForDeviceNotifications(ByVal devicePathName As String, ByVal formHandle As IntPtr, _
        ByVal hidGuid As Guid, ByRef deviceNotificationHandle As IntPtr) As Boolean

        ' size, type, reserved, class GUID and an empty name, rounded up to 4 bytes
        Dim Size As Integer = 32
        Dim Filter As IntPtr = Marshal.AllocHGlobal(Size)

        Try
            Marshal.WriteInt32(Filter, 0, Size)
            Marshal.WriteInt32(Filter, 4, DBT_DEVTYP_DEVICEINTERFACE)
            Marshal.WriteInt32(Filter, 8, 0)
            Marshal.Copy(hidGuid.ToByteArray(), 0, New IntPtr(Filter.ToInt64 + 12), 16)
            Marshal.WriteInt32(Filter, BroadcastNameOffset, 0)
            deviceNotificationHandle = RegisterDeviceNotification(formHandle, Filter, DEVICE_NOTIFY_WINDOW_HANDLE)
        Finally
            Marshal.FreeHGlobal(Filter)
        End Try

        Return deviceNotificationHandle <> IntPtr.Zero

    End Function

    Public Sub StopReceivingDeviceNotifications(ByVal deviceNotificationHandle As IntPtr)

        UnregisterDeviceNotification(deviceNotificationHandle)

    End Sub

    ''' <summary>
    ''' Tells whether the DEV_BROADCAST_DEVICEINTERFACE at m.LParam names mydevicePathName, case
    ''' aside.
    ''' </summary>
    Public Function DeviceNameMatch(ByVal m As Message, ByVal mydevicePathName As String) As Boolean

        Dim Size As Integer = Marshal.ReadInt32(m.LParam, 0)

        If Marshal.ReadInt32(m.LParam, 4) <> DBT_DEVTYP_DEVICEINTERFACE Then
            Return False
        End If

        Dim Name As String = Marshal.PtrToStringUni(New IntPtr(m.LParam.ToInt64 + BroadcastNameOffset), _
            (Size - BroadcastNameOffset) \ 2)

        Return String.Compare(Name.TrimEnd(Chr(0)), mydevicePathName, True) = 0

    End Function

End Class
