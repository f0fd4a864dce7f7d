Imports System.Drawing.Imaging
Imports System.IO
Imports Xunit

' The jobs run through frmMain as the program shows it, with the windows it opens answered by a timer.
Public Class SepiaTests
    Implements IDisposable

    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "sepia-" & Guid.NewGuid.ToString)
    Private ReadOnly Answers As New Queue(Of String())
    Private ReadOnly Unanswered As New List(Of String)
    Private WithEvents Ticker As New Timer With {.Interval = 100, .Enabled = True}
    Private ReadOnly Main As New frmMain

    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' Every copy built from this source is unregistered, so the About box comes up at start.
        Answers.Enqueue({"OK"})
        Main.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
        Main.Close()
        Directory.Delete(Folder, True)
    End Sub

    ' Clicks a menu item or toolbar button and answers, in turn, the modal windows it opens: each
    ' step is a button's caption, after "|" a file name to type first.
    Private Sub Click(ByVal Item As ToolStripItem, ByVal ParamArray Steps As String())
        For Each S In Steps
            Answers.Enqueue(S.Split("|"c))
        Next
        Item.PerformClick()
        Assert.Empty(Answers)
        Assert.Empty(Unanswered)
    End Sub

    Private Sub Ticker_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Ticker.Tick
        Dim Window = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(F) F.Modal AndAlso F.Visible)
        If Window Is Nothing Then Exit Sub
        Dim S = If(Answers.Count = 0, {""}, Answers.Dequeue())
        Dim Target = AllControls(Window).OfType(Of Button).FirstOrDefault(Function(B) B.Text.Replace("&", "") = S(0))
        If Target Is Nothing Then
            Unanswered.Add(Window.Text)
            Window.DialogResult = DialogResult.Cancel
            Exit Sub
        End If
        If S.Length > 1 Then AllControls(Window).OfType(Of ComboBox).First(Function(C) C.DropDownStyle <> ComboBoxStyle.DropDownList).Text = S(1)
        ' Clicked from the message loop, not inside this tick: a window that the click opens needs
        ' the timer, and it does not tick again until this tick has returned.
        Window.BeginInvoke(New MethodInvoker(AddressOf Target.PerformClick))
    End Sub

    Private Function AllControls(ByVal Parent As Control) As IEnumerable(Of Control)
        Return Parent.Controls.Cast(Of Control).SelectMany(Function(C) AllControls(C).Concat({C}))
    End Function

    ' Writes a mid-grey photograph; the extension picks PNG or GIF.
    Private Function Photo(ByVal Name As String, ByVal Width As Integer, ByVal Height As Integer) As String
        Dim FileName = Path.Combine(Folder, Name)
        Using Picture As New Bitmap(Width, Height), G = Graphics.FromImage(Picture)
            G.Clear(Color.FromArgb(128, 128, 128))
            Picture.Save(FileName, If(Name.EndsWith(".gif"), ImageFormat.Gif, ImageFormat.Png))
        End Using
        Return FileName
    End Function

    Private Function Preview() As Bitmap
        Return CType(Main.PictureBox1.Image, Bitmap)
    End Function

    Private Sub Slide(ByVal Bar As TrackBar, ByVal Value As Integer)
        Bar.Value = Value
        GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Bar, {EventArgs.Empty})
    End Sub

    ' Sepia tone in the corner (R > G > B), and the lighter trial mark somewhere along the middle row.
    Private Sub AssertTonedAndWatermarked(ByVal Picture As Bitmap)
        Dim Corner = Picture.GetPixel(0, 0)
        Assert.True(Corner.R > Corner.G AndAlso Corner.G > Corner.B, Corner.ToString)
        Assert.Contains(Enumerable.Range(0, Picture.Width), Function(X) Picture.GetPixel(X, Picture.Height \ 2).GetBrightness() > Corner.GetBrightness() + 0.2)
    End Sub

    Private Function Saved(ByVal FileName As String) As Bitmap
        Return New Bitmap(New MemoryStream(File.ReadAllBytes(FileName)))
    End Function

    <Fact>
    Public Sub StartBuildsTheMainWindowWithItsResources()
        Assert.True(Main.Visible)
        Assert.NotNull(Main.TSopen.Image)
        Assert.NotNull(Main.UsingSepiaTonerToolStripMenuItem.Image)
        Assert.Equal("Sepia Toner", Main.Text)
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersionAndTheTrialStateAtStartAndFromHelp()
        Dim About = Global.Sepia.My.MyProject.Forms.frmAbout
        Assert.Empty(Answers)
        Assert.Equal("Sepia Toner V1.2.2", About.Label1.Text)
        Assert.Contains("trial", About.Label2.Text)
        Click(Main.AboutSepiaTonerToolStripMenuItem, "OK")
    End Sub

    <Fact>
    Public Sub HelpWindowOpensAgainAfterItIsClosed()
        Click(Main.UsingSepiaTonerToolStripMenuItem)
        Global.Sepia.My.MyProject.Forms.frmHelp.Close()
        Click(Main.UsingSepiaTonerToolStripMenuItem)
        Assert.True(Global.Sepia.My.MyProject.Forms.frmHelp.Visible)
        Global.Sepia.My.MyProject.Forms.frmHelp.Close()
    End Sub

    <Fact>
    Public Sub OpeningAPhotographGivesAWatermarkedSepiaPreview()
        Click(Main.TSopen, "Open|" & Photo("grey.png", 400, 300))
        AssertTonedAndWatermarked(Preview())
        Assert.Equal("Sepia - grey.png", Main.Text)
        Assert.True(Main.TSsave.Enabled)
    End Sub

    <Fact>
    Public Sub EachSliderChangesThePreview()
        Click(Main.TSopen, "Open|" & Photo("grey.png", 400, 300))
        For Each Bar In {Main.TrackBarBrightness, Main.TrackBarSepiaAmount, Main.TrackBarReddness}
            Dim Before = Preview().GetPixel(0, 0)
            Slide(Bar, 20)
            Assert.NotEqual(Before, Preview().GetPixel(0, 0))
        Next
    End Sub

    <Fact>
    Public Sub SaveAndSaveAsWriteJpgAndGifAtFullSize()
        Click(Main.OpenPhotographToolStripMenuItem, "Open|" & Photo("big.png", 2000, 1500))
        Dim Jpg = Path.Combine(Folder, "toned.jpg"), Gif = Path.Combine(Folder, "toned.gif")
        ' The first Save asks for a name; Save as starts in the photograph's folder.
        Click(Main.TSsave, "Save|" & Jpg)
        Assert.Equal(Folder, Main.SaveFileDialog1.InitialDirectory)
        Click(Main.SaveAsToolStripMenuItem, "Save|" & Gif)
        ' A later Save writes to the last name without asking.
        File.Delete(Gif)
        Click(Main.SaveToolStripMenuItem)
        For Each Expected In {(Jpg, ImageFormat.Jpeg), (Gif, ImageFormat.Gif)}
            Dim Written = Saved(Expected.Item1)
            Assert.Equal(Expected.Item2, Written.RawFormat)
            Assert.Equal(New Size(2000, 1500), Written.Size)
            AssertTonedAndWatermarked(Written)
        Next
        Assert.Equal("Image Saved", Main.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub SaveAsOverTheOriginalAsksFirst()
        ' A GIF is indexed: it opens only as a copy that can be drawn on, and leaves the file free.
        Dim Original = Photo("original.gif", 300, 200)
        Click(Main.TSopen, "Open|" & Original)
        Dim Untouched = File.ReadAllBytes(Original)
        Click(Main.SaveAsToolStripMenuItem, "Save|" & Original, "OK", "No", "Cancel")
        Assert.Equal(Untouched, File.ReadAllBytes(Original))
        Click(Main.SaveAsToolStripMenuItem, "Save|" & Original, "OK", "Yes")
        AssertTonedAndWatermarked(Saved(Original))
    End Sub

    <Fact>
    Public Sub SepiaStrengthKeepsTheLightnessThatBrightnessSets()
        Click(Main.TSopen, "Open|" & Photo("grey.png", 40, 30))
        For Each Strength In {0, 20}
            Slide(Main.TrackBarSepiaAmount, Strength)
            Dim Corner = Preview().GetPixel(0, 0)
            Assert.InRange(CInt(Corner.R) + Corner.G + Corner.B, 381, 387)
        Next
        ' At full strength blue is gone; half brightness halves the lightness.
        Assert.Equal(0, Preview().GetPixel(0, 0).B)
        Slide(Main.TrackBarBrightness, 5)
        Dim Dimmed = Preview().GetPixel(0, 0)
        Assert.InRange(CInt(Dimmed.R) + Dimmed.G + Dimmed.B, 189, 195)
    End Sub

    <Fact>
    Public Sub TheFormatIsChosenByTheExtension()
        Click(Main.TSopen, "Open|" & Photo("grey.png", 40, 30))
        Main.SaveImage(Path.Combine(Folder, "upper.JPEG"))
        Main.SaveImage(Path.Combine(Folder, "plain.gif"))
        Main.SaveImage(Path.Combine(Folder, "other.png"))
        ' Another extension is not shown as saved, and Save keeps the last name written.
        Assert.NotEqual("Image Saved", Main.ToolStripStatusLabel1.Text)
        Assert.Equal(Path.Combine(Folder, "plain.gif"), mdlGlobals.SaveFilename)
        Assert.Equal(ImageFormat.Jpeg, Saved(Path.Combine(Folder, "upper.JPEG")).RawFormat)
        Assert.Equal(ImageFormat.Gif, Saved(Path.Combine(Folder, "plain.gif")).RawFormat)
        Assert.False(File.Exists(Path.Combine(Folder, "other.png")))
    End Sub

    <Fact>
    Public Sub FileNameHelpers()
        Assert.Equal(".JPEG", mdlMisc.strRight("photo.JPEG", 5))
        Assert.Equal("ab", mdlMisc.strRight("ab", 4))
        Assert.Equal("/photos/2026", mdlMisc.FolderFromFileName("/photos/2026/cat.jpg"))
        Assert.Equal("cat.jpg", mdlMisc.NameOnlyFromFullPath("/photos/2026/cat.jpg"))
    End Sub

End Class
