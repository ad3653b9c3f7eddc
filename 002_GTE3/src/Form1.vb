Imports System.IO
Imports System.Runtime.InteropServices
Public Class Form1

    Private Structure TgaHeader     ' 18 bytes header
        Dim IdentSize As Byte       ' size of ID field that follows 18 byte header (0 usually)
        Dim ColorMapType As Byte    ' type of colour map 0=none, 1=has palette
        Dim ImageType As Byte       ' type of image 0=none,1=plain indexed,2=plain colour,9=RLE indexe, 10=RLE colour
        Dim ColorMapStart As Short  ' first colour map entry in palette
        Dim ColorMapLength As Short ' number of colours in palette
        Dim ColorMapBits As Byte    ' number of bits per palette entry 15,16,24,32
        Dim xStart As Short         ' image x origin
        Dim yStart As Short         ' image y origin
        Dim Width As Short          ' image width in pixels
        Dim Height As Short         ' image height in pixels
        Dim Bits As Byte            ' image bits per pixel 8,16,24,32
        Dim Descriptor As Byte      ' image descriptor bits (vh flip bits)
    End Structure

    Const RleFlag As Byte = 128 ' RLE flag is bit 7 of image_type
    Const VFlag As Byte = 16    ' V flip flag is bit 4 of image_descriptor
    Const HFlag As Byte = 32    ' H flip flag is bit 5 of image_descriptor

    Private Function ConvertTga2Bmp(ByVal TgaFile As String) As System.Drawing.Bitmap
        If Not File.Exists(TgaFile) Then Return Nothing
        If Path.GetExtension(TgaFile).ToUpper <> ".TGA" Then Return Nothing

        Dim TgaHd As TgaHeader
        Dim ptr, ptr2, length As Integer
        Dim i, j As Integer
        Dim width, height As Integer
        Dim pbitmap As System.Drawing.Imaging.BitmapData
        Dim stride As Integer
        Dim pixelsize As Integer
        Dim padded As Boolean
        Dim rawimage() As Byte = Nothing
        Dim decodedimage() As Byte = Nothing
        Dim cmap() As Byte = Nothing
        Dim bmpPalette As System.Drawing.Imaging.ColorPalette = Nothing
        Dim pixfmt As System.Drawing.Imaging.PixelFormat
        Dim bmp As System.Drawing.Bitmap = Nothing

        Using fs As New FileStream(TgaFile, FileMode.Open, FileAccess.Read)
            Dim bnrd As New BinaryReader(fs)
            TgaHd.IdentSize = bnrd.ReadByte
            TgaHd.ColorMapType = bnrd.ReadByte
            TgaHd.ImageType = bnrd.ReadByte
            TgaHd.ColorMapStart = bnrd.ReadInt16
            TgaHd.ColorMapLength = bnrd.ReadInt16
            TgaHd.ColorMapBits = bnrd.ReadByte
            TgaHd.xStart = bnrd.ReadInt16
            TgaHd.yStart = bnrd.ReadInt16
            TgaHd.Width = bnrd.ReadInt16
            TgaHd.Height = bnrd.ReadInt16
            TgaHd.Bits = bnrd.ReadByte
            TgaHd.Descriptor = bnrd.ReadByte

            width = TgaHd.Width
            height = TgaHd.Height
            If width <= 0 OrElse height <= 0 Then Return Nothing

            ' does bitmap row (width in pixels times byte per pixel) need padding (multiple of 4)
            padded = ((width Mod 4) = 0) Or (TgaHd.Bits = 32)

            Select Case TgaHd.ImageType
                Case 1, 2, 3, 9, 10, 11
                    Select Case TgaHd.Bits
                        Case 8
                            pixelsize = 1
                            stride = (width + 3) And -4
                            pixfmt = Imaging.PixelFormat.Format8bppIndexed
                        Case 16
                            pixelsize = 2
                            stride = (width * 2 + 2) And -3
                            pixfmt = Imaging.PixelFormat.Format16bppRgb555
                        Case 24
                            pixelsize = 3
                            stride = (width * 3 + 3) And -4
                            pixfmt = Imaging.PixelFormat.Format24bppRgb
                        Case 32
                            pixelsize = 4
                            stride = (width * 4)
                            pixfmt = Imaging.PixelFormat.Format32bppArgb
                        Case Else
                            pixfmt = Imaging.PixelFormat.Undefined

                    End Select

                    ' if bitmap does not need padding then create decode array
                    ' else we can let decode be padded output.
                    If Not padded Then ReDim decodedimage(0 To (height * stride) - 1)
                    ' raw array will size of targa width and height (not bitmap)
                    ReDim rawimage(0 To height * (width * pixelsize) - 1)
            End Select

            ' Skip image id
            fs.Seek(TgaHd.IdentSize, SeekOrigin.Current)

            If TgaHd.ColorMapType = 1 Then ' if palette read palette (size = pixels * pixel bytes)
                Select Case TgaHd.ColorMapBits ' Not speced but some old targa files have odd bit depths
                    Case 8 : ReDim cmap(0 To TgaHd.ColorMapLength * 1 - 1)
                    Case 15, 16 : ReDim cmap(0 To TgaHd.ColorMapLength * 2 - 1)
                    Case 24 : ReDim cmap(0 To TgaHd.ColorMapLength * 3 - 1)
                    Case 32 : ReDim cmap(0 To TgaHd.ColorMapLength * 4 - 1)
                End Select
                cmap = bnrd.ReadBytes(cmap.Length)   ' Read palette
            End If

            Select Case TgaHd.ImageType
                Case 1, 2, 3 ' Uncompressed
                    bnrd.ReadBytes(rawimage.Length).CopyTo(rawimage, 0)

                Case 9, 10, 11 ' RLE compressed
                    i = 0
                    While (i <= rawimage.Length - 1) ' decompress the image
                        ' RLE code bit 7 (0x80) = RLE packet
                        j = bnrd.ReadByte
                        If (j And RleFlag) Then ' bit field 0x80 (128)
                            ' RLE compressed pixel
                            j = (j And (Not RleFlag)) + 1 ' get count of repeated pixels
                            Select Case TgaHd.Bits ' copy pixel repeat count times
                                Case 8, 16, 24, 32
                                    bnrd.ReadBytes(pixelsize).CopyTo(rawimage, i)
                                    For length = 1 To j - 1
                                        Array.Copy(rawimage, i, rawimage, i + length * pixelsize, pixelsize)
                                    Next
                                    i += j * pixelsize - 1
                            End Select

                        Else ' read in pixels(j)
                            j = (j And (Not RleFlag)) + 1
                            Select Case TgaHd.Bits
                                Case 8, 16, 24, 32
                                    bnrd.ReadBytes(j * pixelsize).CopyTo(rawimage, i)
                                    i += j * pixelsize - 1
                            End Select
                        End If
                        i += 1
                    End While
            End Select

            bnrd.Close()
            fs.Close()
        End Using
        If pixfmt = Nothing Then Return Nothing


        Select Case TgaHd.ImageType
            Case 1, 2, 3, 9, 10, 11
                If Not padded Then
                    For row = 0 To height - 1
                        For col = 0 To width - 1
                            Select Case TgaHd.Bits
                                Case 8, 16, 24, 32
                                    ptr = row * stride + col * pixelsize
                                    ptr2 = row * (width * pixelsize) + col * pixelsize
                                    Array.Copy(rawimage, ptr2, decodedimage, ptr, pixelsize)
                            End Select
                        Next
                    Next
                End If
                Dim mPin As GCHandle
                If padded Then mPin = GCHandle.Alloc(rawimage, Runtime.InteropServices.GCHandleType.Pinned) _
                Else mPin = GCHandle.Alloc(decodedimage, Runtime.InteropServices.GCHandleType.Pinned)
                Dim bmpDat As New Imaging.BitmapData
                With bmpDat
                    .Width = width
                    .Height = height
                    .Stride = stride
                    .PixelFormat = pixfmt
                    .Scan0 = mPin.AddrOfPinnedObject
                End With
                bmp = New System.Drawing.Bitmap(width, height, pixfmt)
                pbitmap = bmp.LockBits(New Rectangle(0, 0, width, height), Imaging.ImageLockMode.WriteOnly Or Imaging.ImageLockMode.UserInputBuffer, pixfmt, bmpDat)
                bmp.UnlockBits(pbitmap)
                mPin.Free()

                ' If image has palette colours create bitmap color palette and add to bitmap
                If TgaHd.ColorMapType = 1 Then
                    bmpPalette = bmp.Palette
                    For i = TgaHd.ColorMapStart To TgaHd.ColorMapLength - 1
                        If i < 0 OrElse i >= bmpPalette.Entries.Length Then Continue For
                        Select Case TgaHd.ColorMapBits
                            Case 16 'Old weird palette
                            Case 24 : If i * 3 + 2 < cmap.Length Then bmpPalette.Entries(i) = Color.FromArgb(255, cmap(i * 3 + 2), cmap(i * 3 + 1), cmap(i * 3 + 0))
                            Case 32 : If i * 4 + 3 < cmap.Length Then bmpPalette.Entries(i) = Color.FromArgb(cmap(i * 4 + 3), cmap(i * 4 + 2), cmap(i * 4 + 1), cmap(i * 4 + 0))

                        End Select
                    Next
                    bmp.Palette = bmpPalette

                Else 'If no bitmap palette add default ordered color table (for 8bpp bitmaps returned as shades of grey)
                    Select Case TgaHd.ImageType
                        Case 3, 11
                            bmpPalette = bmp.Palette
                            For i = 0 To bmpPalette.Entries.Length - 1
                                bmpPalette.Entries(i) = Color.FromArgb(255, i, i, i)
                            Next
                            bmp.Palette = bmpPalette
                    End Select
                End If

                If (TgaHd.Descriptor And VFlag) Then bmp.RotateFlip(RotateFlipType.RotateNoneFlipX)
                If (TgaHd.Descriptor And HFlag) Then
                Else : bmp.RotateFlip(RotateFlipType.Rotate180FlipX)
                End If
        End Select

        Return bmp

    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim OpenTga As New OpenFileDialog
        With OpenTga
            .Title = "Open Targa file"
            .Filter = "Targa files (*.tga)|*.tga"
            .InitialDirectory = Application.StartupPath
        End With

        If OpenTga.ShowDialog = Windows.Forms.DialogResult.OK Then
            If Not PictureBox1.Image Is Nothing Then PictureBox1.Image.Dispose()
            PictureBox1.Image = ConvertTga2Bmp(OpenTga.FileName)
            If PictureBox1.Image Is Nothing Then Button2.Enabled = False Else Button2.Enabled = True

        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Not PictureBox1.Image Is Nothing Then
            Dim SaveBmp As New SaveFileDialog
            With SaveBmp
                .Title = "Save Bitmap file"
                .FileName = "ConvTarga"
                .DefaultExt = "bmp"
                .Filter = "Bitmap files (*.bmp)|*.bmp"
                .InitialDirectory = Application.StartupPath
                .OverwritePrompt = True
            End With

            If SaveBmp.ShowDialog = Windows.Forms.DialogResult.OK Then
                PictureBox1.Image.Save(SaveBmp.FileName, Imaging.ImageFormat.Bmp)
            End If
        End If
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button2.Enabled = False
    End Sub

End Class
