''' <summary>
''' A rectangle or a line of text to draw on a Graphics.
''' </summary>
Public Class ClassDraw

    Public x1 As Integer
    Public y1 As Integer
    Public width As Integer
    Public height As Integer
    Public isFill As Boolean
    Public drwColor As Color
    Public str As String
    Public textFont As Font

    ''' <summary>
    ''' Fills the rectangle in drwColor when isFill is set, or outlines it otherwise.
    ''' </summary>
    Public Sub DrawRectangle(ByVal g As Graphics)

        If isFill Then
            Using Brush As New SolidBrush(drwColor)
                g.FillRectangle(Brush, x1, y1, width, height)
            End Using
        Else
            Using Pen As New Pen(drwColor)
                g.DrawRectangle(Pen, x1, y1, width, height)
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Draws str in textFont and drwColor at (x1, y1).
    ''' </summary>
    Public Sub DrawText(ByVal g As Graphics)

        Using Brush As New SolidBrush(drwColor)
            g.DrawString(str, textFont, Brush, x1, y1)
        End Using

    End Sub

End Class
