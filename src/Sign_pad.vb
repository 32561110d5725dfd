' Implements a mouse signature pad: the user draws on a 768x256 bitmap shown in a picture box,
' using one of three pen styles picked by three mutually exclusive check boxes, with a scroll bar
' scaling stroke width. Each left-button move over the picture box goes to a pen routine that
' draws from the previous point to the current one and then shifts a four-point history. Mouse-up
' and the clear button reset that history, so the first move of each stroke only records its start
' point. All drawing goes through one Graphics object bound to that bitmap. The save button packs
' the bitmap into a one-bit-per-pixel file with a fixed header, the reload button unpacks such a
' file back onto it, and registry helpers read a language flag and store the saved path.
Imports System.IO
Imports Microsoft.Win32
Imports System.Reflection
Imports System.Text

Public Class Sign_pad
    ''' <summary>
    ''' Drawing surface created in Form1_Load from PictureBox1.Image, so every stroke lands in
    ''' mybitmap, which Button2_Click reads pixel by pixel.
    ''' </summary>
    Private g As Graphics
    Dim x1 As Integer
    Dim y1 As Integer

    Dim x2 As Integer
    Dim y2 As Integer

    Dim pen1 As New Pen(Color.Black)
    Dim pen2 As New Pen(Color.Black)

    Dim flag As Integer = 0


    Dim a As Integer
    Dim b As Integer
    Dim draw_type As Integer

    ''' <summary>
    ''' History of the last four stroke points, with a0/b0 the newest and a3/b3 the oldest; each pen
    ''' routine shifts them after drawing. A value of 0 in an a field is treated as "no point yet",
    ''' so it also covers a real point at X = 0.
    ''' </summary>
    Dim a0 As Integer
    Dim b0 As Integer
    Dim a1 As Integer
    Dim b1 As Integer
    Dim a2 As Integer
    Dim b2 As Integer
    Dim a3 As Integer
    Dim b3 As Integer

    ''' <summary>
    ''' Integer distances between successive history points; assigning Math.Sqrt results to them
    ''' rounds to the nearest whole number.
    ''' </summary>
    Dim dis As Integer
    Dim dis1 As Integer
    Dim dis2 As Integer
    Dim dis3 As Integer

    ''' <summary>
    ''' Width used on the previous soft or ink segment, before slider scaling; it lets the next
    ''' width grow by at most 1 pixel per move.
    ''' </summary>
    Dim w0 As Integer = 1
    Dim w1 As Integer = 1

    ''' <summary>
    ''' False until the first move of a stroke has recorded a start point; mouse-up clears it again.
    ''' </summary>
    Dim mouseDownFlag As Boolean

    ''' <summary>
    ''' Space-separated log of smoothed distances, restarted from the latest value once it passes
    ''' 1024 characters.
    ''' </summary>
    Dim ss As String

    Private pic As Bitmap
    ''save bitmap
    Private mybitmap As Bitmap
    ''' <summary>
    ''' Brush tip image stamped repeatedly by inkPenDraw.
    ''' </summary>
    Private penImage1 As Bitmap

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        CheckBox1.CheckState = CheckState.Checked
        CheckBox2.CheckState = CheckState.Unchecked
        CheckBox3.CheckState = CheckState.Unchecked

        ' The image is fixed at 768x256 because the save and reload loops assume exactly 768
        ' columns and 256 rows.
        mybitmap = New Bitmap(768, 256)
        PictureBox1.Image = mybitmap

        ' Loads the embedded pen-tip image by its manifest resource name; this line depends on
        ' that resource being present in the assembly.
        Dim s As Stream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SignPad.pen-1.png")

        penImage1 = New Bitmap(s)

        g = Graphics.FromImage(PictureBox1.Image)

        g.FillRectangle(Brushes.White, 0, 0, 768, 256)


        ' Any nonzero registry value switches on the localized captions; readRegDword returns 0
        ' when the key cannot be read.
        Dim x = readRegDword("ChineseVersion")
        If x Then
            Globle.ChineseVersion = True
        End If
        If (Globle.ChineseVersion) Then
            Me.Text = "请用鼠标书写签名"
            Button1.Text = "清屏"
            Button2.Text = "存盘"
            Button3.Text = "重显"

        End If

    End Sub

    Private Sub Form1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown

        flag = 1
        x1 = e.X
        y1 = e.Y

    End Sub

    Private Sub Form1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        mouseDownFlag = False
        resetAll()
    End Sub

    Private Sub Form1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove

    End Sub

    ''' <summary>
    ''' Clears the canvas to white and resets the stroke history, so the next stroke does not join
    ''' the last point of the cleared one.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        resetAll()
        g.DrawRectangle(New Pen(Color.White), 0, 0, 768, 256)
        If g IsNot Nothing Then
            g.Clear(Color.White)
        End If

        PictureBox1.Refresh()
        Label1.Text = ""
        If (Globle.ChineseVersion) Then
            Me.Text = "请用鼠标书写签名" & "  " & "www.JalnoNix.com"
        End If
    End Sub

    ''' <summary>
    ''' Resets the shared stroke state to the values the pen routines treat as "stroke start": zero
    ''' history points, zero distances and a base width of 1.
    ''' </summary>
    Private Sub resetAll()
        ss = ""
        a0 = 0
        a1 = 0
        a2 = 0
        a3 = 0
        b0 = 0
        b1 = 0
        b2 = 0
        b3 = 0

        dis = 0
        dis1 = 0
        dis2 = 0
        dis3 = 0

        w0 = 1
        w1 = 1

    End Sub
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
    End Sub

    ''' <summary>
    ''' Picks the pen from the check boxes: CheckBox1 selects soft, CheckBox2 selects ink, and
    ''' anything else falls through to hard. The refresh runs on every move, with or without a
    ''' button held.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        If e.Button = MouseButtons.Left Then

            If CheckBox1.CheckState = CheckState.Checked Then

                softPenDraw(e)
            Else
                If CheckBox2.CheckState = CheckState.Checked Then
                    inkPenDraw(e)
                Else
                    hardPenDraw(e)
                End If
            End If
        End If
        PictureBox1.Refresh()

    End Sub

    ''' <summary>
    ''' Variable-width stroke whose width shrinks as the pointer moves faster. The first call of a
    ''' stroke only stores the point; later calls draw a line from the previous point plus a round
    ''' cap there.
    ''' </summary>
    Private Sub softPenDraw(ByVal e As System.Windows.Forms.MouseEventArgs)
        If mouseDownFlag Then       ''if not first time
            ' Distance from the last point to the current one, forced to at least 1 so a still
            ' mouse does not count as a zero distance.
            dis = Math.Sqrt((a0 - e.X) ^ 2 + (b0 - e.Y) ^ 2)

            If dis = 0 Then
                dis = 1
            End If

            If a1 = 0 Then
                dis1 = 0
            Else
                dis1 = Math.Sqrt((a0 - a1) ^ 2 + (b0 - b1) ^ 2)
            End If

            If a2 = 0 Then
                dis2 = 0
            Else
                dis2 = Math.Sqrt((a2 - a1) ^ 2 + (b2 - b1) ^ 2)
            End If

            If a3 = 0 Then
                dis3 = 0
            Else
                dis3 = Math.Sqrt((a2 - a3) ^ 2 + (b2 - b3) ^ 2)
            End If

            ' Weighted average of the newest gap and the three older gaps (weights 1, 0.5, 0.3,
            ' 0.2), then halved. Example: four gaps of 2 give (2+1+0.6+0.4)/2 = 2.
            dis = (dis + dis1 * 0.5 + dis2 * 0.3 + dis3 * 0.2) / 2

            ' Width falls as the summed gaps grow; 15*cos(0.3) is about 14.33, which is the
            ' ceiling. Gaps of 2,2,2 give 7/9 = 0.78, sin 0.70, 1.57*0.70 = 1.10, sin 0.89, so w =
            ' 13. Gaps of 30 each give about 1.7, so w = 2.
            Dim w As Integer = 15 * Math.Sin(3.14 * Math.Sin(7 / (3 + (dis + dis1 + dis2))) / 2) * Math.Cos(0.3)
            ' A smoothed distance of 0 happens at the very start, where (1+0+0+0)/2 = 0.5 rounds
            ' to 0; that case takes the minimum width.
            If dis = 0 Then
                w = 1
                dis = 1
            End If

            If w <= 0 Then
                w = 1
            End If

            ' Width may rise by at most 1 per move. Starting from w0 = 1, a stroke reaches 13 only
            ' after about a dozen moves, which keeps the start of a stroke thin.
            If w > w0 + 1 Then
                w = w0 + 1
            End If

            Dim w1 As Integer = w / 2
            w0 = w

            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            ' Slider scale factor (50 + value)/100, so a value of 50 leaves the width unchanged;
            ' w1 is recomputed as half of the scaled width for the cap.
            w = w * (50 + HScrollBar1.Value) / 100
            w1 = w / 2


            Dim w2 As Integer = w1 / 2

            pen1.Width = w
            pen2.Width = w1

            g.DrawLine(pen1, a0, b0, e.X, e.Y)

            ' Round cap of diameter w centred on the previous point, which fills the gaps between
            ' thick line segments.
            Dim destRect As Rectangle = New Rectangle((a0 - w1), (b0 - w1), w, w)
            g.FillEllipse(Brushes.Black, destRect)

            destRect = New Rectangle((a0 - w1), (b0 - w1), w, w)
            g.FillEllipse(Brushes.Black, destRect)

            ss = ss & " " & dis.ToString
            If ss.Length > 1024 Then
                ss = dis.ToString
            End If
            Label2.Text = dis
        Else
            mouseDownFlag = True
        End If


        a3 = a2
        b3 = b2

        a2 = a1
        b2 = b1

        a1 = a0
        b1 = b0

        a0 = e.X
        b0 = e.Y
    End Sub

    ''' <summary>
    ''' Brush-image stroke. Width follows the same formula as the soft pen, with the smoothed
    ''' distance capped at 5 so fast moves stay wider. The tip image is stamped along the segment
    ''' from the previous point instead of drawing a line.
    ''' </summary>
    Private Sub inkPenDraw(ByVal e As System.Windows.Forms.MouseEventArgs)
        If mouseDownFlag Then       ''if not first time
            dis = Math.Sqrt((a0 - e.X) ^ 2 + (b0 - e.Y) ^ 2)

            ' Unsmoothed whole-pixel distance, kept to decide how many stamps the segment needs.
            Dim ddis As Integer = dis

            If dis = 0 Then
                dis = 1
            End If

            If a1 = 0 Then
                dis1 = 0
            Else
                dis1 = Math.Sqrt((a0 - a1) ^ 2 + (b0 - b1) ^ 2)
            End If

            If a2 = 0 Then
                dis2 = 0
            Else
                dis2 = Math.Sqrt((a2 - a1) ^ 2 + (b2 - b1) ^ 2)
            End If

            If a3 = 0 Then
                dis3 = 0
            Else
                dis3 = Math.Sqrt((a2 - a3) ^ 2 + (b2 - b3) ^ 2)
            End If

            dis = (dis + dis1 * 0.5 + dis2 * 0.3 + dis3 * 0.2) / 2

            ' The cap at 5 gives a floor on the width term: with dis1 = dis2 = 0 it yields 7/8 =
            ' 0.875, sin 0.77, sin(1.57*0.77) = 0.94, so w = 13.
            If dis > 5 Then
                dis = 5
            End If

            Dim w As Integer = 15 * Math.Sin(3.14 * Math.Sin(7 / (3 + (dis + dis1 + dis2))) / 2) * Math.Cos(0.3)
            If dis = 0 Then
                w = 1
                dis = 1
            End If

            If w <= 0 Then
                w = 1
            End If

            If w > w0 + 1 Then
                w = w0 + 1
            End If

            Dim w1 As Integer = w / 2
            w0 = w

            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

            w = w * (50 + HScrollBar1.Value) / 100
            ' Here w1 is scaled from the unscaled half width, while the soft pen halves the
            ' already scaled width.
            w1 = w1 * (50 + HScrollBar1.Value) / 100

            Dim w2 As Integer = w1 / 2

            pen1.Width = w
            pen2.Width = w1

            g.DrawImage(penImage1, e.X - w2, e.Y + w2, w, w)

            ' Stamps ddis+1 evenly spaced images from the previous point to the current one, with
            ' steps of at most about one pixel. Example: a move of 10 pixels gives 11 stamps at x
            ' = 0..10.
            If ddis > 0 Then
                Dim x0 As Double
                Dim y0 As Double

                x0 = (e.X - a0) / ddis
                y0 = (e.Y - b0) / ddis

                For x = 0 To ddis
                    Dim px As Integer
                    Dim py As Integer

                    px = a0 + x0 * x
                    py = b0 + y0 * x
                    g.DrawImage(penImage1, px - w2, py + w2, w, w)
                Next
            End If

        Else
            mouseDownFlag = True
        End If


        a3 = a2
        b3 = b2

        a2 = a1
        b2 = b1

        a1 = a0
        b1 = b0

        a0 = e.X
        b0 = e.Y
    End Sub

    ''' <summary>
    ''' Fixed-width stroke: a line of width 6 between the last and current points, plus circles of
    ''' diameter 4 at both ends, all scaled by the slider factor (50 + value)/100.
    ''' </summary>
    Private Sub hardPenDraw(ByVal e As System.Windows.Forms.MouseEventArgs)
        ''just as window mspaint.exe app
        If mouseDownFlag Then       ''if not first time

            g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            pen1.Width = 6 * (50 + HScrollBar1.Value) / 100
            pen2.Width = 2 * (50 + HScrollBar1.Value) / 100

            Dim w2 As Integer = 2 * (50 + HScrollBar1.Value) / 100

            g.DrawLine(pen1, a0, b0, e.X, e.Y)
            g.DrawEllipse(pen2, a0 - w2, b0 - w2, w2 * 2, w2 * 2)
            g.DrawEllipse(pen2, e.X - w2, e.Y - w2, w2 * 2, w2 * 2)


        Else
            mouseDownFlag = True
        End If


        a3 = a2
        b3 = b2

        a2 = a1
        b2 = b1

        a1 = a0
        b1 = b0

        a0 = e.X
        b0 = e.Y
    End Sub


    ''' <summary>
    ''' Ends the stroke: the next move becomes a start point and the history no longer links to this
    ''' stroke.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp
        mouseDownFlag = False
        resetAll()

    End Sub

    ''' <summary>
    ''' Writes the canvas as a file. Layout: the 41-byte ASCII tag at 0, the data checksum at 64,
    ''' type byte 1 at 68, a 64-bit date at 128, the user name at 144, and packed pixels from 240 to
    ''' the end (24816 bytes in all). Cancelling either dialog writes nothing.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim Answer As Integer
        Dim asknameDialog As Dlg_askName

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            asknameDialog = New Dlg_askName
            If asknameDialog.ShowDialog <> DialogResult.OK Then
                MsgBox("Abort saving.")
                Exit Sub
            End If

            Dim fname As String
            fname = SaveFileDialog1.FileName

            Dim cadFileHandle As FileStream

            Try
                cadFileHandle = New FileStream(fname, FileMode.Create, FileAccess.Write)
            Catch
                MsgBox("Open .SGProfile For Save Error 2101.")
                Exit Sub
            End Try
            Dim x As Integer

            Dim s0 As String
            s0 = "JalnoNix Digital Signature Matrix Date V1"

            Dim bytes00() As Byte = toASCII(s0)
            ' The tag occupies bytes 0 to 40. Seeking past the written end before the later writes
            ' leaves the skipped bytes as zeros.
            cadFileHandle.Write(bytes00, 0, bytes00.GetUpperBound(0) + 1)

            ''SGS VECTOR PROFILE TYPE 1-Bitmap 2-Vector
            cadFileHandle.Seek(68, SeekOrigin.Begin)
            cadFileHandle.WriteByte(1)

            ''SGS date in seconds from 1970-1-1
            Dim today1970 As Long
            Dim todayDate As Date
            todayDate = Today
            Dim basetoday As New Date(1970, 1, 1, 0, 0, 0)

            ' Today is local midnight, so the time of day is dropped. Example: a date 10,000 days
            ' after 1970 gives 864,000,000 + 31,536,000 = 895,536,000.
            Dim dv As TimeSpan = todayDate.Subtract(basetoday)
            today1970 = CLng(dv.TotalSeconds + 365 * 24 * 60 * 60) ''31,536,000 seconds pre-year

            ''use binarywriter to write LONG data
            Dim binWriter As New BinaryWriter(cadFileHandle)
            binWriter.BaseStream.Seek(128, SeekOrigin.Begin)
            binWriter.Write(today1970)

            ''write UserName start at 144
            Dim tmp1() As Byte = System.Text.Encoding.Default.GetBytes(asknameDialog.Username.Trim)

            ' The trimmed name is written in the platform's default encoding; the pixel data
            ' starts at 240 no matter how long the name is.
            cadFileHandle.Seek(144, SeekOrigin.Begin)
            cadFileHandle.Write(tmp1, 0, tmp1.GetUpperBound(0) + 1)

            ''sign signature start point
            cadFileHandle.Seek(240, SeekOrigin.Begin)

            ''image pixels save as bit
            Dim w As Integer
            Dim h As Integer
            w = mybitmap.Width
            h = mybitmap.Height

            Dim bitcount As Integer = 0
            Dim sumpoint As Integer = 0

            Dim writebyte As Byte

            Dim c As Color

            ' Packs 8 pixels per byte, bit 0 being the leftmost; a row of 768 pixels fills 96
            ' bytes, so pixel (x, y) sits in byte 240 + y*96 + x\8. A pixel counts as ink when its
            ' green value is below 25, so white becomes 0. Example: ink at offsets 0 and 3 of a
            ' group gives 1 + 8 = 9.
            For y = 0 To 255
                For x = 0 To 767
                    If x < w And y < h Then
                        c = mybitmap.GetPixel(x, y)
                        If c.G < 25 Then
                            writebyte += 2 ^ bitcount
                        End If
                        bitcount += 1
                    End If

                    If bitcount = 8 Then
                        cadFileHandle.WriteByte(writebyte)
                        ' Sum of all pixel bytes. At most 24576*255 = 6,266,880, so it fits the
                        ' Integer, which the BinaryWriter stores as four little-endian bytes at 64
                        ' to 67.
                        sumpoint += writebyte
                        writebyte = 0
                        bitcount = 0
                    End If

                Next
            Next

            ''sgpfile check by sum bytes pixels at 64 sumpoint, please note -- not include 0-63 header
            binWriter.BaseStream.Seek(64, SeekOrigin.Begin)
            binWriter.Write(sumpoint)

            Try
                cadFileHandle.Close()
            Catch ex As Exception
                MsgBox("SAVE ERROR！")
                Exit Sub
            End Try

            If (Globle.ChineseVersion) Then
                Answer = _
                   MsgBox("需要立刻设置这个SGP签名笔迹文件为缺省的吗?", MsgBoxStyle.YesNo, _
                          "Setting")
                ' On Yes, the full path goes into the SketchFile registry value through
                ' writeRegStr.
                If Answer = MsgBoxResult.Yes Then

                    writeRegStr("SketchFile", fname)
                    MsgBox("新SGP签名笔迹文件 <" & fname & "> 已设置为默认, 可以马上在 AutoCAD 中用这个签名笔迹签名了.")
                Else
                    MsgBox("新SGP签名笔迹文件 <" & fname & "> 已保存成功。" & _
                           "若需要在AutoCAD 中用这个签名笔迹签名，请在AutoCAD中用'SDWM_SET'命令来设置默认签名笔迹文件。")
                End If
            Else
                Answer = _
                    MsgBox("Do you want to set this SGP file as the default one in AutoCAD to draw SmartSignSafety?",
                           MsgBoxStyle.YesNo,
                           "Setting")
                If Answer = MsgBoxResult.Yes Then

                    writeRegStr("SketchFile", fname)
                    MsgBox("New SGP file <" & fname & "> has been set to default, you can draw SmartSignSafety in AutoCAD now.")

                Else
                    MsgBox("New SGP file <" & fname & "> has saved OK, you can use command 'SDWM_SET' to set it as default in AutoCAD now.")

                End If
            End If
        End If
    End Sub


    ''open sgprofile and show
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Reads a file written by Button2_Click and redraws its pixels onto the canvas. Only the
        ' 41-byte tag is checked before drawing; the checksum and other header fields are not
        ' read.
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            Dim cadFileHandle As FileStream
            Try
                cadFileHandle = New FileStream(OpenFileDialog1.FileName, FileMode.Open, FileAccess.Read)
            Catch
                MsgBox("Open .SGProfile Error 2111.")
                Exit Sub
            End Try
            Dim file_len As Long = cadFileHandle.Length
            ' Indices 0 to 24816 hold the whole 24816-byte layout. A file longer than the buffer
            ' makes Read throw, which is reported as error 2112, and a shorter file leaves the
            ' missing bytes at 0, which draw as white.
            Dim file_data(24816) As Byte

            Try
                cadFileHandle.Read(file_data, 0, file_len)
            Catch ex As Exception
                MsgBox("Open .SGProfile Error 2112." & vbCrLf & ex.Message)
                cadFileHandle.Close()
                Exit Sub
            End Try
            Try
                cadFileHandle.Close()
            Catch ex As Exception
                MsgBox("Open .SGProfile Error 2113." & vbCrLf & ex.Message)
                Exit Sub
            End Try

            Dim s0 As String
            s0 = "JalnoNix Digital Signature Matrix Date V1"
            Dim bytes00() As Byte = toASCII(s0)
            Dim i As Integer
            ' Compares the file byte by byte against the same tag that the save writes, encoded
            ' the same way, and stops at the first difference.
            For i = 0 To bytes00.GetUpperBound(0)
                If bytes00(i) <> file_data(i) Then
                    If (Globle.ChineseVersion) Then
                        MsgBox("这个文件可能是矢量格式，不能在此显示。")
                    Else
                        MsgBox("Not a SGP file created by this sign_pad, cannot be displayed here.")
                    End If

                    Exit Sub
                End If
            Next

            ''Clear to White
            If g IsNot Nothing Then
                g.Clear(Color.White)
            End If

            ''Display
            Dim bitcount As Integer = 0
            Dim draw_ptr As Integer = 240

            Dim writebyte As Byte

            Dim x As Integer
            Dim y As Integer

            ' The bit counter is advanced before it is tested, so a byte is read when x reaches
            ' the last pixel of its group, and bit k is drawn at x - 7 + k. Example: at x = 15 on
            ' row 0, byte 241 covers x = 8 to 15.
            For y = 0 To 255

                For x = 0 To 767
                    bitcount += 1
                    If bitcount = 8 Then
                        writebyte = file_data(draw_ptr)
                        draw_ptr += 1

                        If writebyte And 1 Then
                            g.FillRectangle(Brushes.Black, x - bitcount + 1, y, 1, 1)
                        End If
                        If writebyte And 2 Then
                            g.FillRectangle(Brushes.Black, x - bitcount + 2, y, 1, 1)
                        End If
                        If writebyte And 4 Then
                            g.FillRectangle(Brushes.Black, x - bitcount + 3, y, 1, 1)
                        End If
                        If writebyte And 8 Then
                            g.FillRectangle(Brushes.Black, x - bitcount + 4, y, 1, 1)
                        End If
                        If writebyte And 16 Then
                            g.FillRectangle(Brushes.Black, x - bitcount + 5, y, 1, 1)
                        End If
                        If writebyte And 32 Then
                            g.FillRectangle(Brushes.Black, x - bitcount + 6, y, 1, 1)
                        End If
                        If writebyte And 64 Then
                            g.FillRectangle(Brushes.Black, x - bitcount + 7, y, 1, 1)
                        End If
                        If writebyte And 128 Then
                            g.FillRectangle(Brushes.Black, x, y, 1, 1)
                        End If
                        bitcount = 0
                    End If

                Next

            Next
            PictureBox1.Refresh()

        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim bytes As Byte() = toASCII("This string contains the unicode character")

    End Sub
    ''' <summary>
    ''' Turns a string into ASCII bytes by going through UTF-16; characters outside ASCII get the
    ''' encoder's replacement character. Save and reload both build the file tag here, so their
    ''' bytes match.
    ''' </summary>
    Function toASCII(ByVal unicodeString As String) As Byte()

        '' Create two different encodings.
        Dim ascii As Encoding = System.Text.Encoding.ASCII
        Dim unicode As Encoding = System.Text.Encoding.Unicode
        ' Convert the string into a byte array.
        Dim unicodeBytes As Byte() = unicode.GetBytes(unicodeString)
        ' Perform the conversion from one encoding to the other.
        Dim asciiBytes As Byte() = System.Text.Encoding.Convert(unicode, ascii, unicodeBytes)

        ' Return the new byte() array..
        toASCII = asciiBytes
    End Function
    ''' <summary>
    ''' Same UTF-16 round trip as toASCII, but producing UTF-8 bytes.
    ''' </summary>
    Function toUTF8(ByVal unicodeString As String) As Byte()

        '' Create two different encodings.
        Dim utf8 As Encoding = System.Text.Encoding.UTF8
        Dim unicode As Encoding = System.Text.Encoding.Unicode
        ' Convert the string into a byte array.
        Dim unicodeBytes As Byte() = unicode.GetBytes(unicodeString)
        ' Perform the conversion from one encoding to the other.
        Dim utf8Bytes As Byte() = System.Text.Encoding.Convert(unicode, utf8, unicodeBytes)

        ' Return the new byte() array..
        toUTF8 = utf8Bytes
    End Function
    ''' <summary>
    ''' Encodes with the platform's default encoding, the same one Button2_Click uses for the user
    ''' name.
    ''' </summary>
    Public Function GBKEncode(ByVal sInput As String) As Byte()
        Return System.Text.Encoding.Default.GetBytes(sInput)
    End Function

    ''' <summary>
    ''' Opens the current user's SOFTWARE key for writing and creates or opens the two nested
    ''' subkeys before setting a string value. Using disposes all three keys, and any failure is
    ''' shown in a message box.
    ''' </summary>
    Sub writeRegStr(ByVal item As String, ByVal strValue As String)

        Try
            Using software As RegistryKey = Registry.CurrentUser.OpenSubKey("SOFTWARE", True), jalnoNix As RegistryKey = software.CreateSubKey("JalnoNix"), sdwm As RegistryKey = jalnoNix.CreateSubKey("SDWM")
                sdwm.SetValue(item, strValue)
            End Using
        Catch ex As Exception
            MsgBox("Error:507 Error to write registration." & vbCrLf & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' A missing key makes the chained OpenSubKey calls throw, which yields "". A missing value
    ''' under an existing key returns Nothing instead.
    ''' </summary>
    Public Function readRegStr(ByVal item As String) As String
        Dim value As String
        Try
            value = Registry.CurrentUser.OpenSubKey("SOFTWARE").OpenSubKey("JalnoNix").OpenSubKey("SDWM").GetValue(item)
        Catch ex As Exception
            value = ""
        End Try
        Return value
    End Function
    ''' <summary>
    ''' Any exception, such as a missing key, gives 0. A missing value also converts to 0, so
    ''' callers cannot tell "absent" from "zero".
    ''' </summary>
    Public Function readRegDword(ByVal item As String) As Long
        Dim lvalue As Long
        Try
            lvalue = Registry.CurrentUser.OpenSubKey("SOFTWARE").OpenSubKey("JalnoNix").OpenSubKey("SDWM").GetValue(item)
        Catch ex As Exception
            lvalue = 0
        End Try
        Return lvalue
    End Function

    ''' <summary>
    ''' The three check boxes act as radio buttons: each click handler checks its own box, unchecks
    ''' the other two, and swaps in a coloured icon for the active pen and grey icons for the rest.
    ''' </summary>
    Private Sub CheckBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.Click
        CheckBox1.CheckState = CheckState.Checked
        CheckBox2.CheckState = CheckState.Unchecked
        CheckBox3.CheckState = CheckState.Unchecked
        CheckBox1.Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SignPad.logo_mb32.png"))
        CheckBox2.Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SignPad.logo_pen_grey32.png"))
        CheckBox3.Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SignPad.logo_pencil32_grey.png"))
    End Sub

    Private Sub CheckBox2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox2.Click
        CheckBox2.CheckState = CheckState.Checked
        CheckBox1.CheckState = CheckState.Unchecked
        CheckBox3.CheckState = CheckState.Unchecked
        CheckBox1.Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SignPad.logo_mb32_grey.png"))
        CheckBox2.Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SignPad.logo_pen_gold32.png"))
        CheckBox3.Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SignPad.logo_pencil32_grey.png"))
    End Sub

    Private Sub CheckBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox3.Click
        CheckBox3.CheckState = CheckState.Checked
        CheckBox2.CheckState = CheckState.Unchecked
        CheckBox1.CheckState = CheckState.Unchecked
        CheckBox1.Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SignPad.logo_mb32_grey.png"))
        CheckBox2.Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SignPad.logo_pen_grey32.png"))
        CheckBox3.Image = New Bitmap(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SignPad.logo_pencil32.png"))
    End Sub
End Class
