' Drives the program as a user does: frmMain created as its start creates it, shown under Xvfb and
' worked through its own controls; a modal dialog is answered from a timer started before the click.
Module Tests
    ''' <summary>
    ''' Tally of finished tests; Main's exit code depends only on failed being zero.
    ''' </summary>
    Private passed As Integer
    Private failed As Integer
    ''' <summary>
    ''' The frmMain under test; Start replaces it for every test and Run disposes it afterwards, so
    ''' no state carries from one test to the next.
    ''' </summary>
    Private win As Form
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "obtaza-tests")
    ''' <summary>
    ''' Fill colour of every plain test picture; Stamped compares pixels against it to tell picture
    ''' from logo.
    ''' </summary>
    Private ReadOnly ground As Color = Color.FromArgb(200, 120, 40)
    ''' <summary>
    ''' One-shot timer per test, created in Run and disposed when the test returns.
    ''' </summary>
    Private watchdog As Threading.Timer

    Function Main(ByVal args() As String) As Integer
        ' With the argument exit, the process only builds the window and clicks Button3, for
        ' TestExit to watch; reaching Return 3 means the click did not end the process, so the
        ' parent sees 3 rather than 0.
        If args.Length > 0 AndAlso args(0) = "exit" Then
            Start()
            Find(Of Button)("Button3").PerformClick()
            Return 3
        End If
        Directory.CreateDirectory(folder)
        Run("start: the main window with its menus, controls and resources", AddressOf TestStart)
        Run("Help > Documentation opens frmhelp, which closes and opens again", Sub() TestDialog(0, "frmhelp", ".bmp, .gif and .jpg"))
        Run("About > Copywrite opens copywrite, which closes and opens again", Sub() TestDialog(1, "copywrite", "1 Pup Resizer Shareware" & vbCrLf & "v 748"))
        Run("Open Image puts the chosen path in txtINpath and enables Load + Resize", AddressOf TestOpen)
        Run("the track bar sets the factor that Load + Resize uses", AddressOf TestFactor)
        Run("Load + Resize shows the picture and its reduction, both stamped, with their sizes", AddressOf TestLoadResize)
        Run("Save writes the stamped reduction as a JPEG and resets the window", AddressOf TestSave)
        Run("the link labels hand their addresses to the browser stand-in", AddressOf TestLinks)
        Run("Exit ends the program", AddressOf TestExit)
        Run("sizes show red from 33000 bytes, the reduction's green below", AddressOf TestSizeColours)
        Run("an empty path shows the error message and loads nothing", AddressOf TestEmptyPath)
        Run("a file that is no picture, or none at all, shows Error and resizes nothing", AddressOf TestNotAPicture)
        Run("Cancel in the save dialog writes nothing and resets the window", AddressOf TestSaveCancel)
        Console.WriteLine(passed & " passed, " & failed & " failed")
        ' Exit code 0 only when every test passed, 1 otherwise.
        Return If(failed = 0, 0, 1)
    End Function

    Sub Run(ByVal name As String, ByVal test As Action)
        ' A dialog left open blocks the test for good: after a minute it fails and the run ends.
        watchdog = New Threading.Timer(Sub()
                                           Console.WriteLine("FAIL " & name & ": still running after a minute")
                                           ' failed + 1 counts the hung test itself, which never
                                           ' reached the Catch.
                                           Console.WriteLine(passed & " passed, " & failed + 1 & " failed")
                                           Environment.Exit(1)
                                       End Sub, Nothing, 60000, Threading.Timeout.Infinite)
        Try
            Start()
            test()
            passed += 1
            Console.WriteLine("PASS " & name)
        Catch ex As Exception
            failed += 1
            Console.WriteLine("FAIL " & name & ": " & ex.ToString())
        End Try
        watchdog.Dispose()
        win.Dispose()
    End Sub

    Sub Start()
        win = New ObtaZa.frmMain()
        win.Show()
        ' Runs the message loop for 100 ms with a condition that never holds, so the window's load
        ' and layout messages are handled before the test touches it.
        Pump(Function() False, 100)
    End Sub

    Sub Expect(ByVal ok As Boolean, ByVal what As String)
        If Not ok Then Throw New Exception("expected " & what)
    End Sub

    Function Find(Of T As Control)(ByVal name As String) As T
        ' Searches nested containers too; a missing name throws at (0) and a wrong type at CType,
        ' and either fails the current test through Run's Catch.
        Return CType(win.Controls.Find(name, True)(0), T)
    End Function

    Sub Pump(ByVal done As Func(Of Boolean), Optional ByVal ms As Integer = 5000)
        Dim stopAt = Date.Now.AddMilliseconds(ms)
        ' Returns on success or after ms milliseconds alike, so callers check the condition again
        ' with Expect.
        While Not done() AndAlso Date.Now < stopAt
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' Hands the next modal window that opens within five seconds to answer.
    Sub Answer(ByVal answer As Action(Of Form))
        ' A Windows Forms timer ticks on the UI thread, so it still runs inside the modal loop
        ' that PerformClick enters; it must be started before that click, which does not return
        ' until the dialog closes.
        Dim timer As New Timer With {.Interval = 100}
        Dim ticks = 0
        AddHandler timer.Tick, Sub()
                                   ticks += 1
                                   ' LastOrDefault takes the most recently opened visible form
                                   ' other than the main window, which is the modal dialog on top.
                                   Dim dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f IsNot win AndAlso f.Visible)
                                   ' 50 ticks at 100 ms give the five seconds; after that the
                                   ' timer stops even if no dialog came, and answer is not called.
                                   If dialog Is Nothing AndAlso ticks < 50 Then Return
                                   timer.Dispose()
                                   If dialog IsNot Nothing Then answer(dialog)
                               End Sub
        timer.Start()
    End Sub

    ' Types a path into a file dialog's name box and clicks its Open or Save button.
    Sub Choose(ByVal dialog As Form, ByVal file As String)
        NameBox(dialog).Text = file
        dialog.AcceptButton.PerformClick()
    End Sub

    Function NameBox(ByVal dialog As Form) As ComboBox
        ' The exact type check skips ComboBox subclasses, and DropDown style picks the editable
        ' box holding the file name; First throws if the dialog has none.
        Return dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown)
    End Function

    ''' <summary>
    ''' Button2 opens the file dialog, which the timer answers with file; btnGo then loads and
    ''' resizes what was chosen.
    ''' </summary>
    Sub Load(ByVal file As String)
        Answer(Sub(d) Choose(d, file))
        Find(Of Button)("Button2").PerformClick()
        Find(Of Button)("btnGo").PerformClick()
    End Sub

    ' Saves a w x h picture in the ground colour, or of noise, as a .bmp file in the test folder.
    Function Picture(ByVal name As String, ByVal w As Integer, ByVal h As Integer, Optional ByVal noise As Boolean = False) As String
        Dim file = Path.Combine(folder, name)
        ' Fixed seed, so the noise picture and its JPEG length come out the same on every run.
        Dim random As New Random(1)
        Using bmp As New Bitmap(w, h)
            For y = 0 To h - 1
                For x = 0 To w - 1
                    bmp.SetPixel(x, y, If(noise, Color.FromArgb(random.Next(256), random.Next(256), random.Next(256)), ground))
                Next
            Next
            bmp.Save(file, ImageFormat.Bmp)
        End Using
        Return file
    End Function

    ' A w x h picture in the ground colour with the logo at its bottom centre: its frame shows,
    ' its ground inside the frame is transparent.
    Function Stamped(ByVal image As Image, ByVal w As Integer, ByVal h As Integer) As Boolean
        Dim bmp = CType(image, Bitmap)
        ' Logo's top-left corner when it sits centred on the bottom edge: for 400 x 300, x = (400
        ' - 75) \ 2 = 162 and y = 300 - 19 = 281.
        Dim x = (w - 75) \ 2, y = h - 19
        ' A quarter-way pixel must still be ground, a pixel three in from the logo corner must be
        ' frame, and one near the logo's middle must be ground showing through.
        Return bmp.Width = w AndAlso bmp.Height = h AndAlso bmp.GetPixel(w \ 4, h \ 4).ToArgb() = ground.ToArgb() _
            AndAlso bmp.GetPixel(x + 3, y + 3).ToArgb() <> ground.ToArgb() AndAlso bmp.GetPixel(x + 37, y + 9).ToArgb() = ground.ToArgb()
    End Function

    Function JpegLength(ByVal image As Image) As Long
        Using ms As New MemoryStream
            ' Re-encodes with the default JPEG encoder, so a match with the label holds only if
            ' the program's save uses the same encoding.
            image.Save(ms, ImageFormat.Jpeg)
            Return ms.Length
        End Using
    End Function

    Sub TestStart()
        Expect(win.Text = "1 Pup Resizer Shareware , 748", "the title, not " & win.Text)
        ' Pixel 16,16 of the icon must be white, which the program's resource icon has there.
        Expect(win.Icon.ToBitmap().GetPixel(16, 16).ToArgb() = Color.White.ToArgb(), "the icon from the resources")
        Dim menus = win.Menu.MenuItems
        Expect(menus(0).Text = "Help" AndAlso menus(0).MenuItems(0).Text = "Documentation" AndAlso menus(1).Text = "About" AndAlso menus(1).MenuItems(0).Text = "Copywrite", "the menus")
        For Each name In {"Button2", "btnGo", "Button1", "Button3", "TrackBar1", "picPhoto", "PictureBox1", "LinkLabel1", "LinkLabel2", "lblCurrentSize2"}
            Expect(Find(Of Control)(name).Visible, name & " shown")
        Next
        For Each name In {"LinkLabel1", "lblCurrentSize2"}
            Expect(Find(Of Control)(name).Height >= Find(Of Control)(name).Font.Height, name & " a line high, or Mono draws nothing")
        Next
        Expect(Find(Of PictureBox)("picPhoto").Image IsNot Nothing AndAlso Find(Of PictureBox)("PictureBox1").Image IsNot Nothing, "the placeholder pictures")
        Expect(Find(Of PictureBox)("picWatermark").Image.Size = New Size(75, 19), "the 75 x 19 logo")
    End Sub

    Sub TestDialog(ByVal menu As Integer, ByVal type As String, ByVal text As String)
        Dim seen As New List(Of Form)
        ' Opening twice checks that closing the dialog leaves it reusable rather than disposed.
        For i = 1 To 2
            Answer(Sub(d)
                       seen.Add(d)
                       d.Controls.OfType(Of Button)().Single().PerformClick()
                   End Sub)
            win.Menu.MenuItems(menu).MenuItems(0).PerformClick()
        Next
        ' The same object both times, hidden afterwards, shows one instance kept and only hidden
        ' by its button.
        Expect(seen.Count = 2 AndAlso seen(0) Is seen(1) AndAlso Not seen(0).Visible, "the one window opened twice and closed by its button")
        Expect(seen(0).GetType().Name = type AndAlso seen(0).Controls.OfType(Of Label)().Single().Text.Contains(text), type & " saying " & text)
    End Sub

    Sub TestOpen()
        Dim file = Picture("open.bmp", 40, 30)
        Answer(Sub(d) Choose(d, file))
        Find(Of Button)("Button2").PerformClick()
        Expect(Find(Of TextBox)("txtINpath").Text = file, "txtINpath to hold " & file)
        Expect(Find(Of Button)("btnGo").Enabled, "Load + Resize enabled")
    End Sub

    ' On a machine whose culture writes a decimal comma.
    Sub TestFactor()
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        ' Under de-DE a culture-formatted 6 / 30 would read 0,2, so this exposes any formatting or
        ' parsing that follows the thread's culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim bar = Find(Of TrackBar)("TrackBar1")
            bar.Value = 6
            ' Setting Value does not raise Scroll, so OnScroll is invoked by reflection as a
            ' user's drag would.
            GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bar, {EventArgs.Empty})
            Expect(Find(Of TextBox)("txtRedFactor").Text = "0.2", "factor 6 / 30")
            Load(Picture("factor.bmp", 400, 300))
            ' 400 x 0.2 = 80 and 300 x 0.2 = 60.
            Expect(Find(Of PictureBox)("PictureBox1").Image.Size = New Size(80, 60), "400 x 300 scaled to 80 x 60")
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    Sub TestLoadResize()
        Dim file = Picture("photo.bmp", 400, 300)
        Load(file)
        Dim size = Find(Of Label)("lblCurrentSize").Text
        ' The first size is that of the file on disk, the bitmap written by Picture.
        Expect(size = "Current Size: " & New FileInfo(file).Length & "Bytes (400x300)", "the file's size, not " & size)
        Expect(Stamped(Find(Of PictureBox)("picPhoto").Image, 400, 300), "picPhoto to show the picture stamped")
        Dim result = Find(Of PictureBox)("PictureBox1").Image
        Expect(Stamped(result, 200, 150), "PictureBox1 to show it at half size, stamped")
        Dim size2 = Find(Of Label)("lblCurrentSize2")
        ' The second size is that of the reduction encoded as JPEG, reproduced here by JpegLength.
        Expect(size2.Text = "Current Size: " & JpegLength(result) & "Bytes (200x150)", "the JPEG size, not " & size2.Text)
        Expect(size2.ForeColor = Color.Green, "green below 33000 bytes")
        Expect(Find(Of Button)("Button1").Enabled, "Save enabled")
    End Sub

    Sub TestSave()
        Load(Picture("save.bmp", 400, 300))
        ' Substring(14) skips "Current Size: " and Val reads digits up to "Bytes", giving the
        ' length the label claims.
        Dim length = Val(Find(Of Label)("lblCurrentSize2").Text.Substring(14))
        Dim target = Path.Combine(folder, "saved.jpg")
        File.Delete(target)
        Dim proposed As String = Nothing
        Answer(Sub(d)
                   proposed = NameBox(d).Text
                   ' Armed before the save dialog closes, so any further modal window opened by
                   ' the save is accepted too.
                   Answer(Sub(prompt) prompt.AcceptButton.PerformClick())
                   Choose(d, target)
               End Sub)
        Find(Of Button)("Button1").PerformClick()
        ' The name offered comes from the loaded file's name with a .jpg extension.
        Expect(proposed = "save.jpg", "save.jpg proposed, not " & proposed)
        Expect(Find(Of Label)("Label1").ForeColor = Color.Red, "Label1 red while saving")
        Using saved = Image.FromFile(target)
            Expect(saved.RawFormat.Equals(ImageFormat.Jpeg) AndAlso saved.Size = New Size(200, 150) AndAlso New FileInfo(target).Length = length, "a 200 x 150 JPEG of the length shown")
        End Using
        Expect(Not Find(Of Button)("btnGo").Enabled AndAlso Not Find(Of Button)("Button1").Enabled, "both buttons disabled")
        Expect(Find(Of PictureBox)("picPhoto").Image Is Nothing AndAlso Find(Of PictureBox)("PictureBox1").Image Is Nothing, "both pictures cleared")
        ' Label1 turns back after saving, so the test waits up to five seconds for the colour
        ' before checking the progress bar.
        Pump(Function() Find(Of Label)("Label1").ForeColor = Color.CornflowerBlue)
        Expect(Find(Of ProgressBar)("ProgressBar1").Value = 1, "Label1 CornflowerBlue once the bar is back to 1")
    End Sub

    Sub TestLinks()
        Dim log = Path.Combine(folder, "browser.log")
        File.Delete(log)
        ' Set in this process so that anything the program launches for a link inherits it and
        ' writes its report into this log.
        Environment.SetEnvironmentVariable("BROWSER_LOG", log)
        For Each name In {"LinkLabel1", "LinkLabel2"}
            Dim link = Find(Of LinkLabel)(name)
            ' A left press at the label's centre, sent as down then up, makes the LinkLabel treat
            ' it as a click on its link area.
            Dim press As New MouseEventArgs(MouseButtons.Left, 1, link.Width \ 2, link.Height \ 2, 0)
            For Each handler In {"OnMouseDown", "OnMouseUp"}
                GetType(LinkLabel).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {press})
            Next
            ' The launch runs in another process, so the log is polled until it names the link's
            ' text.
            Pump(Function() File.Exists(log) AndAlso File.ReadAllText(log).Contains(link.Text))
            Expect(File.Exists(log) AndAlso File.ReadAllText(log).Contains("browser stand-in: " & link.Text), "the stand-in to report " & link.Text)
        Next
    End Sub

    Sub TestExit()
        Dim self = Reflection.Assembly.GetExecutingAssembly().Location
        ' Starts the same executable with this assembly's path, quoted for spaces, and exit, so
        ' the child runs the path at the top of Main.
        Dim child = Process.Start(New ProcessStartInfo(Process.GetCurrentProcess().MainModule.FileName, """" & self & """ exit") With {.UseShellExecute = False})
        Expect(child.WaitForExit(60000) AndAlso child.ExitCode = 0, "the program to end with exit code 0")
    End Sub

    Sub TestSizeColours()
        Dim small = File.ReadAllBytes(Picture("small.bmp", 40, 30))
        Dim padded = Path.Combine(folder, "padded.bmp")
        ' The array has 32999 - small.Length bytes, since VB gives the upper bound, so the padded
        ' file is exactly 32999 bytes and still decodes as the small picture.
        File.WriteAllBytes(padded, small.Concat(New Byte(32999 - small.Length - 1) {}).ToArray())
        Load(padded)
        ' Below 33000 bytes the first size must not be red, and the tiny reduction's JPEG is
        ' green.
        Expect(Find(Of Label)("lblCurrentSize").ForeColor <> Color.Red AndAlso Find(Of Label)("lblCurrentSize2").ForeColor = Color.Green, "32999 bytes not red, a small JPEG green")
        File.WriteAllBytes(padded, small.Concat(New Byte(33000 - small.Length - 1) {}).ToArray())
        Load(padded)
        Expect(Find(Of Label)("lblCurrentSize").ForeColor = Color.Red, "33000 bytes red")
        Load(Picture("noise.bmp", 800, 600, True))
        ' Random colours compress badly, so an 800 x 600 noise picture at the default factor makes
        ' a JPEG of at least 33000 bytes.
        Expect(JpegLength(Find(Of PictureBox)("PictureBox1").Image) >= 33000 AndAlso Find(Of Label)("lblCurrentSize2").ForeColor = Color.Red, "a JPEG of 33000 bytes and up red, not " & JpegLength(Find(Of PictureBox)("PictureBox1").Image))
    End Sub

    Sub TestEmptyPath()
        Dim caption As String = Nothing
        ' No file was chosen, so btnGo is enabled by hand to reach the empty-path branch.
        Find(Of Button)("btnGo").Enabled = True
        Answer(Sub(box)
                   caption = box.Text
                   box.AcceptButton.PerformClick()
               End Sub)
        Find(Of Button)("btnGo").PerformClick()
        Expect(caption = "Error", "the error message box")
        ' "<size>" is the label's text before anything is loaded.
        Expect(Find(Of Label)("lblCurrentSize").Text = "<size>" AndAlso Not Find(Of Button)("Button1").Enabled, "nothing loaded")
    End Sub

    Sub TestNotAPicture()
        Dim bad = Path.Combine(folder, "bad.jpg")
        File.WriteAllText(bad, "no picture")
        For Each wrong In {bad, Path.Combine(folder, "missing.jpg")}
            ' Each bad input is tried on a fresh window and after a good load, four cases in all.
            For Each first In {Nothing, Picture("good.bmp", 400, 300)}
                If first IsNot Nothing Then Load(first)
                Dim shown = Find(Of PictureBox)("PictureBox1").Image
                Load(wrong)
                Expect(Find(Of Label)("lblCurrentSize").Text = "Error", "Error for " & wrong)
                ' Is compares references: PictureBox1 must keep exactly the image it had,
                ' placeholder or earlier reduction.
                Expect(Find(Of PictureBox)("PictureBox1").Image Is shown AndAlso Not Find(Of Button)("Button1").Enabled, "nothing resized and Save disabled")
            Next
        Next
    End Sub

    Sub TestSaveCancel()
        Load(Picture("cancel.bmp", 400, 300))
        ' Cancel is the dialog's own CancelButton, so the save ends as a user dismissing it.
        Answer(Sub(d) d.CancelButton.PerformClick())
        Find(Of Button)("Button1").PerformClick()
        Expect(Not File.Exists(Path.Combine(folder, "cancel.jpg")), "no file written")
        Expect(Not Find(Of Button)("btnGo").Enabled AndAlso Not Find(Of Button)("Button1").Enabled AndAlso Find(Of PictureBox)("picPhoto").Image Is Nothing, "the window reset")
    End Sub
End Module
