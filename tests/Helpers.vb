<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module Helpers

    ''' <summary>
    ''' Writes a 10-bit RGB DPX frame of w x h pixels, given as R, G, B 10-bit triplets, in either
    ''' byte order, with the image data at 2048 and the element's data offset left 0.
    ''' </summary>
    Function MakeDpx(ByVal path As String, ByVal w As Integer, ByVal h As Integer, ByVal big As Boolean, ByVal ParamArray rgb() As Integer) As String
        Dim data(2048 + w * h * 4 - 1) As Byte
        Dim i As Integer
        Put(data, 0, If(big, &H53445058L, &H58504453L), 4, True)
        Put(data, 4, 2048, 4, big)
        Put(data, 772, w, 4, big)
        Put(data, 776, h, 4, big)
        data(800) = 50
        data(803) = 10
        Put(data, 804, 1, 2, big)
        For i = 0 To w * h - 1
            Put(data, 2048 + i * 4, (CLng(rgb(i * 3)) << 22) Or (rgb(i * 3 + 1) << 12) Or (rgb(i * 3 + 2) << 2), 4, big)
        Next
        File.WriteAllBytes(path, data)
        Return path
    End Function

    Private Sub Put(ByVal data() As Byte, ByVal pos As Integer, ByVal v As Long, ByVal size As Integer, ByVal big As Boolean)
        Dim k As Integer
        For k = 0 To size - 1
            data(pos + If(big, size - 1 - k, k)) = (v >> (8 * k)) And 255
        Next
    End Sub

    Function NewDir() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "dpx2yuv-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(d)
        Return d
    End Function

    ''' <summary>
    ''' Runs action while a timer answers each dialog that opens, in turn: an answer is the caption
    ''' of the button to click, optionally after "|" a file name to type into a file dialog first.
    ''' Returns the text of each message box, or the caption of each other dialog, shown; a dialog
    ''' past the answers given is closed after 20 seconds.
    ''' </summary>
    Function Answering(ByVal action As Action, ByVal ParamArray answers() As String) As List(Of String)
        Dim shown As New List(Of String)
        Dim handled As New List(Of Form)
        Dim watch As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
        Dim t As New Timer()
        t.Interval = 50
        AddHandler t.Tick,
            Sub()
                For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                    If f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f) Then
                        Dim field = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                        Dim text As String = If(field Is Nothing, f.Text, field.GetValue(f))
                        Dim parts() As String = If(handled.Count < answers.Length, answers(handled.Count), "").Split("|"c)
                        Dim button As Button = Find(Of Button)(f, Function(b) b.Text.Replace("&", "") = parts(0))
                        If button Is Nothing OrElse Not button.CanSelect Then
                            ' Not ready yet, or not expected: closed after a while, so no test hangs.
                            If watch.Elapsed.TotalSeconds < 20 Then Continue For
                            handled.Add(f)
                            shown.Add("(unanswered) " & text)
                            f.Close()
                            Continue For
                        End If
                        handled.Add(f)
                        shown.Add(text)
                        If parts.Length > 1 Then
                            Find(Of ComboBox)(f, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown AndAlso c.GetType() Is GetType(ComboBox)).Text = parts(1)
                        End If
                        button.PerformClick()
                    End If
                Next
            End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return shown
    End Function

    Private Function Find(Of T As Control)(ByVal parent As Control, ByVal test As Func(Of T, Boolean)) As T
        For Each c As Control In parent.Controls
            If TypeOf c Is T AndAlso test(DirectCast(c, T)) Then Return DirectCast(c, T)
            Dim found As T = Find(c, test)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Raises the control's KeyDown event for key, then, for a text box, enters the key's
    ''' character at the caret, as a key press does.
    ''' </summary>
    Sub Press(ByVal c As Control, ByVal key As Keys, Optional ByVal ch As String = "")
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, New Object() {New KeyEventArgs(key)})
        If ch <> "" Then DirectCast(c, TextBox).SelectedText = ch
    End Sub

    ''' <summary>
    ''' Opens the program's main form, as the start does.
    ''' </summary>
    Function OpenForm() As frmDPX2YUV
        Dim frm As New frmDPX2YUV()
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

End Module
