''' <summary>
''' kernel32 declarations for opening, reading, writing and closing the device's handles.
''' Handles are kept as Int32, as the callers hold them.
''' </summary>
Public Module FileIOApiDeclarations

    Public Const GENERIC_READ As Integer = &H80000000
    Public Const GENERIC_WRITE As Integer = &H40000000
    Public Const FILE_SHARE_READ As Integer = &H1
    Public Const FILE_SHARE_WRITE As Integer = &H2
    Public Const OPEN_EXISTING As Integer = 3
    Public Const FILE_FLAG_OVERLAPPED As Integer = &H40000000
    Public Const WAIT_OBJECT_0 As Integer = 0
    Public Const ERROR_IO_PENDING As Integer = 997

    ''' <summary>
    ''' lpSecurityDescriptor is a pointer, 8 bytes on 64-bit Windows. It is a Long rather than an
    ''' IntPtr because Len, which FindTheHid uses for nLength, cannot measure an IntPtr.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure SECURITY_ATTRIBUTES
        Public nLength As Integer
        Public lpSecurityDescriptor As Long
        Public bInheritHandle As Boolean
    End Structure

    ''' <summary>
    ''' Internal and InternalHigh are pointer-sized; hEvent is signalled when the operation ends.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure OVERLAPPED
        Public Internal As IntPtr
        Public InternalHigh As IntPtr
        Public Offset As Integer
        Public OffsetHigh As Integer
        Public hEvent As IntPtr
    End Structure

    Public Declare Unicode Function CreateFile Lib "kernel32" Alias "CreateFileW" _
        (<MarshalAs(UnmanagedType.LPWStr)> ByVal lpFileName As String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer, _
         ByRef lpSecurityAttributes As SECURITY_ATTRIBUTES, ByVal dwCreationDisposition As Integer, _
         ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As Integer) As Integer

    Public Declare Function CloseHandle Lib "kernel32" (ByVal hObject As Integer) As Integer

    Public Declare Function ReadFile Lib "kernel32" _
        (ByVal hFile As Integer, ByVal lpBuffer As IntPtr, ByVal nNumberOfBytesToRead As Integer, _
         ByRef lpNumberOfBytesRead As Integer, ByVal lpOverlapped As IntPtr) As Boolean

    Public Declare Function WriteFile Lib "kernel32" _
        (ByVal hFile As Integer, ByVal lpBuffer() As Byte, ByVal nNumberOfBytesToWrite As Integer, _
         ByRef lpNumberOfBytesWritten As Integer, ByVal lpOverlapped As IntPtr) As Boolean

    Public Declare Function CancelIo Lib "kernel32" (ByVal hFile As Integer) As Boolean

    Public Declare Unicode Function CreateEvent Lib "kernel32" Alias "CreateEventW" _
        (ByVal lpEventAttributes As IntPtr, ByVal bManualReset As Boolean, ByVal bInitialState As Boolean, _
         ByVal lpName As IntPtr) As Integer

    Public Declare Function WaitForSingleObject Lib "kernel32" _
        (ByVal hHandle As Integer, ByVal dwMilliseconds As Integer) As Integer

End Module
