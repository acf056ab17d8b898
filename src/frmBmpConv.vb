''' <summary>
''' Converts an uncompressed 1-bit-per-pixel BMP into a text file of hex digits, two per pixel byte,
''' split into fixed-length lines that each end in "@". A file chosen in the open dialog or dropped
''' on the picture box goes to open_bmp_file. That method previews the file, reads its 54-byte
''' header into bmp_file_header and enables Save only when every header check passes. The save
''' handler depends on that header and on OpenFileDialog.FileName still naming the same file, and it
''' re-reads the pixel bytes from the offset the header gives. BitReverse serves the save path.
''' </summary>
Public Class frmBmpConv

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Private Const SIZEOF_BMP_HEADER As Integer = 54
    Private Const DIB_HEADER_SIZE As Integer = 40
    Private Const BI_RGB_COMPRESSION As Integer = 0
    ''' <summary>
    ''' These are file numbers for the VB FileOpen functions: both handlers open the BMP as 1, and
    ''' the output file uses 2.
    ''' </summary>
    Private Const BMP_FILENB As Integer = 1
    Private Const LCD_FILENB As Integer = 2
    Private Const H_SIZE_MAX As Integer = 384
    Private Const V_SIZE_MAX As Integer = 400
    ''' <summary>
    ''' open_bmp_file fills this and the save handler reads it; the save handler also overwrites
    ''' image_size when it is 0.
    ''' </summary>
    Private bmp_file_header As BMP_HEADER
    Private Sub btn_open_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_open.Click
        If OpenFileDialog.ShowDialog() = DialogResult.OK Then
            Call open_bmp_file()
        End If
    End Sub

    ''' <summary>
    ''' FileGet fills these fields in order with no padding, so their sizes must match the file: 2 +
    ''' 4 × 3 = 14 bytes of file header, then 40 bytes from dib_hdr_size through
    ''' nb_important_colors, 54 in all as SIZEOF_BMP_HEADER says. Changing a field's type or order
    ''' would shift every field after it.
    ''' </summary>
    Structure BMP_HEADER
        Dim id_0 As Byte
        Dim id_1 As Byte
        Dim filesize As Integer
        Dim unused As Integer
        Dim startaddr As Integer
        Dim dib_hdr_size As Integer
        Dim h_size As Integer
        Dim v_size As Integer
        Dim nb_color_panes As Short
        Dim nb_bits_per_pixel As Short
        Dim compression_mode As Integer
        Dim image_size As Integer
        Dim h_resolution As Integer
        Dim v_resolution As Integer
        Dim nb_colors As Integer
        Dim nb_important_colors As Integer
    End Structure

    Sub open_bmp_file()

        ' Save stays off until this file has passed every header check.
        btn_save.Enabled = False
        ' Image.FromFile keeps its file open until the image is disposed, so the previous preview
        ' is released before a new file is loaded.
        If picbox_bmp.Image IsNot Nothing Then picbox_bmp.Image.Dispose()
        ' A file that no image decoder reads is shown as nothing and left to the checks below.
        Try
            picbox_bmp.Image = System.Drawing.Image.FromFile(OpenFileDialog.FileName)
        Catch ex As Exception
            picbox_bmp.Image = Nothing
        End Try

        ' A shorter file could not hold the header that FileGet reads next.
        If FileLen(OpenFileDialog.FileName) < SIZEOF_BMP_HEADER Then
            MsgBox("Invalid BMP file size !", MsgBoxStyle.OkOnly, "BMP file check")
            Exit Sub
        End If

        ' check file format
        FileOpen(BMP_FILENB, OpenFileDialog.FileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
        ' The file position is still 1, the start of the file, so one call fills every field of
        ' the structure.
        FileGet(BMP_FILENB, bmp_file_header)

        FileClose(BMP_FILENB)

        If bmp_file_header.id_0 <> Asc("B") Or bmp_file_header.id_1 <> Asc("M") Then
            MsgBox("Invalid BMP file !" + vbCrLf + "(missing BM identifier)", MsgBoxStyle.OkOnly, "BMP file check")
            Exit Sub

        End If
        If bmp_file_header.dib_hdr_size <> DIB_HEADER_SIZE Then
            MsgBox("Invalid BMP file !" + vbCrLf + "(invalid DIB header size)", MsgBoxStyle.OkOnly, "BMP file check")
            Exit Sub
        End If
        If bmp_file_header.compression_mode <> BI_RGB_COMPRESSION Then
            MsgBox("Invalid BMP file !" + vbCrLf + "(supporting BI_RGB compression mode only)", MsgBoxStyle.OkOnly, "BMP file check")
            Exit Sub
        End If
        If bmp_file_header.nb_color_panes <> 1 Then
            MsgBox("Invalid BMP file !" + vbCrLf + "(number of color panes must be 1)", MsgBoxStyle.OkOnly, "BMP file check")
            Exit Sub
        End If
        ' The save path packs 8 pixels into each byte and relies on this check.
        If bmp_file_header.nb_bits_per_pixel <> 1 Then
            MsgBox("Invalid BMP file !" + vbCrLf + "(number of bits per pixel must be 1)", MsgBoxStyle.OkOnly, "BMP file check")
            Exit Sub
        End If
        btn_save.Enabled = True
    End Sub
    Private Sub btn_save_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_save.Click


        If SaveFileDialog.ShowDialog() = DialogResult.OK Then

            Dim image_array As Byte()
            Dim i, row_stride, h_size_bytes As Integer
            Dim img_data, source As Integer
            Dim tmp As Byte
            Dim img_string As String = Nothing

            ' The file is reopened by name, so the save reads whatever OpenFileDialog.FileName
            ' names now, which is the file open_bmp_file last checked.
            FileOpen(BMP_FILENB, OpenFileDialog.FileName, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)

            ' Seek positions start at 1, so byte offset startaddr in the file is position
            ' startaddr + 1.
            Seek(BMP_FILENB, bmp_file_header.startaddr + 1)
            ' An image size of 0, which BI_RGB permits, means the pixels run to the end of the file.
            If bmp_file_header.image_size = 0 Then bmp_file_header.image_size = FileLen(OpenFileDialog.FileName) - bmp_file_header.startaddr
            ' FileGet into a sized byte array reads exactly that many bytes.
            ReDim image_array(bmp_file_header.image_size - 1)
            FileGet(BMP_FILENB, image_array)
            FileClose(BMP_FILENB)

            ' h_size_bytes holds the bytes that carry pixels, and row_stride is that count
            ' rounded up to a multiple of 4, e.g. width 100 gives 13 and 16.
            row_stride = bmp_file_header.h_size \ 8
            If (bmp_file_header.h_size Mod 8 <> 0) Then
                row_stride += 1
            End If
            h_size_bytes = row_stride
            If (row_stride Mod 4) <> 0 Then
                row_stride = row_stride + 4 - (row_stride Mod 4)
            End If

            Dim tmp_str As String
            tmp_str = System.IO.Path.GetFileName(OpenFileDialog.FileName)
            Dim image_name As String
            image_name = tmp_str.Replace(" "c, "_"c)
            image_name = image_name.Replace("."c, "_"c)

            ' A negative v_size, which marks top-down rows in BMP, makes this loop run zero times,
            ' so only the frame lines are written.
            For i = 0 To bmp_file_header.v_size - 1

                ' BMP rows are stored bottom-up, so output row i is read from stored row v_size -
                ' 1 - i, and the padding bytes past h_size_bytes are skipped.
                source = (bmp_file_header.v_size - i - 1) * row_stride
                For img_data = 0 To h_size_bytes - 1
                    tmp = image_array(source)


                    ' For 8 bits, BitReverse mirrors the byte, for example &H01 becomes &H80, and
                    ' the result fits in a Byte.
                    tmp = BitReverse(8, tmp)

                    Dim d As Byte = 0


                    ' Each test maps a cleared tmp bit 7 - k to d bit k. Because tmp was mirrored,
                    ' that is source bit k, so d ends up as the source byte with every bit
                    ' inverted. For example, source &H0F mirrors to &HF0, whose low four bits are
                    ' clear, giving d = 16 + 32 + 64 + 128 = &HF0.
                    If (tmp And 128) = 0 Then
                        d = 1
                    End If
                    If (tmp And 64) = 0 Then
                        d += 2
                    End If
                    If (tmp And 32) = 0 Then
                        d += 4
                    End If
                    If (tmp And 16) = 0 Then
                        d += 8
                    End If
                    If (tmp And 8) = 0 Then
                        d += 16
                    End If
                    If (tmp And 4) = 0 Then
                        d += 32
                    End If
                    If (tmp And 2) = 0 Then
                        d += 64
                    End If
                    If (tmp And 1) = 0 Then
                        d += 128
                    End If

                    ' Hex gives no leading zero, so PadLeft keeps two characters per byte, for
                    ' example 10 becomes "0A", and the string grows by 2 × h_size_bytes per row.
                    img_string = img_string + Hex(d).PadLeft(2, "0"c)

                    source += 1


                Next img_data

            Next i

            FileClose(LCD_FILENB)

            Dim SheetData As String

            FileOpen(LCD_FILENB, SaveFileDialog.FileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)

            ' A 576-pixel row is 72 bytes, or 144 hex characters, so each 288-character line holds
            ' two rows. Any other width uses 192-character lines, which hold exactly two rows only
            ' when a row is 48 bytes, as at 384 pixels.
            If (bmp_file_header.h_size = 576) Then

                ' The first line is "$F01" padded with spaces to 288 characters before the "@",
                ' the same length as the data lines.
                Print(LCD_FILENB, "$F01" + Space(284) + "@" + vbCrLf)

                For i = 0 To Len(img_string) - 1 Step 288
                    SheetData = Mid(img_string, i + 1, 288)
                    ' The last line is filled with "0" characters to full length; for example, 100
                    ' leftover characters get 188 zeros.
                    If Len(SheetData) < 288 Then
                        SheetData = SheetData + Replace(Space(288 - Len(SheetData)), " ", "0")
                    End If
                    Print(LCD_FILENB, SheetData + "@" + vbCrLf)
                Next i

                ' Chr(4) follows the last line and ends the output.
                Print(LCD_FILENB, Chr(4))

                FileClose(LCD_FILENB)

            Else

                ' This header line belongs to the 192-character layout and otherwise matches the
                ' 576 branch.
                Print(LCD_FILENB, "$F01                                                                                                                                                                                            @" + vbCrLf)

                For i = 0 To Len(img_string) - 1 Step 192
                    SheetData = Mid(img_string, i + 1, 192)
                    If Len(SheetData) < 192 Then
                        SheetData = SheetData + Replace(Space(192 - Len(SheetData)), " ", "0")
                    End If
                    Print(LCD_FILENB, SheetData + "@" + vbCrLf)
                Next i

                Print(LCD_FILENB, Chr(4))

                FileClose(LCD_FILENB)
            End If


            MsgBox("Write completed : " + vbCrLf + SaveFileDialog.FileName, MsgBoxStyle.OkOnly, "Save file")

        End If


    End Sub

    Private Sub frmBmpConv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This lets files be dropped on the preview; picbox_bmp_DragEnter and picbox_bmp_DragDrop
        ' handle the rest.
        picbox_bmp.AllowDrop = True
        btn_save.AllowDrop = True
        Try

        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Close()

        End Try

    End Sub

    Private Sub picbox_bmp_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picbox_bmp.DragEnter
        ' Only file drops get the Copy effect and any other data is refused, so DragDrop runs only
        ' for file lists.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub picbox_bmp_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles picbox_bmp.DragDrop

        Dim files As String()
        files = CType(e.Data.GetData(DataFormats.FileDrop), String())

        ' Only the first dropped file is used. Writing it into the dialog's FileName is what lets
        ' open_bmp_file and a later save read the same path.
        OpenFileDialog.FileName = files(0)

        Call open_bmp_file()
    End Sub

    ''' <summary>
    ''' This builds OutArray as InArray in reverse order. UBound gives the last index, so OutArray
    ''' gets the same length.
    ''' </summary>
    Sub SwapArray(ByVal InArray() As Byte, ByRef OutArray() As Byte)

        Dim SLen As Integer
        Dim i As Integer

        SLen = UBound(InArray)

        ReDim OutArray(SLen)

        For i = 0 To SLen
            OutArray(i) = InArray(SLen - i)
        Next

    End Sub

    ''' <summary>
    ''' This moves bit iCounter of DataBits to bit BitCount - 1 - iCounter of the result, which
    ''' starts at 0, so bits at or above BitCount are dropped. Bit 31 is tested and set through
    ''' &amp;H80000000 instead of 2 ^ 31.
    ''' </summary>
    Function BitReverse(ByVal BitCount As Long, ByVal DataBits As Long) As Long
        Dim iCounter As Long
        Dim OrgBit As Long
        Dim Temp As Long

        For iCounter = 0 To BitCount - 1
            OrgBit = BitCount - iCounter - 1
            If iCounter = 31 Then
                Temp = IIf(DataBits And &H80000000, 1, 0)
            Else
                Temp = IIf(DataBits And 2 ^ iCounter, 1, 0)

            End If
            If Temp Then
                If OrgBit = 31 Then
                    BitReverse = BitReverse Or &H80000000
                Else
                    BitReverse = BitReverse Or 2 ^ OrgBit

                End If
            End If
        Next
    End Function


End Class
