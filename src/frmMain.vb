' Loads an image file, shows it with a paler watermark stamped at the bottom centre, then scales
' it by a user-chosen factor. It watermarks the scaled copy and encodes it as JPEG to report its
' byte size against a 33000-byte mark. Control runs Button2 (pick input, enables Go), btnGo_Click
' (FromFile, then Reduce), then Button1 (choose output, ToFile), with Timer1 driving the progress
' bar afterwards. The field img carries the picture between these steps, and ToFile writes
' whatever it holds. Saving disables Go and Save and clears both picture boxes, so the next image
' must be picked again.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.IO
Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' After FromFile this is the decoded original without the watermark, or Nothing if loading
    ''' failed; after Reduce it is the scaled, watermarked copy.
    ''' </summary>
    Private img As Bitmap
    ''' <summary>
    ''' Set from the decoded file, but ToFile always encodes JPEG regardless of it.
    ''' </summary>
    Private imgFormat As ImageFormat

    Public Sub New()
        MyBase.New()
        'Required for Windows Form Designer support
        InitializeComponent()
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub


    Private Sub btnGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGo.Click
        ' Only an empty path is caught here; a path that can't be read is caught inside FromFile,
        ' which leaves img as Nothing.
        If txtINpath.Text = "" Then
            MessageBox.Show("The folder you specified as input and/or output path does not exist. Please, check it and retry.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        FromFile(txtINpath.Text)
        ' Save stays disabled after a failed load, so it can't be pressed without a picture.
        If img Is Nothing Then
            Button1.Enabled = False
            Exit Sub
        End If
        ' Processes pending messages so the loaded preview can paint before the scaling work
        ' blocks the form.
        Application.DoEvents()
        Application.DoEvents()
        ' Read with en-US rules, so the factor uses a dot whatever the machine's locale.
        Reduce(Double.Parse(txtRedFactor.Text, New System.Globalization.CultureInfo("EN-us")))
        Button1.Enabled = True
    End Sub
    ''' <summary>
    ''' Scales img in place like the first step of Reduce, but without the watermark or the size
    ''' check.
    ''' </summary>
    Private Sub Showit(ByVal factor As Double)
        img = New Bitmap(img, New Size(img.Size.Width * factor, img.Size.Height * factor))
        PictureBox1.Image = img
    End Sub
    ''' <summary>
    ''' Example: an 800x600 picture at factor 0.5 becomes 400x300, and a 100x50 watermark then lands
    ''' at x=150, y=250, centred and flush with the bottom edge.
    ''' </summary>
    Private Sub Reduce(ByVal factor As Double)
        ' Scaling starts from the unwatermarked original, so the watermark is drawn once at full
        ' size on the smaller picture rather than shrunk with it.
        img = New Bitmap(img, New Size(img.Size.Width * factor, img.Size.Height * factor))
        PictureBox1.Image = img
        Dim watermark_bm As New Bitmap(Me.picWatermark.Image)
        Dim result_bm As New Bitmap(PictureBox1.Image)
        Dim x As Integer = (result_bm.Width - watermark_bm.Width) \ 2
        Dim y As Integer = (result_bm.Height - watermark_bm.Height) \ 1
        Dim sizeText As String
        DrawWatermark(watermark_bm, result_bm, x, y)
        PictureBox1.Image = result_bm
        img = result_bm
        ' Encoded in memory only to measure it, using the same JPEG encoding ToFile writes.
        Dim ms As New MemoryStream
        img.Save(ms, ImageFormat.Jpeg)
        sizeText = ms.Length.ToString & "Bytes "
        Dim size As Double
        ' Val reads the leading digits, so "40213Bytes " gives 40213.
        size = Val(sizeText)
        ' Sizes are whole byte counts, so these two tests split every value: 33000 and up is red,
        ' anything below is green.
        If (size >= 33000) Then
            lblCurrentSize2.ForeColor = Color.Red
        End If
        If (size <= 32999) Then
            lblCurrentSize2.ForeColor = Color.Green
        End If
        lblCurrentSize2.Text = "Current Size: " & sizeText & "(" & img.Width & "x" & img.Height & ")"
    End Sub
    Private Sub ToFile(ByVal filename As String)
        Dim ms As New MemoryStream
        img.Save(ms, ImageFormat.Jpeg)
        Dim img_b(CInt(ms.Length - 1)) As Byte
        ms.Position = 0
        ms.Read(img_b, 0, CInt(ms.Length))
        Dim fs As New FileStream(filename, FileMode.Create, FileAccess.Write)
        fs.Write(img_b, 0, img_b.Length)
        fs.Close()
    End Sub
    ''' <summary>
    ''' The whole file is read and decoded from a memory copy, so the bitmap does not keep the file
    ''' open.
    ''' </summary>
    Private Sub FromFile(ByVal filename As String)
        Try
            Dim fs As New FileStream(filename, FileMode.Open, FileAccess.Read)
            ' A VB array declared with bound n has n+1 elements, so UBound(img_b) equals the
            ' file's byte count used below.
            Dim img_b(CInt(fs.Length)) As Byte
            fs.Read(img_b, 0, CInt(fs.Length))
            fs.Close()
            img = CType(Bitmap.FromStream(New MemoryStream(img_b)), Bitmap)
            imgFormat = img.RawFormat
            picPhoto.Image = img
            ' A copy is passed because DrawWatermark edits the watermark's pixels, which leaves
            ' picWatermark's own image unchanged.
            Dim watermark_bm As New Bitmap(picWatermark.Image)
            Dim result_bm As New Bitmap(picPhoto.Image)
            ' Dividing the width gap by 2 centres the watermark; the full height gap puts it
            ' against the bottom edge.
            Dim x As Integer = (result_bm.Width - watermark_bm.Width) \ 2
            Dim y As Integer = (result_bm.Height - watermark_bm.Height) \ 1
            DrawWatermark(watermark_bm, result_bm, x, y)
            picPhoto.Image = result_bm
            If (UBound(img_b) >= 33000) Then
                lblCurrentSize.ForeColor = Color.Red
            Else
                lblCurrentSize.ForeColor = SystemColors.ControlText
            End If
            lblCurrentSize.Text = "Current Size: " & UBound(img_b) & "Bytes (" & img.Width & "x" & img.Height & ")"
        Catch
            img = Nothing
            lblCurrentSize.Text = "Error"
        End Try
    End Sub

    'adds watermark to result_bm at position (x,y)
    Private Sub DrawWatermark(ByVal watermark_bm As Bitmap, ByVal result_bm As Bitmap, ByVal x As Integer, ByVal y As Integer)
        Dim i As Integer
        Dim j As Integer
        Dim c As Color
        Dim result_gr As Graphics

        'make bg image (watermark) paler
        For i = 0 To watermark_bm.Height - 1
            ' Every pixel keeps its colour but gets alpha 128 (half opacity), changing
            ' watermark_bm in place.
            For j = 0 To watermark_bm.Width - 1
                c = watermark_bm.GetPixel(j, i)
                watermark_bm.SetPixel(j, i, Color.FromArgb(128, c.R, c.G, c.B))
            Next
        Next

        'transparent background (upper left pixel colour)
        watermark_bm.MakeTransparent(watermark_bm.GetPixel(0, 0))

        'draw on result_bm
        result_gr = Graphics.FromImage(result_bm)
        ' The corner colour passed to MakeTransparent already carries alpha 128 from the loop, so
        ' matching background pixels vanish. A negative x, when the watermark is wider than the
        ' picture, draws it partly off the left edge, clipped.
        result_gr.DrawImage(watermark_bm, x, y)
        result_gr.Dispose()
    End Sub

    Private Sub txtINpath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtINpath.TextChanged

    End Sub

    Private Sub picPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtRedFactor_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtRedFactor.TextChanged

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub TrackBar1_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        ' The track bar runs 3 to 30, giving factors 0.1 to 1.0; its default of 15 gives 0.5, the
        ' text box's default. Written with en-US rules, as btnGo_Click reads it.
        txtRedFactor.Text = (TrackBar1.Value / 30).ToString(New System.Globalization.CultureInfo("EN-us"))
    End Sub

    Private Sub lblName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lblCurrentSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCurrentSize.Click

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Suggests a .jpg name built from the input path, since ToFile writes JPEG data.
        With SaveFileDialog1
            ' Only the extension is replaced, so a folder or name holding those letters is kept.
            Dim stem As String = txtINpath.Text.Substring(0, txtINpath.Text.Length - Path.GetExtension(txtINpath.Text).Length)
            ' Until the stem is joined back on, the box holds only the extension. All eight
            ' casings of bmp and gif are listed, so "C:\pics\photo.GIF" becomes
            ' "C:\pics\photo.jpg"; a .jpg name passes through unchanged.
            txtINpath.Text = Path.GetExtension(txtINpath.Text)
            txtINpath.Text = txtINpath.Text.Replace("bmp", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("Bmp", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("BMP", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("BMp", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("bMp", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("bmP", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("bMP", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("BmP", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("gif", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("Gif", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("GIF", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("GIf", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("gIf", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("giF", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("gIF", "jpg")
            txtINpath.Text = txtINpath.Text.Replace("GiF", "jpg")
            txtINpath.Text = stem & txtINpath.Text
            .FileName = txtINpath.Text
            .Filter = "All Image Files (*.bmp, *.gif, *.jpg)|*.bmp;*.gif;*.jpg|Bmp Files (*.bmp)|*.bmp|Gif Files (*.gif)|*.gif|Jpeg Files (*.jpg)|*.jpg"

            ' Whichever extension the user picks in the dialog, the bytes written are JPEG.
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                txtOUTpath.Text = .FileName
                Application.DoEvents()
                ToFile(txtOUTpath.Text)
                Label1.ForeColor = Color.Red
                Label1.Text = "Saving"
                ' The file is already written at this point; the timer only animates the progress
                ' bar.
                Timer1.Enabled = True
            End If
            ' This runs on OK and Cancel alike, so the user must pick an input again through
            ' Button2.
            btnGo.Enabled = False
            Button1.Enabled = False
            picPhoto.Image = Nothing
            PictureBox1.Image = Nothing
        End With
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        With OpenFileDialog1
            .Filter = "All Image Files (*.bmp, *.gif, *.jpg)|*.bmp;*.gif;*.jpg|Bmp Files (*.bmp)|*.bmp|Gif Files (*.gif)|*.gif|Jpeg Files (*.jpg)|*.jpg"
            .FilterIndex = 1
            .Title = "Save file ..."
            ' A name that doesn't exist is accepted here; FromFile then fails and shows "Error".
            .CheckFileExists = False
            .CheckPathExists = True
            .ValidateNames = True
            .DereferenceLinks = True
            .InitialDirectory = "c:\"
            .ShowDialog(Me)
            ' An empty FileName is treated as a cancelled dialog, and Go stays as it was.
            If .FileName = "" Then
            Else
                txtINpath.Text = .FileName
                btnGo.Enabled = True
            End If
        End With
    End Sub

    Private Sub ProgressBar1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub txtOUTpath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtOUTpath.TextChanged

    End Sub

    ''' <summary>
    ''' Ends the process at once without further form events.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        End
    End Sub

    Private Sub MenuItem2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MsgBox("Program only accepts .bmp , .gif and .jpg image files")
    End Sub

    Private Sub picPhoto_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPhoto.Click

    End Sub

    Private Sub MenuItem2_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Module1.hlp.ShowDialog()
    End Sub

    Private Sub lblCurrentSize2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblCurrentSize2.Click

    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Once reset to 1, a run takes 99 ticks to reach 100, after which the form is cleared the
        ' same way Button1 does.
        ProgressBar1.Value = ProgressBar1.Value + 1
        If (ProgressBar1.Value >= 100) Then
            Timer1.Enabled = False
            Label1.ForeColor = Color.CornflowerBlue
            Label1.Text = "Saving"
            ProgressBar1.Value = 1
            btnGo.Enabled = False
            Button1.Enabled = False
            PictureBox1.Image = Nothing
            picPhoto.Image = Nothing
        End If
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Module1.copy.ShowDialog()
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The address string is handed to the shell, which opens it with its default handler.
        System.Diagnostics.Process.Start("www.resizer-vendor.example")
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        System.Diagnostics.Process.Start("www.partner-site.example")
    End Sub
End Class
