''' <summary>
''' Describes the outcome of the last API call for the debug output.
''' </summary>
Public Class Debugging

    ''' <summary>
    ''' Returns functionName with the text of the last Win32 error code.
    ''' </summary>
    Public Function ResultOfAPICall(ByVal functionName As String) As String

        Return functionName & "  Result = " & New System.ComponentModel.Win32Exception(Marshal.GetLastWin32Error()).Message

    End Function

End Class
