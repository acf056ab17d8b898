<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmtxtimgMerg1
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txth2 = New System.Windows.Forms.TextBox
        Me.txtH1 = New System.Windows.Forms.TextBox
        Me.txtF2 = New System.Windows.Forms.TextBox
        Me.TXTF1 = New System.Windows.Forms.TextBox
        Me.PicOrg = New System.Windows.Forms.PictureBox
        Me.btnMrege = New System.Windows.Forms.Button
        Me.PicMerge = New System.Windows.Forms.PictureBox
        Me.opnfile = New System.Windows.Forms.OpenFileDialog
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.fntDlg = New System.Windows.Forms.FontDialog
        Me.Label1 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.PicOrg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicMerge, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txth2)
        Me.GroupBox1.Controls.Add(Me.txtH1)
        Me.GroupBox1.Controls.Add(Me.txtF2)
        Me.GroupBox1.Controls.Add(Me.TXTF1)
        Me.GroupBox1.Controls.Add(Me.PicOrg)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 55)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(570, 385)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'txth2
        '
        Me.txth2.Location = New System.Drawing.Point(9, 359)
        Me.txth2.Name = "txth2"
        Me.txth2.Size = New System.Drawing.Size(561, 20)
        Me.txth2.TabIndex = 4
        '
        'txtH1
        '
        Me.txtH1.Location = New System.Drawing.Point(9, 305)
        Me.txtH1.Name = "txtH1"
        Me.txtH1.Size = New System.Drawing.Size(561, 20)
        Me.txtH1.TabIndex = 3
        '
        'txtF2
        '
        Me.txtF2.Location = New System.Drawing.Point(6, 70)
        Me.txtF2.Name = "txtF2"
        Me.txtF2.Size = New System.Drawing.Size(558, 20)
        Me.txtF2.TabIndex = 2
        '
        'TXTF1
        '
        Me.TXTF1.Location = New System.Drawing.Point(6, 9)
        Me.TXTF1.Name = "TXTF1"
        Me.TXTF1.Size = New System.Drawing.Size(561, 20)
        Me.TXTF1.TabIndex = 1
        '
        'PicOrg
        '
        Me.PicOrg.Location = New System.Drawing.Point(9, 119)
        Me.PicOrg.Name = "PicOrg"
        Me.PicOrg.Size = New System.Drawing.Size(561, 180)
        Me.PicOrg.TabIndex = 0
        Me.PicOrg.TabStop = False
        '
        'btnMrege
        '
        Me.btnMrege.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMrege.Location = New System.Drawing.Point(393, 448)
        Me.btnMrege.Name = "btnMrege"
        Me.btnMrege.Size = New System.Drawing.Size(216, 45)
        Me.btnMrege.TabIndex = 1
        Me.btnMrege.Text = "Generate Image"
        Me.btnMrege.UseVisualStyleBackColor = True
        '
        'PicMerge
        '
        Me.PicMerge.Location = New System.Drawing.Point(603, 12)
        Me.PicMerge.Name = "PicMerge"
        Me.PicMerge.Size = New System.Drawing.Size(406, 428)
        Me.PicMerge.TabIndex = 2
        Me.PicMerge.TabStop = False
        '
        'opnfile
        '
        Me.opnfile.Filter = "BMP FILES|*.bmp"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(3, 465)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(384, 50)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Image Size :"
        '
        'ListBox1
        '
        Me.ListBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 16
        Me.ListBox1.Items.AddRange(New Object() {"384", "576"})
        Me.ListBox1.Location = New System.Drawing.Point(114, 13)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(96, 20)
        Me.ListBox1.TabIndex = 5
        '
        'frmtxtimgMerg1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1021, 502)
        Me.Controls.Add(Me.ListBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PicMerge)
        Me.Controls.Add(Me.btnMrege)
        Me.Controls.Add(Me.GroupBox1)
        Me.KeyPreview = True
        Me.Name = "frmtxtimgMerg1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IMAGE GENERATOR"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PicOrg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicMerge, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnMrege As System.Windows.Forms.Button
    Friend WithEvents PicOrg As System.Windows.Forms.PictureBox
    Friend WithEvents txth2 As System.Windows.Forms.TextBox
    Friend WithEvents txtH1 As System.Windows.Forms.TextBox
    Friend WithEvents txtF2 As System.Windows.Forms.TextBox
    Friend WithEvents TXTF1 As System.Windows.Forms.TextBox
    Friend WithEvents PicMerge As System.Windows.Forms.PictureBox
    Friend WithEvents opnfile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents fntDlg As System.Windows.Forms.FontDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
End Class
