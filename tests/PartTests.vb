''' <summary>
''' Rules of the program's parts that the jobs rest on, tested on their own.
''' </summary>
Public Class PartTests

    <Fact>
    Public Sub ClassDrawOutlinesOrFillsTheRectangle()
        Using Picture As New Bitmap(40, 40), Surface As Graphics = Graphics.FromImage(Picture)
            Dim Box As New ClassDraw With {.x1 = 5, .y1 = 5, .width = 20, .height = 20, .drwColor = Color.Red}

            Box.DrawRectangle(Surface)
            Surface.Flush()
            Assert.Equal(Color.Red.ToArgb(), Picture.GetPixel(5, 15).ToArgb())
            Assert.NotEqual(Color.Red.ToArgb(), Picture.GetPixel(15, 15).ToArgb())

            Box.isFill = True
            Box.DrawRectangle(Surface)
            Surface.Flush()
            Assert.Equal(Color.Red.ToArgb(), Picture.GetPixel(15, 15).ToArgb())
        End Using
    End Sub

End Class
