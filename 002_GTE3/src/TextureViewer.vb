Imports System.IO
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices


Public Class TextureViewer

    ''' <summary>
    ''' Holds the fixed TGA header, whose fields are read one by one in this order; together they
    ''' take 18 bytes (eight single bytes and five Int16 values), so the image ID follows directly
    ''' after.
    ''' </summary>
    Private Structure TgaHeader
        Public IdentSize As Byte
        Public ColorMapType As Byte
        Public ImageType As Byte
        Public ColorMapStart As Short
        Public ColorMapLength As Short
        Public ColorMapBits As Byte
        Public xStart As Short
        Public yStart As Short
        Public Width As Short
        Public Height As Short
        Public Bits As Byte
        Public Descriptor As Byte
    End Structure

    ''' <summary>
    ''' High bit of an RLE packet header: when set, one pixel value repeats; when clear, literal
    ''' pixels follow.
    ''' </summary>
    Private Const RleFlag As Byte = 128
    ''' <summary>
    ''' Descriptor bit tested to mirror the bitmap left to right after it is built.
    ''' </summary>
    Private Const VFlag As Byte = 16 '0x10
    ''' <summary>
    ''' Descriptor bit that, when clear, makes the bitmap be flipped top to bottom, because its rows
    ''' were stored starting from the bottom.
    ''' </summary>
    Private Const HFlag As Byte = 32 '0x20

    ''' <summary>
    ''' The dialog opens at the current folder when that folder still exists; writing Path.Text
    ''' fires Path_TextChanged, which rebuilds the tree, and the choice is saved so the next Load
    ''' restores it.
    ''' </summary>
    Private Sub Durchsuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Durchsuchen.Click
        With New FolderBrowserDialog
            If IO.Directory.Exists(Path.Text) Then .SelectedPath = Path.Text
            If .ShowDialog() = DialogResult.OK Then
                Path.Text = .SelectedPath
                My.Settings.TexturePath = Path.Text
                My.Settings.Save()
            End If
        End With
    End Sub

    Private Sub Path_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Path.TextChanged
        ' A missing folder leaves the tree empty and disabled. Otherwise the root is labelled with
        ' the last path segment, e.g. "C:\Game\Textures" gives "Textures", and its tooltip keeps
        ' the full path.
        List.Enabled = IO.Directory.Exists(Path.Text)
        List.Nodes.Clear()
        If List.Enabled Then
            List.Nodes.Add(Path.Text.Substring(Path.Text.LastIndexOfAny("\/".ToCharArray) + 1)).ToolTipText = Path.Text
            pushPathNodes(List.Nodes.Item(0), Path.Text)
        End If
    End Sub

    ''' <summary>
    ''' Recursively adds every subfolder below path, so the whole tree is built at once. Each node's
    ''' key and tooltip hold its full path, and image index 0 is the icon that Load puts into
    ''' ImageList1.
    ''' </summary>
    Sub pushPathNodes(ByVal parent As TreeNode, ByVal path As String)
        Dim tmpNode As TreeNode, Ordnername As String
        Dim str As String

        Try
            For Each str In Directory.GetDirectories(path)
                Ordnername = str.Substring(str.LastIndexOfAny("\/".ToCharArray) + 1)
                tmpNode = parent.Nodes.Add(str, Ordnername, 0, 0)
                tmpNode.ToolTipText = str
                pushPathNodes(tmpNode, str)
            Next
        Catch ex As UnauthorizedAccessException
            ' A folder the user may not read, or one gone while it is read, stays in the tree
            ' without its subfolders.
        Catch ex As IOException
        End Try
    End Sub

    Private Sub TextureViewer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This icon becomes image 0, which every folder node uses. Setting Path.Text afterwards
        ' fires Path_TextChanged, so the tree is built from the saved folder.
        ImageList1.Images.Add(My.Forms.GTE3.IconList.Images(0))
        Me.Path.Text = My.Settings.TexturePath
    End Sub

    Private Sub List_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles List.AfterSelect
        If Not e.Action = TreeViewAction.Expand Or e.Action = TreeViewAction.Collapse Then
            Dim Datei As String, Item As ListViewItem
            Ausgabe.Clear()
            Me.IMG.Images.Clear()

            ' Dir with a pattern returns the first matching file name in the node's folder (its
            ' tooltip holds the full path). Each later Dir() call returns the next name, and an
            ' empty string ends the loop.
            Datei = Dir(CStr(e.Node.ToolTipText & "\*.tga"), FileAttribute.Normal)
            While Datei <> ""
                ' The image index is taken before the picture is added, so item n always shows
                ' image n.
                Item = Ausgabe.Items.Add(Datei, Me.IMG.Images.Count)
                Item.ToolTipText = CStr(e.Node.ToolTipText & "\" & Datei)
                ' A picture the converter can't read keeps its place in the list with an empty image.
                Me.IMG.Images.Add(If(ConvertTga2Bmp(CStr(e.Node.ToolTipText & "\" & Datei)), New Bitmap(1, 1)))
                Datei = Dir()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing for a missing file, a non-.tga extension, or an unsupported image type or
    ''' bit depth. Otherwise it reads the header, the optional color map and the raw or RLE pixel
    ''' data into a tightly packed buffer, then widens each row to a 4-byte stride when needed and
    ''' hands the pixels to a new Bitmap.
    ''' </summary>
    Private Function ConvertTga2Bmp(ByVal TgaFile As String) As Bitmap
        If Not System.IO.File.Exists(TgaFile) OrElse System.IO.Path.GetExtension(TgaFile).ToUpper() <> ".TGA" Then Return Nothing

        Dim Header As New TgaHeader

        Dim X As Integer
        Dim Y As Integer
        Dim i As Integer

        Dim ImageWidth, ImageHeight As Integer 'Breite und Hoehe des Bildes
        Dim PixelSize As Integer 'Byte pro Pixel
        Dim RowSize As Integer 'Bytes in jeder Zeile
        Dim BaseRowSize As Integer
        Dim PixelOffset As Integer

        Dim PixelBuffer As Byte() 'TGA-Bild
        Dim RleBuffer As Byte() 'Buffer zum Auspacken wenn das TGA Bild mit RLE kodiert ist
        Dim ColorMap As Byte() 'Farbpalette wenn das Bild nur 8 Bit Farbtiefe hat
        Dim IsPadded As Boolean 'Synchron ?

        Dim Palette As ColorPalette
        Dim PixelFormat As PixelFormat

        ' The stream is opened before the Try, so the Finally only runs once a stream exists.
        Dim File As New FileStream(TgaFile, FileMode.Open, FileAccess.Read)
        Dim br As BinaryReader
        Dim Bitmap As Bitmap = Nothing

        'Header lesen
        Try
            br = New BinaryReader(File)
            Header.IdentSize = br.ReadByte()
            Header.ColorMapType = br.ReadByte()
            Header.ImageType = br.ReadByte()
            Header.ColorMapStart = br.ReadInt16()
            Header.ColorMapLength = br.ReadInt16()
            Header.ColorMapBits = br.ReadByte()
            Header.xStart = br.ReadInt16()
            Header.yStart = br.ReadInt16()
            Header.Width = br.ReadInt16()
            Header.Height = br.ReadInt16()
            Header.Bits = br.ReadByte()
            Header.Descriptor = br.ReadByte()

            'Parameter
            ImageWidth = Header.Width
            ImageHeight = Header.Height
            ' Rows already end on a 4-byte boundary when the width is a multiple of 4, or at 32
            ' bits. In that case the packed buffer can serve as the bitmap's pixels without being
            ' copied.
            If ImageWidth Mod 4 = 0 Or _
                Header.Bits = 32 Then IsPadded = True

            Select Case Header.ImageType
                'Unterstützte Formate
                Case 1, 2, 3, 9, 10, 11
                    Select Case Header.Bits
                        Case 8
                            PixelSize = 1
                            ' Rounds the row up to a multiple of 4 bytes, e.g. a width of 10 gives
                            ' 13 And Not 3 = 12.
                            RowSize = ImageWidth + 3 And Not 3
                            PixelFormat = Imaging.PixelFormat.Format8bppIndexed
                        Case 16
                            PixelSize = 2
                            ' The doubled width is always even, so clearing bit 1 after adding 2
                            ' rounds up to a multiple of 4, e.g. width 11 gives 24 And Not 2 = 24.
                            RowSize = ImageWidth * 2 + 2 And Not 2
                            PixelFormat = Imaging.PixelFormat.Format16bppRgb555
                        Case 24
                            PixelSize = 3
                            ' e.g. a width of 10 gives 33 And Not 3 = 32 bytes per row, against 30
                            ' packed bytes.
                            RowSize = ImageWidth * 3 + 3 And Not 3
                            PixelFormat = Imaging.PixelFormat.Format24bppRgb
                        Case 32
                            PixelSize = 4
                            RowSize = ImageWidth * 4
                            PixelFormat = Imaging.PixelFormat.Format32bppArgb
                        Case Else
                            PixelFormat = System.Drawing.Imaging.PixelFormat.Undefined
                    End Select
                    ' The padded buffer is only needed when rows have to be widened. The packed
                    ' buffer holds height × width × bytes per pixel.
                    If Not IsPadded Then ReDim PixelBuffer(ImageHeight * RowSize - 1)
                    ReDim RleBuffer(ImageHeight * (ImageWidth * PixelSize) - 1)
            End Select

            'Dateizeiger auf ersten Pixelbyte positionieren
            File.Seek(Header.IdentSize, SeekOrigin.Current)

            'Farbpallette einlesen falls vorhanden
            If Header.ColorMapType = 1 Then
                ' Each entry takes as many bytes as its bit depth needs, e.g. 256 entries of 24
                ' bits give 768 bytes. ReadBytes then replaces the array, so the ReDim only fixes
                ' how many bytes are read.
                Select Case Header.ColorMapBits
                    Case 8
                        ReDim ColorMap(Header.ColorMapLength * 1 - 1)
                    Case 15, 16
                        ReDim ColorMap(Header.ColorMapLength * 2 - 1)
                    Case 24
                        ReDim ColorMap(Header.ColorMapLength * 3 - 1)
                    Case 32
                        ReDim ColorMap(Header.ColorMapLength * 4 - 1)
                End Select
                ColorMap = br.ReadBytes(ColorMap.Length)
            End If

            'Bilddaten einlesen
            Select Case Header.ImageType
                'unkomprimiert
                Case 1, 2, 3
                    ' Uncompressed data is read as exactly one packed image.
                    br.ReadBytes(RleBuffer.Length).CopyTo(RleBuffer, 0)

                    'RLE kodiert
                Case 9, 10, 11
                    Dim nCount As Integer
                    Dim DataOffset As Integer = 0

                    While DataOffset < RleBuffer.Length
                        ' The low seven bits of each packet header give the pixel count minus one.
                        nCount = br.ReadByte

                        'wiederholte Daten
                        If (nCount And RleFlag) <> 0 Then
                            ' e.g. a header of 131 gives 131 − 128 + 1 = 4 copies of the next
                            ' pixel.
                            nCount = (nCount - RleFlag) + 1
                            Select Case Header.Bits
                                Case 8, 16, 24, 32
                                    ' Clamps the count to the pixels still free in the buffer, so
                                    ' a packet that runs past the image end cannot write beyond
                                    ' it.
                                    nCount = Math.Min(nCount, (RleBuffer.Length - DataOffset) \ PixelSize)
                                    'Pixel einlesen
                                    br.ReadBytes(PixelSize).CopyTo(RleBuffer, DataOffset)
                                    ' Copies the first pixel forward into the remaining slots of
                                    ' the run.
                                    For i = 1 To nCount - 1
                                        'Pixel kopieren
                                        Array.Copy(RleBuffer, DataOffset, RleBuffer, DataOffset + i * PixelSize, PixelSize)
                                    Next
                                    ' Together with the increment at the end of the loop, the
                                    ' offset moves by count × pixel size, e.g. 4 × 3 = 12 bytes
                                    ' for a 24-bit run.
                                    DataOffset += nCount * PixelSize - 1
                                Case Else
                            End Select


                            'naturale Folge von Daten
                        Else
                            ' A literal packet holds header + 1 pixels, which are read directly.
                            nCount += 1
                            Select Case Header.Bits
                                Case 8, 16, 24, 32
                                    nCount = Math.Min(nCount, (RleBuffer.Length - DataOffset) \ PixelSize)
                                    br.ReadBytes(nCount * PixelSize).CopyTo(RleBuffer, DataOffset)
                                    DataOffset += nCount * PixelSize - 1
                                Case Else
                            End Select
                        End If

                        DataOffset += 1
                    End While
            End Select

            br.Close()
            File.Close()
        Finally
            If File IsNot Nothing Then File.Dispose()
        End Try

        ' An image type or bit depth that no case handled leaves PixelFormat at its zero value,
        ' Undefined. The function then returns Nothing here, after the stream has been closed.
        If PixelFormat = System.Drawing.Imaging.PixelFormat.Undefined Then Return Nothing


        'Die Daten Zeile für Zeile umkopieren falls kein 4er Vielfaches
        Select Case Header.ImageType
            Case 1, 2, 3, 9, 10, 11
                If Not IsPadded Then
                    For Y = 0 To ImageHeight - 1
                        For X = 0 To ImageWidth - 1
                            ' Round up to nearest DWORD.
                            Select Case Header.Bits
                                Case 8, 16, 24, 32
                                    'Werte neu kopieren
                                    PixelOffset = Y * RowSize + X * PixelSize
                                    BaseRowSize = Y * (ImageWidth * PixelSize) + X * PixelSize
                                    Array.Copy(RleBuffer, BaseRowSize, PixelBuffer, PixelOffset, PixelSize)
                                Case Else
                            End Select
                        Next
                    Next
                End If

                'Bilddaten in in Bitmap kopieren
                Dim PinnedBits As GCHandle
                If IsPadded Then
                    ' Pinning keeps the array at a fixed address while GDI+ uses it as the
                    ' caller-supplied buffer described by bmpData.
                    PinnedBits = GCHandle.Alloc(RleBuffer, GCHandleType.Pinned)
                Else
                    PinnedBits = GCHandle.Alloc(PixelBuffer, GCHandleType.Pinned)
                End If
                Dim bmpData As New BitmapData
                bmpData.Width = ImageWidth
                bmpData.Height = ImageHeight
                bmpData.Stride = RowSize
                bmpData.PixelFormat = PixelFormat
                bmpData.Scan0 = PinnedBits.AddrOfPinnedObject()
                Bitmap = New Bitmap(ImageWidth, ImageHeight, PixelFormat)
                Dim LockedData As BitmapData
                ' With UserInputBuffer, LockBits uses bmpData's buffer and stride, and UnlockBits
                ' writes those pixels into the bitmap. The pin is released only after that.
                LockedData = Bitmap.LockBits(New Rectangle(0, 0, ImageWidth, ImageHeight), ImageLockMode.WriteOnly Or ImageLockMode.UserInputBuffer, PixelFormat, bmpData)
                Bitmap.UnlockBits(LockedData)
                PinnedBits.Free()

                'Palette bearbeiten falls Bild 8 oder 16 Bit Farbtiefe hat
                '16 Bit kann nicht als extra Palette gespeichert werden
                If Header.ColorMapType = 1 Then
                    ' Bitmap.Palette returns a copy, so the edited palette has to be assigned back
                    ' before it takes effect.
                    Palette = Bitmap.Palette
                    ' The loop index serves as both palette entry and color-map entry. Map entries
                    ' with 24 and 32 bits are stored in blue, green, red (alpha) order and are
                    ' reordered for Color.FromArgb.
                    For i = Header.ColorMapStart To Header.ColorMapLength - 1
                        Select Case Header.ColorMapBits
                            Case 16
                                'keine Umkopierung, da sonst später unnötige Umberechnungen
                                'Durchgeführt werden müssten
                            Case 24
                                Palette.Entries(i) = Color.FromArgb(255, ColorMap(i * 3 + 2), ColorMap(i * 3 + 1), ColorMap(i * 3 + 0))
                            Case 32
                                Palette.Entries(i) = Color.FromArgb(ColorMap(i * 4 + 3), ColorMap(i * 4 + 2), ColorMap(i * 4 + 1), ColorMap(i * 4 + 0))
                            Case Else
                        End Select
                    Next
                    Bitmap.Palette = Palette

                ElseIf Header.ImageType = 3 OrElse Header.ImageType = 11 Then
                    ' For the grayscale types, palette entry i becomes the opaque gray (i, i, i).
                    Palette = Bitmap.Palette
                    For i = 0 To Palette.Entries.Length - 1
                        Palette.Entries(i) = Color.FromArgb(255, i, i, i)
                    Next
                    Bitmap.Palette = Palette
                End If

                If (Header.Descriptor And VFlag) <> 0 Then
                    Bitmap.RotateFlip(RotateFlipType.RotateNoneFlipX)
                End If
                If (Header.Descriptor And HFlag) <> 0 Then
                Else
                    ' When bit 0x20 is clear, Rotate180FlipX turns the bitmap upside down, so the
                    ' row read first ends up at the bottom.
                    Bitmap.RotateFlip(RotateFlipType.Rotate180FlipX)
                End If
        End Select

        'Bitmap zurückliefern
        Return Bitmap
    End Function

    Private Sub Ausgabe_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Ausgabe.DoubleClick
        ' The item's tooltip holds the full file path set when the list was filled, and that path
        ' is what GTE3.openExtern receives.
        GTE3.openExtern(Ausgabe.SelectedItems(0).ToolTipText)
    End Sub

End Class
