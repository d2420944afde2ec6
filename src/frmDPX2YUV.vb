''' <summary>
''' Windows form that builds a queue of DPX frames from one of three input tabs (a hand-ordered
''' list, a whole directory, or a numbered range between a first and a last file) and passes each
''' frame in turn to convert, always with the same output path. btnStart_Click and btnEnd_Click
''' split the chosen names into a prefix, a frame number and a digit count, which btnConvert_Click
''' later uses to rebuild every name in the range. The KeyDown handlers set tText, and the
''' TextChanged handler that follows reads it to roll back a rejected keystroke. During a run
''' btnConvert becomes a Cancel button. A second click only sets cancel, which the loop checks
''' between frames after Application.DoEvents. Reset returns the controls to idle after a run
''' finishes, is aborted or fails.
''' </summary>
Public Class frmDPX2YUV

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#Region " Global variables "
    Dim oFile As String
    Dim ctrl As Boolean
    ''' <summary>
    ''' Set by the width and height KeyDown handlers when the key is rejected; the next TextChanged
    ''' handler reads it and puts the last accepted text back.
    ''' </summary>
    Dim tText As Boolean
    ''' <summary>
    ''' Last accepted contents of txtWidth, written back when a rejected key changes the box.
    ''' </summary>
    Dim WidthTxt As String
    ''' <summary>
    ''' Last accepted contents of txtHeight, used the same way as WidthTxt.
    ''' </summary>
    Dim HeightTxt As String
    ''' <summary>
    ''' Sorted *.dpx paths of the chosen directory, filled only by btnDirectory_Click and read by
    ''' index in the conversion loop.
    ''' </summary>
    Dim files() As String
    ''' <summary>
    ''' Frame number taken from the digits just before the extension of the first file; with sLen it
    ''' rebuilds zero-padded names for the range tab.
    ''' </summary>
    Dim sNumber As Integer
    Dim eNumber As Integer
    ''' <summary>
    ''' Digit count of the first file's frame number, including leading zeros, so 0042 gives 4.
    ''' </summary>
    Dim sLen As Integer
    Dim eLen As Integer
    ''' <summary>
    ''' Path of the first file up to its trailing digits; each range frame is named sFile + padded
    ''' number + extension.
    ''' </summary>
    Dim sFile As String
    ''' <summary>
    ''' Prefix of the last file, which must equal sFile after trimming.
    ''' </summary>
    Dim eFile As String
    ''' <summary>
    ''' Set by clicking btnConvert while its caption is Cancel, checked once per frame in the loop,
    ''' and cleared by Reset.
    ''' </summary>
    Dim cancel As Boolean
#End Region

#Region " Form Load "
    ''' <summary>
    ''' Puts the list into multi-select mode, picks the first format, hides the progress bar and
    ''' attaches hover hints to the buttons.
    ''' </summary>
    Private Sub frmDPX2YUV_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ttip As New ToolTip

        'Allow multiple files to be selected
        lstIFiles.SelectionMode = SelectionMode.MultiExtended
        'Set default value for all textboxes and combboboxes
        cmbFormat.Text = cmbFormat.Items(0)
        WidthTxt = ""
        HeightTxt = ""
        prgConvert.Visible = False
        'Set properties for tooltip
        ttip.AutoPopDelay = 3000
        ttip.InitialDelay = 1000
        ttip.ReshowDelay = 500
        ttip.ShowAlways = True

        'Set tooltip for all the buttons.
        ttip.SetToolTip(btnAdd, "Add DPX files to list")
        ttip.SetToolTip(btnSub, "Remove selected files from list")
        ttip.SetToolTip(btnUp, "Move selected files up")
        ttip.SetToolTip(btnDown, "Move selected files down")
        ttip.SetToolTip(radCrop, "Crops frames to specified size from center of the frame")
        ttip.SetToolTip(radRSize, "Resizes frames to specified size")
        ttip.SetToolTip(btnConvert, "Click to convert files")
        ttip.SetToolTip(chkMultiple, "Restrict frame size to multiple of 16")
    End Sub
#End Region

#Region " Add Button Click "
    ''' <summary>
    ''' Adds the chosen files to lstIFiles. It skips any path that FindString already matches, and
    ''' any path whose text after the last dot is not dpx (case-insensitive). One message after the
    ''' loop covers all rejected files.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click, mnuAdd.Click
        Dim FileName() As String
        Dim i As Integer
        Dim NonDPX As Boolean

        'Set property for file dialog
        With ofgAdd
            .Filter = "DPX Files (*.dpx)|*.dpx|All files (*.*)|*.*"
            .Multiselect = True
            .RestoreDirectory = True
            Try
                If .ShowDialog() = DialogResult.OK Then
                    FileName = .FileNames
                    ' Turning sorting on re-sorts the whole list by name, so an order set with the
                    ' up and down buttons is lost once files are added.
                    lstIFiles.Sorted = True
                    'loop through the selected list and add to List Files
                    For i = 0 To UBound(FileName)
                        ' FindString matches items that begin with the given text, ignoring case,
                        ' so a path that is a prefix of an existing item counts as already
                        ' present.
                        If lstIFiles.FindString(FileName(i)) = ListBox.NoMatches Then
                            ' Example: C:\seq\f.0001.DPX yields DPX after the last dot, which
                            ' lowercases to dpx, so it is added.
                            If LCase(Mid(FileName(i), InStrRev(FileName(i), ".") + 1)) = "dpx" Then
                                lstIFiles.Items.Add(FileName(i))
                            Else
                                NonDPX = True
                            End If
                        End If
                    Next
                    Panel1.Text = Str(lstIFiles.Items.Count) & " DPX frames selected for processing."
                    If NonDPX = True Then
                        NonDPX = False
                        MsgBox("Invalid files found. Only DPX files with (*.dpx) extension can be added", MsgBoxStyle.Information, "DPX2YUV")
                    End If
                End If
            Catch e1 As InvalidOperationException
                MsgBox("Too many number of files were selected.Please use the 'Select Input Directory' option to process large volume of files", MsgBoxStyle.Exclamation, "DPX2YUV")
            End Try
        End With
    End Sub
#End Region

#Region " Subtract Button Click "
    Private Sub btnSub_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSub.Click, mnuRemove.Click
        'Remove all items selected in the listbox
        If lstIFiles.SelectedIndices.Count > 0 Then
            ' Always removes the last selected index, so the removal shifts no item that is still
            ' selected (Mono's ListBox does not shift the selection along).
            Do While lstIFiles.SelectedIndices.Count > 0
                lstIFiles.Items.RemoveAt(lstIFiles.SelectedIndices(lstIFiles.SelectedIndices.Count - 1))
            Loop
        End If
    End Sub
#End Region

#Region " Exit Menu Click "
    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        'Exit application
        Dispose(True)
    End Sub
#End Region

#Region " Up Button Click "
    ''' <summary>
    ''' Moves each contiguous block of selected items up one place and keeps the moved items
    ''' selected. Example: with selection 2, 3, 5, block 2..3 goes to 1..2 and the old item 1 drops
    ''' to 3; then item 5 goes to 4 and the old item 4 drops to 5.
    ''' </summary>
    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        'Move selected items up 
        If lstIFiles.SelectedIndices.Count > 0 Then
            Dim n As Integer
            Dim CurIndex As Integer
            Dim CurEndIndex As Integer
            Dim n1 As Long
            Dim displacedItem As String
            Dim nSel As Long

            nSel = lstIFiles.SelectedIndices.Count

            'Check if topmost item is already selected
            If lstIFiles.SelectedIndices(0) = 0 Then
                lstIFiles.ClearSelected()
                Exit Sub
            End If

            'Loop through all selected items and move them up one position
            ' Sorting is off while items move, else Mono's ListBox sorts them back at once.
            lstIFiles.Sorted = False
            n1 = 0
            ' The selection changes as blocks move, but the number of selected items stays nSel
            ' and later blocks keep their indices, so n1 still points at the next block.
            Do While n1 < nSel
                CurIndex = lstIFiles.SelectedIndices(n1)
                CurEndIndex = CurIndex
                If n1 < nSel - 1 Then
                    ' Extends CurIndex..CurEndIndex over adjacent indices so that each contiguous
                    ' block moves as one unit.
                    Do While lstIFiles.SelectedIndices(n1 + 1) - lstIFiles.SelectedIndices(n1) = 1
                        CurEndIndex = lstIFiles.SelectedIndices(n1 + 1)
                        n1 = n1 + 1
                        ' Stopping at the last selected index keeps SelectedIndices(n1 + 1) from
                        ' being read past the end.
                        If n1 = nSel - 1 Then
                            Exit Do
                        End If
                    Loop
                End If
                ' Steps past the block's last index to the first index of the next block.
                n1 = n1 + 1

                ' The item above the block is saved, each block item is copied up one slot, and
                ' the saved item goes into the slot freed at the block's end.
                displacedItem = lstIFiles.Items(CurIndex - 1)
                For n = CurIndex To CurEndIndex
                    lstIFiles.Items(n - 1) = lstIFiles.Items(n)
                    lstIFiles.SetSelected(n - 1, True)
                Next
                lstIFiles.Items(CurEndIndex) = displacedItem
                ' CurEndIndex now holds the displaced item, so it is deselected and only the moved
                ' items stay selected.
                lstIFiles.SetSelected(CurEndIndex, False)
            Loop
        End If
    End Sub
#End Region

#Region " Browse Button click "
    ''' <summary>
    ''' The chosen name only fills txtOutput; the format actually sent to convert comes from
    ''' cmbFormat, not from the extension picked here.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        'Save file dialog for Output file
        With sfdOutput
            .Filter = "YUV Files (*.yuv)|*.yuv|RGB files (*.rgb)|*.rgb"
        End With
        If sfdOutput.ShowDialog() = DialogResult.OK Then
            txtOutput.Text = sfdOutput.FileName
        End If
    End Sub
#End Region

#Region " Delete files from List "
    ''' <summary>
    ''' The Delete key runs the same last-index-first removal loop as btnSub_Click.
    ''' </summary>
    Private Sub lstIFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstIFiles.KeyDown
        'Delete key performs same function as - button
        If e.KeyCode = Keys.Delete Then
            If lstIFiles.SelectedIndices.Count > 0 Then
                Do While lstIFiles.SelectedIndices.Count > 0
                    lstIFiles.Items.RemoveAt(lstIFiles.SelectedIndices(lstIFiles.SelectedIndices.Count - 1))
                Loop
            End If
        End If
    End Sub
#End Region

#Region " Down Button Click "
    ''' <summary>
    ''' Mirror of btnUp_Click: each contiguous block of selected items moves down one slot, and the
    ''' item just below the block goes to the block's first slot. If the last item is selected,
    ''' nothing moves and the selection is cleared.
    ''' </summary>
    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        'Move selected items down 
        If lstIFiles.SelectedIndices.Count > 0 Then
            Dim n As Integer
            Dim CurIndex As Integer
            Dim CurEndIndex As Integer
            Dim n1 As Long
            Dim displacedItem As String
            Dim nSel As Long

            nSel = lstIFiles.SelectedIndices.Count

            'Check if last item is already selected
            If lstIFiles.GetSelected(lstIFiles.Items.Count - 1) = True Then
                lstIFiles.ClearSelected()
                Exit Sub
            End If

            'Loop through all selected items and move them down one position
            lstIFiles.Sorted = False
            n1 = 0
            Do While n1 < nSel
                CurIndex = lstIFiles.SelectedIndices(n1)
                CurEndIndex = CurIndex
                If n1 < nSel - 1 Then
                    Do While lstIFiles.SelectedIndices(n1 + 1) - lstIFiles.SelectedIndices(n1) = 1
                        CurEndIndex = lstIFiles.SelectedIndices(n1 + 1)
                        n1 = n1 + 1
                        If n1 = nSel - 1 Then
                            Exit Do
                        End If
                    Loop
                End If
                n1 = n1 + 1

                ' Copies run from the block's end downward, so no item is overwritten before it
                ' has been moved.
                displacedItem = lstIFiles.Items(CurEndIndex + 1)
                For n = CurEndIndex To CurIndex Step -1
                    lstIFiles.Items(n + 1) = lstIFiles.Items(n)
                    lstIFiles.SetSelected(n + 1, True)
                Next
                lstIFiles.Items(CurIndex) = displacedItem
                lstIFiles.SetSelected(CurIndex, False)
            Loop
        End If
    End Sub
#End Region

#Region " KeyPressed for Text Boxes "
    Private Sub txtWidth_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWidth.KeyDown
        ' Key data D0-D9 are the top-row digits and NumPad0-NumPad9 the numeric keypad digits, with no
        ' Shift, Ctrl or Alt held. Any other key marks the next text change for undo; these keys clear the mark.
        If (e.KeyData >= Keys.D0 And e.KeyData <= Keys.D9) Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Delete Or (e.KeyData >= Keys.NumPad0 And e.KeyData <= Keys.NumPad9) Then
            tText = False
        Else
            tText = True
        End If
    End Sub
    ''' <summary>
    ''' Same rule as txtWidth_KeyDown; both boxes share the single tText flag.
    ''' </summary>
    Private Sub txtHeight_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtHeight.KeyDown
        If (e.KeyData >= Keys.D0 And e.KeyData <= Keys.D9) Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Enter Or e.KeyCode = Keys.Delete Or (e.KeyData >= Keys.NumPad0 And e.KeyData <= Keys.NumPad9) Then
            tText = False
        Else
            tText = True
        End If
    End Sub
#End Region

#Region " Textbox Text changed event "
    ''' <summary>
    ''' A rejected key sets tText, so the change it causes is undone by writing WidthTxt back. That
    ''' assignment raises TextChanged again with tText now False, which stores the restored text.
    ''' Example: WidthTxt is 720, typing a gives 720a, and the box goes back to 720.
    ''' </summary>
    Private Sub txtWidth_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWidth.TextChanged
        ' An empty box is always accepted, even after a rejected key, and tText then keeps its
        ' value until the next key.
        If tText = True And txtWidth.Text <> "" Then
            tText = False
            txtWidth.Text = WidthTxt
        Else
            WidthTxt = txtWidth.Text
        End If
        ' Crop and resize are offered only when both sizes are filled; btnConvert_Click reads
        ' radCrop.Enabled to decide whether any size is sent.
        If txtWidth.Text <> "" And txtHeight.Text <> "" Then
            radCrop.Enabled = True
            radRSize.Enabled = True
        Else
            radCrop.Enabled = False
            radRSize.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Same rollback as txtWidth_TextChanged, using HeightTxt.
    ''' </summary>
    Private Sub txtHeight_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHeight.TextChanged
        If tText = True And txtHeight.Text <> "" Then
            tText = False
            txtHeight.Text = HeightTxt
        Else
            HeightTxt = txtHeight.Text
        End If
        If txtWidth.Text <> "" And txtHeight.Text <> "" Then
            radCrop.Enabled = True
            radRSize.Enabled = True
        Else
            radCrop.Enabled = False
            radRSize.Enabled = False
        End If
    End Sub
#End Region

#Region " About Menu Click "
    Private Sub mnuContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuContents.Click
        'Show the About box
        Dim aboutBox As About
        aboutBox = New About
        aboutBox.ShowDialog()
    End Sub
#End Region

#Region " Convert Button click "
    ''' <summary>
    ''' Acts as Convert or Cancel depending on its caption. As Convert it checks the input for the
    ''' selected tab, deletes any existing output file and packs the options. It then calls convert
    ''' once per frame with the same output path, and reports x1 by y1 as the frame resolution. It
    ''' runs on the UI thread, and its Application.DoEvents calls are what let a Cancel click get
    ''' through.
    ''' </summary>
    Private Sub btnConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConvert.Click
        Dim file As String
        Dim Num As String
        Dim x As Integer, y As Integer
        Dim multi As Integer
        Dim cwidth As Integer
        Dim cheight As Integer
        Dim format As Integer
        Dim Num_Files As Integer
        Dim x1 As Integer
        Dim y1 As Integer
        Dim ret As Integer


        'Check for conditions in which conversion is not possible
        If btnConvert.Text <> "Cancel" Then
            ' Each tab has its own required input: items in the list, a directory path, or both
            ' ends of a range.
            If TabInputSel.SelectedIndex = 0 And lstIFiles.Items.Count <= 0 Then
                MsgBox("No DPX files selected for conversion. Please add files using the + button", MsgBoxStyle.Information, "DPX2YUV")
                Exit Sub
            ElseIf TabInputSel.SelectedIndex = 1 And Trim(txtDirectory.Text) = "" Then
                MsgBox("Please select a directory containing DPX files", MsgBoxStyle.Information, "DPX2YUV")
                Exit Sub
            ElseIf TabInputSel.SelectedIndex = 2 And (Trim(txtStart.Text) = "" Or Trim(txtEnd.Text) = "") Then
                MsgBox("Please select the First and Last DPX files", MsgBoxStyle.Information, "DPX2YUV")
                Exit Sub
            End If
            If txtOutput.Text = "" Then
                MsgBox("Please enter the output file name", MsgBoxStyle.Information, "DPX2YUV")
                Exit Sub
            End If

            'Check if output file already exists. Ask to replace if exists
            Try
                ' Deleting the old file first means frames never go into an earlier output;
                ' declining leaves every setting unchanged.
                If System.IO.File.Exists(txtOutput.Text) Then
                    If MsgBox("Output file already exist. Do you want to replace it?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "DPX2YUV") = MsgBoxResult.Yes Then
                        System.IO.File.Delete(txtOutput.Text)
                    Else
                        Exit Sub
                    End If
                End If
            Catch e1 As System.IO.IOException
                MsgBox("Cannot open output file for writing", MsgBoxStyle.Critical, "DPX2YUV")
                Reset()
                Exit Sub
            End Try

            'Determine if the output restricted to multiple of 16
            If chkMultiple.Checked = True Then
                multi = 1
            Else
                multi = 0
            End If

            'Get Frame size 
            If radCrop.Enabled = True Then
                If radCrop.Checked = True Then
                    multi = multi + 2
                End If
                cwidth = Trim(txtWidth.Text)
                cheight = Trim(txtHeight.Text)
            Else
                cwidth = 0
                cheight = 0
            End If

            ' The code passed on is not the list index: item 0 maps to 1, item 1 to 0, and any
            ' later item to 2.
            If cmbFormat.SelectedIndex = 0 Then
                format = 1
            ElseIf cmbFormat.SelectedIndex = 1 Then
                format = 0
            Else
                format = 2
            End If

            ' Num_Files is the last zero-based index, not a count. Example: a range from 7 to 12
            ' gives 5, so the loop converts six frames.
            If TabInputSel.SelectedIndex = 0 Then
                Num_Files = lstIFiles.Items.Count - 1
            ElseIf TabInputSel.SelectedIndex = 1 Then
                Num_Files = UBound(files)
            Else
                Num_Files = eNumber - sNumber
            End If

            ' A negative last index would make the loop run zero times and then report success, so
            ' it is stopped here instead.
            If Num_Files < 0 Then
                MsgBox("Unexpected ERROR: Please check input files", MsgBoxStyle.Critical, "DPX2YUV")
                Reset()
                Exit Sub
            End If

            prgConvert.Visible = True
            prgConvert.Value = prgConvert.Minimum
            ' The maximum equals the frame count, so prgConvert.Value = x + 1 reaches it on the
            ' last frame.
            prgConvert.Maximum = Num_Files + 1
            btnConvert.Text = "Cancel"
            btnClear.Enabled = False
            GrpOPProp.Enabled = False
            TabInputSel.Enabled = False
            ' Lets the disabled controls and the new caption repaint before the long loop starts.
            Application.DoEvents()

            ' A last index above 99 means more than 100 frames; accepting caps the loop at index
            ' 99, which is the first 100 frames.
            If Num_Files > 99 Then
                If MsgBox("Evaluation version can convert only 100 frames. Do you want to convert the first 100 frames?", MsgBoxStyle.YesNo + MsgBoxStyle.Information, "DPX2YUV") = MsgBoxResult.Yes Then
                    Num_Files = 99
                Else
                    Reset()
                    Exit Sub
                End If
            End If

            ' The tab control is disabled during the run, so the source chosen each pass stays the
            ' same for the whole loop.
            For x = 0 To Num_Files
                If TabInputSel.SelectedIndex = 0 Then
                    file = lstIFiles.Items(x)
                ElseIf TabInputSel.SelectedIndex = 1 Then
                    file = files(x)
                Else
                    ' Pads the frame number with leading zeros back to the first file's digit
                    ' count. With sNumber 7, sLen 4 and x 3 it yields "0010". The first file's
                    ' extension is kept as it is written.
                    Num = Trim(Str(x + sNumber))
                    For y = 1 To (sLen - Len(Num))
                        Num = 0 & Num
                    Next
                    file = sFile & Num & Mid(txtStart.Text, InStrRev(txtStart.Text, "."))
                End If
                ' The status is set before DoEvents, so the user sees the next frame, and a Cancel
                ' click queued meanwhile is handled before that frame is converted.
                StatusBar.Panels.Item(0).Text = "Converting " & file & " ..."
                Application.DoEvents()
                ' Declining the abort clears the flag and goes on with the current frame.
                If cancel Then
                    If MsgBox("Do you really want to abort the conversion?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "DPX2YUV") = MsgBoxResult.Yes Then
                        Reset()
                        ' x1 and y1 hold whatever the last call to convert left in them, or 0
                        ' before the first call.
                        MsgBox("File conversion aborted. Incomplete output file with frame resolution " & x1 & "X" & y1 & " is saved at " & vbCr & vbLf & txtOutput.Text, MsgBoxStyle.Exclamation, "DPX2YUV")
                        Exit Sub
                    Else
                        cancel = False
                    End If
                End If
                Try
                    ' Both paths are trimmed before the call, and the return code goes straight to
                    ' CheckError.
                    ret = convert(Trim(file), Trim(txtOutput.Text), multi, cheight, cwidth, format, x1, y1)
                Catch excep As Exception

                    Reset()
                    MsgBox("ERROR 000: Unexpected ERROR" & vbCrLf & "Please make sure the program and all its components are installed properly" & vbCrLf & "Please check input parameters.", MsgBoxStyle.Critical, "DPX2YUV")
                    If x <> 0 Then
                        MsgBox("File conversion aborted. Incomplete output file with frame resolution " & x1 & "X" & y1 & " is saved at " & vbCr & vbLf & txtOutput.Text, MsgBoxStyle.Exclamation, "DPX2YUV")
                    End If
                    Exit Sub
                End Try
                ' Only return code 3 lets the loop go on. Every other code, 0 included, ends the
                ' run after CheckError has shown any message and called Reset.
                If CheckError(file, ret) Then
                    Exit Sub
                End If
                prgConvert.Value = x + 1
            Next
            MsgBox("File conversion completed successfully. Output file with frame resolution " & x1 & "X" & y1 & " is saved at " & vbCr & vbLf & txtOutput.Text, MsgBoxStyle.Information, "DPX2YUV")
            Reset()
        Else
            ' Only raises the flag; the loop sees it after its next DoEvents and asks for
            ' confirmation.
            cancel = True
            Exit Sub
        End If
    End Sub
#End Region

#Region " First File Selection "
    ''' <summary>
    ''' Scans backward from the dot before the extension and collects digits until it meets a
    ''' non-digit. This splits the name into sFile, sNumber and sLen. Example: C:\seq\shot_0042.dpx
    ''' gives sFile C:\seq\shot_, sNumber 42 and sLen 4.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        Dim i As Integer
        Dim c As Boolean
        Dim char1 As Byte
        Dim Num As String
        With ofgAdd
            .Filter = "DPX files (*.dpx)|*.dpx"
            .Multiselect = False
            If .ShowDialog() = DialogResult.OK Then
                i = InStrRev(.FileName, ".")
                c = False
                If LCase(Mid(.FileName, i + 1)) = "dpx" Then
                    txtStart.Text = .FileName
                    Do While c = False
                        ' i always points at the leftmost digit found so far, so Mid at i - 1
                        ' reads the character just before it.
                        char1 = Asc(Mid(.FileName, i - 1, 1))
                        If char1 >= 48 And char1 <= 57 Then
                            ' Each digit is put in front of the others, so reading 2 and then 4
                            ' builds 42.
                            Num = Chr(char1) & Trim(Num)
                            i = i - 1
                        Else
                            ' Val drops leading zeros (0042 becomes 42), so the digit count is
                            ' kept apart in sLen for padding. If no digits come before the dot,
                            ' both are 0 and sFile is the name without its extension.
                            sNumber = Val(Trim(Num))
                            sLen = Len(Trim(Num))
                            c = True
                        End If
                    Loop
                    sFile = Mid(.FileName, 1, i - 1)
                Else
                    MsgBox("Selected file has unknown extension.", MsgBoxStyle.Critical, "DPX2YUV")
                End If
            End If
        End With
    End Sub
#End Region

#Region " Directory Selection "
    Private Sub btnDirectory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDirectory.Click
        'Show folder browser dialog
        With dirBrowserDialog
            .ShowNewFolderButton = True
            .RootFolder = Environment.SpecialFolder.MyComputer
            If dirBrowserDialog.ShowDialog() = DialogResult.OK Then
                ' Files are used in name order, whatever order GetFiles returns them in.
                files = System.IO.Directory.GetFiles(dirBrowserDialog.SelectedPath, "*.dpx")
                Array.Sort(files)
                If files.Length > 0 Then
                    txtDirectory.Text = dirBrowserDialog.SelectedPath
                    Panel1.Text = Str(UBound(files, 1) + 1) & " DPX frames selected for processing."
                Else
                    MsgBox("There were no DPX files in the directory selected", MsgBoxStyle.Information, "DPX2YUV")
                End If
            End If
        End With
    End Sub
#End Region

#Region " Last DPX Selection "
    ''' <summary>
    ''' Parses the last file the same way as btnStart_Click into eFile, eNumber and eLen. The pair
    ''' is rejected unless the prefixes match, the end number is not below the start number, and the
    ''' digit counts agree. A rejection empties txtEnd, so btnConvert_Click will ask for the range
    ''' again.
    ''' </summary>
    Private Sub btnEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnd.Click
        Dim i As Integer
        Dim c As Boolean
        Dim char1 As Byte
        Dim Num As String
        If Trim(txtStart.Text) = "" Then
            MsgBox("Please specify the starting filename", MsgBoxStyle.Information, "DPX2YUV")
            Exit Sub
        Else
            With ofgAdd
                .Filter = "DPX files (*.dpx)|*.dpx"
                .Multiselect = False
                If .ShowDialog() = DialogResult.OK Then
                    i = InStrRev(.FileName, ".")
                    c = False
                    If LCase(Mid(.FileName, i + 1)) = "dpx" Then
                        txtEnd.Text = .FileName
                        Do While c = False
                            char1 = Asc(Mid(.FileName, i - 1, 1))
                            If char1 >= 48 And char1 <= 57 Then
                                Num = Chr(char1) & Trim(Num)
                                i = i - 1
                            Else
                                eNumber = Val(Trim(Num))
                                eLen = Len(Trim(Num))
                                c = True
                            End If
                        Loop
                        eFile = Mid(.FileName, 1, i - 1)
                    Else
                        MsgBox("Selected file has unknown extension.", MsgBoxStyle.Information, "DPX2YUV")
                    End If
                    ' The count shown is inclusive, so 7 to 12 gives 6; it is cleared again if any
                    ' check below fails.
                    Panel1.Text = Str(eNumber - sNumber + 1) & " DPX frames selected for processing."
                    ' The prefixes are compared as exact text after trimming, so a case difference
                    ' in the path counts as a mismatch.
                    If Trim(sFile) <> Trim(eFile) Then
                        MsgBox("There is a mismatch in the First and the Last file name. Cannot continue", MsgBoxStyle.Information, "DPX2YUV")
                        txtEnd.Text = ""
                        Panel1.Text = ""
                    ElseIf eNumber < sNumber Then
                        MsgBox("The frame number of Last file is less then frame number of First file.", MsgBoxStyle.Information, "DPX2YUV")
                        txtEnd.Text = ""
                        Panel1.Text = ""
                    ElseIf eLen <> sLen Then
                        MsgBox("The number of digits in the First and Last frame number must be same", MsgBoxStyle.Information, "DPX2YUV")
                        txtEnd.Text = ""
                        Panel1.Text = ""
                    End If
                End If
            End With
        End If
    End Sub
#End Region

#Region " Reset Controls "
    ''' <summary>
    ''' Returns the form to idle after completion, abort, error or Clear. It re-enables input,
    ''' restores the Convert caption, hides and zeroes the progress bar, and clears cancel.
    ''' </summary>
    Private Sub Reset()
        Panel1.Text = ""
        GrpOPProp.Enabled = True
        TabInputSel.Enabled = True
        btnConvert.Text = "Convert"
        btnClear.Enabled = True
        ' DoEvents lets the re-enabled controls repaint before any message box that follows.
        Application.DoEvents()
        prgConvert.Value = prgConvert.Minimum
        prgConvert.Visible = False
        cancel = False
    End Sub
#End Region

#Region " Check file conversion error "
    ''' <summary>
    ''' Return code 3 returns False without any message, so conversion continues. Any other
    ''' value, including ones not listed, stops the run.
    ''' </summary>
    Private Function CheckError(ByVal fName As String, ByVal value As Integer) As Boolean
        Select Case value

            Case 1
                MsgBox("ERROR 001: Conversion aborted. " & fName & " could not be found", MsgBoxStyle.Critical, "DPX2YUV")
            Case 2
                MsgBox("ERROR 002: Conversion aborted. Could not write to output file. Please check wether the file is open in another application or the Disk is full", MsgBoxStyle.Critical, "DPX2YUV")

                'DPX Header Evaluation error
            Case 3
                Return False
            Case 4
                MsgBox("ERROR 004: Conversion aborted. Improper/Unsupported DPX file format. Please check file " & vbCrLf & fName, MsgBoxStyle.Critical, "DPX2YUV")
            Case 5
                MsgBox("ERROR 005: Conversion aborted. Header description and file size mismatch. Please check file " & vbCrLf & fName, MsgBoxStyle.Exclamation, "DPX2YUV")

                'Read DPX file error
            Case 6
                MsgBox("ERROR 006: Conversion aborted. Could not read from file " & fName & vbCr & vbLf & "Please check wether the file exists or is open in another application, ", MsgBoxStyle.Critical, "DPX2YUV")

                'Write error
            Case 7
                MsgBox("ERROR 007: Conversion aborted. Could not write to output file. Please check wether the file is open in another application or the Disk is full", MsgBoxStyle.Critical, "DPX2YUV")

                'The input crop size. Other error
            Case 8
                MsgBox("ERROR 008: Conversion aborted. Number specified for cropping is incorrect.", MsgBoxStyle.Critical, "DPX2YUV")

                'The input crop size larger than frame
            Case 9
                MsgBox("ERROR 009: Conversion aborted. Number specified for cropping is larger than actual frame size in file " & fName & vbCr & vbLf & " Try resizing", MsgBoxStyle.Exclamation, "DPX2YUV")
        End Select
        ' Codes with no Case, 0 among them, show no message but still reset the form and stop the
        ' run.
        Reset()
        Return True
    End Function
#End Region

#Region " Clear pressed "
    ''' <summary>
    ''' Does nothing while a conversion runs; otherwise it resets the controls and empties every
    ''' input and the list. Fields such as files, sNumber and sFile keep their values, but the
    ''' emptied text boxes make btnConvert_Click ask for new input first.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If btnConvert.Text <> "Cancel" Then
            Reset()
            txtOutput.Text = ""
            cmbFormat.Text = cmbFormat.Items(0)
            txtDirectory.Text = ""
            txtStart.Text = ""
            txtEnd.Text = ""
            ' Emptying the size boxes raises TextChanged, which disables the crop and resize
            ' choices again.
            txtWidth.Text = ""
            txtHeight.Text = ""
            chkMultiple.Checked = False
            ' Crop is set back to the default choice, though it stays disabled until both sizes
            ' are entered.
            radCrop.Checked = True
            lstIFiles.Items.Clear()
        End If
    End Sub
#End Region
End Class
