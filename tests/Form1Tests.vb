' Drives the window as a user does: Form1 shown, its buttons clicked, its file dialogs answered.
Public Class Form1Tests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own freshly shown form and
    ''' empty folder, and Dispose closes and deletes both afterwards.
    ''' </summary>
    Private ReadOnly form As New Form1
    Private ReadOnly folder As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Public Sub New()
        IO.Directory.CreateDirectory(folder)
        ' Showing the form makes its buttons visible and selectable, which Button.PerformClick
        ' requires before it raises Click.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        IO.Directory.Delete(folder, True)
    End Sub

    ' Writes a width x height image of the first colour, the rest of the colours along its top row.
    Private Function Picture(name As String, width As Integer, height As Integer, format As Imaging.PixelFormat, ParamArray colors() As Color) As String
        Dim path As String = IO.Path.Combine(folder, name)
        Using b As New Bitmap(width, height, format)
            Using g As Graphics = Graphics.FromImage(b)
                ' Clear paints every pixel in the first colour, so a picture given one colour is
                ' uniform and any pixel such as (1, 1) holds it.
                g.Clear(colors(0))
            End Using
            ' colors(x) goes to (x - 1, 0); for the gray source in Colorize, 66 fills the row,
            ' then 112, 20 and 50 land at x = 0, 1, 2, leaving 66 at x = 3.
            For x As Integer = 1 To colors.Length - 1
                b.SetPixel(x - 1, 0, colors(x))
            Next
            ' The name's extension picks the encoder: ".bmp" gives BMP, anything else PNG.
            b.Save(path, If(name.EndsWith(".bmp"), Imaging.ImageFormat.Bmp, Imaging.ImageFormat.Png))
        End Using
        Return path
    End Function

    ' Clicks the button and answers the file dialog it opens: the path and file type, then OK; no path, Cancel.
    Private Sub Choose(button As Button, path As String, Optional fileType As Integer = 0)
        ' The button's click opens a modal dialog and PerformClick does not return until it
        ' closes, so the answer has to come from a timer ticking inside the dialog's message loop.
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   ' Stopping first keeps the handler from running again on a
                                   ' later tick.
                                   timer.Stop()
                                   ' The dialog is taken to be the most recently opened form.
                                   Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                                   If path Is Nothing Then dialog.CancelButton.PerformClick() : Return
                                   ' The dialog's focused control is expected to be the file-name
                                   ' box.
                                   dialog.ActiveControl.Text = path
                                   ' fileType counts from 1, so 3 selects index 2; only a plain
                                   ' ComboBox in drop-down-list style matches, not a subclass.
                                   If fileType > 0 Then dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDownList).SelectedIndex = fileType - 1
                                   dialog.AcceptButton.PerformClick()
                               End Sub
        timer.Start()
        button.PerformClick()
        ' By now the dialog has closed, since PerformClick has returned.
        timer.Dispose()
    End Sub

    Private Function Result() As Bitmap
        ' DirectCast passes Nothing through, so an empty PictureBox2 gives Nothing rather than an
        ' error.
        Return DirectCast(form.PictureBox2.Image, Bitmap)
    End Function

    <Fact>
    Public Sub StartGivesTheLinksTheirUrls()
        Assert.Equal("http://www.BrasaZa.example", form.LinkLabel1.Links(0).LinkData)
        Assert.Equal("http://Forum.VelraRia.example", form.LinkLabel2.Links(0).LinkData)
    End Sub

    <Fact>
    Public Sub LoadShowsTheImageAndItsFigures()
        Choose(form.Button1, Picture("a.bmp", 600, 400, Imaging.PixelFormat.Format24bppRgb, Color.Red))
        Assert.Equal(New Size(600, 400), form.PictureBox1.Image.Size)
        ' 703 matches 600 x 400 pixels at three bytes each: 720000 bytes over 1024 is 703.1.
        Assert.Equal("600 x 400 pixel.  703 KB.  Format24bppRgb.  50%", form.Label1.Text)
        Dim shown As Image = form.PictureBox1.Image
        ' Cancelling a second load must leave the same Image object and the same text in place.
        Choose(form.Button1, Nothing)
        Assert.Same(shown, form.PictureBox1.Image)
        Assert.Equal("600 x 400 pixel.  703 KB.  Format24bppRgb.  50%", form.Label1.Text)
    End Sub

    <Fact>
    Public Sub SelectSecondImageShowsItWithTheSmallBoxZoom()
        Choose(form.Button7, Picture("b.bmp", 400, 100, Imaging.PixelFormat.Format24bppRgb, Color.Blue))
        Assert.Equal(New Size(400, 100), form.PictureBox3.Image.Size)
        ' The figures for the second image also appear in Label1; 400 x 100 x 3 = 120000 bytes
        ' gives 117.
        Assert.Equal("400 x 100 pixel.  117 KB.  Format24bppRgb.  50%", form.Label1.Text)
    End Sub

    <Fact>
    Public Sub CopyMakesA24BitImage()
        ' With no image loaded, and with no second image for Colorize, the buttons give no result.
        For Each button As Button In {form.Button3, form.Button4, form.Button5, form.Button10}
            ' The test only needs these clicks not to throw.
            button.PerformClick()
        Next
        Choose(form.Button1, Picture("c.png", 2, 2, Imaging.PixelFormat.Format32bppArgb, Color.FromArgb(100, 200, 40)))
        form.Button6.PerformClick()
        form.Button11.PerformClick()
        ' With no second image chosen, neither colorize button puts anything in PictureBox2.
        Assert.Null(Result())
        form.Button3.PerformClick()
        Assert.Equal(Imaging.PixelFormat.Format24bppRgb, Result().PixelFormat)
        ' The source colour is opaque, so dropping the alpha channel must leave the RGB unchanged.
        Assert.Equal(Color.FromArgb(100, 200, 40).ToArgb(), Result().GetPixel(1, 1).ToArgb())
    End Sub

    Private Function GrayOf(button As Button) As Color
        Choose(form.Button1, Picture("g.png", 2, 2, Imaging.PixelFormat.Format24bppRgb, Color.FromArgb(100, 200, 40)))
        button.PerformClick()
        Return Result().GetPixel(1, 1)
    End Function

    <Fact>
    Public Sub Rgb2GrayscaleWeighsAThirdEach()
        ' 112 is what each channel divided by three with the fraction dropped gives: 33 + 66 + 13;
        ' a rounded 340 / 3 would be 113.
        Assert.Equal(Color.FromArgb(112, 112, 112), GrayOf(form.Button4))
    End Sub

    <Fact>
    Public Sub OptimizedWayWeighs30_59_11()
        ' 0.30 x 100 + 0.59 x 200 + 0.11 x 40 = 152.4, shown as 152.
        Assert.Equal(Color.FromArgb(152, 152, 152), GrayOf(form.Button5))
    End Sub

    <Fact>
    Public Sub GrayTakesTheWeightsFromTheTextBoxes()
        form.TextBox1.Text = "0"
        form.TextBox2.Text = "1"
        form.TextBox3.Text = "0"
        ' Weights 0, 1, 0 keep only green, 200.
        Assert.Equal(Color.FromArgb(200, 200, 200), GrayOf(form.Button10))
        Dim shown As Bitmap = Result()
        ' An empty weight must leave the earlier result in place as the same object.
        form.TextBox2.Text = ""
        form.Button10.PerformClick()
        Assert.Same(shown, Result())
    End Sub

    <Theory>
    <InlineData(1, "BM")>
    <InlineData(2, "ÿØ")>
    <InlineData(3, "‰PNG")>
    Public Sub SaveWritesTheChosenFileType(fileType As Integer, magic As String)
        ' With no result image yet, saving must write no file at all.
        Choose(form.Button2, IO.Path.Combine(folder, "saved.gif"), fileType)
        Assert.Empty(IO.Directory.GetFiles(folder, "saved*"))
        Choose(form.Button1, Picture("s.png", 2, 2, Imaging.PixelFormat.Format24bppRgb, Color.Green))
        form.Button3.PerformClick()
        Choose(form.Button2, IO.Path.Combine(folder, "saved.gif"), fileType)
        ' The content, not the ".gif" name, follows the chosen type; exactly one file starting
        ' with "saved" may exist.
        Dim saved As String = IO.Directory.GetFiles(folder, "saved*").Single()
        ' Code page 1252 maps each byte to one character, so the file's leading bytes can be
        ' compared as text with the magic string.
        Assert.StartsWith(magic, Text.Encoding.GetEncoding(1252).GetString(IO.File.ReadAllBytes(saved)))
    End Sub

    <Fact>
    Public Sub ClearEmptiesEachBox()
        Choose(form.Button1, Picture("k.png", 2, 2, Imaging.PixelFormat.Format24bppRgb, Color.Green))
        form.Button3.PerformClick()
        ' Button8 clears only the source box; the result stays until Button9.
        form.Button8.PerformClick()
        Assert.Null(form.PictureBox1.Image)
        Assert.NotNull(form.PictureBox2.Image)
        form.Button9.PerformClick()
        Assert.Null(form.PictureBox2.Image)
    End Sub

    ' The sample's first two colours share the gray 112, its third is gray 20; the source holds 112, 20, 50 and 66.
    Private Function Colorize(button As Button) As Color()
        ' Button7 puts the sample into the small box as the colour reference before the gray
        ' source is loaded.
        Choose(form.Button7, Picture("sample.bmp", 3, 1, Imaging.PixelFormat.Format24bppRgb, Color.FromArgb(10, 20, 31), Color.FromArgb(100, 200, 40), Color.FromArgb(40, 100, 200)))
        Choose(form.Button1, Picture("gray.bmp", 4, 1, Imaging.PixelFormat.Format24bppRgb, Color.FromArgb(66, 66, 66), Color.FromArgb(112, 112, 112), Color.FromArgb(20, 20, 20), Color.FromArgb(50, 50, 50)))
        button.PerformClick()
        ' Label6 must show a timing in the form digits:digits.digits.
        Assert.Matches("^\d+:\d+\.\d+$", form.Label6.Text)
        Return Enumerable.Range(0, 4).Select(Function(x) Color.FromArgb(Result().GetPixel(x, 0).ToArgb())).ToArray()
    End Function

    <Fact>
    Public Sub ColorizeRecoloursExactGraysAndLeavesTheRestBlack()
        ' 112 takes the first sample colour, the second colour with the same gray is counted as a
        ' duplicate, and 20 maps to the third; 50 and 66 have no exact match and come out black.
        Assert.Equal({Color.FromArgb(100, 200, 40), Color.FromArgb(10, 20, 31), Color.Black, Color.Black}.Select(Function(c) c.ToArgb()), Colorize(form.Button6).Select(Function(c) c.ToArgb()))
        Assert.Equal({"Duplicates:1", "Dic Lenght:2"}, form.ListBox1.Items.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub ColorizeV2FillsTheRestFromTheNearestGray()
        ' 50 is nearest to 20; 66 lies as near to 20 as to 112, and 112 came first.
        Assert.Equal({Color.FromArgb(100, 200, 40), Color.FromArgb(10, 20, 31), Color.FromArgb(10, 20, 31), Color.FromArgb(100, 200, 40)}.Select(Function(c) c.ToArgb()), Colorize(form.Button11).Select(Function(c) c.ToArgb()))
        ' The extra entry counts the two source pixels that had no exact gray match.
        Assert.Equal({"Duplicates:1", "Dic Lenght:2", "2 Left"}, form.ListBox1.Items.Cast(Of String)())
    End Sub

    ' Mono takes a URL given to Process.Start for a program's path: a script at that path, under the
    ' current folder, tells which URL the click handed on.
    <Fact>
    Public Sub LinkClickHandsItsUrlToProcessStart()
        Dim before As String = Environment.CurrentDirectory
        ' The URL is resolved as a relative path, so the current folder is pointed at the test
        ' folder and restored in Finally.
        Environment.CurrentDirectory = folder
        Try
            For Each label As LinkLabel In {form.LinkLabel1, form.LinkLabel2}
                ' Replacing "//" with "/" turns the URL into a relative path, its part before the
                ' first "/" becoming a folder, so the script can sit where that path points.
                Dim script As String = IO.Path.Combine(folder, CStr(label.Links(0).LinkData).Replace("//", "/"))
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(script))
                ' $0 is the script's own path, so running it leaves a marker file beside it.
                IO.File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch ""$0.clicked""" & vbLf)
                Process.Start("chmod", "+x " & script).WaitForExit()
                ' OnLinkClicked is protected, so reflection raises LinkClicked with the first
                ' link, as a user's click would.
                GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(label, {New LinkLabelLinkClickedEventArgs(label.Links(0))})
                Dim waited As Integer = 0
                ' The started process runs on its own, so the marker is polled for up to about
                ' five seconds.
                Do Until IO.File.Exists(script & ".clicked") OrElse waited > 5000
                    Threading.Thread.Sleep(50) : waited += 50
                Loop
                Assert.True(IO.File.Exists(script & ".clicked"), label.Name)
            Next
        Finally
            Environment.CurrentDirectory = before
        End Try
    End Sub
End Class
