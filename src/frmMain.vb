' Sepia-toning window: it opens a photo, keeps a full-size copy and a screen-sized preview copy,
' and tones the preview live as the three track bars move. When a stored setting doesn't match
' mdlAppSettings.RegCode, a watermark is added to the full-size image before the preview is built,
' and the about box is shown at startup. GetValues turns the track bar positions into the
' Brightness, SepiaAmount and Redness fields; SetSepia and SaveImage both call it first and then
' apply the same colour-weight sums. SetSepia tones LoResImage for display, while SaveImage tones
' HiResImage at full size and writes it as JPEG or GIF.
Imports System.Drawing.Imaging

Public Class frmMain

    '=======================================================================================================
    '
    ' General form loading procedure
    '
    '=======================================================================================================

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "Sepia Toner"

        frmAbout.Text = "About " & Me.GetType.Assembly.FullName
        frmAbout.Label1.Text = "Sepia Toner V1.2.2"

        ' Clearing both names means the first Open starts in the Personal folder and the first
        ' Save goes through SaveAs.
        OpenFilename = ""
        SaveFilename = ""

        'set the focus to the menu bar only
        MenuStrip1.Select()

        'Show the about screen
        If GetSetting("Sepia", "rg", "cd", "").ToLower <> mdlAppSettings.RegCode.ToString.ToLower Then
            ' The setting is compared case-insensitively with RegCode, and a missing setting reads
            ' as "", so the about box is shown modally whenever they differ.
            frmAbout.UpdateForm()
            frmAbout.ShowDialog()
        End If

    End Sub

    '=======================================================================================================
    '
    ' Sets up the window
    '
    '=======================================================================================================

#Region "Variables"

    ''' <summary>
    ''' Set only by GetValues and read straight after it by SetSepia and SaveImage.
    ''' </summary>
    Dim Brightness As Single
    Dim SepiaAmount As Single
    Dim Redness As Single

    ''' <summary>
    ''' HiResImage is the photo at file size, used for saving; LoResImage is the preview source and
    ''' may be the very same object; SepiaImage is the toned preview shown in PictureBox1.
    ''' </summary>
    Dim HiResImage As Bitmap
    Dim LoResImage As Bitmap
    Dim SepiaImage As Bitmap

#End Region

    Private Sub SetSepia()

        ' The track bars can fire before any photo is open, so nothing is drawn until a preview
        ' source exists.
        If LoResImage Is Nothing Then Exit Sub

        Dim currentAttributes As New ImageAttributes
        Dim G As Graphics
        Dim rc As Rectangle

        GetValues()

        Dim blue As Single
        Dim red As Single
        Dim green As Single

        ' The three weights always sum to 1 before Brightness scales them. With SepiaAmount 0 and
        ' Redness 0.55: blue 0.33, red 0.3685, green 0.3015. With SepiaAmount 1 and Redness 0.70:
        ' blue 0, red 0.70, green 0.30.
        blue = 0.33 * (1.0! - SepiaAmount)
        red = (1.0! - blue) * Redness
        green = 1.0! - blue - red

        ' The previous toned preview is released before each redraw, so only one is held at a
        ' time.
        If Not SepiaImage Is Nothing Then SepiaImage.Dispose()
        SepiaImage = New Bitmap(LoResImage.Width, LoResImage.Height, Imaging.PixelFormat.Format32bppArgb)
        currentAttributes.SetColorMatrix(mdlMisc.CreateSepiaMatrix(red * Brightness, green * Brightness, blue * Brightness))

        rc = New Rectangle(0, 0, LoResImage.Width, LoResImage.Height)
        G = Graphics.FromImage(SepiaImage)
        ' Drawing through ImageAttributes pushes every pixel of the whole preview through the
        ' colour matrix built from the three weighted values.
        G.DrawImage(LoResImage, rc, 0, 0, LoResImage.Width, LoResImage.Height, GraphicsUnit.Pixel, currentAttributes)
        G.Dispose()
        currentAttributes.Dispose()
        PictureBox1.Image = SepiaImage

    End Sub

    Private Sub GetValues()

        '10=1.0
        '20=2.0
        Brightness = ((TrackBarBrightness.Value / 20) * 2)

        '00=0.0
        '20=1.0
        SepiaAmount = ((TrackBarSepiaAmount.Value / 20) * 1)

        '00=0.0
        '20=1.0
        Dim preRed As Single
        ' Redness is scaled by SepiaAmount, so at SepiaAmount 0 the redness bar has no effect and
        ' Redness stays 0.55. With sepia at 10 (0.5) and redness at 20, preRed is 0.5, giving
        ' Redness 0.625.
        preRed = ((TrackBarReddness.Value / 20) * 1) * SepiaAmount

        '00=0.55
        '20=0.70
        Redness = (0.55 + (preRed * 0.15))

    End Sub

    Private Sub SetSizes()

        ' This is the client width less the left margin on both sides and two 50-pixel gaps, split
        ' three ways. For a width of 1000 and a left of 20: (1000 - 40 - 100) / 3 = 286.67, stored
        ' as 287.
        Dim stdThirdWidth As Integer = (Me.ClientRectangle.Width - (TrackBarBrightness.Left * 2) - 100) / 3

        TrackBarBrightness.Width = stdThirdWidth

        TrackBarSepiaAmount.Left = TrackBarBrightness.Left + stdThirdWidth + 50
        TrackBarSepiaAmount.Width = stdThirdWidth

        TrackBarReddness.Left = TrackBarSepiaAmount.Left + stdThirdWidth + 50
        TrackBarReddness.Width = stdThirdWidth

        ' Each label is centred over its own bar.
        Label1.Left = TrackBarBrightness.Left + ((stdThirdWidth - Label1.Width) / 2)
        Label2.Left = TrackBarSepiaAmount.Left + ((stdThirdWidth - Label2.Width) / 2)
        Label3.Left = TrackBarReddness.Left + ((stdThirdWidth - Label3.Width) / 2)

        ' The bars sit 5 pixels above the status strip, and the labels sit 3 pixels above the
        ' bars.
        TrackBarBrightness.Top = (Me.ClientRectangle.Height - TrackBarBrightness.Height - 5) - StatusStrip1.Height
        TrackBarSepiaAmount.Top = TrackBarBrightness.Top
        TrackBarReddness.Top = TrackBarBrightness.Top

        Label1.Top = TrackBarBrightness.Top - Label1.Height - 3
        Label2.Top = Label1.Top
        Label3.Top = Label1.Top

        ' maxhgt is the height left between the toolbar and the labels, less 20. The picture is
        ' offset 10 below the toolbar, which leaves about 10 pixels above and below it.
        Dim maxhgt As Integer = Label1.Top - (ToolStrip1.Top + ToolStrip1.Height) - 20

        ' Errors are skipped from here on. Before a photo is loaded, LoResImage is Nothing, so the
        ' width line fails, wid stays 0 and the picture box gets zero width.
        On Error Resume Next

        Dim hgt As Integer
        Dim maxwid As Integer = Me.ClientRectangle.Width - 20
        Dim wid As Integer

        ' The picture starts at full available height and shrinks to fit the width if needed. For
        ' a 4000x1000 image with maxhgt 500, wid would be 2000; if maxwid is 980, wid becomes 980
        ' and hgt 245.
        hgt = maxhgt
        wid = hgt * (LoResImage.Width / LoResImage.Height)

        If wid > maxwid Then
            wid = maxwid
            hgt = wid / (LoResImage.Width / LoResImage.Height)
        End If

        PictureBox1.Left = (Me.ClientRectangle.Width - wid) / 2
        PictureBox1.Top = ((maxhgt - hgt) / 2) + ToolStrip1.Top + ToolStrip1.Height + 10
        PictureBox1.Width = wid
        PictureBox1.Height = hgt

    End Sub

    Private Sub frmMain_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        SetSizes()
    End Sub

    '=======================================================================================================
    '
    ' Open a photo
    '
    '=======================================================================================================
#Region "Open Photo"

    Private Sub OpenPhoto()

        OpenFileDialog1.CheckFileExists = True
        OpenFileDialog1.Filter = "Common Graphic Files|*.jpg;*.jpeg;*.png;*.gif|JPG/JPEG|*.jpg;*.jpeg|PNG|*.png|GIF|*.gif"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.Title = "Open Photograph"
        OpenFileDialog1.RestoreDirectory = False

        ' The dialog starts in the Personal folder the first time, and after that in the folder of
        ' the last opened photo.
        If mdlGlobals.OpenFilename = "" Then
            OpenFileDialog1.InitialDirectory = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Personal)
        Else
            OpenFileDialog1.InitialDirectory = mdlMisc.FolderFromFileName(mdlGlobals.OpenFilename)
        End If

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            If Not OpenFileDialog1.FileName = "" Then

                PictureBox1.Visible = True
                ' Lets the form repaint before the possibly slow load.
                Application.DoEvents()

                ' The old full-size bitmap is kept only so it can be released after the new file
                ' has loaded.
                Dim PreviousImage As Bitmap = HiResImage
                HiResImage = mdlMisc.ImageFromFile(OpenFileDialog1.FileName)

                ' The previous photo's bitmaps are released once the new one has loaded.
                If Not LoResImage Is Nothing AndAlso Not LoResImage Is PreviousImage Then LoResImage.Dispose()
                ' When no downscale happened, LoResImage is the same object as the old HiResImage,
                ' and the Is check above keeps it from being disposed twice.
                If Not PreviousImage Is Nothing Then PreviousImage.Dispose()

                'Trial version? Add watermarks if necessary
                If GetSetting("Sepia", "rg", "cd", "").ToLower <> mdlAppSettings.RegCode.ToString.ToLower Then
                    ' The watermark goes into HiResImage before the preview is derived from it, so
                    ' both the preview and every saved file carry it.
                    AddWatermark(HiResImage)
                End If

                Dim DestRect As Rectangle
                Dim G As Graphics
                Dim SourceRect As Rectangle
                Dim newH, newW As Integer

                ' The preview size covers the primary screen at the photo's aspect ratio. On a
                ' 1920x1080 screen, a 6000x2000 photo gives newH 640, which is below 1080, so the
                ' size becomes 3240x1080. Because 3240 is under 6000, the photo is downscaled.
                ' Otherwise LoResImage simply refers to HiResImage.
                newW = Screen.PrimaryScreen.Bounds.Width
                newH = newW / (HiResImage.Width / HiResImage.Height)

                If newH < Screen.PrimaryScreen.Bounds.Height Then
                    newH = Screen.PrimaryScreen.Bounds.Height
                    newW = newH * (HiResImage.Width / HiResImage.Height)
                End If

                '########################################
                ' Resize if necssary
                '########################################

                If newW < HiResImage.Width Then
                    '##########
                    ' Need to resize image down!
                    '##########
                    LoResImage = New Bitmap(newW, newH, Imaging.PixelFormat.Format24bppRgb)

                    ' The downscaled preview is drawn once with bicubic interpolation into a
                    ' 24-bit bitmap.
                    G = Graphics.FromImage(LoResImage)
                    G.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
                    SourceRect = New Rectangle(0, 0, HiResImage.Width, HiResImage.Height)
                    DestRect = New Rectangle(0, 0, newW, newH)

                    G.DrawImage(HiResImage, DestRect, SourceRect, GraphicsUnit.Pixel)

                    G.Dispose()
                Else
                    '##########
                    ' No resizing needed
                    '##########
                    LoResImage = HiResImage
                End If


                ' SetSizes needs the new LoResImage to take the picture box's aspect ratio from.
                SetSizes()

                ' Recorded only after a successful load, and then used for the next Open folder
                ' and by SaveAs.
                OpenFilename = OpenFileDialog1.FileName
                Me.Text = "Sepia - " & NameOnlyFromFullPath(OpenFilename)

                SetSepia()
                Application.DoEvents()

                ' A newly opened photo has no save name, so Save asks for one instead of
                ' overwriting the previous output.
                SaveFilename = ""

                TSsave.Enabled = True
                SaveToolStripMenuItem.Enabled = True
                SaveAsToolStripMenuItem.Enabled = True

            End If

        End If

        ' Runs on cancel too, so the dialog never reopens with a stale name.
        OpenFileDialog1.FileName = ""

    End Sub

    Private Sub TSopen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSopen.Click
        OpenPhoto()
    End Sub

    Private Sub OpenPhotographToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenPhotographToolStripMenuItem.Click
        OpenPhoto()
    End Sub

#End Region

    '=======================================================================================================
    '
    ' Setting the values of the tracker bars
    '
    '=======================================================================================================

    Private Sub TrackBarBrightness_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarBrightness.Scroll
        ' Each scroll re-tones only the screen-sized preview; the full-size image is toned only
        ' when saving.
        SetSepia()
    End Sub

    Private Sub TrackBarSepiaAmount_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarSepiaAmount.Scroll
        SetSepia()
    End Sub

    Private Sub TrackBarReddness_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBarReddness.Scroll
        SetSepia()
    End Sub

    '=======================================================================================================
    '
    ' Save A photo
    '
    '=======================================================================================================

#Region "Save a Photo"

    ''' <summary>
    ''' Relies on HiResImage being loaded. The same weight sums as SetSepia give a saved result
    ''' matching the preview, but at full resolution.
    ''' </summary>
    Public Sub SaveImage(ByVal FileName As String)

        Dim currentAttributes As New ImageAttributes
        Dim G As Graphics
        Dim rc As Rectangle
        Dim TonedImage As Bitmap

        GetValues()

        Dim blue As Single
        Dim red As Single
        Dim green As Single

        blue = 0.33 * (1.0! - SepiaAmount)
        red = (1.0! - blue) * Redness
        green = 1.0! - blue - red

        TonedImage = New Bitmap(HiResImage.Width, HiResImage.Height, Imaging.PixelFormat.Format32bppArgb)
        currentAttributes.SetColorMatrix(mdlMisc.CreateSepiaMatrix(red * Brightness, green * Brightness, blue * Brightness))

        rc = New Rectangle(0, 0, HiResImage.Width, HiResImage.Height)
        G = Graphics.FromImage(TonedImage)
        G.DrawImage(HiResImage, rc, 0, 0, HiResImage.Width, HiResImage.Height, GraphicsUnit.Pixel, currentAttributes)
        G.Dispose()
        currentAttributes.Dispose()

        ' The format comes from the lower-cased extension: .jpg or .jpeg is written as JPEG at
        ' quality 100, .gif as GIF, and any other ending reaches the final branch.
        If mdlMisc.strRight(FileName.ToLower, 4) = ".jpg" Or mdlMisc.strRight(FileName.ToLower, 5) = ".jpeg" Then

            Dim myImageCodecInfo As ImageCodecInfo
            Dim myEncoder As System.Drawing.Imaging.Encoder
            Dim myEncoderParameter As EncoderParameter
            Dim myEncoderParameters As EncoderParameters

            ' Get an ImageCodecInfo object that represents the JPEG codec.
            myImageCodecInfo = mdlMisc.GetEncoder(Imaging.ImageFormat.Jpeg)

            myEncoder = System.Drawing.Imaging.Encoder.Quality
            myEncoderParameters = New EncoderParameters(1)

            ' Save the bitmap as a JPEG file with quality level 100.
            myEncoderParameter = New EncoderParameter(myEncoder, 100&)
            myEncoderParameters.Param(0) = myEncoderParameter
            TonedImage.Save(FileName, myImageCodecInfo, myEncoderParameters)

        ElseIf mdlMisc.strRight(FileName.ToLower, 4) = ".gif" Then
            TonedImage.Save(FileName, ImageFormat.Gif)
        Else
            ' Nothing is written, so the name is neither shown as saved nor kept for Save.
            TonedImage.Dispose()
            ToolStripStatusLabel1.Text = "Image not saved: the name must end in .jpg, .jpeg or .gif"
            Exit Sub
        End If

        TonedImage.Dispose()

        ' The name is kept only after a successful write, so later Saves reuse it without a
        ' dialog.
        mdlGlobals.SaveFilename = FileName
        ToolStripStatusLabel1.Text = "Image Saved"
        ' Lets the status text repaint straight away.
        Application.DoEvents()
        Me.Text = "Sepia - " & mdlMisc.NameOnlyFromFullPath(FileName)

    End Sub

    Private Sub Save()
        ' An empty name, from a new photo or one never saved, routes to SaveAs.
        If mdlGlobals.SaveFilename = "" Then
            'Do save as
            SaveAs()
        Else
            'Save
            SaveImage(mdlGlobals.SaveFilename)
        End If
    End Sub

    Private Sub SaveAs()

ReStart:

        ' Reset clears every earlier dialog setting on each pass, including when the loop jumps
        ' back to ReStart.
        SaveFileDialog1.Reset()

        SaveFileDialog1.CheckFileExists = False
        SaveFileDialog1.Filter = "JPG/JPEG|*.jpg;*.jpeg|GIF|*.gif"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.Title = "Save as. . ."
        SaveFileDialog1.InitialDirectory = mdlMisc.FolderFromFileName(mdlGlobals.OpenFilename)
        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            ' The check is case-insensitive. Answering No reopens the dialog; answering Yes writes
            ' over the opened file.
            If SaveFileDialog1.FileName.ToLower = mdlGlobals.OpenFilename.ToLower Then
                If MsgBox("Are you sure you want to overwrite the original image? (original photograph will be lost)", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "Overwrite original image") = MsgBoxResult.No Then GoTo ReStart
            End If

            If Not SaveFileDialog1.FileName = "" Then
                SaveImage(SaveFileDialog1.FileName)
            End If
        End If
    End Sub

    Private Sub TSsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TSsave.Click
        Save()
    End Sub

    Private Sub SaveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        Save()
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveAsToolStripMenuItem.Click
        SaveAs()
    End Sub

#End Region

    '=======================================================================================================
    '
    ' Menu Buttons
    '
    '=======================================================================================================

    Private Sub AboutSepiaTonerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AboutSepiaTonerToolStripMenuItem.Click
        ' The same about box as at startup, refreshed by UpdateForm before it is shown modally.
        frmAbout.UpdateForm()
        frmAbout.ShowDialog()
    End Sub

    Private Sub UsingSepiaTonerToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles UsingSepiaTonerToolStripMenuItem.Click
        ' Help is shown modelessly, so the main window stays usable.
        frmHelp.Show()
    End Sub

End Class
