''' <summary>
''' hid.dll declarations: the HID interface GUID, a device's attributes and capabilities, its
''' input queue and its feature reports.
''' </summary>
Public Module HidApiDeclarations

    ''' <summary>
    ''' HidP_GetCaps returns an NTSTATUS rather than a Boolean; Hid.GetDeviceCapabilities compares
    ''' its result with this value and only logs a mismatch.
    ''' </summary>
    Public Const HIDP_STATUS_SUCCESS As Integer = &H110000

    <StructLayout(LayoutKind.Sequential)> _
    Public Structure HIDD_ATTRIBUTES
        ''' <summary>
        ''' The caller must set Size to the marshalled size of this structure before calling
        ''' HidD_GetAttributes.
        ''' </summary>
        Public Size As Integer
        Public VendorID As UShort
        Public ProductID As UShort
        Public VersionNumber As UShort
    End Structure

    ''' <summary>
    ''' The native structure is 64 bytes; only the report lengths are read here.
    ''' </summary>
    <StructLayout(LayoutKind.Explicit, Size:=64)> _
    Public Structure HIDP_CAPS
        ''' <summary>
        ''' Offsets 0 to 3 hold the two usage fields of the native layout, which are skipped here.
        ''' Each length counts the report ID byte.
        ''' </summary>
        <FieldOffset(4)> Public InputReportByteLength As Short
        <FieldOffset(6)> Public OutputReportByteLength As Short
        <FieldOffset(8)> Public FeatureReportByteLength As Short
    End Structure

    Public Declare Sub HidD_GetHidGuid Lib "hid.dll" (ByRef HidGuid As Guid)

    ''' <summary>
    ''' The native functions return a one-byte BOOLEAN, so U1 reads only that byte and not a
    ''' four-byte BOOL.
    ''' </summary>
    Public Declare Function HidD_GetAttributes Lib "hid.dll" _
        (ByVal HidDeviceObject As Integer, ByRef Attributes As HIDD_ATTRIBUTES) As <MarshalAs(UnmanagedType.U1)> Boolean

    ''' <summary>
    ''' The data must be released with HidD_FreePreparsedData, as GetDeviceCapabilities does after
    ''' HidP_GetCaps.
    ''' </summary>
    Public Declare Function HidD_GetPreparsedData Lib "hid.dll" _
        (ByVal HidDeviceObject As Integer, ByRef PreparsedData As IntPtr) As <MarshalAs(UnmanagedType.U1)> Boolean

    Public Declare Function HidD_FreePreparsedData Lib "hid.dll" (ByVal PreparsedData As IntPtr) As <MarshalAs(UnmanagedType.U1)> Boolean

    Public Declare Function HidP_GetCaps Lib "hid.dll" _
        (ByVal PreparsedData As IntPtr, ByRef Capabilities As HIDP_CAPS) As Integer

    Public Declare Function HidD_FlushQueue Lib "hid.dll" (ByVal HidDeviceObject As Integer) As <MarshalAs(UnmanagedType.U1)> Boolean

    ''' <summary>
    ''' The whole array is sent, and its first byte is the report ID.
    ''' </summary>
    Public Declare Function HidD_SetFeature Lib "hid.dll" _
        (ByVal HidDeviceObject As Integer, ByVal lpReportBuffer() As Byte, ByVal ReportBufferLength As Integer) As <MarshalAs(UnmanagedType.U1)> Boolean

End Module
