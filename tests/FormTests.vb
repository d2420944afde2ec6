''' <summary>
''' The program's jobs, through its main form as a user clicks through it.
''' </summary>
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Field initialisers run before the constructor body, so the folder exists and the form is
    ''' already shown when the dialogs are pointed at it.
    ''' </summary>
    Private ReadOnly dir As String = NewDir()
    Private ReadOnly frm As frmDPX2YUV = OpenForm()

    Public Sub New()
        ' The file dialogs open in the test's folder, where the names are typed.
        frm.ofgAdd.InitialDirectory = dir
        frm.sfdOutput.InitialDirectory = dir
    End Sub

    ''' <summary>
    ''' The form is disposed before its test folder is deleted recursively with every frame and
    ''' output written.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        Directory.Delete(dir, True)
    End Sub

    Private Function Named(ByVal name As String) As String
        Return Path.Combine(dir, name)
    End Function

    ''' <summary>
    ''' Makes one-pixel frames whose red is i * 4 for the i-th name, so the 8-bit RGB output is i.
    ''' </summary>
    Private Sub Frames(ByVal ParamArray names() As String)
        For i = 0 To names.Length - 1
            ' Even indices are written big-endian and odd ones little-endian, so each list mixes
            ' both byte orders.
            MakeDpx(Named(names(i)), 1, 1, i Mod 2 = 0, (i + 1) * 4, 0, 0)
        Next
    End Sub

    Private Function AddFiles(ByVal ParamArray names() As String) As List(Of String)
        ' Each name is quoted and joined by spaces, the way an open dialog takes several files, as
        ' in "a.dpx" "notes.txt"; the OK answer is left for a message box, if one opens.
        Dim picked As String = String.Join(" ", names.Select(Function(n) """" & n & """"))
        Return Answering(Sub() frm.btnAdd.PerformClick(), "Open|" & picked, "OK")
    End Function

    Private Function Items() As String()
        Return frm.lstIFiles.Items.Cast(Of String)().Select(Function(f) Path.GetFileName(f)).ToArray()
    End Function

    Private Function Selected() As Integer()
        Return frm.lstIFiles.SelectedIndices.Cast(Of Integer)().ToArray()
    End Function

    Private Function RunConvert(ByVal ParamArray answers() As String) As List(Of String)
        Return Answering(Sub() frm.btnConvert.PerformClick(), answers)
    End Function

    <Fact>
    Public Sub Start_OpensTheMainWindowWithItsResources()
        Assert.Equal("ZaldeTix - DPX2YUV", frm.Text)
        ' Tab order matters: later tests select index 1 for a directory and 2 for a numbered
        ' range.
        Assert.Equal({"Select Files", "Select Directory", "Select numbered files"}, frm.TabInputSel.TabPages.Cast(Of TabPage)().Select(Function(p) p.Text))
        Assert.Equal(New Drawing.Size(16, 16), frm.btnBrowse.Image.Size)
        Assert.Equal("YUV 4:2:0", frm.cmbFormat.Text)
    End Sub

    <Fact>
    Public Sub AddFiles_ListsDpxFilesSortedOnceEach()
        Frames("b.dpx", "a.dpx", "c.DPX")
        File.WriteAllText(Named("notes.txt"), "text")
        ' c.DPX is accepted, so the extension check ignores case.
        AddFiles("b.dpx", "a.dpx", "c.DPX")
        ' a.dpx is already listed and notes.txt is not DPX: the list keeps one a.dpx and a message
        ' is shown.
        Dim shown = AddFiles("a.dpx", "notes.txt")
        Assert.Equal({"a.dpx", "b.dpx", "c.DPX"}, Items())
        Assert.Equal("Invalid files found. Only DPX files with (*.dpx) extension can be added", shown.Last())
        Assert.Equal(" 3 DPX frames selected for processing.", frm.Panel1.Text)
    End Sub

    <Fact>
    Public Sub RemoveFiles_ButtonAndDeleteKeyDropTheSelectedFiles()
        Frames("a.dpx", "b.dpx", "c.dpx")
        AddFiles("a.dpx", "b.dpx", "c.dpx")
        ' Selecting indices 0 and 2 and clicking the minus button leaves only b.dpx.
        frm.lstIFiles.SetSelected(0, True)
        frm.lstIFiles.SetSelected(2, True)
        frm.btnSub.PerformClick()
        Assert.Equal({"b.dpx"}, Items())
        frm.lstIFiles.SetSelected(0, True)
        Press(frm.lstIFiles, Keys.Delete)
        Assert.Empty(Items())
    End Sub

    <Fact>
    Public Sub UpDown_MoveSelectedRunsOnePlaceAndKeepThemSelected()
        ' f0.dpx is kept back to show later that adding a file re-sorts the list.
        Frames("f1.dpx", "f2.dpx", "f3.dpx", "f4.dpx", "f5.dpx", "f0.dpx")
        AddFiles("f5.dpx", "f2.dpx", "f1.dpx", "f4.dpx", "f3.dpx")
        Assert.Equal({"f1.dpx", "f2.dpx", "f3.dpx", "f4.dpx", "f5.dpx"}, Items())
        ' Selects f2, f3 and f5; on Up f2 moves to 0, f3 then fills 1 and f5 swaps with f4.
        For Each i In {1, 2, 4}
            frm.lstIFiles.SetSelected(i, True)
        Next
        frm.btnUp.PerformClick()
        Assert.Equal({"f2.dpx", "f3.dpx", "f1.dpx", "f5.dpx", "f4.dpx"}, Items())
        Assert.Equal({0, 1, 3}, Selected())
        ' With the first file selected, Up only clears the selection.
        frm.btnUp.PerformClick()
        Assert.Equal({"f2.dpx", "f3.dpx", "f1.dpx", "f5.dpx", "f4.dpx"}, Items())
        Assert.Empty(Selected())

        frm.lstIFiles.SetSelected(0, True)
        frm.lstIFiles.SetSelected(2, True)
        ' f2 at 0 and f1 at 2 each move down one place, to 1 and 3; a second click takes them to 2
        ' and 4.
        frm.btnDown.PerformClick()
        Assert.Equal({"f3.dpx", "f2.dpx", "f5.dpx", "f1.dpx", "f4.dpx"}, Items())
        Assert.Equal({1, 3}, Selected())
        frm.btnDown.PerformClick()
        Assert.Equal({"f3.dpx", "f5.dpx", "f2.dpx", "f4.dpx", "f1.dpx"}, Items())
        Assert.Equal({2, 4}, Selected())
        ' With the last file selected, Down only clears the selection.
        frm.btnDown.PerformClick()
        Assert.Empty(Selected())

        ' Adding f0 re-sorts the whole list, dropping the order made with Up and Down.
        AddFiles("f0.dpx")
        Assert.Equal({"f0.dpx", "f1.dpx", "f2.dpx", "f3.dpx", "f4.dpx", "f5.dpx"}, Items())
    End Sub

    <Fact>
    Public Sub Directory_ConvertsItsFramesInNameOrder()
        Dim empty As String = Named("empty")
        Directory.CreateDirectory(empty)
        Directory.CreateDirectory(Named("take"))
        ' Written out of order with mixed byte orders; red n * 4 becomes n in the 8-bit output.
        For Each n In {7, 2, 9, 4, 1, 10, 5, 3, 8, 6}
            MakeDpx(Path.Combine(Named("take"), "take_" & n.ToString("0000") & ".dpx"), 1, 1, n Mod 2 = 0, n * 4, 0, 0)
        Next
        frm.TabInputSel.SelectedIndex = 1
        frm.dirBrowserDialog.SelectedPath = empty
        ' The empty folder gives a message instead of a frame count; the second OK dismisses it.
        Assert.Equal("There were no DPX files in the directory selected", Answering(Sub() frm.btnDirectory.PerformClick(), "OK", "OK").Last())
        frm.dirBrowserDialog.SelectedPath = Named("take")
        Answering(Sub() frm.btnDirectory.PerformClick(), "OK")
        Assert.Equal(" 10 DPX frames selected for processing.", frm.Panel1.Text)

        ' Index 2 is RGB, three bytes a pixel, so each 1 x 1 frame adds n, 0, 0.
        frm.cmbFormat.SelectedIndex = 2
        frm.txtOutput.Text = Named("out.rgb")
        RunConvert("OK")
        ' Bytes 1 to 10 in order show the frames were taken by name, not by creation order.
        Assert.Equal(Enumerable.Range(1, 10).SelectMany(Function(n) New Byte() {n, 0, 0}), File.ReadAllBytes(Named("out.rgb")))
    End Sub

    <Fact>
    Public Sub NumberedRange_ChecksTheLastFileAndConvertsTheRangeInOrder()
        ' The i-th name from 0 gets red i + 1, so take_0010 to take_0015 yield 1 to 6; the other
        ' four try a start without a number and three wrong ends.
        Frames("take_0010.DPX", "take_0011.DPX", "take_0012.DPX", "take_0013.DPX", "take_0014.DPX", "take_0015.DPX", "take_0009.dpx", "take_015.dpx", "shot_0015.dpx", "take.dpx")
        frm.TabInputSel.SelectedIndex = 2
        ' End before any start is refused with a message.
        Assert.Equal({"Please specify the starting filename"}, Answering(Sub() frm.btnEnd.PerformClick(), "OK"))
        Answering(Sub() frm.btnStart.PerformClick(), "Open|take.dpx")
        Assert.Equal(Named("take.dpx"), frm.txtStart.Text)
        Answering(Sub() frm.btnStart.PerformClick(), "Open|take_0010.DPX")
        Dim shown As New List(Of String)
        ' Each wrong last file shows its own message and leaves the end box empty: another prefix,
        ' a lower number, fewer digits.
        For Each last In {"shot_0015.dpx", "take_0009.dpx", "take_015.dpx"}
            shown.Add(Answering(Sub() frm.btnEnd.PerformClick(), "Open|" & last, "OK").Last())
            Assert.Equal("", frm.txtEnd.Text)
        Next
        Assert.Equal({"There is a mismatch in the First and the Last file name. Cannot continue",
                      "The frame number of Last file is less then frame number of First file.",
                      "The number of digits in the First and Last frame number must be same"}, shown)
        Answering(Sub() frm.btnEnd.PerformClick(), "Open|take_0015.DPX")
        Assert.Equal(" 6 DPX frames selected for processing.", frm.Panel1.Text)

        frm.cmbFormat.SelectedIndex = 2
        frm.txtOutput.Text = Named("out.rgb")
        RunConvert("OK")
        Assert.Equal(New Byte() {1, 0, 0, 2, 0, 0, 3, 0, 0, 4, 0, 0, 5, 0, 0, 6, 0, 0}, File.ReadAllBytes(Named("out.rgb")))
        ' The range was fixed before the deletion, so Convert asks to replace out.rgb, then stops
        ' with error 001 naming the missing file.
        File.Delete(Named("take_0012.DPX"))
        Assert.Equal("ERROR 001: Conversion aborted. " & Named("take_0012.DPX") & " could not be found", RunConvert("Yes", "OK").Last())
    End Sub

    <Fact>
    Public Sub FrameSize_TakesOnlyDigitsAndEnablesCropAndResizeOnceBothAreGiven()
        ' Top-row and keypad digits stay; a letter, Shift alone and Shift with 5 add nothing,
        ' leaving 12.
        Press(frm.txtWidth, Keys.D1, "1")
        Press(frm.txtWidth, Keys.NumPad2, "2")
        Press(frm.txtWidth, Keys.A, "a")
        Press(frm.txtWidth, Keys.ShiftKey Or Keys.Shift)
        Press(frm.txtWidth, Keys.D5 Or Keys.Shift, "%")
        Assert.Equal("12", frm.txtWidth.Text)
        Press(frm.txtWidth, Keys.Left)
        Assert.False(frm.radCrop.Enabled)
        Press(frm.txtHeight, Keys.D7, "7")
        ' A height of 7 with width 12 enables both crop and resize.
        Assert.True(frm.radCrop.Enabled And frm.radRSize.Enabled)
    End Sub

    <Fact>
    Public Sub OutputFile_BrowseAndFormatChooseWhatIsWritten()
        MakeDpx(Named("a.dpx"), 2, 1, True, 1023, 1023, 1023, 1023, 0, 0)
        AddFiles("a.dpx")
        Answering(Sub() frm.btnBrowse.PerformClick(), "Save|out.yuv")
        Assert.Equal(Named("out.yuv"), frm.txtOutput.Text)
        ' White then red, as YUV 4:2:0, YUV 4:4:4 and RGB.
        Dim expected = {New Byte() {235, 81, 109, 184}, New Byte() {235, 81, 128, 90, 128, 240}, New Byte() {255, 255, 255, 255, 0, 0}}
        ' 4:2:0 of 2 x 1 keeps Y 235 and 81 and one chroma pair, U (128 + 90 + 1) \ 2 = 109 and V
        ' (128 + 240 + 1) \ 2 = 184.
        For i = 0 To 2
            frm.cmbFormat.SelectedIndex = i
            RunConvert(If(i = 0, {"OK"}, {"Yes", "OK"}))
            ' Each read holds one frame, so Yes replaces the file rather than letting convert
            ' append to it.
            Assert.Equal(expected(i), File.ReadAllBytes(Named("out.yuv")))
        Next
    End Sub

    <Fact>
    Public Sub Convert_WritesTheListedFramesAndReportsTheResolution()
        MakeDpx(Named("f1.dpx"), 2, 2, True, 1023, 1023, 1023, 1023, 1023, 1023, 1023, 1023, 1023, 1023, 1023, 1023)
        MakeDpx(Named("f2.dpx"), 2, 2, False, 1023, 0, 0, 1023, 0, 0, 1023, 0, 0, 1023, 0, 0)
        AddFiles("f1.dpx", "f2.dpx")
        frm.txtOutput.Text = Named("out.yuv")
        File.WriteAllText(Named("out.yuv"), "old")
        ' Answering No to the replace prompt shows nothing further and leaves the old content.
        Assert.Empty(RunConvert("No").Skip(1))
        Assert.Equal("old", File.ReadAllText(Named("out.yuv")))

        Dim shown = RunConvert("Yes", "OK")
        Assert.Equal("Output file already exist. Do you want to replace it?", shown(0))
        Assert.Equal("File conversion completed successfully. Output file with frame resolution 2X2 is saved at " & vbCrLf & Named("out.yuv"), shown(1))
        ' Two 2 x 2 frames at 6 bytes each in 4:2:0: white gives Y 235 four times with U, V 128,
        ' red gives 81 four times with 90 and 240.
        Assert.Equal(New Byte() {235, 235, 235, 235, 128, 128, 81, 81, 81, 81, 90, 240}, File.ReadAllBytes(Named("out.yuv")))
    End Sub

    <Fact>
    Public Sub Convert_CropResizeAndMultipleOf16ReachTheFrames()
        ' A 4 x 2 frame whose pixels have red 1 to 8 as 8-bit values.
        MakeDpx(Named("a.dpx"), 4, 2, True, 4, 0, 0, 8, 0, 0, 12, 0, 0, 16, 0, 0, 20, 0, 0, 24, 0, 0, 28, 0, 0, 32, 0, 0)
        AddFiles("a.dpx")
        frm.cmbFormat.SelectedIndex = 2
        frm.txtOutput.Text = Named("out.rgb")
        frm.txtWidth.Text = "2"
        ' With crop in effect, 2 x 1 comes from left (4 - 2) \ 2 = 1 and top (2 - 1) \ 2 = 0:
        ' pixels 2 and 3.
        frm.txtHeight.Text = "1"
        Assert.Contains("resolution 2X1 ", RunConvert("OK")(0))
        Assert.Equal(New Byte() {2, 0, 0, 3, 0, 0}, File.ReadAllBytes(Named("out.rgb")))
        ' Resize samples columns 0 and 2 of row 0, pixels 1 and 3.
        frm.radRSize.Checked = True
        RunConvert("Yes", "OK")
        Assert.Equal(New Byte() {1, 0, 0, 3, 0, 0}, File.ReadAllBytes(Named("out.rgb")))
        ' Rounding 2 x 1 down to multiples of 16 gives 0, so error 008 ends the run and the button
        ' reads Convert again.
        frm.chkMultiple.Checked = True
        Assert.StartsWith("ERROR 008:", RunConvert("Yes", "OK").Last())
        Assert.Equal("Convert", frm.btnConvert.Text)
    End Sub

    <Fact>
    Public Sub Convert_MoreThan100FramesKeepsToTheEvaluationLimit()
        Directory.CreateDirectory(Named("take"))
        ' 101 frames, one past the limit; as RGB 1 x 1 each adds 3 bytes, so 100 converted frames
        ' make 300.
        For n = 1 To 101
            MakeDpx(Path.Combine(Named("take"), "take_" & n.ToString("0000") & ".dpx"), 1, 1, True, 4, 0, 0)
        Next
        frm.TabInputSel.SelectedIndex = 1
        frm.dirBrowserDialog.SelectedPath = Named("take")
        Answering(Sub() frm.btnDirectory.PerformClick(), "OK")
        frm.cmbFormat.SelectedIndex = 2
        frm.txtOutput.Text = Named("out.rgb")
        Assert.Equal("Evaluation version can convert only 100 frames. Do you want to convert the first 100 frames?", RunConvert("Yes", "OK")(0))
        Assert.Equal(300, New FileInfo(Named("out.rgb")).Length)
    End Sub

    ''' <summary>
    ''' Converts five 320 x 240 frames, each a colour of its own, clicking Convert once while it
    ''' reads "Cancel", after the first frame.
    ''' </summary>
    Private Function ConvertClickingCancel(ByVal ParamArray answers() As String) As List(Of String)
        Dim names As New List(Of String)
        For n = 1 To 5
            names.Add("f" & n & ".dpx")
            ' Red n * 100 becomes n * 25 in 8 bits, so each frame's first luma byte tells which
            ' frame it is.
            MakeDpx(Named(names.Last()), 320, 240, True, Enumerable.Repeat({n * 100, 0, 0}, 320 * 240).SelectMany(Function(p) p).ToArray())
        Next
        AddFiles(names.ToArray())
        frm.txtOutput.Text = Named("out.yuv")
        ' Polls each millisecond; once the button reads Cancel and progress is above 0 it stops
        ' itself, so it clicks exactly once, mid-run.
        Dim t As New Timer()
        t.Interval = 1
        AddHandler t.Tick,
            Sub()
                If frm.btnConvert.Text = "Cancel" AndAlso frm.prgConvert.Value > 0 Then
                    t.Stop()
                    frm.btnConvert.PerformClick()
                End If
            End Sub
        t.Start()
        Try
            Return RunConvert(answers)
        Finally
            ' Disposed even on failure, so a stray tick cannot click in a later test.
            t.Dispose()
        End Try
    End Function

    <Fact>
    Public Sub Cancel_AnsweredNoGoesOnWithEveryFrame()
        Dim shown = ConvertClickingCancel("No", "OK")
        Assert.Equal("Do you really want to abort the conversion?", shown(0))
        Assert.StartsWith("File conversion completed successfully.", shown(1))
        Dim data = File.ReadAllBytes(Named("out.yuv"))
        ' A 320 x 240 4:2:0 frame is 76800 luma plus 2 x 160 x 120 chroma bytes, 115200 in all.
        Assert.Equal(5 * 115200, data.Length)
        ' Each frame's first luma sample: 16 + 65.738 * (n * 25) / 256, rounded.
        Assert.Equal(New Byte() {22, 29, 35, 42, 48}, Enumerable.Range(0, 5).Select(Function(i) data(i * 115200)))
    End Sub

    <Fact>
    Public Sub Cancel_AnsweredYesStopsWithAPartialFile()
        Dim shown = ConvertClickingCancel("Yes", "OK")
        Assert.Equal("Do you really want to abort the conversion?", shown(0))
        Assert.StartsWith("File conversion aborted. Incomplete output file", shown(1))
        ' At least one frame and at most four reach the file.
        Assert.InRange(New FileInfo(Named("out.yuv")).Length, 115200, 4 * 115200)
        Assert.Equal("Convert", frm.btnConvert.Text)
    End Sub

    <Fact>
    Public Sub Clear_PutsEveryFieldBack()
        Frames("a.dpx")
        AddFiles("a.dpx")
        frm.txtOutput.Text = Named("out.yuv")
        frm.cmbFormat.SelectedIndex = 2
        frm.txtDirectory.Text = dir
        frm.txtStart.Text = Named("a.dpx")
        frm.txtEnd.Text = Named("a.dpx")
        frm.txtWidth.Text = "16"
        frm.txtHeight.Text = "8"
        frm.chkMultiple.Checked = True
        frm.radRSize.Checked = True
        frm.btnClear.PerformClick()
        Assert.Empty(frm.lstIFiles.Items)
        Assert.All({frm.txtOutput, frm.txtDirectory, frm.txtStart, frm.txtEnd, frm.txtWidth, frm.txtHeight}, Sub(c) Assert.Equal("", c.Text))
        Assert.Equal("", frm.Panel1.Text)
        Assert.Equal("YUV 4:2:0", frm.cmbFormat.Text)
        ' With the sizes empty, crop is disabled again, and the crop choice is back in place of
        ' resize.
        Assert.False(frm.chkMultiple.Checked Or frm.radCrop.Enabled)
        Assert.True(frm.radCrop.Checked)
    End Sub

    <Fact>
    Public Sub About_OpensAndOkClosesIt()
        Assert.Equal({"About DPX2YUV"}, Answering(Sub() frm.mnuContents.PerformClick(), "OK"))
        Assert.Empty(Application.OpenForms.OfType(Of About)())
    End Sub

    <Fact>
    Public Sub Exit_EndsTheProgram()
        frm.mnuExit.PerformClick()
        Assert.True(frm.IsDisposed)
    End Sub

End Class
