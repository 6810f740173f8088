''' <summary>
''' The attached receiver as a HID: its attributes, its capabilities and its reports.
''' </summary>
Public Class Hid

    Public DeviceAttributes As HidApiDeclarations.HIDD_ATTRIBUTES
    Public Capabilities As HidApiDeclarations.HIDP_CAPS

    ''' <summary>
    ''' Returns the report lengths and other capabilities of the device behind hidHandle.
    ''' </summary>
    Public Function GetDeviceCapabilities(ByVal hidHandle As Integer) As HidApiDeclarations.HIDP_CAPS

        Dim PreparsedData As IntPtr
        Dim Caps As New HidApiDeclarations.HIDP_CAPS

        If HidApiDeclarations.HidD_GetPreparsedData(hidHandle, PreparsedData) Then
            If HidApiDeclarations.HidP_GetCaps(PreparsedData, Caps) <> HidApiDeclarations.HIDP_STATUS_SUCCESS Then
                System.Diagnostics.Debug.WriteLine("  HidP_GetCaps failed.")
            End If
            HidApiDeclarations.HidD_FreePreparsedData(PreparsedData)
        End If

        Return Caps

    End Function

    ''' <summary>
    ''' Discards the input reports waiting in the device's buffer.
    ''' </summary>
    Public Function FlushQueue(ByVal hidHandle As Integer) As Boolean

        Return HidApiDeclarations.HidD_FlushQueue(hidHandle)

    End Function

    Public Class InputReport

        ''' <summary>
        ''' How long a read may stay pending, in milliseconds, before it is cancelled.
        ''' </summary>
        Const ReadTimeout As Integer = 1000

        ''' <summary>
        ''' Reads one input report through the overlapped readHandle into readBuffer. A read that
        ''' does not end in time is cancelled and leaves success False; only a read that cannot
        ''' start marks the device as gone.
        ''' </summary>
        Public Sub Read(ByVal readHandle As Int32, ByVal hidHandle As Int32, ByRef myDeviceDetected As Boolean, ByRef readBuffer() As Byte, ByRef success As Boolean)

            Dim BytesRead As Integer
            Dim Overlapped As New FileIOApiDeclarations.OVERLAPPED
            Dim EventHandle As Integer = FileIOApiDeclarations.CreateEvent(IntPtr.Zero, True, False, IntPtr.Zero)
            ' The system writes to both blocks after ReadFile returns, so neither may move.
            Dim OverlappedPtr As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(Overlapped))
            Dim BufferPtr As IntPtr = Marshal.AllocHGlobal(readBuffer.Length)

            success = False
            Try
                Overlapped.hEvent = New IntPtr(EventHandle)
                Marshal.StructureToPtr(Overlapped, OverlappedPtr, False)

                If Not FileIOApiDeclarations.ReadFile(readHandle, BufferPtr, readBuffer.Length, BytesRead, OverlappedPtr) _
                    AndAlso Marshal.GetLastWin32Error() <> FileIOApiDeclarations.ERROR_IO_PENDING Then
                    ' The handle no longer reaches the device.
                    myDeviceDetected = False
                ElseIf FileIOApiDeclarations.WaitForSingleObject(EventHandle, ReadTimeout) = FileIOApiDeclarations.WAIT_OBJECT_0 Then
                    ' Internal holds the status of the finished read, 0 for success.
                    success = (Marshal.ReadIntPtr(OverlappedPtr) = IntPtr.Zero)
                    If success Then Marshal.Copy(BufferPtr, readBuffer, 0, readBuffer.Length)
                Else
                    ' Nothing came in time: cancel the read and wait for the cancellation to end.
                    FileIOApiDeclarations.CancelIo(readHandle)
                    FileIOApiDeclarations.WaitForSingleObject(EventHandle, ReadTimeout)
                End If
            Finally
                FileIOApiDeclarations.CloseHandle(EventHandle)
                Marshal.FreeHGlobal(OverlappedPtr)
                Marshal.FreeHGlobal(BufferPtr)
            End Try

        End Sub

    End Class

    Public Class OutputReport

        ''' <summary>
        ''' Sends the buffer to the device as an output report; True on success.
        ''' </summary>
        Public Function Write(ByVal reportBuffer() As Byte, ByVal hidHandle As Integer) As Boolean

            Dim BytesWritten As Integer

            Return FileIOApiDeclarations.WriteFile(hidHandle, reportBuffer, reportBuffer.Length, BytesWritten, IntPtr.Zero)

        End Function

    End Class

    Public Class OutFeatureReport

        ''' <summary>
        ''' Sends the buffer to the device as a feature report; True on success.
        ''' </summary>
        Public Function Write(ByVal reportBuffer() As Byte, ByVal hidHandle As Integer) As Boolean

            Return HidApiDeclarations.HidD_SetFeature(hidHandle, reportBuffer, reportBuffer.Length)

        End Function

    End Class

End Class
