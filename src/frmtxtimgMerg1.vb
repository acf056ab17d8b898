' Builds a logo image from four lines of text and a picture the user loads. Double-clicking PicOrg
' loads the picture. The merge button renders each text box as a 50-pixel strip file, and
' MergImages then stacks those strips and the resized picture into c:\merge.bmp. The button copies
' that image to c:\final.bmp and finally shows the c:\hlogo.bmp that mdlImg.ConvrtBit produces.
' Fixed files on the C: drive carry data between these steps, so their order matters.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Public Class frmtxtimgMerg1

    Private Sub PicOrg_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PicOrg.DoubleClick

        With opnfile

            .ShowDialog()

        End With

        ' A blank FileName, as when nothing has been chosen, skips loading.
        If Len(Trim(opnfile.FileName)) <> 0 Then

            mdlImg.AutosizeImage(opnfile.FileName, PicOrg, PictureBoxSizeMode.AutoSize)

        End If

    End Sub
    Sub MergImages()

        Dim f1, f2, h1, h2, picnew, Img As System.Drawing.Bitmap
        Dim Gr As Graphics

        f1 = New Bitmap("c:\f1.bmp")
        f2 = New Bitmap("c:\f2.bmp")
        h1 = New Bitmap("c:\h1.bmp")
        h2 = New Bitmap("c:\h2.bmp")

        ' ReSizeImage saves PicOrg's image, scaled to the box size, to c:\newimage.bmp, which the
        ' next step reads back.
        Call mdlImg.ReSizeImage(PicOrg.Width, PicOrg.Height, PicOrg)

        picnew = New Bitmap("c:\newimage.bmp")

        Img = New Bitmap(CInt(ListBox1.SelectedItem), 400)
        Gr = Graphics.FromImage(Img)
        Gr.FillRectangle(Brushes.White, New Rectangle(0, 0, ListBox1.SelectedItem, 400))
        ' Every layer is drawn at its native size on a canvas as wide as the ListBox1 choice and
        ' 400 tall: f1 at y=0, f2 at 50, the picture at 100, h1 at 300 and h2 at 350, so the
        ' picture has a 200-pixel slot.
        Gr.DrawImage(f1, New Point(0, 0))
        Gr.DrawImage(f2, New Point(0, 50))
        Gr.DrawImage(picnew, New Point(0, 100))
        Gr.DrawImage(h1, New Point(0, 300))
        Gr.DrawImage(h2, New Point(0, 350))
        Gr.Dispose()
        Gr = Nothing
        Img.Save("c:\merge.bmp")

        PictureBox1.Image = Img

        Img.Dispose()

        f1.Dispose()
        f2.Dispose()
        h1.Dispose()
        h2.Dispose()
        picnew.Dispose()




    End Sub

    Private Sub btnMrege_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMrege.Click
        If ListBox1.SelectedItem Is Nothing Or PicOrg.Image Is Nothing Then
            MsgBox("Choose the image size and load a picture first !", MsgBoxStyle.OkOnly, "Generate Image")
            Exit Sub
        End If

        ' The strips must be written before MergImages reads them.
        Call mdlImg.Text2Image(TXTF1.Text, "c:\f1.bmp", ListBox1.SelectedItem, 50, TXTF1.Font)
        Call mdlImg.Text2Image(txtF2.Text, "c:\f2.bmp", ListBox1.SelectedItem, 50, txtF2.Font)
        Call mdlImg.Text2Image(txtH1.Text, "c:\h1.bmp", ListBox1.SelectedItem, 50, txtH1.Font)
        Call mdlImg.Text2Image(txth2.Text, "c:\h2.bmp", ListBox1.SelectedItem, 50, txth2.Font)
        Dim g As Graphics = PicMerge.CreateGraphics()
        g.Clear(PicMerge.BackColor)
        g.Dispose()

        Call MergImages()
        PicMerge.Width = ListBox1.SelectedItem
        PicMerge.Height = 400
        PicMerge.Image = New Bitmap("c:\merge.bmp")
        PicMerge.Image.Save("c:\final.bmp", ImageFormat.Bmp)
        ' ConvrtBit writes c:\hlogo.bmp from c:\final.bmp at the chosen width by 400 and deletes
        ' the strip files.
        Call mdlImg.ConvrtBit("c:\hlogo.bmp", ListBox1.SelectedItem, 400)

        ' Releases c:\merge.bmp for the next click.
        PicMerge.Image.Dispose()
        PicMerge.Image = New Bitmap("c:\hlogo.bmp")
        Call mdlImg.AutosizeImage("c:\hlogo.bmp", PicMerge, PictureBoxSizeMode.AutoSize)

    End Sub

    


    Private Sub frmtxtimgMerg1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' F1 acts only when the focused control's name begins with "txt" in any letter case, which
        ' matches all four text boxes.
        If UCase(Me.ActiveControl.Name.Substring(0, 3)) = "TXT" And e.KeyCode = Keys.F1 Then

            If fntDlg.ShowDialog() = DialogResult.OK Then

                Me.ActiveControl.Font = fntDlg.Font
            End If

        End If
    End Sub
End Class
