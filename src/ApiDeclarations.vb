''' <summary>
''' user32 calls that restore and bring forward another window.
''' </summary>
Module ApiDeclarations

    Public Declare Function OpenIcon Lib "user32" (ByVal hwnd As IntPtr) As Boolean

    Public Declare Function SetForegroundWindow Lib "user32" (ByVal hwnd As IntPtr) As Boolean

End Module
