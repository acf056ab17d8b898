<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnBmpConvert = New System.Windows.Forms.Button()
        Me.Btnimage = New System.Windows.Forms.Button()
        Me.Btntext42image = New System.Windows.Forms.Button()
        Me.Btntext62image = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnBmpConvert)
        Me.GroupBox1.Controls.Add(Me.Btnimage)
        Me.GroupBox1.Controls.Add(Me.Btntext42image)
        Me.GroupBox1.Controls.Add(Me.Btntext62image)
        Me.GroupBox1.Location = New System.Drawing.Point(104, 37)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(340, 294)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'btnBmpConvert
        '
        Me.btnBmpConvert.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBmpConvert.Location = New System.Drawing.Point(39, 221)
        Me.btnBmpConvert.Name = "btnBmpConvert"
        Me.btnBmpConvert.Size = New System.Drawing.Size(246, 47)
        Me.btnBmpConvert.TabIndex = 3
        Me.btnBmpConvert.Text = "Image To Text File"
        Me.btnBmpConvert.UseVisualStyleBackColor = True
        '
        'Btnimage
        '
        Me.Btnimage.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btnimage.Location = New System.Drawing.Point(39, 154)
        Me.Btnimage.Name = "Btnimage"
        Me.Btnimage.Size = New System.Drawing.Size(246, 47)
        Me.Btnimage.TabIndex = 2
        Me.Btnimage.Text = "Generate Image"
        Me.Btnimage.UseVisualStyleBackColor = True
        '
        'Btntext42image
        '
        Me.Btntext42image.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btntext42image.Location = New System.Drawing.Point(39, 86)
        Me.Btntext42image.Name = "Btntext42image"
        Me.Btntext42image.Size = New System.Drawing.Size(246, 47)
        Me.Btntext42image.TabIndex = 1
        Me.Btntext42image.Text = "Merg 4 Text And Image"
        Me.Btntext42image.UseVisualStyleBackColor = True
        '
        'Btntext62image
        '
        Me.Btntext62image.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Btntext62image.Location = New System.Drawing.Point(39, 19)
        Me.Btntext62image.Name = "Btntext62image"
        Me.Btntext62image.Size = New System.Drawing.Size(246, 47)
        Me.Btntext62image.TabIndex = 0
        Me.Btntext62image.Text = "Merg 6 Text And Image"
        Me.Btntext62image.UseVisualStyleBackColor = True
        '
        'frmMenu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(584, 375)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmMenu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Logo Management"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Btntext62image As System.Windows.Forms.Button
    Friend WithEvents btnBmpConvert As System.Windows.Forms.Button
    Friend WithEvents Btnimage As System.Windows.Forms.Button
    Friend WithEvents Btntext42image As System.Windows.Forms.Button

End Class
