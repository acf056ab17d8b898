' Builds one composite picture from text boxes and a loaded image. A merge click renders six text
' boxes to fixed bitmap files under c:\ with Text2Image. MergImages then stacks those files and
' c:\newimage.bmp onto a white canvas that is 400 pixels high and as wide as the selected list
' item, and saves it as c:\merge.bmp. The click handler then shows and copies that result and runs
' ConvrtBit, which feeds c:\hlogo.bmp back into the display. The files are the only link between
' steps, so the text files must be written before MergImages reads them.
Imports System.Drawing.Imaging
Imports System.Drawing
Imports System
Public Class frmtxtimgMerg
    Private Sub PicOrg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicOrg.DoubleClick

        With opnfile
            .ShowDialog()
        End With

        ' A non-empty trimmed name gives a nonzero length, which counts as True; an empty name
        ' gives 0 and skips loading.
        If Len(Trim(opnfile.FileName)) Then
            AutosizeImage(opnfile.FileName, PicOrg, PictureBoxSizeMode.AutoSize)

        End If

    End Sub

    Sub MergImages()


        Dim f1 As New Bitmap("c:\f1.bmp")
        Dim f2 As New Bitmap("c:\f2.bmp")
        Dim m1 As New Bitmap("c:\m1.bmp")
        Dim m2 As New Bitmap("c:\m2.bmp")

        Dim h1 As New Bitmap("c:\h1.bmp")
        Dim h2 As New Bitmap("c:\h2.bmp")


        Call ReSizeImage(PicOrg.Width, PicOrg.Height, PicOrg)

        Dim picnew As New Bitmap("c:\newimage.bmp")


        ' The canvas width comes from the list selection, so 640 gives a 640×400 canvas.
        Dim bmp As New Bitmap(CInt(ListBox1.SelectedItem), 400)
        Dim Gr As Graphics

        Gr = Graphics.FromImage(bmp)

        Gr.FillRectangle(Brushes.White, New Rectangle(0, 0, CInt(ListBox1.SelectedItem), 400))

        Gr.DrawImage(f1, New Point(0, 0))

        Gr.DrawImage(f2, New Point(0, 50))

        Gr.DrawImage(picnew, New Point(0, 100))

        ' The m rows sit right of the picture; with a 640 canvas and a 200-wide picture they start
        ' at x 200 and are 440 wide.
        Gr.DrawImage(m1, New Point(PicOrg.Width, 100))
        Gr.DrawImage(m2, New Point(PicOrg.Width, 150))

        Gr.DrawImage(h1, New Point(0, 300))
        Gr.DrawImage(h2, New Point(0, 350))

        Gr.Dispose()
        Gr = Nothing
        ' The Graphics object is disposed before saving, so all drawing is finished first.
        bmp.Save("c:\merge.bmp")


        bmp.Dispose()

        ' Bitmaps opened from a file hold it locked, so disposing them lets the next click
        ' overwrite these files.
        f1.Dispose()
        f2.Dispose()
        m1.Dispose()
        m2.Dispose()
        h1.Dispose()
        h2.Dispose()
        picnew.Dispose()
    End Sub
    Private Sub btnMrege_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMrege.Click
        If ListBox1.SelectedItem Is Nothing Or PicOrg.Image Is Nothing Then
            MsgBox("Choose the image size and load a picture first !", MsgBoxStyle.OkOnly, "Generate Image")
            Exit Sub
        End If
        Call Text2Image(TXTF1.Text, "c:\f1.bmp", CInt(ListBox1.SelectedItem), 50, TXTF1.Font)
        Call Text2Image(txtF2.Text, "c:\f2.bmp", CInt(ListBox1.SelectedItem), 50, txtF2.Font)


        Call Text2Image(txtM1.Text, "c:\m1.bmp", CInt(ListBox1.SelectedItem - PicOrg.Width), 100, txtM1.Font)
        Call Text2Image(txtM2.Text, "c:\m2.bmp", CInt(ListBox1.SelectedItem - PicOrg.Width), 100, txtM2.Font)

        Call Text2Image(txtH1.Text, "c:\h1.bmp", CInt(ListBox1.SelectedItem), 50, txtH1.Font)
        Call Text2Image(txth2.Text, "c:\h2.bmp", CInt(ListBox1.SelectedItem), 50, txth2.Font)


        ' Wipes whatever was painted on PicMerge before the new image is assigned.
        Dim gc As Graphics = PicMerge.CreateGraphics()

        gc.Clear(PicMerge.BackColor)
        gc.Dispose()

        Call MergImages()
        ' This is the file MergImages saved.
        PicMerge.Image = New Bitmap("c:\merge.bmp")
        PicMerge.Image.Save("c:\final.bmp", System.Drawing.Imaging.ImageFormat.Bmp)
        Call ConvrtBit("c:\hlogo.bmp", CShort(ListBox1.SelectedItem), 400)

        ' Releases c:\merge.bmp for the next click.
        PicMerge.Image.Dispose()
        PicMerge.Image = New Bitmap("c:\hlogo.bmp")

        Call AutosizeImage("c:\hlogo.bmp", PicMerge, PictureBoxSizeMode.AutoSize)

    End Sub

    Private Sub frmtxtimgMerg_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        ' F1 on a control named with a "txt" prefix, in any case, sets that box's font, which
        ' Text2Image later uses.
        If UCase(Me.ActiveControl.Name.Substring(0, 3)) = "TXT" And e.KeyCode = Keys.F1 Then
            If fntDlg.ShowDialog() = DialogResult.OK Then

                Me.ActiveControl.Font = fntDlg.Font
            End If

        End If

    End Sub

    Private Sub PicOrg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicOrg.Click

    End Sub
End Class
