Imports RenleNix

''' <summary>
''' Each test here draws a key into a bitmap and checks its pixels, either on keys built by hand or
''' on the keyboard that Start builds from a test ini.
''' </summary>
Public Class KeyDrawingTests
    Inherits FormTest

    ''' <summary>
    ''' Setting GlobalValue.gScaleFont to 1 before each key is built keeps sizes unscaled; every key
    ''' is 60 by 40 with a blue face, red press colour and black text, which the colour checks below
    ''' depend on.
    ''' </summary>
    Private Shared Function NewKey(style As Integer) As LabelExKeyboardButton
        GlobalValue.gScaleFont = 1
        Return New LabelExKeyboardButton With {.Size = New Size(60, 40), .Style = CType(style, LabelExKeyboardButton.StyleEnum),
            .ButtonColor = Color.Blue, .PressColor = Color.Red, .ForeColor = Color.Black}
    End Function

    Private Shared Function Draw(key As LabelExKeyboardButton) As Bitmap
        Dim image As New Bitmap(key.Width, key.Height)
        ' DrawToBitmap paints the key off screen at its own size, so the pixel checks do not
        ' depend on where the form sits.
        key.DrawToBitmap(image, New Rectangle(Point.Empty, key.Size))
        Return image
    End Function

    ''' <summary>The centre of the dark (text) pixels of a key drawn black on white.</summary>
    Private Shared Function Ink(image As Bitmap) As PointF
        ' The result averages the coordinates of every pixel whose red, green and blue are all
        ' below 100; dark pixels at (10,5) and (12,7) give (11,6).
        Dim x, y, count As Integer
        For i As Integer = 0 To image.Width - 1
            For j As Integer = 0 To image.Height - 1
                Dim c As Color = image.GetPixel(i, j)
                If c.R < 100 AndAlso c.G < 100 AndAlso c.B < 100 Then x += i : y += j : count += 1
            Next
        Next
        ' An image with no dark pixel would divide by zero below, so the assert stops first with a
        ' readable message.
        Assert.True(count > 0, "no text drawn")
        Return New PointF(x / count, y / count)
    End Function

    <Fact>
    Public Sub EachStyleDrawsItsOwnShapeInTheKeyColours()
        Dim shapes As New List(Of String)
        ' Every value from 0 to 9 is cast to StyleEnum, and each must give a drawing of its own.
        For style As Integer = 0 To 9
            Dim key As LabelExKeyboardButton = NewKey(style)
            Dim image As Bitmap = Draw(key)
            ' Each image is flattened row by row into a string of ARGB values: index i is column i
            ' Mod 60, row i \ 60, so i = 125 is pixel (5, 2).
            shapes.Add(String.Join(",", From i In Enumerable.Range(0, 60 * 40) Select image.GetPixel(i Mod 60, i \ 60).ToArgb))
            ' Style 0 only takes part in the shape count; the face colour checks start at style 1.
            If style > 0 Then
                Dim face As Color = image.GetPixel(30, 28)
                ' Blue must lead red and green by more than 60, so the sampled point shows
                ' ButtonColor and not a caption or an edge.
                Assert.True(face.B > face.R + 60 AndAlso face.B > face.G + 60, $"style {style}: {face}")
                ' A left press at the key's centre should repaint the face in PressColor, which
                ' makes red the leading channel.
                Raise(key, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 30, 20, 0))
                face = Draw(key).GetPixel(30, 28)
                Assert.True(face.R > face.B + 60 AndAlso face.R > face.G + 60, $"style {style} pressed: {face}")
            End If
        Next
        ' Ten distinct strings mean no two styles gave the same pixels.
        Assert.Equal(10, shapes.Distinct.Count)
    End Sub

    <Fact>
    Public Sub CaptionsDrawInTheirOwnPlaces()
        ' The program's letter keys draw the letter at the upper left and the kana at the lower right.
        Start("[Button]
Type=1
Color=8
")
        ' Button2_01 is built from Type=1 and Color=8 in the ini written just above.
        Dim q As Bitmap = Draw(Key("Button2_01"))
        ' Only the upper left and lower right quarters are cut out; Ink fails if either one holds
        ' no dark pixels.
        Dim letter As Bitmap = q.Clone(New Rectangle(0, 0, q.Width \ 2, q.Height \ 2), q.PixelFormat)
        Dim kana As Bitmap = q.Clone(New Rectangle(q.Width \ 2, q.Height \ 2, q.Width \ 2, q.Height \ 2), q.PixelFormat)
        Ink(letter)
        Ink(kana)

        Dim button As LabelExKeyboardButton = NewKey(1)
        ' A white face leaves the black caption as the only ink.
        button.ButtonColor = Color.White
        ' Four captions: 1 lower left, 2 upper left, 3 lower right, 4 upper right.
        button.ButtonCaptionType = 4
        For n As Integer = 1 To 4
            ' Clearing all four captions first leaves caption n as the only text drawn.
            button.SetCaptionText("", "", "", "")
            button(n) = "W"
            Dim at As PointF = Ink(Draw(button))
            ' A caption counts as right when n > 2 and as low when n is odd; for n = 3 the ink
            ' must lie right of x = 30 and below y = 20.
            Assert.Equal(n > 2, at.X > 30)
            Assert.Equal(n Mod 2 = 1, at.Y > 20)
        Next
        ' Two captions: 1 above, 2 below.
        button.ButtonCaptionType = 2
        button.SetCaptionText("W", "", "", "")
        Assert.True(Ink(Draw(button)).Y < 20)
        button.SetCaptionText("", "W", "", "")
        Assert.True(Ink(Draw(button)).Y > 20)
        ' One caption: the Text in the middle.
        button.ButtonCaptionType = 0
        button.Text = "W"
        Dim middle As PointF = Ink(Draw(button))
        ' The single caption's ink must lie within 5 pixels of the key's centre at (30, 20).
        Assert.InRange(middle.X, 25, 35)
        Assert.InRange(middle.Y, 15, 25)
    End Sub
End Class
