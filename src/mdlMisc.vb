Imports System.Drawing.Imaging
Imports System.IO

Module mdlMisc

    Public Function FolderFromFileName(ByVal FileName As String) As String
        Return Path.GetDirectoryName(FileName)
    End Function

    Public Function NameOnlyFromFullPath(ByVal FileName As String) As String
        Return Path.GetFileName(FileName)
    End Function

    Public Function ImageFromFile(ByVal FileName As String) As Bitmap
        ' The file is read into memory, so it stays free to be overwritten, and copied into a
        ' 32-bit bitmap, which Graphics.FromImage can draw on even when the file is an indexed GIF.
        Using Stream As New MemoryStream(File.ReadAllBytes(FileName)), Original As Image = Image.FromStream(Stream)
            Return New Bitmap(Original)
        End Using
    End Function

    Public Function strRight(ByVal Text As String, ByVal Length As Integer) As String
        Return Strings.Right(Text, Length)
    End Function

    Public Function GetEncoder(ByVal Format As ImageFormat) As ImageCodecInfo
        For Each Codec As ImageCodecInfo In ImageCodecInfo.GetImageEncoders()
            If Codec.FormatID = Format.Guid Then Return Codec
        Next
        Return Nothing
    End Function

    Public Function CreateSepiaMatrix(ByVal Red As Single, ByVal Green As Single, ByVal Blue As Single) As ColorMatrix
        ' Each output channel is its weight times the sum of the input's R, G and B; alpha is kept.
        Return New ColorMatrix(New Single()() { _
            New Single() {Red, Green, Blue, 0, 0}, _
            New Single() {Red, Green, Blue, 0, 0}, _
            New Single() {Red, Green, Blue, 0, 0}, _
            New Single() {0, 0, 0, 1, 0}, _
            New Single() {0, 0, 0, 0, 1}})
    End Function

    Public Sub AddWatermark(ByVal Image As Bitmap)
        ' The trial mark goes across the middle, in a font sized to the image's width, white over
        ' a black shadow so that it shows on light and dark photographs alike.
        Const Mark As String = "Unregistered trial version"
        Dim Area As New RectangleF(0, 0, Image.Width, Image.Height)
        Using G As Graphics = Graphics.FromImage(Image), _
              F As New Font(FontFamily.GenericSansSerif, Math.Max(Image.Width \ 20, 8), FontStyle.Bold, GraphicsUnit.Pixel), _
              SF As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
            G.DrawString(Mark, F, Brushes.Black, New RectangleF(2, 2, Area.Width, Area.Height), SF)
            G.DrawString(Mark, F, Brushes.White, Area, SF)
        End Using
    End Sub

End Module
