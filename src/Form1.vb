''' <summary>
''' Main window that lets the user pick a profile and per-button assignments, then runs a timed
''' series of WriteFeatureTest calls when Button7 is clicked. A single-instance check runs when the
''' handle is created. WndProc passes device-change messages to OnDeviceChange, which keeps
''' MyDeviceDetected and the status drawing current. ComboBox5's profile handler seeds four button
''' boxes. Their SelectedIndexChanged handlers, together with the custom-action boxes (ComboBox10 to
''' 13) and modifier boxes (ComboBox6 to 9), fill the shared ButtonCode1-4 and ButtonFunctionCode1-4
''' values, and nested handlers run in a set order. The picture boxes and Button2 switch PB2select
''' between Jade and Bjade and reload ComboBox5's list, which changes how list positions map to
''' ProfileArray rows.
''' </summary>
Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Single-instance guard, run when the window handle is created, once the base class has
    ''' raised HandleCreated. GetProcessesByName includes this process, so an upper bound of 0
    ''' means this is the only copy. Otherwise every same-named process with a main window is
    ''' restored and brought forward, which can include this one. End then stops this process.
    ''' </summary>
    Protected Overrides Sub OnHandleCreated(ByVal e As System.EventArgs)
        MyBase.OnHandleCreated(e)
        ' "Do not execute more than a single instance of the application!"
        Dim oProcesses() As Process = Process.GetProcessesByName _
                                (Process.GetCurrentProcess.ProcessName)
        ' Exit if only 1 process found.
        If oProcesses.GetUpperBound(0) <= 0 Then
            Exit Sub
        End If

        ' If more than 1 process found, bring the other app to the 
        ' foreground and exit this one.
        For lngIdx As Int32 = 0 To oProcesses.GetUpperBound(0)
            ' MainWindowHandle is IntPtr.Zero for a process with no main window, so ToInt32 gives
            ' 0 and the If, which treats any nonzero value as True, skips it. Every other
            ' same-named process, this one included, is handled.
            Dim lngTmpHwnd As Int64
            lngTmpHwnd = oProcesses(lngIdx).MainWindowHandle.ToInt32()
            If lngTmpHwnd Then
                ApiDeclarations.OpenIcon(lngTmpHwnd)
                ApiDeclarations.SetForegroundWindow(lngTmpHwnd)
            End If

        Next
        ' End the application
        End
    End Sub

    Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The four button boxes start disabled. The named-profile branches of ComboBox5's handler
        ' enable them, and its Custom or empty branch disables them again.
        comboBox1.Enabled = False
        ComboBox2.Enabled = False
        ComboBox3.Enabled = False
        ComboBox4.Enabled = False
        CheckBox1.Enabled = False
        CheckBox2.Enabled = False
        TextBox1.Enabled = False
        TextBox16.Enabled = False
        ' CheckBox1, CheckBox2, TextBox1 and TextBox16 are left both disabled and hidden, so as
        ' loaded the user cannot start the Timer2 polling that CheckBox1 controls.
        CheckBox1.Visible = False   'for now this box used for vernier poll
        CheckBox2.Visible = False   'for now this box used for vernier poll
        TextBox1.Visible = False   'for now this box used for vernier poll
        TextBox16.Visible = False   'for now this box used for vernier poll

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        End
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' End stops the whole process at once when no device has been found, before any state
        ' changes or any report is written.
        If MyDeviceDetected = False Then
            End
        End If
        Enter_Select_Flag = 0 ' exit select mode if it is going on
        WriteFeatureHidReport()

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If MyDeviceDetected = False Then
            End
        End If

        ' Toggle: 0 becomes -1, and any other value, -1 included, becomes 0.
        If Enter_Select_Flag = 0 Then
            Enter_Select_Flag = -1        ' Set the MAX tries flag bit
        Else
            Enter_Select_Flag = 0
        End If
    End Sub

    Private Sub Button3_Operation()

    End Sub


    Private Sub showSelectedButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index As Integer
        Dim objecta As Object
        ' Shows the text and list position of comboBox1's current choice in a message box.
        index = comboBox1.SelectedIndex
        objecta = comboBox1.SelectedItem
        MessageBox.Show("Selected Item Text: " & objecta.ToString() & vbCrLf & "Index: " & index.ToString())

    End Sub

    Private Sub Form1_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Closed

        ' If Shutdown throws, End is skipped because it sits after Shutdown inside the Try, and
        ' the exception goes to StartUp.HandleException with the name of StartUp.frmMy.
        Try

            'Do whatever is needed to shutdown or free your resources associated with this device

            Shutdown()

            '***Important***
            'If you do not stop communicationg with the device, DO NOT DISPOSE ANY DEVICEMANAGEMENT OBJECTS

            End

        Catch ex As Exception
            StartUp.HandleException(StartUp.frmMy.Name, ex)
        End Try


    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)

        ' Only WM_DEVICECHANGE gets extra handling. Every message, that one included, still
        ' reaches MyBase.WndProc afterwards unless an exception is raised first, in which case it
        ' is reported and the base call is skipped.
        Try

            'WM_DEVICECHANGE Sub to handle device attached or removed

            If m.Msg = DeviceManagement.WM_DEVICECHANGE Then

                ' process device change events in this procedure
                OnDeviceChange(m)

            End If

            'Let windows handle this message 

            MyBase.WndProc(m)

        Catch ex As Exception
            StartUp.HandleException(StartUp.frmMy.Name, ex)
        End Try


    End Sub

    Friend Sub OnDeviceChange(ByVal m As Message)

        'Called after a WM_DEVICECHANGE message is received.

        Debug.WriteLine("WM_DEVICECHANGE")

        Try

            ' WParam decides the outcome. A matching arrival marks the device found, and a
            ' matching completed removal marks it lost. Any other device-change code triggers a
            ' new search, but only while no device is known. An arrival or removal of some other
            ' device ends with no action.
            If m.WParam.ToInt32 = DeviceManagement.DBT_DEVICEARRIVAL Then

                Debug.WriteLine("A device has been attached.")

                If MyDeviceManagement.DeviceNameMatch(m, MyDevicePathName) Then

                    Debug.WriteLine("My device attached")

                    ' The found message is drawn on every matching arrival, a reattach after a
                    ' removal included.
                    MyDeviceDetected = True
                    DrawFoundMessage()


                    ' The timer is reached through frmMy rather than Me. Its tick only counts
                    ' ttick.
                    frmMy.tmrContinuousDataCollect.Enabled = True

                    Exit Sub

                End If

            ElseIf m.WParam.ToInt32 = DeviceManagement.DBT_DEVICEREMOVECOMPLETE Then

                Debug.WriteLine("A device has been removed.")

                If MyDeviceManagement.DeviceNameMatch(m, MyDevicePathName) Then
                    Debug.WriteLine("My device removed")

                    ' The fail message is drawn before MyDeviceDetected is cleared, and the
                    ' arrival branch sets the flag before drawing, so the flag and the message
                    ' change together on each matching event.
                    DrawFailMessage()
                    MyDeviceDetected = False

                    Exit Sub

                End If

            Else

                ' Skipped while a device is already known. The result of FindTheHid is read back
                ' from MyDeviceDetected straight after it returns, and only a success redraws the
                ' status and starts the timer.
                If MyDeviceDetected = False Then
                    FindTheHid()


                    If MyDeviceDetected Then
                        DrawFoundMessage()
                        frmMy.tmrContinuousDataCollect.Enabled = True
                    End If
                End If

            End If


        Catch ex As Exception
            StartUp.HandleException(StartUp.frmMy.Name, ex)
        End Try


    End Sub

    Private Sub tmrContinuousDataCollect_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrContinuousDataCollect.Tick
        Try

            ' Each tick only counts up ttick. The timer is enabled from OnDeviceChange once the
            ' device is found.
            ttick += 1

        Catch ex As Exception
            StartUp.HandleException(StartUp.frmMy.Name, ex)
        End Try
    End Sub

    Private Sub Form1_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Refresh invalidates the form and its children and repaints them at once on each
        ' activation.
        Me.Refresh()
    End Sub

    ' Declare a class-scope variable to store the image.
    Private MyImage As Drawing.Image
    ' Load and show the image specified via the argument.
    Public Sub ShowMyImage(ByVal fileToDisplay As String, ByVal xSize As Integer, ByVal ySize As Integer)
        ' Be sure image is unloaded.
        If Not (MyImage Is Nothing) Then MyImage.Dispose()
        ' Load designated image.
        MyImage = Drawing.Image.FromFile(fileToDisplay)
        ' Resize picture box to fit image.
        Me.PictureBox2.ClientSize = New Size(xSize, ySize)
        ' Display image in the PictureBox control.
        PictureBox2.Image = MyImage
    End Sub

    ''' <summary>
    ''' Kept at class scope so the next ShowMyPB3Image call can dispose the image it replaces.
    ''' </summary>
    Private MyPB3Image As Drawing.Image
    Public MyVersion As Drawing.Image
    Public MyCopyRight As Drawing.Image
    ''' <summary>
    ''' Image.FromFile holds its file open until Dispose, hence the disposal of the previous
    ''' image first. PictureBox3 is then shown, resized to xSize by ySize and given the image.
    ''' </summary>
    Public Sub ShowMyPB3Image(ByVal fileToDisplay As String, ByVal xSize As Integer, ByVal ySize As Integer)
        ' Be sure image is unloaded.
        If Not (MyPB3Image Is Nothing) Then MyPB3Image.Dispose()
        ' Load designated image.
        MyPB3Image = Drawing.Image.FromFile(fileToDisplay)
        ' PictureBox2_Click and PictureBox3_Click hide PictureBox3, so only a later call here
        ' shows it again.
        PictureBox3.Visible = True
        ' Resize picture box to fit image.
        Me.PictureBox3.ClientSize = New Size(xSize, ySize)
        ' Display image in the PictureBox control.
        PictureBox3.Image = MyPB3Image
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub Button7_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        ' Program the device with settings in the selection boxes

        Dim retval As Integer

        ' First check if a profile is selected

        retval = 0

        '   If profile is selected write to the device
        Select Case (ComboBox5.SelectedItem)
            ' An empty selection stops here with a prompt and a redrawn found message. A
            ' SelectedItem of Nothing matches too, because the late-bound comparison treats
            ' Nothing as equal to an empty string.
            Case ""
                MsgBox("Please select profile to write to....")
                DrawFoundMessage()
                Exit Sub
            Case Else
        End Select
        ' retval is not changed after being set to 0, so once a profile is selected the write
        ' sequence below always runs.
        Delay_Polling()

        ' If everything ok write to device
        If retval = 0 Then

            ' Three feature writes with arguments 10, 0 and 1, in that order. Four Delay_Polling
            ' calls separate each pair (4 x 200,005 = 800,020 loop steps), and the UI thread stays
            ' busy throughout.
            WriteFeatureTest(10)
            Delay_Polling()
            Delay_Polling()
            Delay_Polling()
            Delay_Polling()
            WriteFeatureTest(0)
            Delay_Polling()
            Delay_Polling()
            Delay_Polling()
            Delay_Polling()
            WriteFeatureTest(1)
        End If

        Delay_Polling()

        ' The loaded message replaces the found message drawn earlier, once the last write and
        ' delay are done.
        DrawLoadedMessage()

    End Sub

    Private Sub comboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comboBox1.SelectedIndexChanged
        ' The code comes from ButtonArray row 0 at the chosen position. A Custom choice can
        ' replace it through ComboBox10's handler, and a later profile choice replaces it from
        ' ProfileArray.
        ButtonCode1 = ButtonArray(0, comboBox1.SelectedIndex)
        Dim myItem As Object = comboBox1.SelectedItem
        If myItem = "Custom ===>" Then
            TextBox7.Visible = True
            TextBox12.Visible = True
            ComboBox6.Visible = True
            ComboBox10.Visible = True
            ' These assignments raise comboBox6's and ComboBox10's handlers, but only when the
            ' index actually changes. ComboBox10's handler rewrites ButtonCode1 from
            ' CustomButtonArray(0, 0). comboBox6's handler writes ButtonFunctionCode1 from
            ' ALTButtonArray(0, 0), which the next line then resets to 0.
            ComboBox6.SelectedIndex = 0
            ComboBox10.SelectedIndex = 0
            ButtonFunctionCode1 = 0
        Else
            TextBox7.Visible = False
            TextBox12.Visible = False
            ComboBox6.Visible = False
            ComboBox10.Visible = False
            ' Only these four items set a function code. Any other non-custom choice keeps the
            ' ButtonFunctionCode1 already held, which ComboBox5's handler zeroes before it assigns
            ' the boxes.
            If myItem = "Menu" Then
                ' The index written matches the item's own position (Menu is bMENU), so the
                ' selection does not move and this handler is not raised again.
                comboBox1.SelectedIndex = bMENU
                ButtonFunctionCode1 = &H80
            ElseIf myItem = "Select" Then
                comboBox1.SelectedIndex = bSELECT
                ButtonFunctionCode1 = &H80
            ElseIf myItem = "Volume Up" Then
                comboBox1.SelectedIndex = bVOL_UP
                ButtonFunctionCode1 = &H80
            ElseIf myItem = "Volume Down" Then
                comboBox1.SelectedIndex = bVOL_DOWN
                ButtonFunctionCode1 = &H80
            End If
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        ' Same pattern as comboBox1's handler, for the second button. TextBox8, TextBox13,
        ' ComboBox7 and ComboBox11 form its custom group.
        ButtonCode2 = ButtonArray(0, ComboBox2.SelectedIndex)
        Dim myItem As Object = ComboBox2.SelectedItem
        If myItem = "Custom ===>" Then
            TextBox8.Visible = True
            TextBox13.Visible = True
            ComboBox7.Visible = True
            ComboBox11.Visible = True
            ComboBox7.SelectedIndex = 0
            ComboBox11.SelectedIndex = 0
            ButtonFunctionCode2 = 0

        Else
            TextBox8.Visible = False
            TextBox13.Visible = False
            ComboBox7.Visible = False
            ComboBox11.Visible = False
            If myItem = "Menu" Then
                ComboBox2.SelectedIndex = bMENU
                ButtonFunctionCode2 = &H80
            ElseIf myItem = "Select" Then
                ComboBox2.SelectedIndex = bSELECT
                ButtonFunctionCode2 = &H80
            ElseIf myItem = "Volume Up" Then
                ComboBox2.SelectedIndex = bVOL_UP
                ButtonFunctionCode2 = &H80
            ElseIf myItem = "Volume Down" Then
                ComboBox2.SelectedIndex = bVOL_DOWN
                ButtonFunctionCode2 = &H80
            End If
        End If
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        ' Same pattern again, for the third button, with TextBox9, TextBox14, ComboBox8 and
        ' ComboBox12.
        ButtonCode3 = ButtonArray(0, ComboBox3.SelectedIndex)
        Dim myItem As Object = ComboBox3.SelectedItem
        If myItem = "Custom ===>" Then
            TextBox9.Visible = True
            TextBox14.Visible = True
            ComboBox8.Visible = True
            ComboBox12.Visible = True
            ComboBox8.SelectedIndex = 0
            ComboBox12.SelectedIndex = 0
            ButtonFunctionCode3 = 0

        Else
            TextBox9.Visible = False
            TextBox14.Visible = False
            ComboBox8.Visible = False
            ComboBox12.Visible = False
            If myItem = "Menu" Then
                ComboBox3.SelectedIndex = bMENU
                ButtonFunctionCode3 = &H80
            ElseIf myItem = "Select" Then
                ComboBox3.SelectedIndex = bSELECT
                ButtonFunctionCode3 = &H80
            ElseIf myItem = "Volume Up" Then
                ComboBox3.SelectedIndex = bVOL_UP
                ButtonFunctionCode3 = &H80
            ElseIf myItem = "Volume Down" Then
                ComboBox3.SelectedIndex = bVOL_DOWN
                ButtonFunctionCode3 = &H80
            End If
        End If

    End Sub

    Private Sub ComboBox4_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox4.SelectedIndexChanged

        ' Same pattern, for the fourth button, with TextBox10, TextBox15, ComboBox9 and
        ' ComboBox13.
        ButtonCode4 = ButtonArray(0, ComboBox4.SelectedIndex)
        Dim myItem As Object = ComboBox4.SelectedItem
        If myItem = "Custom ===>" Then
            TextBox10.Visible = True
            TextBox15.Visible = True
            ComboBox9.Visible = True
            ComboBox13.Visible = True
            ComboBox9.SelectedIndex = 0
            ComboBox13.SelectedIndex = 0
            ButtonFunctionCode4 = 0
        Else
            TextBox10.Visible = False
            TextBox15.Visible = False
            ComboBox9.Visible = False
            ComboBox13.Visible = False
            If myItem = "Menu" Then
                ComboBox4.SelectedIndex = bMENU
                ButtonFunctionCode4 = &H80
            ElseIf myItem = "Select" Then
                ComboBox4.SelectedIndex = bSELECT
                ButtonFunctionCode4 = &H80
            ElseIf myItem = "Volume Up" Then
                ComboBox4.SelectedIndex = bVOL_UP
                ButtonFunctionCode4 = &H80
            ElseIf myItem = "Volume Down" Then
                ComboBox4.SelectedIndex = bVOL_DOWN
                ButtonFunctionCode4 = &H80
            End If
        End If

    End Sub

    Private Sub comboBox6_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox6.SelectedIndexChanged
        ' The modifier for button 1 comes from ALTButtonArray row 0. ComboBox10's handler moves
        ' this box and then assigns ButtonFunctionCode1 itself, so its explicit value replaces the
        ' one written here.
        ButtonFunctionCode1 = ALTButtonArray(0, ComboBox6.SelectedIndex)

    End Sub

    Private Sub comboBox7_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox7.SelectedIndexChanged
        ' Button 2's modifier. ComboBox11's handler overrides it in the same way.
        ButtonFunctionCode2 = ALTButtonArray(0, ComboBox7.SelectedIndex)

    End Sub

    Private Sub comboBox8_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox8.SelectedIndexChanged
        ' Button 3's modifier. ComboBox12's handler overrides it in the same way.
        ButtonFunctionCode3 = ALTButtonArray(0, ComboBox8.SelectedIndex)

    End Sub

    Private Sub comboBox9_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox9.SelectedIndexChanged
        ' Button 4's modifier. ComboBox13's handler overrides it in the same way.
        ButtonFunctionCode4 = ALTButtonArray(0, ComboBox9.SelectedIndex)

    End Sub


    Private Sub ComboBox5_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox5.SelectedIndexChanged

        Dim myIndex As Integer = ComboBox5.SelectedIndex
        ' The saved value is the raw list position. The same profile name can sit at different
        ' positions in the three lists this class loads into ComboBox5.
        selectedIndexSaved = myIndex
        Debug.WriteLine(" Initial INDEX: " & Hex(myIndex))
        Dim myItem As Object = ComboBox5.SelectedItem

        ' All eight codes are cleared first. The box assignments below raise the four button
        ' handlers, which write ButtonCodeN from ButtonArray and set a function code only for
        ' Menu, Select, Volume Up, Volume Down or Custom. In the named branches, the ProfileArray
        ' reads that follow then replace every ButtonCodeN.
        ButtonCode1 = 0
        ButtonCode2 = 0
        ButtonCode3 = 0
        ButtonCode4 = 0
        ButtonFunctionCode1 = 0
        ButtonFunctionCode2 = 0
        ButtonFunctionCode3 = 0
        ButtonFunctionCode4 = 0
        ' An empty or Nothing item is handled like Custom, because the late-bound comparison
        ' treats Nothing as "". ProfileCode becomes 8 and no ProfileArray read follows, so the
        ' codes come only from the handlers.
        If (myItem = "" Or myItem = "Custom") Then
            ProfileCode = 8
            ' Length counts all elements of ButtonArray in both dimensions, while the handlers
            ' only read row 0.
            Dim myIndex8 As Integer = ButtonArray.Length - 1
            comboBox1.SelectedIndex = myIndex8
            ComboBox2.SelectedIndex = myIndex8
            ComboBox3.SelectedIndex = myIndex8
            ComboBox4.SelectedIndex = myIndex8
            ' The boxes are disabled after being set, so nothing is editable here until a named
            ' profile is chosen. The eight secondary boxes go back to index 0, and their handlers
            ' run only if that changes the index.
            comboBox1.Enabled = False
            ComboBox2.Enabled = False
            ComboBox3.Enabled = False
            ComboBox4.Enabled = False
            ComboBox6.SelectedIndex = 0
            ComboBox10.SelectedIndex = 0
            ComboBox7.SelectedIndex = 0
            ComboBox11.SelectedIndex = 0
            ComboBox8.SelectedIndex = 0
            ComboBox12.SelectedIndex = 0
            ComboBox9.SelectedIndex = 0
            ComboBox13.SelectedIndex = 0


        ElseIf (myItem = "Presentation PC-PPT") Then
            ' ProfileCode is the list position. PC-PPT is at 0 in both the Jade list and
            ' Button2_Click_1's seven-name list, so row 0 of ProfileArray supplies the four codes.
            ProfileCode = myIndex
            comboBox1.SelectedIndex = bRIGHT_ARROW
            ComboBox2.SelectedIndex = bLEFT_ARROW
            ComboBox3.SelectedIndex = bSTART_PC
            ComboBox4.SelectedIndex = bBLANK
            comboBox1.Enabled = True
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True

            ButtonCode1 = ProfileArray(ProfileCode, 1)
            ButtonCode2 = ProfileArray(ProfileCode, 2)
            ButtonCode3 = ProfileArray(ProfileCode, 3)
            ButtonCode4 = ProfileArray(ProfileCode, 4)
            Debug.WriteLine(" ProfileCode: " & Hex(ProfileCode))
            Debug.WriteLine(" ButtonCode1: " & Hex(ButtonCode1))
            Debug.WriteLine(" ButtonCode2: " & Hex(ButtonCode2))
            Debug.WriteLine(" ButtonCode3: " & Hex(ButtonCode3))
            Debug.WriteLine(" ButtonCode4: " & Hex(ButtonCode4))

            ' ProfileArray rows 4 to 7 hold the VP4450's profiles, whichever list they come from.
        ElseIf (myItem = "Presentation MAC-Keynote") Then

            ' Example: with PB2select = Jade, Keynote sits at position 1, so ProfileCode is 1.
            ' With Bjade, the row is fixed at 6, and the left and right arrows trade boxes.
            If PB2select = Bjade Then
                comboBox1.SelectedIndex = bLEFT_ARROW
                ComboBox2.SelectedIndex = bRIGHT_ARROW
                ProfileCode = 6
            Else
                comboBox1.SelectedIndex = bRIGHT_ARROW
                ComboBox2.SelectedIndex = bLEFT_ARROW
                ProfileCode = myIndex
            End If

            ComboBox3.SelectedIndex = bSTART_MAC
            ComboBox4.SelectedIndex = bBLANK
            comboBox1.Enabled = True
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ButtonCode1 = ProfileArray(ProfileCode, 1)
            ButtonCode2 = ProfileArray(ProfileCode, 2)
            ButtonCode3 = ProfileArray(ProfileCode, 3)
            ButtonCode4 = ProfileArray(ProfileCode, 4)
            ' Set after the ComboBox3 assignment. For "StartUp MAC-Keynote" at bSTART_MAC, that
            ' handler leaves ButtonFunctionCode3 untouched, so &H4 stays.
            ButtonFunctionCode3 = &H4
            Debug.WriteLine(" ProfileCode: " & Hex(ProfileCode))
            Debug.WriteLine(" ButtonCode1: " & Hex(ButtonCode1))
            Debug.WriteLine(" ButtonCode2: " & Hex(ButtonCode2))
            Debug.WriteLine(" ButtonCode3: " & Hex(ButtonCode3))
            Debug.WriteLine(" ButtonCode4: " & Hex(ButtonCode4))

        ElseIf (myItem = "Presentation MAC-PPT") Then

            ' With Jade, MAC-PPT sits at position 2, so ProfileCode is 2. With Bjade, row 7 is
            ' used, and the arrows are swapped as in the Keynote branch.
            If PB2select = Bjade Then
                comboBox1.SelectedIndex = bLEFT_ARROW
                ComboBox2.SelectedIndex = bRIGHT_ARROW
                ProfileCode = 7
            Else
                comboBox1.SelectedIndex = bRIGHT_ARROW
                ComboBox2.SelectedIndex = bLEFT_ARROW
                ProfileCode = myIndex
            End If

            ComboBox3.SelectedIndex = bSTART_MAC_PPT
            ComboBox4.SelectedIndex = bBLANK
            comboBox1.Enabled = True
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True
            ButtonCode1 = ProfileArray(ProfileCode, 1)
            ButtonCode2 = ProfileArray(ProfileCode, 2)
            ButtonCode3 = ProfileArray(ProfileCode, 3)
            ButtonCode4 = ProfileArray(ProfileCode, 4)
            ' Same ordering as the Keynote branch. "StartUp MAC-PPT" at bSTART_MAC_PPT does not
            ' touch ButtonFunctionCode3, so &H3 stays.
            ButtonFunctionCode3 = &H3
            Debug.WriteLine(" ProfileCode: " & Hex(ProfileCode))
            Debug.WriteLine(" ButtonCode1: " & Hex(ButtonCode1))
            Debug.WriteLine(" ButtonCode2: " & Hex(ButtonCode2))
            Debug.WriteLine(" ButtonCode3: " & Hex(ButtonCode3))
            Debug.WriteLine(" ButtonCode4: " & Hex(ButtonCode4))


        ElseIf (myItem = "MediaCenter") Then

            ' MediaCenter is at position 3 in both lists that contain it, giving ProfileCode 3.
            ProfileCode = myIndex
            ' bMENU to bVOL_DOWN are Menu, Select, Volume Up and Volume Down. Their handlers set
            ' all four function codes to &H80, and the ProfileArray reads below do not change
            ' them.
            comboBox1.SelectedIndex = bMENU
            ComboBox2.SelectedIndex = bSELECT
            ComboBox3.SelectedIndex = bVOL_UP
            ComboBox4.SelectedIndex = bVOL_DOWN
            comboBox1.Enabled = True
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True

            ButtonCode1 = ProfileArray(ProfileCode, 1)
            ButtonCode2 = ProfileArray(ProfileCode, 2)
            ButtonCode3 = ProfileArray(ProfileCode, 3)
            ButtonCode4 = ProfileArray(ProfileCode, 4)
            Debug.WriteLine(" ProfileCode: " & Hex(ProfileCode))
            Debug.WriteLine(" ButtonCode1: " & Hex(ButtonCode1))
            Debug.WriteLine(" ButtonCode2: " & Hex(ButtonCode2))
            Debug.WriteLine(" ButtonCode3: " & Hex(ButtonCode3))
            Debug.WriteLine(" ButtonCode4: " & Hex(ButtonCode4))

        ElseIf (myItem = "Presentation PC-US") Then

            ' PC-US always uses row 4, whatever its list position (0 in the Bjade list, 5 in the
            ' seven-name list). ComboBox3 is set to bNULL here.
            ProfileCode = 4
            comboBox1.SelectedIndex = bLEFT_ARROW
            ComboBox2.SelectedIndex = bRIGHT_ARROW
            ComboBox3.SelectedIndex = bNULL
            ComboBox4.SelectedIndex = bBLANK
            comboBox1.Enabled = True
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True

            ButtonCode1 = ProfileArray(ProfileCode, 1)
            ButtonCode2 = ProfileArray(ProfileCode, 2)
            ButtonCode3 = ProfileArray(ProfileCode, 3)
            ButtonCode4 = ProfileArray(ProfileCode, 4)
            Debug.WriteLine(" PC-US ProfileCode: " & Hex(ProfileCode))
            Debug.WriteLine(" ButtonCode1: " & Hex(ButtonCode1))
            Debug.WriteLine(" ButtonCode2: " & Hex(ButtonCode2))
            Debug.WriteLine(" ButtonCode3: " & Hex(ButtonCode3))
            Debug.WriteLine(" ButtonCode4: " & Hex(ButtonCode4))

        ElseIf (myItem = "Presentation PC-EURO") Then

            ' PC-EURO always uses row 5 (position 1 or 6) and puts bEUROBLANK in ComboBox4 instead
            ' of bBLANK.
            ProfileCode = 5
            comboBox1.SelectedIndex = bLEFT_ARROW
            ComboBox2.SelectedIndex = bRIGHT_ARROW
            ComboBox3.SelectedIndex = bNULL
            ComboBox4.SelectedIndex = bEUROBLANK
            comboBox1.Enabled = True
            ComboBox2.Enabled = True
            ComboBox3.Enabled = True
            ComboBox4.Enabled = True

            ButtonCode1 = ProfileArray(ProfileCode, 1)
            ButtonCode2 = ProfileArray(ProfileCode, 2)
            ButtonCode3 = ProfileArray(ProfileCode, 3)
            ButtonCode4 = ProfileArray(ProfileCode, 4)
            Debug.WriteLine(" PC-EURO ProfileCode: " & Hex(ProfileCode))
            Debug.WriteLine(" ButtonCode1: " & Hex(ButtonCode1))
            Debug.WriteLine(" ButtonCode2: " & Hex(ButtonCode2))
            Debug.WriteLine(" ButtonCode3: " & Hex(ButtonCode3))
            Debug.WriteLine(" ButtonCode4: " & Hex(ButtonCode4))

        Else
            ' This branch sets the boxes and ProfileCode but leaves their Enabled state as it was.
            ProfileCode = myIndex
            comboBox1.SelectedIndex = bRIGHT_ARROW
            ComboBox2.SelectedIndex = bLEFT_ARROW
            ComboBox3.SelectedIndex = bSTART_PC
            ComboBox4.SelectedIndex = bSTART_MAC
            ButtonCode1 = ProfileArray(ProfileCode, 1)
            ButtonCode2 = ProfileArray(ProfileCode, 2)
            ButtonCode3 = ProfileArray(ProfileCode, 3)
            ButtonCode4 = ProfileArray(ProfileCode, 4)
            Debug.WriteLine(" Else ProfileCode: " & Hex(ProfileCode))
            Debug.WriteLine(" ButtonCode1: " & Hex(ButtonCode1))
            Debug.WriteLine(" ButtonCode2: " & Hex(ButtonCode2))
            Debug.WriteLine(" ButtonCode3: " & Hex(ButtonCode3))
            Debug.WriteLine(" ButtonCode4: " & Hex(ButtonCode4))

        End If

        ' The status message is redrawn after every profile change, found or failed according to
        ' MyDeviceDetected.
        If MyDeviceDetected Then
            DrawFoundMessage()
        Else
            DrawFailMessage()
        End If

    End Sub

    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged

    End Sub

    Private Sub ComboBox10_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox10.SelectedIndexChanged

        ' ButtonCode1 comes from CustomButtonArray row 0 at the chosen position, replacing the
        ' ButtonArray value comboBox1's handler wrote.
        ButtonCode1 = CustomButtonArray(0, ComboBox10.SelectedIndex)
        Dim myItem As Object = ComboBox10.SelectedItem

        ' Each branch sets ComboBox6's index first, which raises comboBox6's handler when the
        ' index changes, and only then assigns ButtonFunctionCode1, so the value here wins.
        ' Example: Mouse Left Click moves ComboBox6 to index 10, that handler writes
        ' ALTButtonArray(0, 10), and the code then becomes &H40.
        If myItem = "Mouse Left Click" Then
            ' The mouse branches do not touch Enabled. After a media item has locked ComboBox6, it
            ' stays locked until an item reaching the final Else is picked.
            ComboBox6.SelectedIndex = 10
            ButtonFunctionCode1 = &H40
        ElseIf myItem = "Mouse Right Click" Then
            ComboBox6.SelectedIndex = 10
            ButtonFunctionCode1 = &H80
        ElseIf myItem = "Play/Pause" Then
            ' Media and volume items reset ComboBox6 to index 0 and lock it, so the user cannot
            ' add a modifier to them.
            ComboBox6.SelectedIndex = 0
            ComboBox6.Enabled = False
            ButtonFunctionCode1 = &H80
        ElseIf myItem = "Stop" Then
            ComboBox6.SelectedIndex = 0
            ComboBox6.Enabled = False
            ButtonFunctionCode1 = &H80
        ElseIf myItem = "Next Track" Then
            ComboBox6.SelectedIndex = 0
            ComboBox6.Enabled = False
            ButtonFunctionCode1 = &H80
        ElseIf myItem = "Prev Track" Then
            ComboBox6.SelectedIndex = 0
            ComboBox6.Enabled = False
            ButtonFunctionCode1 = &H80
        ElseIf myItem = "Fast Forward" Then
            ComboBox6.SelectedIndex = 0
            ComboBox6.Enabled = False
            ButtonFunctionCode1 = &H80
        ElseIf myItem = "Rewind" Then
            ComboBox6.SelectedIndex = 0
            ComboBox6.Enabled = False
            ButtonFunctionCode1 = &H80
        ElseIf myItem = "Volume Up" Then
            ComboBox6.SelectedIndex = 0
            ComboBox6.Enabled = False
            ButtonFunctionCode1 = &H80
        ElseIf myItem = "Volume Down" Then
            ComboBox6.SelectedIndex = 0
            ComboBox6.Enabled = False
            ButtonFunctionCode1 = &H80
        ElseIf myItem = "Mute" Then
            ComboBox6.SelectedIndex = 0
            ComboBox6.Enabled = False
            ButtonFunctionCode1 = &H80
        Else
            ' Any other item unlocks ComboBox6 but keeps the ButtonFunctionCode1 already held.
            ComboBox6.Enabled = True

        End If

    End Sub

    Private Sub ComboBox11_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox11.SelectedIndexChanged
        ' Same rules as ComboBox10, applied to ComboBox7 and the second button's codes.
        ButtonCode2 = CustomButtonArray(0, ComboBox11.SelectedIndex)
        Dim myItem As Object = ComboBox11.SelectedItem
        If myItem = "Mouse Left Click" Then
            ComboBox7.SelectedIndex = 10
            ButtonFunctionCode2 = &H40
        ElseIf myItem = "Mouse Right Click" Then
            ComboBox7.SelectedIndex = 10
            ButtonFunctionCode2 = &H80
        ElseIf myItem = "Play/Pause" Then
            ComboBox7.SelectedIndex = 0
            ComboBox7.Enabled = False
            ButtonFunctionCode2 = &H80
        ElseIf myItem = "Stop" Then
            ComboBox7.SelectedIndex = 0
            ComboBox7.Enabled = False
            ButtonFunctionCode2 = &H80
        ElseIf myItem = "Next Track" Then
            ComboBox7.SelectedIndex = 0
            ComboBox7.Enabled = False
            ButtonFunctionCode2 = &H80
        ElseIf myItem = "Prev Track" Then
            ComboBox7.SelectedIndex = 0
            ComboBox7.Enabled = False
            ButtonFunctionCode2 = &H80
        ElseIf myItem = "Fast Forward" Then
            ComboBox7.SelectedIndex = 0
            ComboBox7.Enabled = False
            ButtonFunctionCode2 = &H80
        ElseIf myItem = "Rewind" Then
            ComboBox7.SelectedIndex = 0
            ComboBox7.Enabled = False
            ButtonFunctionCode2 = &H80
        ElseIf myItem = "Volume Up" Then
            ComboBox7.SelectedIndex = 0
            ComboBox7.Enabled = False
            ButtonFunctionCode2 = &H80
        ElseIf myItem = "Volume Down" Then
            ComboBox7.SelectedIndex = 0
            ComboBox7.Enabled = False
            ButtonFunctionCode2 = &H80
        ElseIf myItem = "Mute" Then
            ComboBox7.SelectedIndex = 0
            ComboBox7.Enabled = False
            ButtonFunctionCode2 = &H80
        Else
            ComboBox7.Enabled = True

        End If


    End Sub

    Private Sub ComboBox12_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox12.SelectedIndexChanged

        ' Same rules, applied to ComboBox8 and the third button's codes.
        ButtonCode3 = CustomButtonArray(0, ComboBox12.SelectedIndex)
        Dim myItem As Object = ComboBox12.SelectedItem
        If myItem = "Mouse Left Click" Then
            ComboBox8.SelectedIndex = 10
            ButtonFunctionCode3 = &H40
        ElseIf myItem = "Mouse Right Click" Then
            ComboBox8.SelectedIndex = 10
            ButtonFunctionCode3 = &H80
        ElseIf myItem = "Play/Pause" Then
            ComboBox8.SelectedIndex = 0
            ComboBox8.Enabled = False
            ButtonFunctionCode3 = &H80
        ElseIf myItem = "Stop" Then
            ComboBox8.SelectedIndex = 0
            ComboBox8.Enabled = False
            ButtonFunctionCode3 = &H80
        ElseIf myItem = "Next Track" Then
            ComboBox8.SelectedIndex = 0
            ComboBox8.Enabled = False
            ButtonFunctionCode3 = &H80
        ElseIf myItem = "Prev Track" Then
            ComboBox8.SelectedIndex = 0
            ComboBox8.Enabled = False
            ButtonFunctionCode3 = &H80
        ElseIf myItem = "Fast Forward" Then
            ComboBox8.SelectedIndex = 0
            ComboBox8.Enabled = False
            ButtonFunctionCode3 = &H80
        ElseIf myItem = "Rewind" Then
            ComboBox8.SelectedIndex = 0
            ComboBox8.Enabled = False
            ButtonFunctionCode3 = &H80
        ElseIf myItem = "Volume Up" Then
            ComboBox8.SelectedIndex = 0
            ComboBox8.Enabled = False
            ButtonFunctionCode3 = &H80
        ElseIf myItem = "Volume Down" Then
            ComboBox8.SelectedIndex = 0
            ComboBox8.Enabled = False
            ButtonFunctionCode3 = &H80
        ElseIf myItem = "Mute" Then
            ComboBox8.SelectedIndex = 0
            ComboBox8.Enabled = False
            ButtonFunctionCode3 = &H80
        Else
            ComboBox8.Enabled = True

        End If

    End Sub

    Private Sub ComboBox13_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox13.SelectedIndexChanged
        ' Same rules, applied to ComboBox9 and the fourth button's codes.
        ButtonCode4 = CustomButtonArray(0, ComboBox13.SelectedIndex)
        Dim myItem As Object = ComboBox13.SelectedItem
        If myItem = "Mouse Left Click" Then
            ComboBox9.SelectedIndex = 10
            ButtonFunctionCode4 = &H40
        ElseIf myItem = "Mouse Right Click" Then
            ComboBox9.SelectedIndex = 10
            ButtonFunctionCode4 = &H80
        ElseIf myItem = "Play/Pause" Then
            ComboBox9.SelectedIndex = 0
            ComboBox9.Enabled = False
            ButtonFunctionCode4 = &H80
        ElseIf myItem = "Stop" Then
            ComboBox9.SelectedIndex = 0
            ComboBox9.Enabled = False
            ButtonFunctionCode4 = &H80
        ElseIf myItem = "Next Track" Then
            ComboBox9.SelectedIndex = 0
            ComboBox9.Enabled = False
            ButtonFunctionCode4 = &H80
        ElseIf myItem = "Prev Track" Then
            ComboBox9.SelectedIndex = 0
            ComboBox9.Enabled = False
            ButtonFunctionCode4 = &H80
        ElseIf myItem = "Fast Forward" Then
            ComboBox9.SelectedIndex = 0
            ComboBox9.Enabled = False
            ButtonFunctionCode4 = &H80
        ElseIf myItem = "Rewind" Then
            ComboBox9.SelectedIndex = 0
            ComboBox9.Enabled = False
            ButtonFunctionCode4 = &H80
        ElseIf myItem = "Volume Up" Then
            ComboBox9.SelectedIndex = 0
            ComboBox9.Enabled = False
            ButtonFunctionCode4 = &H80
        ElseIf myItem = "Volume Down" Then
            ComboBox9.SelectedIndex = 0
            ComboBox9.Enabled = False
            ButtonFunctionCode4 = &H80
        ElseIf myItem = "Mute" Then
            ComboBox9.SelectedIndex = 0
            ComboBox9.Enabled = False
            ButtonFunctionCode4 = &H80
        Else
            ComboBox9.Enabled = True

        End If

    End Sub

    Private Sub TextBox11_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged

    End Sub

    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged

    End Sub
    ''' <summary>
    ''' Busy-waits on the calling thread, which for every caller in this class is the UI thread, so
    ''' no messages are handled meanwhile. Five loops each count from 0 to &amp;H9C40 inclusive,
    ''' 40,001 steps apiece and 200,005 in all. The wait depends on CPU speed, not on a clock.
    ''' </summary>
    Private Sub Delay_Polling()
        Dim delayX As Integer = 0

        delayX = 0
        While (delayX <= &H9C40)
            delayX = delayX + 1
        End While
        delayX = 0
        While (delayX <= &H9C40)
            delayX = delayX + 1
        End While
        delayX = 0
        While (delayX <= &H9C40)
            delayX = delayX + 1
        End While
        delayX = 0
        While (delayX <= &H9C40)
            delayX = delayX + 1
        End While
        delayX = 0
        While (delayX <= &H9C40)
            delayX = delayX + 1
        End While
    End Sub

    ''' <summary>
    ''' Toggles between the two remotes. From Bjade it switches to Jade with MediaCenter in the
    ''' list; otherwise it switches to Bjade with the PC-US and PC-EURO profiles.
    ''' </summary>
    Public Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        If PB2select = Bjade Then
            ' A bare file name resolves against the current working directory.
            ShowMyImage("Jade-topview_c_p27.jpg", 209, 306)
            PictureBox3.Visible = False
            PB2select = Jade
            ' Clear then AddRange replaces the whole list, so an earlier ComboBox5 position no
            ' longer applies. The Jade list keeps PC-PPT, Keynote, MAC-PPT and MediaCenter at
            ' positions 0 to 3, matching ProfileCode = myIndex.
            frmMy.ComboBox5.Items.Clear()
            frmMy.ComboBox5.Items.AddRange(New Object() {"Presentation PC-PPT", "Presentation MAC-Keynote", "Presentation MAC-PPT", "MediaCenter", "Custom"})
            ' Setting SelectedItem to "" already selects bCLEAR, the empty entry. The
            ' SelectedIndex = bCLEAR lines after it change nothing and raise no event.
            frmMy.comboBox1.SelectedItem = ""
            frmMy.ComboBox2.SelectedItem = ""
            frmMy.ComboBox3.SelectedItem = ""
            frmMy.ComboBox4.SelectedItem = ""
            frmMy.comboBox1.SelectedIndex = bCLEAR
            frmMy.ComboBox2.SelectedIndex = bCLEAR
            frmMy.ComboBox3.SelectedIndex = bCLEAR
            frmMy.ComboBox4.SelectedIndex = bCLEAR

        Else
            ' In the Bjade list, positions do not pick ProfileArray rows. ComboBox5's handler
            ' fixes PC-US at 4 and PC-EURO at 5, and, with PB2select now Bjade, Keynote at 6 and
            ' MAC-PPT at 7.
            ShowMyImage("VP4450-Numbered.jpg", 209, 303)
            PictureBox3.Visible = False
            PB2select = Bjade
            frmMy.ComboBox5.Items.Clear()
            frmMy.ComboBox5.Items.AddRange(New Object() {"Presentation PC-US", "Presentation PC-EURO", "Presentation MAC-Keynote", "Presentation MAC-PPT", "Custom"})
            frmMy.comboBox1.SelectedItem = ""
            frmMy.ComboBox2.SelectedItem = ""
            frmMy.ComboBox3.SelectedItem = ""
            frmMy.ComboBox4.SelectedItem = ""
            frmMy.comboBox1.SelectedIndex = bCLEAR
            frmMy.ComboBox2.SelectedIndex = bCLEAR
            frmMy.ComboBox3.SelectedIndex = bCLEAR
            frmMy.ComboBox4.SelectedIndex = bCLEAR

        End If

    End Sub

    Private Sub PictureBox3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox3.Click

        ' Always selects the Bjade view, whatever PB2select held. It loads the same list and reset
        ' as the Bjade branch of PictureBox2_Click, with a 299-pixel image height.
        ShowMyImage("VP4450-Numbered.jpg", 209, 299)
        PictureBox3.Visible = False
        PB2select = Bjade
        frmMy.ComboBox5.Items.Clear()
        frmMy.ComboBox5.Items.AddRange(New Object() {"Presentation PC-US", "Presentation PC-EURO", "Presentation MAC-Keynote", "Presentation MAC-PPT", "Custom"})
        frmMy.comboBox1.SelectedItem = ""
        frmMy.ComboBox2.SelectedItem = ""
        frmMy.ComboBox3.SelectedItem = ""
        frmMy.ComboBox4.SelectedItem = ""
        frmMy.comboBox1.SelectedIndex = bCLEAR
        frmMy.ComboBox2.SelectedIndex = bCLEAR
        frmMy.ComboBox3.SelectedIndex = bCLEAR
        frmMy.ComboBox4.SelectedIndex = bCLEAR
    End Sub

    Private Sub RichTextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Selects the Bjade view and loads all seven profile names.
    ''' </summary>
    Public Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        PB2select = Bjade
        ' Unlike the picture-box clicks, both views are shown: ShowMyPB3Image makes PictureBox3
        ' visible beside PictureBox2.
        Me.ShowMyImage("Jade-topview_c_p26.jpg", 214, 306)

        Me.ShowMyPB3Image("VP4450.jpg", 385, 306)

        ' In this seven-name list, PC-PPT, Keynote, MAC-PPT and MediaCenter keep positions 0 to 3.
        ' Because PB2select was set to Bjade above, Keynote and MAC-PPT still map to rows 6 and 7,
        ' while PC-PPT maps to row 0.
        frmMy.ComboBox5.Items.Clear()
        frmMy.ComboBox5.Items.AddRange(New Object() {"Presentation PC-PPT", "Presentation MAC-Keynote", "Presentation MAC-PPT", "MediaCenter", "Custom", "Presentation PC-US", "Presentation PC-EURO"})
        ' Stepping every box through bBLANK first means the move to bCLEAR always changes the
        ' index. Each handler then runs for the empty entry at bCLEAR, even if the box already
        ' showed it.
        frmMy.comboBox1.SelectedIndex = bBLANK
        frmMy.ComboBox2.SelectedIndex = bBLANK
        frmMy.ComboBox3.SelectedIndex = bBLANK
        frmMy.ComboBox4.SelectedIndex = bBLANK
        frmMy.comboBox1.SelectedIndex = bCLEAR
        frmMy.ComboBox2.SelectedIndex = bCLEAR
        frmMy.ComboBox3.SelectedIndex = bCLEAR
        frmMy.ComboBox4.SelectedIndex = bCLEAR

    End Sub

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Debug.WriteLine("Enable Timer 2")

        ' Turn off next page code
        WriteFeatureTest(&H4)

        ' Timer2 then repeats the &H4 write and the reads every 350 ms until it is disabled.
        ' CheckBox1 starts the same timer at 250 ms, so whichever sets it last decides the
        ' interval.
        Timer2.Interval = 350
        Timer2.Enabled = True
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Runs only while a device is detected. Each tick sends the &H4 write, clears rfAddress
        ' and rfPayload, sets rReport, then makes up to four delay-then-read passes, blocking the
        ' UI for each delay.
        If MyDeviceDetected Then
            WriteFeatureTest(&H4)
            rfAddress = ""
            rfPayload = ""
            rReport = True
            Dim jj As Integer = 1

            While (jj <= 4)
                Delay_Polling()
                ' rReport is checked before each read, and the loop itself never clears it. If it
                ' stays True, four reads happen, for jj 1 to 4.
                If Not (rReport) Then
                    Exit While
                End If
                ReadHidReport()
                jj = jj + 1
            End While
        End If
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        ' Checking starts Timer2 at 250 ms. Unchecking stops it and empties both result boxes.
        If CheckBox1.Checked Then
            Timer2.Interval = 250
            Timer2.Enabled = True
        Else
            Timer2.Enabled = False
            TextBox1.Text = ""
            TextBox16.Text = ""
        End If

    End Sub

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Works as a momentary clear button. Unchecking itself raises CheckedChanged again, and
        ' that nested call does nothing because Checked is then False.
        If CheckBox2.Checked Then
            TextBox1.Text = ""
            TextBox16.Text = ""
            CheckBox2.Checked = False
        End If
    End Sub
    Delegate Sub SetTextCallback(ByVal [text] As String)

    Private Sub RichTextBox1_TextChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RichTextBox1.TextChanged

    End Sub
End Class
