<Assembly: Xunit.TestCaseOrderer("SeldaNex.Tests.ByName", "SeldaNex.Tests")>

''' <summary>
''' Runs the program's Main once, on a thread of its own, with a simulated Jade receiver behind
''' another HID; the tests then act on frmMy through that thread, one after another.
''' </summary>
Module Program

    Public ReadOnly LogFile As String = Path.GetFullPath("hid.log")
    Public ReadOnly InputFile As String = Path.GetFullPath("hid.input")
    Public Const JadeAndAnother As String = "1000:1 1247:52"
    Private UiThread As Thread

    Sub Start()
        If UiThread IsNot Nothing Then Return
        File.WriteAllText(LogFile, "")
        File.WriteAllText(InputFile, "")
        Environment.SetEnvironmentVariable("SELDANEX_HID_LOG", LogFile)
        Environment.SetEnvironmentVariable("SELDANEX_HID_INPUT", InputFile)
        Plug(JadeAndAnother)
        UiThread = New Thread(AddressOf StartUp.Main)
        UiThread.SetApartmentState(ApartmentState.STA)
        UiThread.IsBackground = True
        UiThread.Start()
        WaitFor(Function() frmMy.IsHandleCreated)
        OnUi(Sub() Return)
    End Sub

    ''' <summary>Lists the attached HIDs as vendor:product pairs; "" unplugs them all.</summary>
    Sub Plug(ByVal devices As String)
        Environment.SetEnvironmentVariable("SELDANEX_HID_DEVICES", devices)
    End Sub

    Sub OnUi(ByVal action As Action)
        Dim Result As IAsyncResult = frmMy.BeginInvoke(action)
        If Not Result.AsyncWaitHandle.WaitOne(30000) Then Throw New TimeoutException("The window's thread does not answer.")
        frmMy.EndInvoke(Result)
    End Sub

    Function OnUi(Of T)(ByVal value As Func(Of T)) As T
        Dim Answer As T
        OnUi(Sub() Answer = value())
        Return Answer
    End Function

    Sub WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 20000)
        Dim Until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do Until condition()
            If Date.Now > Until Then Throw New TimeoutException("The awaited state did not come.")
            Thread.Sleep(10)
        Loop
    End Sub

    Function LogLines() As String()
        Return File.ReadAllLines(LogFile)
    End Function

    ''' <summary>Raises a control's Click event, as a click of the mouse does.</summary>
    Sub ClickOn(ByVal target As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Hands Form1 the WM_DEVICECHANGE that Windows sends, with a DEV_BROADCAST_DEVICEINTERFACE
    ''' naming devicePath.
    ''' </summary>
    Sub DeviceChange(ByVal wParam As Integer, ByVal devicePath As String)
        Dim Size As Integer = 28 + 2 * (devicePath.Length + 1)
        Dim Broadcast As IntPtr = Marshal.AllocHGlobal(Size)
        Try
            Marshal.Copy(New Byte(Size - 1) {}, 0, Broadcast, Size)
            Marshal.WriteInt32(Broadcast, 0, Size)
            Marshal.WriteInt32(Broadcast, 4, 5)
            Marshal.Copy(devicePath.ToCharArray(), 0, New IntPtr(Broadcast.ToInt64 + 28), devicePath.Length)
            OnUi(Sub()
                     Dim m As Message = Message.Create(frmMy.Handle, DeviceManagement.WM_DEVICECHANGE, New IntPtr(wParam), Broadcast)
                     GetType(Form1).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmMy, New Object() {m})
                 End Sub)
        Finally
            Marshal.FreeHGlobal(Broadcast)
        End Try
    End Sub

End Module

''' <summary>
''' Runs the tests of a class in the order they are written, so that the jobs follow one another
''' as a user takes them.
''' </summary>
Public Class ByName
    Implements ITestCaseOrderer

    Public Function OrderTestCases(Of TTestCase As ITestCase)(ByVal testCases As IEnumerable(Of TTestCase)) As IEnumerable(Of TTestCase) Implements ITestCaseOrderer.OrderTestCases
        Return testCases.OrderBy(Function(t) t.TestMethod.Method.ToRuntimeMethod().MetadataToken)
    End Function

End Class
