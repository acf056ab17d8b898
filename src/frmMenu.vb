' Acts as a launcher menu: each of its four button handlers opens another form's default instance
' as a modal dialog owned by this menu.
Imports System.Drawing.Imaging
Imports BITCONVERT
Imports System.Drawing.Text

Public Class frmMenu

    Private Sub Btntext62image_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btntext62image.Click

        ' ShowDialog blocks this handler until that form closes, so the menu stays inactive
        ' meanwhile.
        frmtxtimgMerg.ShowDialog(Me)

    End Sub

    Private Sub btnBmpConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBmpConvert.Click
        frmBmpConv.ShowDialog(Me)

    End Sub

    Private Sub Btntext42image_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btntext42image.Click

        frmtxtimgMerg1.ShowDialog(Me)

    End Sub

    Private Sub Btnimage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btnimage.Click

        ' Opened in the same modal, owned way as the other dialogs.
        frmtxtImage.ShowDialog(Me)

    End Sub
End Class
