Imports System.Drawing.Imaging
Imports System.IO
Imports bmp_converter

Public Class LogoToolTests
    ''' <summary>
    ''' Picks the width, loads a 200 x 120 picture with a black 100 x 60 block at (50, 30) into PicOrg
    ''' as its double-click does, types into each text box, clicks Generate Image and answers the
    ''' message. Checks the message, that a logo is shown and the strip files removed, and returns
    ''' the logo.
    ''' </summary>
    Private Shared Function Generate(ByVal tool As Form, ByVal width As Integer, ByVal list As ListBox, ByVal picOrg As PictureBox,
                                     ByVal btnMrege As Button, ByVal picMerge As PictureBox, ByVal ParamArray texts() As TextBox) As Bitmap
        ' The black block spans x 50 to 149 and y 30 to 89 of the picture, so the expected regions
        ' later in the file are this block widened by two pixels on each side and shifted down by
        ' however far the tool draws the picture.
        Using pic As New Bitmap(200, 120)
            Using g = Graphics.FromImage(pic)
                g.Clear(Color.White)
                g.FillRectangle(Brushes.Black, 50, 30, 100, 60)
            End Using
            pic.Save("logo_pic.bmp", ImageFormat.Bmp)
        End Using
        tool.Show()
        ' The width is chosen as the list's string item, "576" or "384". Without a selection,
        ' Generate Image refuses, as AssertRefusedWithoutSizeOrPicture shows.
        list.SelectedItem = CStr(width)
        ' WithDialogs is given no answers here, so any modal form that opens while the picture is
        ' loaded fails the test.
        WithDialogs(Sub() AutosizeImage(Path.GetFullPath("logo_pic.bmp"), picOrg, PictureBoxSizeMode.AutoSize))
        For Each t In texts
            ' Every text box gets the same non-empty text, so each line's strip has black for
            ' AssertBlackOnlyIn to find.
            t.Text = "MMMM"
        Next

        Dim messages As New List(Of String)
        ' Generation must raise exactly one message box. Into records its text and closes it.
        WithDialogs(Sub() btnMrege.PerformClick(), Into(messages))
        Assert.Equal("Logo Save In c:\hlogo.bmp", Assert.Single(messages))
        Assert.NotNull(picMerge.Image)
        ' None of these per-line strip files may remain under c:\ once the logo is written.
        For Each strip In {"c:\f1.bmp", "c:\f2.bmp", "c:\m1.bmp", "c:\m2.bmp", "c:\h1.bmp", "c:\h2.bmp"}
            Assert.False(File.Exists(strip), strip)
        Next
        ' A Bitmap opened from a file keeps that file locked until it is disposed, which is why
        ' callers take the logo in a Using block.
        Dim logo As New Bitmap("c:\hlogo.bmp")
        Assert.Equal(PixelFormat.Format1bppIndexed, logo.PixelFormat)
        ' The logo is 400 pixels high at both widths.
        Assert.Equal(New Size(width, 400), logo.Size)
        Return logo
    End Function

    ''' <summary>
    ''' Counts pixels darker than brightness 0.5, the same threshold Save1 uses. Right and Bottom
    ''' are exclusive, so a 104-wide rectangle at x 48 covers x 48 to 151.
    ''' </summary>
    Private Shared Function Black(ByVal logo As Bitmap, ByVal r As Rectangle) As Integer
        Dim n = 0
        For x = r.Left To r.Right - 1
            For y = r.Top To r.Bottom - 1
                If logo.GetPixel(x, y).GetBrightness() < 0.5 Then n += 1
            Next
        Next
        Return n
    End Function

    ''' <summary>Each region holds black, and nothing outside them is black.</summary>
    Private Shared Sub AssertBlackOnlyIn(ByVal logo As Bitmap, ByVal ParamArray regions() As Rectangle)
        ' The regions passed in must not overlap. Otherwise a pixel would be counted twice and the
        ' sum below could not equal the whole-logo count.
        Dim counts = regions.Select(Function(r) Black(logo, r)).ToList()
        For i = 0 To regions.Length - 1
            Assert.True(counts(i) > 0, "no black in " & regions(i).ToString())
        Next
        ' Because the regions are disjoint, the sum equals the total only when no black lies
        ' outside them. For example, one stray black pixel at (10, 260) would add 1 to the left
        ' side only.
        Assert.Equal(Black(logo, New Rectangle(Point.Empty, logo.Size)), counts.Sum())
    End Sub

    ' The picture's black block, a pixel or two either side, once the picture is drawn at y 100.
    Private Shared ReadOnly BlockAt100 As New Rectangle(48, 128, 104, 64)

    <Fact>
    Public Sub Merg6PutsSixLinesAroundThePictureInA576Logo()
        Using f As New frmtxtimgMerg()
            Using logo = Generate(f, 576, f.ListBox1, f.PicOrg, f.btnMrege, f.PicMerge, f.TXTF1, f.txtF2, f.txtM1, f.txtM2, f.txtH1, f.txth2)
                ' Strips above, the picture with two lines right of it (the second over the
                ' first's lower half), strips below.
                AssertBlackOnlyIn(logo, New Rectangle(0, 0, 576, 50), New Rectangle(0, 50, 576, 50), BlockAt100,
                                  New Rectangle(200, 100, 376, 50), New Rectangle(200, 150, 376, 100),
                                  New Rectangle(0, 300, 576, 50), New Rectangle(0, 350, 576, 50))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub Merg4PutsTwoLinesAboveAndTwoBelowThePictureInA384Logo()
        Using f As New frmtxtimgMerg1()
            Using logo = Generate(f, 384, f.ListBox1, f.PicOrg, f.btnMrege, f.PicMerge, f.TXTF1, f.txtF2, f.txtH1, f.txth2)
                AssertBlackOnlyIn(logo, New Rectangle(0, 0, 384, 50), New Rectangle(0, 50, 384, 50), BlockAt100,
                                  New Rectangle(0, 300, 384, 50), New Rectangle(0, 350, 384, 50))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub GenerateImageTurnsThePictureAloneIntoA384Logo()
        Using f As New frmtxtImage()
            Using logo = Generate(f, 384, f.ListBox1, f.PicOrg, f.btnMrege, f.PicMerge)
                ' Drawn alone, the picture is not shifted, so the block keeps its own (50, 30)
                ' position with the same two-pixel margin.
                AssertBlackOnlyIn(logo, New Rectangle(48, 28, 104, 64))
            End Using
        End Using
    End Sub

    ''' <summary>Clicks Generate Image with a picture and no size, then with a size and no picture.</summary>
    Private Shared Sub AssertRefusedWithoutSizeOrPicture(ByVal tool As Form, ByVal list As ListBox, ByVal picOrg As PictureBox, ByVal btnMrege As Button)
        Dim messages As New List(Of String)
        tool.Show()
        ' The first click has a picture but no size chosen in the list. The second click, after
        ' the next two lines, has a size but no picture.
        picOrg.Image = New Bitmap(10, 10)
        WithDialogs(Sub() btnMrege.PerformClick(), Into(messages))
        list.SelectedItem = "384"
        picOrg.Image = Nothing
        WithDialogs(Sub() btnMrege.PerformClick(), Into(messages))
        Assert.Equal(Enumerable.Repeat("Choose the image size and load a picture first !", 2), messages)
        ' The form is disposed here because the caller creates it outside a Using block.
        tool.Dispose()
    End Sub

    <Fact>
    Public Sub GenerateWithoutASizeOrAPictureSaysSoInEachTool()
        Dim m6 As New frmtxtimgMerg(), m4 As New frmtxtimgMerg1(), gi As New frmtxtImage()
        AssertRefusedWithoutSizeOrPicture(m6, m6.ListBox1, m6.PicOrg, m6.btnMrege)
        AssertRefusedWithoutSizeOrPicture(m4, m4.ListBox1, m4.PicOrg, m4.btnMrege)
        AssertRefusedWithoutSizeOrPicture(gi, gi.ListBox1, gi.PicOrg, gi.btnMrege)
    End Sub

    <Fact>
    Public Sub AutosizeImageShrinksToFitKeepingShapeShowsSmallerAsIsAndEmptiesForMissingFile()
        Using box As New PictureBox With {.Size = New Size(400, 300)}
            WithDialogs(Sub()
                            ' Each case is source width, source height, expected width, expected
                            ' height. A 1200 x 600 picture in the 400 x 300 box is limited by
                            ' width: 400 / 1200 = 1/3, giving 400 x 200. A 120 x 90 picture
                            ' already fits and keeps its size.
                            For Each c In {({1200, 600, 400, 200}), ({120, 90, 120, 90})}
                                Using pic As New Bitmap(c(0), c(1))
                                    pic.Save("autosize.bmp", ImageFormat.Bmp)
                                End Using
                                AutosizeImage("autosize.bmp", box)
                                Assert.Equal(New Size(c(2), c(3)), box.Image.Size)
                            Next
                            ' A missing file must leave the box empty and must not open any
                            ' dialog.
                            AutosizeImage("no such file.bmp", box)
                        End Sub)
            Assert.Null(box.Image)
        End Using
    End Sub

    <Fact>
    Public Sub ConvrtBitRemovesAnOldLogoWhenFinalBmpIsMissing()
        ' An old hlogo.bmp is planted and final.bmp is removed, so ConvrtBit runs without its
        ' input.
        File.WriteAllText("c:\hlogo.bmp", "old")
        File.Delete("c:\final.bmp")
        ' The single answer closes whatever one form ConvrtBit shows.
        WithDialogs(Sub() ConvrtBit("c:\hlogo.bmp", 384, 400), Sub(box) box.Close())
        Assert.False(File.Exists("c:\hlogo.bmp"))
    End Sub
End Class
