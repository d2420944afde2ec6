Module modConvert

#Region " DPX conversion "
    ''' <summary>
    ''' Reads one 10-bit RGB DPX frame and appends it to outFile as YUV 4:2:0 (format 1), YUV 4:4:4
    ''' (format 0) or RGB (format 2), at the size asked for (0 x 0 for the frame's own size). multi
    ''' value 1 rounds each side down to a multiple of 16; value 2 crops the centre of the frame, else
    ''' the whole frame is resized. x1 and y1 receive the size written. Returns 3 when the frame was
    ''' written, else the error code that frmDPX2YUV.CheckError reports.
    ''' </summary>
    Public Function convert(ByVal dpxFile As String, ByVal outFile As String, ByVal multi As Integer, ByVal height As Integer, ByVal width As Integer, ByVal format As Integer, ByRef x1 As Integer, ByRef y1 As Integer) As Integer
        Dim data() As Byte
        Dim big As Boolean
        Dim offset As Long
        Dim W As Long, H As Long
        Dim left As Long, top As Long
        Dim x As Integer, y As Integer
        Dim i As Integer, n As Integer, p As Integer
        Dim word As Long
        Dim r As Double, g As Double, b As Double
        Dim Yp() As Byte, Up() As Byte, Vp() As Byte
        Dim buf() As Byte
        Dim cw As Integer, ch As Integer
        Dim su As Integer, sv As Integer, cnt As Integer

        If Not System.IO.File.Exists(dpxFile) Then
            Return 1
        End If
        Try
            data = System.IO.File.ReadAllBytes(dpxFile)
        Catch e1 As Exception
            Return 6
        End Try

        'Header: magic "SDPX" is big-endian, "XPDS" little-endian
        If data.Length < 812 Then
            Return 4
        End If
        If data(0) = 83 And data(1) = 68 And data(2) = 80 And data(3) = 88 Then
            big = True
        ElseIf data(0) = 88 And data(1) = 80 And data(2) = 68 And data(3) = 83 Then
            big = False
        Else
            Return 4
        End If
        W = ReadNum(data, 772, 4, big)
        H = ReadNum(data, 776, 4, big)
        ' Only descriptor 50 (RGB), 10 bits, packing 1 (one 32-bit word a pixel) and no encoding.
        If data(800) <> 50 Or data(803) <> 10 Or ReadNum(data, 804, 2, big) <> 1 Or ReadNum(data, 806, 2, big) <> 0 Or W = 0 Or H = 0 Then
            Return 4
        End If
        offset = ReadNum(data, 808, 4, big)
        If offset = 0 Or offset = &HFFFFFFFFL Then
            offset = ReadNum(data, 4, 4, big)
        End If
        If offset + W * H * 4 > data.Length Then
            Return 5
        End If

        'Output frame size
        If width = 0 And height = 0 Then
            width = W
            height = H
        End If
        If (multi And 1) = 1 Then
            width = (width \ 16) * 16
            height = (height \ 16) * 16
        End If
        If width = 0 Or height = 0 Then
            Return 8
        End If
        If (multi And 2) = 2 Then
            If width > W Or height > H Then
                Return 9
            End If
            left = (W - width) \ 2
            top = (H - height) \ 2
        End If

        'Sample each output pixel (cropped window, or nearest neighbour of the whole frame) and
        'convert it to 8-bit Y, Cb, Cr (BT.601, studio range), or keep R, G, B for RGB output.
        ReDim Yp(width * height - 1)
        ReDim Up(width * height - 1)
        ReDim Vp(width * height - 1)
        For y = 0 To height - 1
            For x = 0 To width - 1
                If (multi And 2) = 2 Then
                    word = ReadNum(data, offset + ((top + y) * W + left + x) * 4, 4, big)
                Else
                    word = ReadNum(data, offset + ((y * H \ height) * W + x * W \ width) * 4, 4, big)
                End If
                r = (word >> 24) And 255
                g = (word >> 14) And 255
                b = (word >> 4) And 255
                i = y * width + x
                If format = 2 Then
                    Yp(i) = r
                    Up(i) = g
                    Vp(i) = b
                Else
                    Yp(i) = Math.Floor(16 + (65.738 * r + 129.057 * g + 25.064 * b) / 256 + 0.5)
                    Up(i) = Math.Floor(128 + (-37.945 * r - 74.494 * g + 112.439 * b) / 256 + 0.5)
                    Vp(i) = Math.Floor(128 + (112.439 * r - 94.154 * g - 18.285 * b) / 256 + 0.5)
                End If
            Next
        Next

        'Lay the frame out: RGB interleaved, else planar Y, U, V
        If format = 2 Then
            ReDim buf(width * height * 3 - 1)
            For i = 0 To width * height - 1
                buf(i * 3) = Yp(i)
                buf(i * 3 + 1) = Up(i)
                buf(i * 3 + 2) = Vp(i)
            Next
        ElseIf format = 1 Then
            ' Each chroma sample is the rounded mean of the pixels of its 2 x 2 block.
            cw = (width + 1) \ 2
            ch = (height + 1) \ 2
            ReDim buf(width * height + cw * ch * 2 - 1)
            Array.Copy(Yp, buf, width * height)
            n = width * height
            For y = 0 To ch - 1
                For x = 0 To cw - 1
                    su = 0
                    sv = 0
                    cnt = 0
                    For i = 0 To 3
                        If 2 * x + (i And 1) < width And 2 * y + (i >> 1) < height Then
                            p = (2 * y + (i >> 1)) * width + 2 * x + (i And 1)
                            su = su + Up(p)
                            sv = sv + Vp(p)
                            cnt = cnt + 1
                        End If
                    Next
                    buf(n + y * cw + x) = (su + cnt \ 2) \ cnt
                    buf(n + cw * ch + y * cw + x) = (sv + cnt \ 2) \ cnt
                Next
            Next
        Else
            ReDim buf(width * height * 3 - 1)
            Array.Copy(Yp, 0, buf, 0, width * height)
            Array.Copy(Up, 0, buf, width * height, width * height)
            Array.Copy(Vp, 0, buf, width * height * 2, width * height)
        End If

        'Append the frame to the output file
        Dim fs As System.IO.FileStream
        Try
            fs = New System.IO.FileStream(outFile, System.IO.FileMode.Append, System.IO.FileAccess.Write)
        Catch e1 As Exception
            Return 2
        End Try
        Try
            fs.Write(buf, 0, buf.Length)
            fs.Close()
        Catch e1 As Exception
            Return 7
        End Try
        x1 = width
        y1 = height
        Return 3
    End Function

    ''' <summary>
    ''' Reads an unsigned number of size bytes at pos, in the file's byte order.
    ''' </summary>
    Private Function ReadNum(ByVal data() As Byte, ByVal pos As Long, ByVal size As Integer, ByVal big As Boolean) As Long
        Dim k As Integer
        Dim v As Long
        For k = 0 To size - 1
            If big Then
                v = (v << 8) Or data(pos + k)
            Else
                v = v Or (CLng(data(pos + k)) << (8 * k))
            End If
        Next
        Return v
    End Function
#End Region

End Module
