''' <summary>
''' The rules of the conversion routine that the Convert button calls once a frame.
''' </summary>
Public Class ConvertTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets a fresh temporary folder, which Dispose deletes with everything in
    ''' it.
    ''' </summary>
    Private ReadOnly dir As String = NewDir()
    Private ReadOnly output As String = Path.Combine(dir, "out")
    ''' <summary>
    ''' Set by each convert call through its ByRef size arguments.
    ''' </summary>
    Private x1 As Integer
    Private y1 As Integer

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(dir, True)
    End Sub

    Private Function Frame(ByVal w As Integer, ByVal h As Integer, ByVal big As Boolean, ByVal ParamArray rgb() As Integer) As String
        Return MakeDpx(Path.Combine(dir, Guid.NewGuid().ToString("N") & ".dpx"), w, h, big, rgb)
    End Function

    Private Function Run(ByVal dpx As String, ByVal multi As Integer, ByVal height As Integer, ByVal width As Integer, ByVal format As Integer) As Byte()
        ' Deleted first because convert appends, so the bytes read back are this call's frame
        ' alone.
        File.Delete(output)
        Assert.Equal(3, modConvert.convert(dpx, output, multi, height, width, format, x1, y1))
        Return File.ReadAllBytes(output)
    End Function

    ' White, black and pure red.
    Private ReadOnly colours() As Integer = {1023, 1023, 1023, 0, 0, 0, 1023, 0, 0}

    <Fact>
    Public Sub ByteOrders_BothGiveTheSameFrameAndEachCallAppends()
        Dim big As String = Frame(3, 1, True, colours)
        Dim little As String = Frame(3, 1, False, colours)
        ' The element's own data offset (808) serves before the header's (4).
        Dim data() As Byte = File.ReadAllBytes(little)
        ' Little-endian bytes 0, 8 at 808 read as 2048, where MakeDpx puts the image; zeroing
        ' bytes 4 to 7 leaves no header offset to fall back on.
        data(808) = 0
        data(809) = 8
        Array.Clear(data, 4, 4)
        File.WriteAllBytes(little, data)
        ' Planar Y, U, V of white, black and red; red's Y is floor(16 + 65.738 * 255 / 256 + 0.5)
        ' = 81.
        Dim yuv() As Byte = {235, 16, 81, 128, 128, 90, 128, 128, 240}
        Assert.Equal(yuv, Run(big, 0, 0, 0, 0))
        Assert.Equal(3, modConvert.convert(little, output, 0, 0, 0, 0, x1, y1))
        Assert.Equal(yuv.Concat(yuv), File.ReadAllBytes(output))
    End Sub

    <Fact>
    Public Sub Formats_RgbAnd444AndAveraged420()
        ' 10-bit values become 8-bit by dropping the two low bits.
        Assert.Equal(New Byte() {255, 1, 0}, Run(Frame(1, 1, True, 1023, 4, 3), 0, 0, 0, 2))
        Assert.Equal(New Byte() {16, 128, 128}, Run(Frame(1, 1, True, 0, 0, 0), 0, 0, 0, 0))
        ' 3 x 2: white, black, red / red, black, white. The chroma of the left 2 x 2 block is the
        ' rounded mean of four pixels, that of the right column of two.
        Dim f As String = Frame(3, 2, True, 1023, 1023, 1023, 0, 0, 0, 1023, 0, 0, 1023, 0, 0, 0, 0, 0, 1023, 1023, 1023)
        ' U 128 + 128 + 90 + 128 gives (474 + 2) \ 4 = 119, the right column's 90 + 128 gives (218
        ' + 1) \ 2 = 109; V likewise gives 156 and 184.
        Assert.Equal(New Byte() {235, 16, 81, 81, 16, 235, 119, 109, 156, 184}, Run(f, 0, 0, 0, 1))
        Assert.Equal({3, 2}, {x1, y1})
    End Sub

    <Fact>
    Public Sub Size_CropTakesTheCentreResizeSamplesTheWholeFrameMultipleOf16RoundsDown()
        ' 4 x 4 frame whose red is 1 to 16 as 8-bit values, row by row.
        Dim rgb As New List(Of Integer)
        For i = 1 To 16
            rgb.AddRange({i * 4, 0, 0})
        Next
        Dim f As String = Frame(4, 4, True, rgb.ToArray())
        ' Crop starts at ((4 - 2) \ 2, (4 - 2) \ 2) = (1, 1), giving 6, 7, 10 and 11.
        Assert.Equal(New Byte() {6, 0, 0, 7, 0, 0, 10, 0, 0, 11, 0, 0}, Run(f, 2, 2, 2, 2))
        ' Resize reads columns and rows x * 4 \ 2 = 0 and 2, giving 1, 3, 9 and 11.
        Assert.Equal(New Byte() {1, 0, 0, 3, 0, 0, 9, 0, 0, 11, 0, 0}, Run(f, 0, 2, 2, 2))
        ' Upsizing to 8 x 1: column x * 4 \ 8 repeats each of 1 to 4 twice.
        Assert.Equal(New Byte() {1, 0, 0, 1, 0, 0, 2, 0, 0, 2, 0, 0, 3, 0, 0, 3, 0, 0, 4, 0, 0, 4, 0, 0}, Run(f, 0, 1, 8, 2))
        Assert.Equal({8, 1}, {x1, y1})

        Dim large As String = Frame(20, 18, False, New Integer(20 * 18 * 3 - 1) {})
        Assert.Equal(16 * 16 * 3, Run(large, 1, 0, 0, 2).Length)
        Assert.Equal({16, 16}, {x1, y1})
        ' Multi 3 rounds 19 x 17 to 16 x 16, then crops that from the centre of 20 x 18.
        Assert.Equal(16 * 16 * 3, Run(large, 3, 17, 19, 0).Length)
    End Sub

    ''' <summary>
    ''' Text passes the 812-byte check but not the magic; one byte short leaves 2048 + 16 past the
    ''' end; 15 rounds to 0.
    ''' </summary>
    <Theory>
    <InlineData("missing", 0, 0, 0, 1)>
    <InlineData("no output folder", 0, 0, 0, 2)>
    <InlineData("text", 0, 0, 0, 4)>
    <InlineData("8 bits", 0, 0, 0, 4)>
    <InlineData("short", 0, 0, 0, 5)>
    <InlineData("", 0, 2, 0, 8)>
    <InlineData("", 1, 15, 32, 8)>
    <InlineData("", 2, 2, 3, 9)>
    Public Sub Errors_EachGivesItsCode(ByVal kind As String, ByVal multi As Integer, ByVal height As Integer, ByVal width As Integer, ByVal code As Integer)
        Dim f As String = Frame(2, 2, True, New Integer(11) {})
        Dim data() As Byte = File.ReadAllBytes(f)
        Select Case kind
            Case "missing" : File.Delete(f)
            Case "text" : File.WriteAllText(f, New String("x"c, 3000))
            Case "8 bits" : data(803) = 8
            Case "short" : Array.Resize(data, data.Length - 1)
        End Select
        ' Writing back would recreate the deleted file or replace the text.
        If kind <> "missing" And kind <> "text" Then File.WriteAllBytes(f, data)
        Dim target As String = If(kind = "no output folder", Path.Combine(dir, "none", "out"), output)
        Assert.Equal(code, modConvert.convert(f, target, multi, height, width, 0, x1, y1))
    End Sub

End Class
