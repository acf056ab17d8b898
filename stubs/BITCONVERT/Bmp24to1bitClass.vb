' Stand-in for BITCONVERT.Bmp24to1bitClass, the outside converter library (a COM class) that
' mdlImg.ConvrtBit uses and that can't be had here. Only Save1, the member the program calls.
Imports System.Drawing
Imports System.IO

Public Class Bmp24to1bitClass
    ''' <summary>
    ''' Writes at DestPath a 1-bit BMP of exactly Width x Height: a pixel is black where the source
    ''' pixel's brightness is below 0.5 and white elsewhere, and white past the source's edges.
    ''' </summary>
    Public Sub Save1(ByVal SrcPath As String, ByVal DestPath As String, ByVal Height As Short, ByVal Width As Short)
        ' Each row is padded to 4 bytes; the pixels follow the headers and a 2-entry palette.
        Dim stride As Integer = ((Width + 31) \ 32) * 4
        Dim pixels(stride * Height - 1) As Byte
        Using src As New Bitmap(SrcPath)
            For y As Integer = 0 To Height - 1
                ' Rows are stored bottom-up, and a set bit picks palette entry 1, white.
                Dim row As Integer = (Height - 1 - y) * stride
                For x As Integer = 0 To Width - 1
                    If x >= src.Width OrElse y >= src.Height OrElse src.GetPixel(x, y).GetBrightness() >= 0.5 Then
                        pixels(row + x \ 8) = pixels(row + x \ 8) Or CByte(&H80 >> (x Mod 8))
                    End If
                Next
            Next
        End Using

        Using w As New BinaryWriter(File.Create(DestPath))
            ' File header: "BM", file size, reserved, offset of the pixels (14 + 40 + 8).
            w.Write(New Byte() {AscW("B"c), AscW("M"c)})
            w.Write(62 + pixels.Length)
            w.Write(0)
            w.Write(62)
            ' DIB header: size, width, height, planes, bits per pixel, BI_RGB, image size,
            ' resolution (3779 pixels a metre, 96 dpi), colours used and important.
            w.Write(40)
            w.Write(CInt(Width))
            w.Write(CInt(Height))
            w.Write(CShort(1))
            w.Write(CShort(1))
            w.Write(0)
            w.Write(pixels.Length)
            w.Write(3779)
            w.Write(3779)
            w.Write(2)
            w.Write(2)
            ' Palette: index 0 black, index 1 white, each as blue, green, red, reserved.
            w.Write(New Byte() {0, 0, 0, 0, 255, 255, 255, 0})
            w.Write(pixels)
        End Using
    End Sub
End Class
