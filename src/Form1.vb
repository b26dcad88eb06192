''' <summary>
''' A Windows Forms tool that loads a source image (p1) and a sample image (p3), builds a result
''' image (p2) from them, shows it in the second picture box and can save it. Plain copies and
''' weighted grayscale versions of p1 are drawn into new 24bpp bitmaps, the grayscale ones through
''' GrayscaleIt's color matrix. The two colorizing handlers map each gray level of p3 to the p3
''' color first seen at that level, then repaint p1 pixel by pixel through that map. The array-based
''' handler also gives unmatched pixels the color of the nearest gray key. Long passes disable the
''' form and pump messages so the labels and the progress bar can update.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Source image read by every transform and colorizing handler.
    ''' </summary>
    Dim p1 As Bitmap
    ''' <summary>
    ''' Result image shown in PictureBox2 and written by SaveP2; each handler replaces it with a new
    ''' bitmap.
    ''' </summary>
    Dim p2 As Bitmap
    ''' <summary>
    ''' Sample image whose colors the colorizing handlers borrow.
    ''' </summary>
    Dim p3 As Bitmap
    Private Sub OpenP1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Valid Images|*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.ico"
        ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim old As Bitmap = p1
            ' Read from a copy of the bytes, so the file is not held open and can be overwritten.
            p1 = Bitmap.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(ofd.FileName)))
            PictureBox1.Image = p1
            ' The old bitmap is disposed only after the box shows the new one, so the box never
            ' holds a disposed image.
            If old IsNot Nothing Then old.Dispose()
            ' KB is the file length divided by 1024, rounded down. The last figure is 30000
            ' divided by the larger side, rounded down: a 600 x 400 image shows 50%.
            Label1.Text = p1.Width & " x " & p1.Height & " pixel.  " & System.Math.Floor(FileLen(ofd.FileName) / 1024) & " KB.  " & [Enum].GetName(p1.PixelFormat.GetType(), p1.PixelFormat) + ".  " + System.Math.Floor(30000 / System.Math.Max(p1.Width, p1.Height)).ToString + "%"
        End If
    End Sub

    Private Sub OpenP3(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim ofd As New OpenFileDialog
        ofd.Filter = "Valid Images|*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.ico"
        ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim old As Bitmap = p3
            p3 = Bitmap.FromStream(New IO.MemoryStream(IO.File.ReadAllBytes(ofd.FileName)))
            PictureBox3.Image = p3
            If old IsNot Nothing Then old.Dispose()
            ' Same as OpenP1, but the last figure uses 20000: a 400 x 250 sample shows 50%.
            Label1.Text = p3.Width & " x " & p3.Height & " pixel.  " & System.Math.Floor(FileLen(ofd.FileName) / 1024) & " KB.  " & [Enum].GetName(p3.PixelFormat.GetType(), p3.PixelFormat) + ".  " + System.Math.Floor(20000 / System.Math.Max(p3.Width, p3.Height)).ToString + "%"
        End If
    End Sub

    Private Sub SaveP2(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Nothing can be saved until a handler has produced p2.
        If p2 Is Nothing Then Exit Sub
        Dim sfd As New SaveFileDialog
        sfd.Filter = "Bitmap|*.bmp|Jpeg|*.jpg|PNG Format|*.png"
        sfd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        sfd.AddExtension = True
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' FilterIndex is 1-based and follows the order of the filter string, so 1, 2 and 3
            ' pick BMP, JPEG and PNG.
            Select Case sfd.FilterIndex
                Case 1
                    p2.Save(sfd.FileName, System.Drawing.Imaging.ImageFormat.Bmp)
                Case 2
                    p2.Save(sfd.FileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                Case 3
                    p2.Save(sfd.FileName, System.Drawing.Imaging.ImageFormat.Png)
            End Select
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        If p1 Is Nothing Then Exit Sub
        ' Drawing into a fresh 24bpp bitmap converts p1 to 24bpp RGB, whatever its own pixel
        ' format.
        p2 = New Bitmap(p1.Width, p1.Height, Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(p2)
        g.DrawImage(p1, 0, 0, p1.Width, p1.Height)
        g.Dispose()
        PictureBox2.Image = p2
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If p1 Is Nothing Then Exit Sub
        ' Equal weights give a plain average of the three channels.
        p2 = GrayscaleIt(p1, 0.33, 0.33, 0.33)
        PictureBox2.Image = p2
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If p1 Is Nothing Then Exit Sub
        ' Weighted toward green: the pixel (200, 100, 50) gives 0.3*200 + 0.59*100 + 0.11*50 =
        ' 124.5 in all three channels.
        p2 = GrayscaleIt(p1, 0.3, 0.59, 0.11)
        PictureBox2.Image = p2
    End Sub
    ''' <summary>
    ''' Returns a new 24bpp bitmap and only reads the input. Row n of the matrix holds the weight of
    ''' input channel n in each output column. The three color columns are identical, so each output
    ''' pixel gets R = G = B = Rrate*R + Grate*G + Brate*B, and the fourth row passes alpha through.
    ''' </summary>
    Private Function GrayscaleIt(ByVal b As Bitmap, ByVal Rrate As Single, ByVal Grate As Single, ByVal Brate As Single) As Bitmap
        Dim result As Bitmap = New Bitmap(b.Width, b.Height, Imaging.PixelFormat.Format24bppRgb)
        Dim g As Graphics = Graphics.FromImage(result)
        Dim cm As Imaging.ImageAttributes = New Imaging.ImageAttributes
        cm.SetColorMatrix(New Imaging.ColorMatrix(New Single()() _
                                      {New Single() {Rrate, Rrate, Rrate, 0, 0},
                                       New Single() {Grate, Grate, Grate, 0, 0},
                                       New Single() {Brate, Brate, Brate, 0, 0},
                                       New Single() {0, 0, 0, 1, 0},
                                       New Single() {0, 0, 0, 0, 1}}))
        ' Draws at the source's own size, so the result maps pixel for pixel onto b.
        g.DrawImage(b, New Rectangle(0, 0, b.Width, b.Height), 0,
                        0, b.Width, b.Height, GraphicsUnit.Pixel, cm)
        g.Dispose()
        cm.Dispose()
        Return result
    End Function


    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Only the display is cleared; p1 stays loaded and the other buttons still use it.
        PictureBox1.Image = Nothing
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' Only the display is cleared; p2 is kept, so SaveP2 still writes it.
        PictureBox2.Image = Nothing
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If p1 Is Nothing OrElse p3 Is Nothing Then Exit Sub
        ' Wall-clock start time; the elapsed span is shown in Label6 at the end.
        Dim t As TimeSpan = Now.TimeOfDay
        Dim percent As Integer = 0
        Dim b As Bitmap
        Dim duplicateCounter As Integer = 0
        Dim pp As Integer
        ' The window takes no clicks until the result is shown, since DoEvents would run them mid-loop.
        Me.Enabled = False
        Label5.Text = "assimilate ..."
        Application.DoEvents()
        ' Gray copy of the sample; its pixels become the lookup keys. With identical matrix
        ' columns every key has R = G = B, so there are at most 256 distinct keys.
        b = GrayscaleIt(p3, 0.33, 0.33, 0.33)
        Label5.Text = "Creating Dic ..."
        Application.DoEvents()
        Dim d As New Dictionary(Of Color, Color)
        For x As Integer = 0 To p3.Width - 1
            For y As Integer = 0 To p3.Height - 1
                ' The scan goes column by column, so the first sample pixel at a given gray level
                ' wins; later ones only raise the duplicate count.
                If d.ContainsKey(b.GetPixel(x, y)) Then
                    duplicateCounter += 1
                Else
                    d.Add(b.GetPixel(x, y), p3.GetPixel(x, y))
                End If
            Next
            ' Progress is the share of columns done. The bar and DoEvents are touched only when
            ' the whole percent changes, about 100 times per pass at most.
            pp = CInt((x * 100) / p3.Width)
            If Not pp = percent Then percent = pp : ProgressBar1.Value = percent : Application.DoEvents()
        Next
        b.Dispose()
        AddMessage("Duplicates:" & duplicateCounter)
        AddMessage("Dic Lenght:" & d.Count)
        Label5.Text = "Find Same`s ..."
        Application.DoEvents()
        percent = 0
        p2 = New Bitmap(p1.Width, p1.Height, Imaging.PixelFormat.Format24bppRgb)
        For x As Integer = 0 To p1.Width - 1
            For y As Integer = 0 To p1.Height - 1
                ' Only p1 pixels whose exact color equals a gray key are recolored; every other
                ' pixel keeps the new bitmap's initial value.
                If d.ContainsKey(p1.GetPixel(x, y)) Then p2.SetPixel(x, y, d(p1.GetPixel(x, y)))
            Next
            pp = CInt((x * 100) / p1.Width)
            If Not pp = percent Then percent = pp : ProgressBar1.Value = percent : Application.DoEvents()
        Next
        t = Now.TimeOfDay - t
        Label6.Text = t.Minutes & ":" & t.Seconds & "." & t.Milliseconds
        PictureBox2.Image = p2
        Me.Enabled = True
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If p1 Is Nothing OrElse p3 Is Nothing Then Exit Sub
        Dim T As TimeSpan = Now.TimeOfDay
        Dim Perc As Integer
        Dim percent As Integer = 0
        ' VB array bounds are upper indices, so each array has one spare row and column that the
        ' loops never touch.
        Dim Sam1(p1.Width, p1.Height) As Color
        Dim Sam2(p3.Width, p3.Height) As Color
        Dim Sam3(p3.Width, p3.Height) As Color
        Me.Enabled = False
        Label5.Text = "Load Pic ..."
        Application.DoEvents()
        For x As Integer = 0 To p1.Width - 1
            For y As Integer = 0 To p1.Height - 1
                Sam1(x, y) = p1.GetPixel(x, y)
            Next
            Perc = CInt((x * 100) / p1.Width)
            If Not Perc = percent Then percent = Perc : ProgressBar1.Value = percent : Application.DoEvents()
        Next
        Label5.Text = "Load Second Pic ..."
        Application.DoEvents()
        percent = 0
        For x As Integer = 0 To p3.Width - 1
            For y As Integer = 0 To p3.Height - 1
                Sam2(x, y) = p3.GetPixel(x, y)
            Next
            Perc = CInt((x * 100) / p3.Width)
            If Not Perc = percent Then percent = Perc : ProgressBar1.Value = percent : Application.DoEvents()
        Next
        Label5.Text = "assimilate ..."
        Application.DoEvents()
        percent = 0
        Dim c As Byte
        For x As Integer = 0 To p3.Width - 1
            For y As Integer = 0 To p3.Height - 1
                ' Uses the same equal weights as GrayscaleIt, rounded. The largest value, 255*0.99
                ' = 252.45, becomes 252, so c fits in a Byte and at most 253 keys exist.
                c = CInt(Sam2(x, y).R * 0.33 + Sam2(x, y).G * 0.33 + Sam2(x, y).B * 0.33)
                ' FromArgb with three arguments sets alpha to 255, so an opaque gray p1 pixel at
                ' the same level compares equal to this key.
                Sam3(x, y) = Color.FromArgb(c, c, c)
            Next
            Perc = CInt((x * 100) / p3.Width)
            If Not Perc = percent Then percent = Perc : ProgressBar1.Value = percent : Application.DoEvents()
        Next
        Label5.Text = "Creating Dic ..."
        Application.DoEvents()
        Dim d As New Dictionary(Of Color, Color)
        Dim duplicateCounter As Integer
        percent = 0
        For x As Integer = 0 To p3.Width - 1
            For y As Integer = 0 To p3.Height - 1
                If d.ContainsKey(Sam3(x, y)) Then
                    duplicateCounter += 1
                Else
                    ' Keys are the gray levels; values are the original sample colors at the first
                    ' position where each level appeared.
                    d.Add(Sam3(x, y), Sam2(x, y))
                End If
            Next
            Perc = CInt((x * 100) / p3.Width)
            If Not Perc = percent Then percent = Perc : ProgressBar1.Value = percent : Application.DoEvents()
        Next
        AddMessage("Duplicates:" & duplicateCounter)
        AddMessage("Dic Lenght:" & d.Count)
        p2 = New Bitmap(p1.Width, p1.Height, Imaging.PixelFormat.Format24bppRgb)
        Label5.Text = "Find Same`s ..."
        Application.DoEvents()
        percent = 0
        Dim m As New List(Of Point)
        For x As Integer = 0 To p1.Width - 1
            For y As Integer = 0 To p1.Height - 1
                ' Exact matches are recolored now; every other position is queued in m for the
                ' nearest-key pass.
                If d.ContainsKey(Sam1(x, y)) Then p2.SetPixel(x, y, d(Sam1(x, y))) Else m.Add(New Point(x, y))
            Next
            Perc = CInt((x * 100) / p1.Width)
            If Not Perc = percent Then percent = Perc : ProgressBar1.Value = percent : Application.DoEvents()
        Next
        AddMessage(m.Count & " Left")
        Label5.Text = "Find <-> ..."
        Application.DoEvents()
        ' Array snapshot of the at most 253 entries, so the inner loop can index them and remember
        ' the winner by position.
        Dim dA() As KeyValuePair(Of Color, Color) = d.ToArray
        percent = 0
        For i As Integer = 0 To m.Count - 1
            ' 1000 is above any reachable diff, so the first entry always sets nearest. The strict <
            ' keeps the earliest entry on ties.
            Dim Smallest As Single = 1000
            Dim nearest As Integer
            Dim diff As Single
            For i3 As Integer = 0 To dA.Length - 1
                ' CShort widens the Byte channels so the subtraction can go negative. Example: the
                ' key (100, 100, 100) against the pixel (110, 90, 100) gives 0.33*(10+10+0) = 6.6.
                diff = Math.Abs(CShort(dA(i3).Key.R) - Sam1(m(i).X, m(i).Y).R) * 0.33 + Math.Abs(CShort(dA(i3).Key.G) - Sam1(m(i).X, m(i).Y).G) * 0.33 + Math.Abs(CShort(dA(i3).Key.B) - Sam1(m(i).X, m(i).Y).B) * 0.33
                If diff < Smallest Then Smallest = diff : nearest = i3
            Next
            ' The queued pixel takes the sample color of the closest gray level.
            p2.SetPixel(m(i).X, m(i).Y, dA(nearest).Value)
            ' m.Count cannot be zero here, because the loop body runs only when m has items.
            Perc = CInt((i * 100) / m.Count)
            If Not Perc = percent Then percent = Perc : ProgressBar1.Value = percent : Application.DoEvents()
        Next
        T = Now.TimeOfDay - T
        Label6.Text = T.Minutes & ":" & T.Seconds & "." & T.Milliseconds
        PictureBox2.Image = p2
        Me.Enabled = True
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Nothing happens until an image is loaded and each box holds a number.
        If p1 Is Nothing OrElse Not (IsNumeric(TextBox1.Text) AndAlso IsNumeric(TextBox2.Text) AndAlso IsNumeric(TextBox3.Text)) Then Exit Sub
        ' CSng parses each box with the current culture. The weights go into the matrix unchanged,
        ' so weights that sum above 1 brighten the result.
        p2 = GrayscaleIt(p1, CSng(TextBox1.Text), CSng(TextBox2.Text), CSng(TextBox3.Text))
        PictureBox2.Image = p2
    End Sub
    ''' <summary>
    ''' Appends a line and selects it, so the list scrolls to the newest message.
    ''' </summary>
    Private Sub AddMessage(ByVal s As String)
        ListBox1.Items.Add(s)
        ListBox1.SelectedIndex = ListBox1.Items.Count - 1
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each link label stores its target address as LinkData, on a link that starts at the
        ' beginning of the label text.
        LinkLabel1.Links.Add(0, 100, "http://www.BrasaZa.example")
        LinkLabel2.Links.Add(0, 100, "http://Forum.VelraRia.example")
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked, LinkLabel1.LinkClicked
        ' Both labels share this handler; the clicked link's stored address is passed to
        ' Process.Start.
        Process.Start(CStr(e.Link.LinkData))
    End Sub
End Class
