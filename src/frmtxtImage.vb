Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Drawing.Text
Imports System.Windows.Forms.Application
Imports BITCONVERT

''' <summary>
''' A picture-sizing form: double-clicking PicOrg loads a user-chosen image, and ListBox1 supplies a
''' width used both to size PicOrg and as the output width. The merge button shows that image in
''' PicMerge at the chosen width by 400, saves it as c:\final.bmp, hands c:\hlogo.bmp with the same
''' size to ConvrtBit, then reloads and displays that file. MergImages separately draws
''' c:\newimage.bmp onto a white canvas and saves it as c:\merge.bmp.
''' </summary>
Public Class frmtxtImage

    Private Sub PicOrg_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PicOrg.DoubleClick
        With opnfile
            .ShowDialog()
        End With

        ' Cancelling keeps the previous FileName, so this only skips loading when no file has been
        ' picked yet.
        If Len(Trim(opnfile.FileName)) <> 0 Then

            AutosizeImage(opnfile.FileName, PicOrg, PictureBoxSizeMode.AutoSize)
        End If
    End Sub

    Sub MergImages()
        ReSizeImage(PicOrg.Width, PicOrg.Height, PicOrg)

        Dim picnew As New Bitmap("c:\newimage.bmp")
        ' The canvas is the selected width by 400; for "640" that gives 640x400, and the white
        ' fill covers whatever newimage.bmp leaves uncovered.
        Dim mergpic As New Bitmap(CInt(ListBox1.SelectedItem), 400)
        Dim objgrpic As Graphics = Graphics.FromImage(mergpic)
        objgrpic.FillRectangle(Brushes.White, New Rectangle(0, 0, CInt(ListBox1.SelectedItem), 400))
        objgrpic.DrawImage(picnew, New Point(0, 0))
        objgrpic.Dispose()
        objgrpic = Nothing
        mergpic.Save("c:\merge.bmp")
        ' mergpic is not disposed because PictureBox1 now holds it, while picnew is released once
        ' it has been drawn.
        PictureBox1.Image = mergpic
        picnew.Dispose()

    End Sub


    Private Sub btnMrege_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMrege.Click
        ' This guard guarantees that CInt and CShort below always have a selected item to convert.
        If ListBox1.SelectedItem Is Nothing Or PicOrg.Image Is Nothing Then
            MsgBox("Choose the image size and load a picture first !", MsgBoxStyle.OkOnly, "Generate Image")
            Exit Sub
        End If
        Dim objg As Graphics
        objg = PicMerge.CreateGraphics
        objg.Clear(PicMerge.BackColor)
        objg.Dispose()
        ' PicMerge shares PicOrg's Image object, so the saved bitmap is the loaded picture at its
        ' own size, not the box size.
        PicMerge.Image = PicOrg.Image
        PicMerge.Width = CInt(ListBox1.SelectedItem)
        PicMerge.Height = 400
        PicMerge.Image.Save("c:\final.bmp", System.Drawing.Imaging.ImageFormat.Bmp)
        ' CShort caps usable widths at 32767.
        ConvrtBit("c:\hlogo.bmp", CShort(ListBox1.SelectedItem), 400)
        PicMerge.Image = New Bitmap("c:\hlogo.bmp")
        AutosizeImage("c:\hlogo.bmp", PicMerge, PictureBoxSizeMode.AutoSize)


    End Sub

    Private Sub frmtxtImage_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' KeyPreview lets F1 reach the form first; only controls named with a TXT prefix, in any
        ' case, get a font choice.
        If UCase(Me.ActiveControl.Name.Substring(0, 3)) = "TXT" And e.KeyCode = Keys.F1 Then

            fntDlg.ShowDialog()
            Me.ActiveControl.Font = fntDlg.Font

        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        PicOrg.Width = CInt(ListBox1.SelectedItem)
        ' The preview height is fixed at 390, while merging uses 400.
        PicOrg.Height = 390
    End Sub

End Class
