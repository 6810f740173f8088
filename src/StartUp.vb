Imports System.Runtime.InteropServices


''' <summary>
''' Module state shared by the form and the device routines: device handles, button tables and the
''' codes the Write routines send.
''' </summary>
Module StartUp

    '============================================

    Public SWVersionFlag As Integer = 1
    Public Const PID_No_Memory_IE As Integer = 0
    Public Const PID_No_Memory_JALTALOR As Integer = 1
    Public Const PID_Memory_JALTALOR As Integer = 2
    ''' <summary>
    ''' FindTheHid maps index 0 to Jade and indexes 1 and 2 to Bjade.
    ''' </summary>
    Public ProductIDArray() As Integer = {52, _
                                         847, _
                                         845, _
                                         0, 0, 0, 0}
    ''' <summary>
    ''' rfAddress and rfPayload are only appended to in this module, so their text accumulates
    ''' across reports.
    ''' </summary>
    Public rfAddress As String
    Public rfPayload As String
    Public rReport As Boolean

    'Vendor ID values
    Public Const MyVendorID As Integer = 1247
    Public Const MyJALTALORVendorID As Integer = 1545

    ''' <summary>
    ''' These values only mark, in CurrentJadeDetected, which receiver FindTheHid matched. A 0 there
    ''' means none has been matched, and DrawFoundMessage then shows "Unknown Device".
    ''' </summary>
    Public Jade As Integer = 7
    Public Bjade As Integer = 4
    ''' <summary>
    ''' Takes Bjade's value (4) once at start-up; later changes to Bjade do not carry over.
    ''' </summary>
    Public PB2select As Integer = Bjade
    Public CurrentJadeDetected As Integer = 0
    Public selectedIndexSaved As Integer
    ''' <summary>
    ''' True means the profile list is to be reconsidered on the next detection. DrawFoundMessage
    ''' clears it and DrawFailMessage sets it again.
    ''' </summary>
    Public ProfileFlagReset As Boolean = True

    ' Dialog box properties
    Public Const MsgTimeBox_x As Integer = 320
    Public Const MsgTimeBox_y As Integer = 105
    Public Const ProductTitle_x As Integer = 275
    Public Const ProductTitle_y As Integer = 70
    Public Const InstructBox_x As Integer = 30
    Public Const InstructBox_y As Integer = 65

    ''' <summary>
    ''' handle for receiving device notifications 
    ''' </summary>
    Dim DeviceNotificationHandle As IntPtr

    ''' <summary>
    ''' a handle to the device 
    ''' </summary>
    Dim HIDHandle As Integer

    ''' <summary>
    ''' True when the device has been found
    ''' </summary>
    Public MyDeviceDetected As Boolean

    ''' <summary>
    ''' the device's pathname is needed to obtain a read handle 
    ''' </summary>
    Public MyDevicePathName As String

    ''' <summary>
    ''' an instance of the HID class 
    ''' </summary>    
    Dim MyHID As New Hid

    ''' <summary>
    ''' a handle for obtaining an input report
    ''' </summary>     
    Dim ReadHandle As Integer

    ''' <summary>
    ''' a byte array for reading input reports
    ''' </summary>
    Dim InputReportBuffer() As Byte

    '*****************************************
    'variables for reading data
    Public ConfigurationBuffer(30) As Byte
    Public ReadFail As Boolean
    '*************************************************
    Dim swupdate As Boolean 'used as a flag to update minor firmware
    Dim donutupdate As Boolean 'used as a flag to update minor firmware
    Dim xDonut As Integer 'used to store progress bar x location
    Dim yDonut As Integer 'used to store progress bar y location
    Dim dSwUpdate As Boolean 'used for one time startup 
    Public ttick As Integer
    '*************************************************
    Dim MyGuid As New Guid
    Dim REVguid As String = "4d1e55b2-f16f-11cf-88cb-001111000030"

    Public ProfileCode As Integer
    ''' <summary>
    ''' The ButtonCode values go out with byte 3 set to 0. Each must fit in a byte (0 to 255), or
    ''' the assignment into the report buffer throws OverflowException.
    ''' </summary>
    Public ButtonCode1 As Integer
    Public ButtonCode2 As Integer
    Public ButtonCode3 As Integer
    Public ButtonCode4 As Integer
    ''' <summary>
    ''' The function codes go out with byte 3 set to 1, with the same 0 to 255 limit.
    ''' </summary>
    Public ButtonFunctionCode1 As Integer
    Public ButtonFunctionCode2 As Integer
    Public ButtonFunctionCode3 As Integer
    Public ButtonFunctionCode4 As Integer


    ''' <summary>
    ''' The parameter REVguid hides the module field of the same name inside this sub.
    ''' </summary>
    Sub PRguid(ByVal REVguid As String)


    End Sub


    '*************************************************
    '****************************************************
    'key definitions
    Public Const bRIGHT_ARROW As Integer = 0
    Public Const bLEFT_ARROW As Integer = 1
    Public Const bSTART_PC As Integer = 2
    Public Const bSTART_MAC As Integer = 3
    Public Const bSTART_MAC_PPT As Integer = 4
    Public Const bBLANK As Integer = 5
    Public Const bMENU As Integer = 6
    Public Const bSELECT As Integer = 7
    Public Const bVOL_UP As Integer = 8
    Public Const bVOL_DOWN As Integer = 9
    Public Const bNULL As Integer = 10
    Public Const bEUROBLANK As Integer = 11
    Public Const bCLEAR As Integer = 12
    Public Const bCUSTOM As Integer = 13
    ''' <summary>
    ''' One-row table read as ButtonArray(0, b-constant), so it needs one column per b constant, 0
    ''' to 13. For example, ButtonArray(0, bBLANK) is 5. Adding a key constant means adding a column
    ''' here.
    ''' </summary>
    Public ButtonArray(,) As Integer = {{79, 80, 62, 19, 22, 5, 118, 119, 233, 234, 0, 54, 153, 0}}
    '****************************************************
    Public Const aENTER_SELECT As Integer = 0
    Public Const aCONTROL As Integer = 1
    Public Const aALTERNATE As Integer = 2
    Public Const aSHIFT As Integer = 3
    Public Const aWINDOWS As Integer = 4
    Public Const aCTRL_ALT As Integer = 5
    Public Const aCTRL_SHIFT As Integer = 6
    Public Const aCTRL_WIN As Integer = 7
    Public Const aALT_SHIFT As Integer = 8
    Public Const aCTRL_ALT_SHIFT As Integer = 9
    Public Const aWIN_ALT As Integer = 10
    Public Const aNONE As Integer = 11

    ''' <summary>
    ''' Holds a and b constant values, not key codes, and in a different order from the constants.
    ''' For example, column 2 holds aWINDOWS (4).
    ''' </summary>
    Public ALTButtonArray(,) As Integer = _
        {{aENTER_SELECT, aCONTROL, aWINDOWS, aALTERNATE, aALT_SHIFT, aCTRL_ALT, aSHIFT, aCTRL_SHIFT, aCTRL_WIN, bCLEAR, aWIN_ALT}}
    '****************************************************
    'key definitions 
    Public CustomButtonArray(,) As Integer = _
        {{0, 62, 41, 79, 80, 43, 205, 183, 181, 182, 179, 180, 233, 234, 226, 82, 81, 80, 79, 75,
          78, 74, 77, 73, 42, 76, 44, 45, 46, 40, 41, 4, 5, 6, 7, 8, 9, 10, 11, 12,
          13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 53, 30, 31,
          32, 33, 34, 35, 36, 37, 38, 39, 58, 59, 60, 61, 62, 63, 64, 65, 66, 67, 68, 69,
          47, 48, 49, 51, 52, 54, 55, 56, 156}}

    ''' <summary>
    ''' Nine rows of five values. Column 0 is 0 in every row, and columns 1 to 4 line up with the
    ''' four button codes. The values match ButtonArray entries: 79 and 80 are its bRIGHT_ARROW and
    ''' bLEFT_ARROW codes, and rows 4 to 7 put them in swapped order. The last row is all zero.
    ''' </summary>
    Public ProfileArray(,) As Integer = _
    {{0, 79, 80, 62, 5}, _
     {0, 79, 80, 19, 5}, _
     {0, 79, 80, 22, 5}, _
     {0, 118, 119, 233, 234}, _
     {0, 80, 79, 0, 5}, _
     {0, 80, 79, 0, 54}, _
     {0, 80, 79, 19, 5}, _
     {0, 80, 79, 22, 5}, _
     {0, 0, 0, 0, 0}}
    '****************************************************
    Public Enter_Select_Flag As Integer = 0
    Public MinimizeFlag As Boolean

    Private MyDebugging As New Debugging
    Public MyDeviceManagement As New DeviceManagement


    Public frmMy As New Form1
    '****************************************************
    Public Sub Main()


        ' Show() comes before FindTheHid because the Draw routines paint through CreateGraphics,
        ' and FindTheHid passes frmMy.Handle for device notifications.
        frmMy.Show()

        ' Replaces the Hid instance made by the field initializer; any state held by the earlier
        ' instance is discarded.
        MyHID = New Hid

        frmMy.tmrContinuousDataCollect.Enabled = False
        ' Interval of 10 ms; the timer is enabled only after a device is found.
        frmMy.tmrContinuousDataCollect.Interval = 10

        swupdate = False 'Initialize 
        dSwUpdate = False 'Initialize 


        FindTheHid()

        If (MyDeviceDetected = False) Then

            DrawFailMessage()

        Else

            DrawFoundMessage()
            ' DrawFoundMessage always turns the timer off before returning, so this line must stay
            ' after that call or the timer never starts.
            frmMy.tmrContinuousDataCollect.Enabled = True

        End If

        ' WindowState converts implicitly: Normal (0) gives False, while Minimized and Maximized
        ' both give True.
        MinimizeFlag = frmMy.WindowState

        System.Diagnostics.Debug.WriteLine(" MAIN::: " & MinimizeFlag)
        ' Run blocks until frmMy closes; the form is already visible from Show().
        Application.Run(frmMy)

    End Sub


    ''' <summary>
    ''' Reads the GUID bytes from the input report buffer
    ''' </summary>
    ''' <returns>Returns True</returns>
    ''' <remarks></remarks>
    Public Function UpdateGUID() As Boolean

        Dim temp1 As Byte
        Dim temp2 As Integer
        Dim temp3 As Byte
        Dim GUIDValid As Boolean


        ' InputReportBuffer must already hold at least five bytes from a completed read. Before
        ' the first ReadHidReport it is Nothing, and this line throws.
        temp1 = InputReportBuffer(1)

        ' Builds a big-endian 16-bit value from bytes 2 and 3: &H12 and &H34 give &H1234 (4660).
        temp2 = (CType(InputReportBuffer(2), Integer) << 8) + CInt(InputReportBuffer(3))

        temp3 = (InputReportBuffer(4))


        ' The result is True whatever the bytes hold.
        GUIDValid = True

        UpdateGUID = GUIDValid

    End Function

    Public Sub DrawFoundMessage()

        DrawBox()

        System.Diagnostics.Debug.WriteLine(" FOUND Current Jade Detected :: " & CurrentJadeDetected)
        ' The list is refilled only for an unrecognised receiver, and only on the first detection
        ' after a reset. For Jade and Bjade the existing items stay.
        If (ProfileFlagReset = True) Then
            ProfileFlagReset = False
            Select Case CurrentJadeDetected
                Case Jade
                Case Bjade
                    System.Diagnostics.Debug.WriteLine(" FOUND Bjade Detected :: " & CurrentJadeDetected)

                Case Else

                    frmMy.ComboBox5.Items.Clear()
                    frmMy.ComboBox5.Items.AddRange(New Object() {"Presentation PC-PPT", _
                                                        "Presentation MAC-Keynote", _
                                                        "Presentation MAC-PPT", _
                                                        "MediaCenter", _
                                                        "Custom", _
                                                        "Presentation PC-US", _
                                                        "Presentation PC-EURO"})
            End Select
        End If
        Select Case CurrentJadeDetected
            Case Jade
                frmMy.RichTextBox2.Text = "Dongle detected, Select Remote ..." & vbLf & _
                                      "then select a profile or custom buttons" & vbLf & _
                                          "and press Program."
            Case Bjade
                frmMy.RichTextBox2.Text = "Dongle detected, Select Remote ..." & vbLf & _
                      "then select a profile or custom buttons" & vbLf & _
                          "and press Program."

            Case Else
                frmMy.RichTextBox2.Text = "Unknown Device detected ..." & vbLf & vbLf

        End Select
        frmMy.Button7.Enabled = True 'Turn on Start key
        ' Leaves the collection timer off; Main turns it back on afterwards.
        frmMy.tmrContinuousDataCollect.Enabled = False

    End Sub

    ''' <summary>
    ''' Calls Button2_Click_1 with Nothing for sender and arguments, so that handler must not use
    ''' them. The default seven-item list is restored only if a detection has run since the last
    ''' failure.
    ''' </summary>
    Public Sub DrawFailMessage()

        ' Clear Configure message
        DrawBox()
        ' reset Configure Labels
        frmMy.Button2_Click_1(Nothing, Nothing)
        ' reset the remote type
        If (ProfileFlagReset = False) Then
            frmMy.ComboBox5.Items.Clear()
            frmMy.ComboBox5.Items.AddRange(New Object() {"Presentation PC-PPT", _
                                                "Presentation MAC-Keynote", _
                                                "Presentation MAC-PPT", _
                                                "MediaCenter", _
                                                "Custom", _
                                                "Presentation PC-US", _
                                                "Presentation PC-EURO"})
        End If
        ' Sets the flag so the next DrawFoundMessage reconsiders the profile list.
        ProfileFlagReset = True
        frmMy.Button7.Enabled = False 'Turn off Start key
        frmMy.tmrContinuousDataCollect.Enabled = False

        frmMy.RichTextBox2.Text = "Device not detected ..." & vbLf & _
                                  "Plug in device to activate functions." & vbLf

    End Sub

    Public Sub DrawLoadedMessage()

        frmMy.RichTextBox2.Text = "Button codes loaded." & vbLf & _
                                  "Press Exit to leave the program" & vbLf & _
                                      "or select a new profile."
        frmMy.tmrContinuousDataCollect.Enabled = False

    End Sub

    Public Sub DrawCircumnav()

    End Sub

    ''' <summary>
    ''' CreateGraphics draws straight onto the form without keeping the image, so the next repaint
    ''' of that area erases it.
    ''' </summary>
    Public Sub DrawText(ByVal text As String, ByVal x As Integer, ByVal y As Integer, ByVal c As Color, ByVal fontsize As Integer, ByVal f As FontStyle)
        '_____________________________________________
        ' Instantiate the class and simply tell it where to draw
        Dim MyDraw As New ClassDraw
        Dim myGraphic As Graphics = frmMy.CreateGraphics()
        Dim fontObject As New Font("Arial", fontsize, f)


        MyDraw.x1 = x
        MyDraw.y1 = y
        MyDraw.str = text
        MyDraw.drwColor = c
        MyDraw.textFont = fontObject
        MyDraw.DrawText(myGraphic)
        fontObject.Dispose()
        myGraphic.Dispose()

    End Sub
    Public Sub DrawBox()
        '_____________________________________________
        ' Instantiate the class and simply tell it where to draw
        Dim MyBox As New ClassDraw
        Dim myGraphic As Graphics = frmMy.CreateGraphics()

        ' Covers x 320 to 615 and y 105 to 155 with white, clearing the message area before new
        ' status text.
        MyBox.x1 = MsgTimeBox_x
        MyBox.y1 = MsgTimeBox_y
        MyBox.width = 295
        MyBox.height = 50
        MyBox.isFill = True
        MyBox.drwColor = Color.White
        MyBox.DrawRectangle(myGraphic)
        myGraphic.Dispose()
         
    End Sub

    ''' <summary>
    ''' Tries to read an Input report from the device.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <returns>Returns True if succeeds, False if not.</returns>
    Public Function ReadHidReport() As Boolean

        ' The function returns as soon as BeginInvoke queues the read, before ReadFile completes.
        ' The read's outcome is known only in GetInputReportData after EndInvoke.
        Dim success As Boolean
        Dim ReadInputReport As Hid.InputReport
        Dim InputReportDelegate As ReadInputReportDelegate
        ' ReadFail is reset at the start of every read.
        ReadFail = False

        ' The buffer size comes from Capabilities, which FindTheHid fills. Before a device has
        ' been found the length is 0, and the ReDim gives an empty buffer.
        Try
            ' Create buffer to receive data.
            ReDim InputReportBuffer(MyHID.Capabilities.InputReportByteLength - 1)

            ReadInputReport = New Hid.InputReport

            'NOTE!!!!
            'The duration of ReadFile may be long, so call it within an asynchronous delegate.
            '
            ' Use BeginInvoke to call ReadFile within the delegate.
            ' The delegate allows this method to terminate while ReadFile waits to return.
            '
            ' GetInputReportData contains code to handle information returned 
            ' to the asynchronous delegate by BeginInvoke.

            InputReportDelegate = AddressOf ReadInputReport.Read
            System.Diagnostics.Debug.WriteLine(" ReadHid MyDev:" & MyDeviceDetected)
            ' The delegate itself is passed as state so the callback can call EndInvoke on it. The
            ' read runs on a thread-pool thread.
            InputReportDelegate.BeginInvoke(ReadHandle, HIDHandle, MyDeviceDetected, InputReportBuffer, success, _
                                    New AsyncCallback(AddressOf GetInputReportData), _
                                    InputReportDelegate)
        Catch ex As Exception
            HandleException(frmMy.Name, ex)
        End Try

        ReadHidReport = success


    End Function

    ''' <summary>
    ''' Delegate to pass parameters for BeginInvoke
    ''' </summary>
    ''' <param name="readHandle"></param>
    ''' <param name="hidHandle"></param>
    ''' <param name="myDeviceDetected"></param>
    ''' <param name="readBuffer"></param>
    ''' <param name="success"></param>
    ''' <remarks></remarks>
    Private Delegate Sub ReadInputReportDelegate(ByVal readHandle As Int32, ByVal hidHandle As Int32, ByRef myDeviceDetected As Boolean, ByRef readBuffer() As Byte, ByRef success As Boolean)

    ''' <summary>
    ''' After returning from the asynchronous delegate, gets data 
    ''' returned by the Input report.
    ''' </summary>
    ''' <param name="ar"></param>
    ''' <remarks>Must call EndInvoke in the same thread as the delegate.  
    ''' Best to call EndInvoke here, called by the callback.</remarks>
    Private Sub GetInputReportData(ByVal ar As IAsyncResult)
        '*********************************************
        ''Variables for reading data
        Dim ByteText As String
        Dim i As Integer
        Dim success As Boolean
        Dim InputReportDelegate As ReadInputReportDelegate

        '*************************************************************
        ' Retrieve the delegate.
        Try
            ' AsyncState is the ReadInputReportDelegate passed at BeginInvoke.
            InputReportDelegate = ar.AsyncState
            'NOTE!!!! 
            'Must call EndInvoke from the same thread as the delegate.
            '
            'Calling EndInvoke retrieves the value returned by ReadFile
            ' and any BYREF parameters or ByVAL parameters that change:
            InputReportDelegate.EndInvoke(MyDeviceDetected, InputReportBuffer, success, ar)

            If ((ar.IsCompleted = True) And (success = True)) Then

                System.Diagnostics.Debug.WriteLine(" Input Report ID: " & InputReportBuffer(0))
                System.Diagnostics.Debug.WriteLine(" Input Report Data:")

                ' Refresh the display with new data.
                For i = 1 To UBound(InputReportBuffer)
                    ' Pads each byte to two hex digits: 10 gives "0x0A", 171 gives "0xAB".
                    If (Len(Hex(InputReportBuffer(i))) < 2) Then ByteText = "0x0" & Hex(InputReportBuffer(i)) Else ByteText = "0x" & Hex(InputReportBuffer(i))

                    ' Byte 1 is a tag that decides how bytes 2 to 5 are used. &H81 adds bytes 2-5
                    ' to the address and &H82 adds only byte 3. &H83 adds bytes 2-5 to the
                    ' payload, and &H84 adds bytes 2-5 to the payload plus byte 4 to the address
                    ' with no trailing space. Any other tag is only logged.
                    If (InputReportBuffer(1) = &H81) Then

                        If (i > 1 And i < 6) Then
                            rfAddress = rfAddress & ByteText & " "
                        End If

                    ElseIf (InputReportBuffer(1) = &H82) Then
                        If (i = 3) Then
                            rfAddress = rfAddress & ByteText & " "

                        End If

                    ElseIf (InputReportBuffer(1) = &H83) Then
                        If (i > 1 And i < 6) Then
                            rfPayload = rfPayload & ByteText & " "
                        End If

                    ElseIf (InputReportBuffer(1) = &H84 And i > 1 And i < 6) Then

                        rfPayload = rfPayload & ByteText & " "
                        If (i = 4) Then
                            rfAddress = rfAddress & ByteText
                        End If
                    End If


                    System.Diagnostics.Debug.Write(" " & ByteText)

                Next i

                ' Each byte adds "0xNN " (5 characters), and these strings are only ever appended
                ' to here, so they grow across reports. For example, one &H81 report (20), one
                ' &H82 report (5) and the "0xNN" from an &H84 report (4) total 29, the first total
                ' past 28. This runs on a thread-pool thread, so the boxes are filled on the
                ' window's thread through Invoke.
                If (Len(rfAddress) > 28) Then
                    frmMy.Invoke(New MethodInvoker(Sub()
                                                       frmMy.TextBox1.Text = ""
                                                       frmMy.TextBox1.Text = rfAddress
                                                   End Sub))
                End If


                ' One &H83 or &H84 report adds 20 characters, so at least two payload reports (40)
                ' are needed before the box is filled.
                If (Len(rfPayload) > 38) Then
                    frmMy.Invoke(New MethodInvoker(Sub()
                                                       frmMy.TextBox16.Text = ""
                                                       frmMy.TextBox16.Text = rfPayload
                                                   End Sub))
                End If
                Exit Sub

            Else

                rReport = False
                System.Diagnostics.Debug.Write("The attempt to read an Input report has failed")

            End If

        Catch ex As Exception
            HandleException(frmMy.Name, ex)
        End Try

        '*************************************************************

    End Sub



    ''' <summary>
    ''' Tries to write an Output report to the device.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <returns>True on success, False on failure.</returns>
    Public Function WriteHidReport() As Boolean

        Dim ByteText As String
        Dim i As Integer
        Dim OutputReportBuffer() As Byte
        Dim Success As Boolean
        Dim WriteOutputReport As Hid.OutputReport

        Try
            ' Needs an OutputReportByteLength of at least 5 for bytes 0 to 4. A shorter length
            ' throws, the exception is shown, and the function returns False.
            ReDim OutputReportBuffer(MyHID.Capabilities.OutputReportByteLength - 1)

            ' Store an Output report in a buffer.

            ' Byte 0 is 0 if the device doesn't use multiple report IDs.
            ' (If it does use multiple report IDs, set byte 0 to the report ID.)
            ' Bytes 1 through n is the data to send to the device.
            OutputReportBuffer(0) = &H1
            OutputReportBuffer(1) = &H1
            OutputReportBuffer(2) = &H2
            OutputReportBuffer(3) = &H4
            OutputReportBuffer(4) = &H5

            WriteOutputReport = New Hid.OutputReport
            Success = (WriteOutputReport.Write(OutputReportBuffer, HIDHandle))

            If (Success = True) Then
                ' On success only bytes 1 and 2 are logged here. The full buffer is logged below
                ' whether or not the write succeeded.
                For i = 1 To 2
                    If (Len(Hex(OutputReportBuffer(i))) < 2) Then ByteText = "0" & Hex(OutputReportBuffer(i)) Else ByteText = Hex(OutputReportBuffer(i))
                    System.Diagnostics.Debug.WriteLine(" " & ByteText)

                Next i
            Else
                System.Diagnostics.Debug.WriteLine("Fail to write an Ouput report to device.")
            End If


            System.Diagnostics.Debug.WriteLine(" Output Report ID: " & OutputReportBuffer(0))
            System.Diagnostics.Debug.WriteLine(" Output Report Data:")

            For i = 1 To UBound(OutputReportBuffer)
                System.Diagnostics.Debug.WriteLine(" " & Hex(OutputReportBuffer(i)))
            Next i

            ' Return bytes written to the parent 
            WriteHidReport = Success

        Catch ex As Exception
            HandleException(frmMy.Name, ex)
        End Try

    End Function


    Public Function WriteFeatureTest(ByVal test As Integer) As Boolean
        '**********************************************
        'Variables for reading data
        Dim ByteText As String
        Dim i As Integer
        Dim OutFeatureReportBuffer() As Byte
        Dim success As Boolean
        Dim WriteOutFeatureReport As Hid.OutFeatureReport

        Try
            System.Diagnostics.Debug.WriteLine("***** Start byte1 ****")
            ' Bytes 0 to 7 are written below, so FeatureReportByteLength must be at least 8.
            ReDim OutFeatureReportBuffer(MyHID.Capabilities.FeatureReportByteLength - 1)
            System.Diagnostics.Debug.WriteLine(" FeatureReportByteLength: " & MyHID.Capabilities.FeatureReportByteLength)
            ' Byte 0 carries report ID 2 for every test value.
            OutFeatureReportBuffer(0) = 2

            ' Test values 2 and 7 build the same report, as do 3 and 8 (&H80 is 128). Tests 4, 5
            ' and 6 put the bCLEAR (12) and bCUSTOM (13) key constants in byte 1. Any value not
            ' listed leaves bytes 1 to 7 at zero, the same as test 10.
            If (test = 0) Then
                OutFeatureReportBuffer(1) = 11 'Write a Set report
                OutFeatureReportBuffer(2) = 0
                OutFeatureReportBuffer(3) = 0 'Rf Key sets = 0 Func Key sets = 1
                OutFeatureReportBuffer(4) = ButtonCode1
                OutFeatureReportBuffer(5) = ButtonCode2
                OutFeatureReportBuffer(6) = ButtonCode3
                OutFeatureReportBuffer(7) = ButtonCode4
            ElseIf (test = 1) Then
                OutFeatureReportBuffer(1) = 11 'Write a Set report
                OutFeatureReportBuffer(2) = 0
                OutFeatureReportBuffer(3) = 1 'Rf Key sets = 0 Func Key sets = 1
                OutFeatureReportBuffer(4) = ButtonFunctionCode1
                OutFeatureReportBuffer(5) = ButtonFunctionCode2
                OutFeatureReportBuffer(6) = ButtonFunctionCode3
                OutFeatureReportBuffer(7) = ButtonFunctionCode4

            ElseIf (test = 2) Then
                OutFeatureReportBuffer(1) = 10
                OutFeatureReportBuffer(2) = 0
                OutFeatureReportBuffer(3) = 0
                OutFeatureReportBuffer(4) = 65
                OutFeatureReportBuffer(5) = 66
                OutFeatureReportBuffer(6) = 67
                OutFeatureReportBuffer(7) = 68

            ElseIf (test = 3) Then
                OutFeatureReportBuffer(1) = 10
                OutFeatureReportBuffer(2) = 0
                OutFeatureReportBuffer(3) = 1
                OutFeatureReportBuffer(4) = &H80
                OutFeatureReportBuffer(5) = &H80
                OutFeatureReportBuffer(6) = &H80
                OutFeatureReportBuffer(7) = &H80


            ElseIf (test = 4) Then
                OutFeatureReportBuffer(1) = bCLEAR
                OutFeatureReportBuffer(2) = 0
                OutFeatureReportBuffer(3) = 1
                OutFeatureReportBuffer(4) = &H80
                OutFeatureReportBuffer(5) = &H80
                OutFeatureReportBuffer(6) = &H80
                OutFeatureReportBuffer(7) = &H80

            ElseIf (test = 5) Then
                OutFeatureReportBuffer(1) = bCUSTOM 'Write a Set report
                OutFeatureReportBuffer(2) = 0
                OutFeatureReportBuffer(3) = 0 'Rf Key sets = 0 Func Key sets = 1
                OutFeatureReportBuffer(4) = ButtonCode1
                OutFeatureReportBuffer(5) = ButtonCode2
                OutFeatureReportBuffer(6) = ButtonCode3
                OutFeatureReportBuffer(7) = ButtonCode4

            ElseIf (test = 6) Then
                OutFeatureReportBuffer(1) = bCUSTOM 'Write a Set report
                OutFeatureReportBuffer(2) = 0
                OutFeatureReportBuffer(3) = 1 'Rf Key sets = 0 Func Key sets = 1
                OutFeatureReportBuffer(4) = ButtonFunctionCode1
                OutFeatureReportBuffer(5) = ButtonFunctionCode2
                OutFeatureReportBuffer(6) = ButtonFunctionCode3
                OutFeatureReportBuffer(7) = ButtonFunctionCode4

            ElseIf (test = 7) Then
                OutFeatureReportBuffer(1) = 10
                OutFeatureReportBuffer(2) = 0
                OutFeatureReportBuffer(3) = 0
                OutFeatureReportBuffer(4) = 65
                OutFeatureReportBuffer(5) = 66
                OutFeatureReportBuffer(6) = 67
                OutFeatureReportBuffer(7) = 68

            ElseIf (test = 8) Then
                OutFeatureReportBuffer(1) = 10
                OutFeatureReportBuffer(2) = 0
                OutFeatureReportBuffer(3) = 1
                OutFeatureReportBuffer(4) = 128
                OutFeatureReportBuffer(5) = 128
                OutFeatureReportBuffer(6) = 128
                OutFeatureReportBuffer(7) = 128

            ElseIf (test = 9) Then
                OutFeatureReportBuffer(1) = 14 ' change feature report from debug printing to KTSEND
                OutFeatureReportBuffer(2) = 0
                OutFeatureReportBuffer(3) = 1
                OutFeatureReportBuffer(4) = 128
                OutFeatureReportBuffer(5) = 128
                OutFeatureReportBuffer(6) = 128
                OutFeatureReportBuffer(7) = 128

            ElseIf (test = 10) Then
                OutFeatureReportBuffer(1) = 0
                OutFeatureReportBuffer(2) = 0
                OutFeatureReportBuffer(3) = 0
                OutFeatureReportBuffer(4) = 0
                OutFeatureReportBuffer(5) = 0
                OutFeatureReportBuffer(6) = 0
                OutFeatureReportBuffer(7) = 0

            End If

            WriteOutFeatureReport = New Hid.OutFeatureReport
            success = (WriteOutFeatureReport.Write(OutFeatureReportBuffer, HIDHandle))

            If (success) Then
                For i = 1 To 2
                    If (Len(Hex(OutFeatureReportBuffer(i))) < 2) Then ByteText = "0" & Hex(OutFeatureReportBuffer(i)) Else ByteText = Hex(OutFeatureReportBuffer(i))
                    System.Diagnostics.Debug.WriteLine(" " & ByteText)
                Next i
            Else
                System.Diagnostics.Debug.WriteLine("Fail to write an OuputFeatureReport to device.")
            End If

            WriteOutFeatureReport = Nothing
            WriteFeatureTest = success

        Catch ex As Exception
            HandleException(frmMy.Name, ex)
        End Try
        System.Diagnostics.Debug.WriteLine("*********** End of Byte 1 ************")


    End Function

    ''' <summary>
    ''' Tries to write an OutFeature report to the device.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <returns>True on success, False on failure.</returns>
    Public Function WriteFeatureHidReport() As Boolean

        Dim ByteText As String
        Dim i As Integer
        Dim OutFeatureReportBuffer() As Byte
        Dim success As Boolean

        ' Sends two reports in order: the key codes (byte 3 = 0), then the function codes (byte 3
        ' = 1). A failed first write returns False before the second is sent. An exception in
        ' either block is shown and returns False the same way.
        Try
            System.Diagnostics.Debug.WriteLine("***** Start byte1 ****")
            ReDim OutFeatureReportBuffer(MyHID.Capabilities.FeatureReportByteLength - 1)
            System.Diagnostics.Debug.WriteLine(" FeatureReportByteLength: " & MyHID.Capabilities.FeatureReportByteLength)
            OutFeatureReportBuffer(0) = 2
            OutFeatureReportBuffer(1) = 11 'Write a Set report
            OutFeatureReportBuffer(2) = 0
            OutFeatureReportBuffer(3) = 0 'Rf Key sets = 0 Func Key sets = 1
            OutFeatureReportBuffer(4) = ButtonCode1
            OutFeatureReportBuffer(5) = ButtonCode2
            OutFeatureReportBuffer(6) = ButtonCode3
            OutFeatureReportBuffer(7) = ButtonCode4

            ' Each Try block declares its own writer, so the two names do not clash.
            Dim WriteOutFeatureReport As New Hid.OutFeatureReport
            success = (WriteOutFeatureReport.Write(OutFeatureReportBuffer, HIDHandle))

            If (success) Then
                For i = 1 To 2
                    If (Len(Hex(OutFeatureReportBuffer(i))) < 2) Then ByteText = "0" & Hex(OutFeatureReportBuffer(i)) Else ByteText = Hex(OutFeatureReportBuffer(i))
                    System.Diagnostics.Debug.WriteLine(" " & ByteText)
                Next i
            Else
                System.Diagnostics.Debug.WriteLine("Fail to write an OuputFeatureReport to device.")
                Return False
            End If

            WriteOutFeatureReport = Nothing

        Catch ex As Exception
            HandleException(frmMy.Name, ex)
            Return False
        End Try
        ' An empty loop of 10001 passes between the two writes. Its duration depends on the
        ' machine, so it is not a fixed delay.
        For i = 0 To 10000
        Next

        System.Diagnostics.Debug.WriteLine("*********** End of Byte 1 ************")
        Try
            System.Diagnostics.Debug.WriteLine("***** Start byte2 ****")
            ReDim OutFeatureReportBuffer(MyHID.Capabilities.FeatureReportByteLength - 1)
            System.Diagnostics.Debug.WriteLine(" FeatureReportByteLength: " & MyHID.Capabilities.FeatureReportByteLength)
            OutFeatureReportBuffer(0) = 2
            OutFeatureReportBuffer(1) = 11 'Write a Set report
            OutFeatureReportBuffer(2) = 0
            OutFeatureReportBuffer(3) = 1 'Rf Key sets = 0 Func Key sets = 1
            OutFeatureReportBuffer(4) = ButtonFunctionCode1
            OutFeatureReportBuffer(5) = ButtonFunctionCode2
            OutFeatureReportBuffer(6) = ButtonFunctionCode3
            OutFeatureReportBuffer(7) = ButtonFunctionCode4

            Dim WriteOutFeatureReport As New Hid.OutFeatureReport
            success = (WriteOutFeatureReport.Write(OutFeatureReportBuffer, HIDHandle))

            If (success) Then
                For i = 1 To 2
                    If (Len(Hex(OutFeatureReportBuffer(i))) < 2) Then ByteText = "0" & Hex(OutFeatureReportBuffer(i)) Else ByteText = Hex(OutFeatureReportBuffer(i))
                    System.Diagnostics.Debug.WriteLine(" " & ByteText)
                Next i
            Else
                System.Diagnostics.Debug.WriteLine("Fail to write an OuputFeatureReport to device.")
                Return False
            End If

            WriteOutFeatureReport = Nothing

        Catch ex As Exception
            HandleException(frmMy.Name, ex)
            Return False
        End Try

        System.Diagnostics.Debug.WriteLine("*********** End of Byte 2 ************")
        WriteFeatureHidReport = success

    End Function


    ''' <summary>
    ''' API function: looks through all attached HIDs for the one whose vendor ID matches
    ''' MyVendorID or MyJALTALORVendorID.
    ''' </summary>
    ''' <remarks></remarks>
    ''' <returns>True if the device is attached, False if not.</returns>
    Public Function FindTheHid() As Boolean


        '
        '
        ' Use SetupDi API functions in DeviceManagement.
        ' Use other API functions to learn if the device is attached.

        Dim DevicePathName(128) As String
        Dim DevicePresent As Boolean
        Dim HIDGuid As New Guid
        Dim MemberIndex As Int32
        Dim Result As Int32
        Dim Security As FileIOApiDeclarations.SECURITY_ATTRIBUTES
        Dim success As Boolean


        Try

            ' MyDeviceDetected starts False so that a search with no match reports the device as
            ' not found.
            HIDGuid = Guid.Empty
            DevicePresent = False
            MyDeviceDetected = False

            '**************************************
            'MY Configurations
            Security.lpSecurityDescriptor = 0
            Security.bInheritHandle = True
            ' nLength must carry the structure size; Len gives it for this structure.
            Security.nLength = Len(Security)
            '*************************************

            ' ***
            ' API function call:
            ' Retrieves the device interface GUID for HIDs.

            System.Diagnostics.Debug.WriteLine("  trying Hidd_GetHidGUID ")
            ' Fills HIDGuid with the system HID interface class GUID used to enumerate devices
            ' below.
            HidApiDeclarations.HidD_GetHidGuid(HIDGuid)

            ' ***
            ' API function call:
            ' Returns a Ret value indicating whether the routine succeeded.
            ' GetLastError retrieves any resulting error code.

            System.Diagnostics.Debug.WriteLine(MyDebugging.ResultOfAPICall("GetHidGuid"))

            System.Diagnostics.Debug.WriteLine("  GUID for system HIDs: " & HIDGuid.ToString)

            ' ***
            ' Using a DeviceManagement class NOT supplied by Microsoft,
            ' get the device path name of an attached device that matches the
            ' GUID and that the application isn't already accessing.

            DevicePresent = MyDeviceManagement.FindDeviceFromGuid(HIDGuid, DevicePathName)

            '***

            If (DevicePresent = True) Then

                ' DevicePathName holds 129 path slots, so the loop tries indexes 0 to 128 and stops
                ' early only on a vendor match.
                MemberIndex = 0

                Do

                    ' ***
                    ' API function call:
                    ' Open a handle to the device.

                    HIDHandle = FileIOApiDeclarations.CreateFile(DevicePathName(MemberIndex), _
                        FileIOApiDeclarations.GENERIC_READ Or FileIOApiDeclarations.GENERIC_WRITE _
                        , FileIOApiDeclarations.FILE_SHARE_READ Or FileIOApiDeclarations.FILE_SHARE_WRITE, _
                        Security, FileIOApiDeclarations.OPEN_EXISTING, 0, 0)

                    System.Diagnostics.Debug.WriteLine(" MemberIndex: " & MemberIndex)
                    System.Diagnostics.Debug.WriteLine(" pathname: " & DevicePathName(MemberIndex))
                    ' ***
                    ' API function call:
                    ' Returns a Ret value indicating whether the routine succeeded.
                    ' GetLastError retrieves any resulting error code.

                    System.Diagnostics.Debug.WriteLine(MyDebugging.ResultOfAPICall("CreateFile"))
                    ' ***

                    System.Diagnostics.Debug.WriteLine("  Returned handle: " & Hex(HIDHandle) & "h")

                    ' -1 is the invalid handle value CreateFile returns on failure. Such a handle
                    ' is not closed, and the loop moves on.
                    If (HIDHandle <> -1) Then

                        ' The returned handle is valid, 
                        ' so find out if this is the device we're looking for.

                        ' Set the Size property of DeviceAttributes to the number of bytes in the structure.
                        ' Call the GetAttributes method to retrieve the attributes of the selected device.

                        MyHID.DeviceAttributes.Size = Marshal.SizeOf(MyHID.DeviceAttributes)

                        ' ***
                        ' API function call:
                        ' The HidD_GetAttributes function returns True on success, False on failure.
                        ' GetLastError retrieves any resulting error code.

                        Result = HidApiDeclarations.HidD_GetAttributes _
                            (HIDHandle, MyHID.DeviceAttributes)

                        System.Diagnostics.Debug.WriteLine(MyDebugging.ResultOfAPICall("HidD_GetAttributes"))
                        ' ***

                        If (Not (Result = 0)) Then

                            ' HidD_GetAttributes succeeded. 
                            ' Compare the returned attributes to those of the device we want.

                            System.Diagnostics.Debug.WriteLine("  HIDD_ATTRIBUTES structure filled without error.")

                            ' Find out if the device matches the one we're looking for.

                            System.Diagnostics.Debug.WriteLine("  Structure size: " & MyHID.DeviceAttributes.Size)
                            System.Diagnostics.Debug.WriteLine("  Vendor ID: " & Hex(MyHID.DeviceAttributes.VendorID))
                            System.Diagnostics.Debug.WriteLine("  Product ID: " & Hex(MyHID.DeviceAttributes.ProductID))
                            System.Diagnostics.Debug.WriteLine("  Version Number: " & Hex(MyHID.DeviceAttributes.VersionNumber))

                            ' Is it the desired device?

                            If ((MyHID.DeviceAttributes.VendorID = MyVendorID) Or _
                               (MyHID.DeviceAttributes.VendorID = MyJALTALORVendorID)) Then

                                ' A vendor match alone ends the search. For a product ID not
                                ' matched below, MyDevicePathName and CurrentJadeDetected keep
                                ' whatever values they held before.
                                MyDeviceDetected = True

                                ' Find out if the device matches the one we're looking for.
                                Select Case (MyHID.DeviceAttributes.ProductID)

                                    Case ProductIDArray(0)
                                        System.Diagnostics.Debug.WriteLine("  Jade device detected")
                                        MyDeviceDetected = True
                                        CurrentJadeDetected = Jade
                                        MyDevicePathName = DevicePathName(MemberIndex)

                                    Case ProductIDArray(1)
                                        System.Diagnostics.Debug.WriteLine("  Baby Jade device detected")
                                        MyDeviceDetected = True
                                        CurrentJadeDetected = Bjade
                                        MyDevicePathName = DevicePathName(MemberIndex)

                                    Case ProductIDArray(2)
                                        System.Diagnostics.Debug.WriteLine("  Baby Jade device detected")
                                        MyDeviceDetected = True
                                        CurrentJadeDetected = Bjade
                                        MyDevicePathName = DevicePathName(MemberIndex)


                                    Case ProductIDArray(2), _
                                         ProductIDArray(3), _
                                         ProductIDArray(4), _
                                         ProductIDArray(5)

                                        ' can test for each device serial number 
                                    Case Else

                                        System.Diagnostics.Debug.WriteLine("  ProductIDArray Matching Value Not detected")


                                End Select


                            Else

                                ' The attributes are for a different device. 

                                MyDeviceDetected = False

                                ' Close the handle. A later handle may have read/write access.

                                Result = FileIOApiDeclarations.CloseHandle(HIDHandle)
                                System.Diagnostics.Debug.WriteLine(MyDebugging.ResultOfAPICall("CloseHandle"))

                            End If

                        Else
                            ' HidD_GetAttributes failed.

                            System.Diagnostics.Debug.WriteLine("  Error in filling HIDD_ATTRIBUTES structure.")
                            MyDeviceDetected = False
                            ' Close the handle. A later handle may have read/write access.
                            Result = FileIOApiDeclarations.CloseHandle(HIDHandle)

                        End If


                    End If

                    ' Keep looking until we find the device or 
                    ' there are no more left to examine.

                    MemberIndex = MemberIndex + 1

                Loop Until ((MyDeviceDetected = True) Or _
                    (MemberIndex = UBound(DevicePathName) + 1))

            End If

            If (MyDeviceDetected = True) Then

                ' Register to receive notifications if the device is removed or attached.

                success = MyDeviceManagement.RegisterForDeviceNotifications _
                    (MyDevicePathName, frmMy.Handle, HIDGuid, DeviceNotificationHandle)

                System.Diagnostics.Debug.WriteLine("RegisterForDeviceNotifications = " & success)

                ' Get another handle for asynchronous overlapped read reports.
                ' FILE_FLAG_OVERLAPPED is necessary for overlapped io 
                ' which is necessary for reading input reports on NT4.

                If (success = True) Then
                    ' ReadHandle is never set back to 0 in this module (Shutdown closes it but
                    ' leaves the value), so Capabilities and the read handle are taken only on the
                    ' first successful detection.
                    If ReadHandle = Nothing Then
                        '
                        MyHID.Capabilities = MyHID.GetDeviceCapabilities(HIDHandle)
                        ' Only this second handle is overlapped. HIDHandle, used for writes and
                        ' attributes, is opened without FILE_FLAG_OVERLAPPED.
                        ReadHandle = FileIOApiDeclarations.CreateFile _
                            (MyDevicePathName, _
                            FileIOApiDeclarations.GENERIC_READ Or FileIOApiDeclarations.GENERIC_WRITE _
                            , FileIOApiDeclarations.FILE_SHARE_READ Or FileIOApiDeclarations.FILE_SHARE_WRITE, _
                            Security, _
                            FileIOApiDeclarations.OPEN_EXISTING, _
                            FileIOApiDeclarations.FILE_FLAG_OVERLAPPED, 0)

                        System.Diagnostics.Debug.WriteLine(MyDebugging.ResultOfAPICall("CreateFile, ReadHandle"))

                        System.Diagnostics.Debug.WriteLine("  Returned handle: " & Hex(ReadHandle) & "h")

                        ' Flush any waiting reports in the input buffer.

                        MyHID.FlushQueue(ReadHandle)

                    End If
                End If

            Else

                System.Diagnostics.Debug.WriteLine(" Device not found.")

            End If

            ' The function also returns False when an exception was caught, since the return value
            ' stays unset. On success HIDHandle stays open for later writes.
            FindTheHid = MyDeviceDetected

        Catch ex As Exception
            HandleException(frmMy.Name, ex)
        End Try

    End Function



    Public Sub Shutdown()

        Dim Result As String

        Try

            ' Zero means the handle was never opened.
            If (HIDHandle <> 0) Then
                FileIOApiDeclarations.CloseHandle(HIDHandle)
                Result = MyDebugging.ResultOfAPICall("CloseHandle (HIDHandle)")
                System.Diagnostics.Debug.WriteLine(Result)
            End If

            If (ReadHandle <> 0) Then
                FileIOApiDeclarations.CloseHandle(ReadHandle)
                Result = MyDebugging.ResultOfAPICall("CloseHandle (ReadHandle)")
                System.Diagnostics.Debug.WriteLine(Result)
            End If

            ' Notifications are stopped after the handles are closed.
            MyDeviceManagement.StopReceivingDeviceNotifications(DeviceNotificationHandle)

        Catch ex As Exception
            HandleException(frmMy.Name, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Display an exception message
    ''' </summary>
    ''' <param name="moduleName"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Sub HandleException(ByVal moduleName As String, ByVal e As Exception)
        Const LINE_FEED As String = vbCrLf
        Dim caption As String
        Dim message As String

        Try


            message = "Exception: " & e.Message & LINE_FEED & _
                "Module: " & moduleName & LINE_FEED & _
                "Method: " & e.TargetSite.Name
            caption = "Unexpected Exception"

            ' MessageBox.Show is modal, so the calling thread waits until it is dismissed. This
            ' includes the thread-pool thread when called from GetInputReportData.
            MessageBox.Show(message, caption, MessageBoxButtons.OK)

            System.Diagnostics.Debug.Write(message)

        Finally

        End Try

    End Sub

End Module
