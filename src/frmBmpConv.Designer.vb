Partial Class frmBmpConv
    Inherits System.Windows.Forms.Form

    'Windows Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents btn_open As System.Windows.Forms.Button
    Friend WithEvents btn_save As System.Windows.Forms.Button
    Friend WithEvents chk_compression As System.Windows.Forms.CheckBox
    Friend WithEvents OpenFileDialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents picbox_bmp As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ImageList As System.Windows.Forms.ImageList
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.btn_open = New System.Windows.Forms.Button
        Me.btn_save = New System.Windows.Forms.Button
        Me.picbox_bmp = New System.Windows.Forms.PictureBox
        Me.chk_compression = New System.Windows.Forms.CheckBox
        Me.OpenFileDialog = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog = New System.Windows.Forms.SaveFileDialog
        Me.ImageList = New System.Windows.Forms.ImageList(Me.components)
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me.picbox_bmp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btn_open
        '
        Me.btn_open.Location = New System.Drawing.Point(7, 7)
        Me.btn_open.Name = "btn_open"
        Me.btn_open.Size = New System.Drawing.Size(62, 20)
        Me.btn_open.TabIndex = 0
        Me.btn_open.Text = "Open ..."
        '
        'btn_save
        '
        Me.btn_save.Enabled = False
        Me.btn_save.Location = New System.Drawing.Point(80, 7)
        Me.btn_save.Name = "btn_save"
        Me.btn_save.Size = New System.Drawing.Size(62, 20)
        Me.btn_save.TabIndex = 1
        Me.btn_save.Text = "Save ..."
        '
        'picbox_bmp
        '
        Me.picbox_bmp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picbox_bmp.Location = New System.Drawing.Point(7, 35)
        Me.picbox_bmp.Name = "picbox_bmp"
        Me.picbox_bmp.Size = New System.Drawing.Size(978, H_SIZE_MAX)
        Me.picbox_bmp.TabIndex = 2
        Me.picbox_bmp.TabStop = False
        '
        'chk_compression
        '
        Me.chk_compression.Checked = True
        Me.chk_compression.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_compression.Location = New System.Drawing.Point(7, 35)
        Me.chk_compression.Name = "chk_compression"
        Me.chk_compression.Size = New System.Drawing.Size(133, 20)
        Me.chk_compression.TabIndex = 3
        Me.chk_compression.Text = "Compression"
        Me.chk_compression.Visible = False
        '
        'OpenFileDialog
        '
        Me.OpenFileDialog.Filter = "bmp (*.bmp)|*.bmp|All (*.*)|*.*"
        Me.OpenFileDialog.Title = "Open BMP file"
        '
        'SaveFileDialog
        '
        Me.SaveFileDialog.Filter = "Text (*.txt)|*.txt|All (*.*)|*.*"
        '
        'ImageList
        '
        Me.ImageList.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList.TransparentColor = System.Drawing.Color.Transparent
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(197, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(129, 23)
        Me.Button1.TabIndex = 4
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Visible = False
        '
        'frmBmpConv
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(991, 431)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.chk_compression)
        Me.Controls.Add(Me.picbox_bmp)
        Me.Controls.Add(Me.btn_save)
        Me.Controls.Add(Me.btn_open)
        Me.Name = "frmBmpConv"
        Me.Text = " BMP converter"
        CType(Me.picbox_bmp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
