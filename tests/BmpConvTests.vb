Imports System.IO
Imports bmp_converter

Public Class BmpConvTests
    ''' <summary>Opens path in a shown frmBmpConv as a drop does, answering each message with its text.</summary>
    Private Shared Function Open(ByVal conv As frmBmpConv, ByVal path As String) As List(Of String)
        Dim messages As New List(Of String)
        conv.OpenFileDialog.FileName = path
        WithDialogs(Sub() conv.open_bmp_file(), Into(messages))
        Return messages
    End Function

    <Fact>
    Public Sub SaveWritesTheRowsTopFirstAsInvertedHexInLinesOf288()
        ' Three rows of 576: black at x 0-7 on the top row, x 575 on the next, x 8 on the last.
        Dim src = Path.GetFullPath("bmpconv_src.bmp"), bmp = Path.GetFullPath("bmpconv_1bit.bmp"), txt = Path.GetFullPath("bmpconv.txt")
        Using pic As New Bitmap(576, 3)
            Using g = Graphics.FromImage(pic)
                g.Clear(Color.White)
                g.FillRectangle(Brushes.Black, 0, 0, 8, 1)
                g.FillRectangle(Brushes.Black, 575, 1, 1, 1)
                g.FillRectangle(Brushes.Black, 8, 2, 1, 1)
            End Using
            pic.Save(src, Imaging.ImageFormat.Bmp)
        End Using
        Call New BITCONVERT.Bmp24to1bitClass().Save1(src, bmp, 3, 576)

        ' Once as written, then with the image-size field 0, which BI_RGB permits.
        For Each zeroSize In {False, True}
            If zeroSize Then
                Dim data = File.ReadAllBytes(bmp)
                Array.Clear(data, 34, 4)
                File.WriteAllBytes(bmp, data)
            End If
            File.Delete(txt)

            Using conv As New frmBmpConv()
                conv.Show()
                Assert.Empty(Open(conv, bmp))
                Assert.True(conv.btn_save.Enabled)
                conv.SaveFileDialog.FileName = txt
                Dim done As New List(Of String)
                WithDialogs(Sub() conv.btn_save.PerformClick(), AddressOf ClickSave, Into(done))
                Assert.StartsWith("Write completed", Assert.Single(done))
            End Using

            Dim z = Function(n As Integer) New String("0"c, n)
            Assert.Equal("$F01" & Space(284) & "@" & vbCrLf &
                         "FF" & z(142) & z(142) & "01@" & vbCrLf &
                         "0080" & z(140) & z(144) & "@" & vbCrLf & Chr(4), File.ReadAllText(txt))
        Next
    End Sub

    <Fact>
    Public Sub HeaderChecksEachRefuseWithTheirOwnMessageAndDisableSave()
        Dim png = Path.GetFullPath("bmpconv.png"), rgb = Path.GetFullPath("bmpconv_24.bmp"), gif = Path.GetFullPath("bmpconv.gif")
        Dim txt = Path.GetFullPath("bmpconv_notes.bmp"), good = Path.GetFullPath("bmpconv_good.bmp")
        Using pic As New Bitmap(8, 8)
            pic.Save(png, Imaging.ImageFormat.Png)
            pic.Save(rgb, Imaging.ImageFormat.Bmp)
        End Using
        Call New BITCONVERT.Bmp24to1bitClass().Save1(rgb, good, 8, 8)
        ' The smallest GIF, 1 x 1 in 43 bytes, and a text file that no image decoder reads.
        File.WriteAllBytes(gif, Convert.FromBase64String("R0lGODlhAQABAIAAAP///wAAACH5BAEAAAAALAAAAAABAAEAAAICRAEAOw=="))
        File.WriteAllText(txt, "Not a picture: a line of text that is longer than a BMP header.")

        For Each c In {({gif, "Invalid BMP file size !"}), ({png, "(missing BM identifier)"}), ({txt, "(missing BM identifier)"}),
                       ({rgb, "(number of bits per pixel must be 1)"})}
            Using conv As New frmBmpConv()
                conv.Show()
                ' A file that passed first must not leave Save enabled.
                Assert.Empty(Open(conv, good))
                Dim messages = Open(conv, c(0))
                Assert.Single(messages)
                Assert.EndsWith(c(1), messages(0))
                Assert.False(conv.btn_save.Enabled)
            End Using
        Next
    End Sub
End Class
