Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.IO
Module mdlImg
    ''' <summary>
    ''' Shows an image file in picBox, shrinking it to fit if either side is larger. Any error is
    ''' shown in a message box and not rethrown, and the box is left empty.
    ''' </summary>
    Sub AutosizeImage(ByVal ImagePath As String, ByVal picBox As PictureBox, Optional ByVal pSizeMode As PictureBoxSizeMode = PictureBoxSizeMode.CenterImage)
        Try
            ' Clear the image first, releasing the file a caller loaded it from
            If picBox.Image IsNot Nothing Then picBox.Image.Dispose()
            picBox.Image = Nothing
            picBox.SizeMode = pSizeMode

            ' Only do the resizing if the file exists
            Dim oldImage As Bitmap
            If (IO.File.Exists(ImagePath)) Then
                oldImage = Bitmap.FromFile(ImagePath)

                Dim XRatio As Double = oldImage.Width / picBox.Width
                Dim YRatio As Double = oldImage.Height / picBox.Height

                ' Bitmap and Graphics for resizing the image
                Dim newImage As Bitmap
                Dim g As Graphics

                ' If either dimension is bigger than the PictureBox then resize the image
                If XRatio > 1 Or YRatio > 1 Then
                    ' Calculate the shrink ratio
                    Dim ShrinkRatio As Double
                    ' Dividing both sides by the larger ratio keeps the shape. For example,
                    ' 1200x600 into a 400x300 box gives ratios 3 and 2, so the result is 400x200.
                    If XRatio > YRatio Then
                        ShrinkRatio = XRatio
                    Else
                        ShrinkRatio = YRatio
                    End If

                    ' Create the new bitmap and set the resolution
                    ' We want the resized image to be the same resolution as the original, where it reports one
                    newImage = New Bitmap(CInt(oldImage.Width / ShrinkRatio), CInt(oldImage.Height / ShrinkRatio))
                    If oldImage.HorizontalResolution > 0 Then newImage.SetResolution(oldImage.HorizontalResolution, oldImage.VerticalResolution)

                    ' Initialize the Graphics instance from the new image and set the interpolation mode
                    ' We don't want the image to look pixelated.
                    g = Graphics.FromImage(newImage)
                    g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    ' Draw the resized image with the Bicubic mode
                    g.DrawImage(oldImage, New Rectangle(0, 0, oldImage.Width / ShrinkRatio, oldImage.Height / ShrinkRatio), 0, 0, oldImage.Width, oldImage.Height, GraphicsUnit.Pixel)
                    g.Dispose()
                Else
                    ' Use the original image
                    newImage = New Bitmap(oldImage.Width, oldImage.Height)
                    If oldImage.HorizontalResolution > 0 Then newImage.SetResolution(oldImage.HorizontalResolution, oldImage.VerticalResolution)

                    ' Initialize the Graphics instance from the new image and set the interpolation mode
                    g = Graphics.FromImage(newImage)
                    g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    g.DrawImage(oldImage, New Rectangle(0, 0, oldImage.Width, oldImage.Height), 0, 0, oldImage.Width, oldImage.Height, GraphicsUnit.Pixel)
                    g.Dispose()
                End If

                ' Release the original image so the file is not left locked
                oldImage.Dispose()

                ' Set the new image in the PictureBox
                picBox.Image = newImage
            Else
                picBox.Image = Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Draws ArgText in black on a white ArgWidht x ArgHeight bitmap, 5 pixels in from the top
    ''' left, and saves it as BMP, replacing any existing file. Text past the edges is clipped.
    ''' </summary>
    Public Sub Text2Image(ByVal ArgText As String, ByVal ArgFileName As String, ByVal ArgWidht As Integer, ByVal ArgHeight As Integer, ByVal objFont As Font)
        Dim objBitmap As New Bitmap(ArgWidht, ArgHeight)
        Dim g As Graphics = Graphics.FromImage(objBitmap)
        Dim point1 As New PointF(5.0F, 5.0F)
        Dim objSolidBrush As New SolidBrush(Color.Black)
        Dim objSolidBrush2 As New SolidBrush(Color.White)
        ' A new Bitmap starts transparent, and filling it gives the white background.
        g.FillRectangle(objSolidBrush2, 0, 0, ArgWidht, ArgHeight)
        g.DrawString(ArgText, objFont, objSolidBrush, point1)
        objBitmap.Save(ArgFileName, ImageFormat.Bmp)
        g.Dispose()
        objSolidBrush.Dispose()
        objSolidBrush2.Dispose()
        objBitmap.Dispose()
        objBitmap = Nothing
    End Sub

    ''' <summary>
    ''' Stretches the box's current image to exactly ArgWidht x ArgHeight, ignoring aspect ratio,
    ''' and writes c:\newimage.bmp for MergImages. ArgPictBox must hold an image.
    ''' </summary>
    Public Sub ReSizeImage(ByVal ArgWidht As Integer, ByVal ArgHeight As Integer, ByVal ArgPictBox As PictureBox)

        Dim oldImage As Bitmap
        Dim newImage As Bitmap
        oldImage = New Bitmap(ArgPictBox.Image)
        newImage = New Bitmap(ArgWidht, ArgHeight)

        Dim g As Graphics
        g = Graphics.FromImage(newImage)

        g.DrawImage(oldImage, New Rectangle(0, 0, ArgWidht, ArgHeight), New _
                    Rectangle(0, 0, oldImage.Width, oldImage.Height), GraphicsUnit.Pixel)
        g.Dispose()

        newImage.Save("c:\newimage.bmp", ImageFormat.Bmp)

        oldImage.Dispose()
        newImage.Dispose()
    End Sub

    Public Enum BWMode
        By_Lightness
        By_RGB_Value
    End Enum
    ''' <summary>
    ''' Sets every pixel to pure black or white in place and returns the same bitmap. tolerance must
    ''' be within -1 to 1, and when omitted it is 0. A higher tolerance lowers the cut-off, so more
    ''' pixels turn white.
    ''' </summary>
    Public Function PureBW(ByVal image As Bitmap, Optional ByVal Mode As BWMode = BWMode.By_Lightness, Optional ByVal tolerance As Single = Nothing) As Bitmap
        If tolerance > 1 Or tolerance < -1 Then Throw New ArgumentOutOfRangeException
        For i = 0 To image.Width - 1
            For j = 0 To image.Height - 1
                Dim c As Color = image.GetPixel(i, j)
                If Mode = BWMode.By_RGB_Value Then
                    ' CInt comes first so the sum, up to 765, is not limited to a Byte. The
                    ' cut-off is 383 at tolerance 0 and 191.5 at 0.5.
                    If (CInt(c.R) + c.G + c.B) > 383 - tolerance * 383 Then
                        image.SetPixel(i, j, Color.White)
                    Else
                        image.SetPixel(i, j, Color.Black)
                    End If
                Else
                    ' The cut-off is 0.5 at tolerance 0. At 1 any pixel brighter than 0 turns
                    ' white, and at -1 none does.
                    If c.GetBrightness() > 0.5 - tolerance / 2 Then
                        image.SetPixel(i, j, Color.White)
                    Else
                        image.SetPixel(i, j, Color.Black)
                    End If
                End If
            Next
        Next
        Return image
    End Function
    ''' <summary>
    ''' Converts c:\final.bmp into the one-bit logo at ArgFName, then removes the intermediate
    ''' files.
    ''' </summary>
    Public Sub ConvrtBit(ByVal ArgFName As String, ByVal ArgWidht As Short, ByVal ArgHeight As Short)
        Dim objbmp As New BITCONVERT.Bmp24to1bitClass

        ' Removing the old logo first means a logo left from an earlier run never survives when
        ' final.bmp is missing.
        If File.Exists(ArgFName) Then
            File.Delete(ArgFName)
        End If
        If File.Exists("c:\final.bmp") Then
            objbmp.Save1("c:\final.bmp", ArgFName, ArgHeight, ArgWidht)
        End If

        If File.Exists("c:\f1.bmp") Then
            File.Delete("c:\f1.bmp")
        End If

        If File.Exists("c:\f2.bmp") Then
            File.Delete("c:\f2.bmp")
        End If

        If File.Exists("c:\m1.bmp") Then
            File.Delete("c:\m1.bmp")
        End If

        If File.Exists("c:\m2.bmp") Then
            File.Delete("c:\m2.bmp")
        End If

        If File.Exists("c:\h1.bmp") Then
            File.Delete("c:\h1.bmp")
        End If

        If File.Exists("c:\h2.bmp") Then
            File.Delete("c:\h2.bmp")
        End If

        MsgBox("Logo Save In " & ArgFName, MsgBoxStyle.Information)
    End Sub


End Module
