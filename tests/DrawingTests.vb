''' <summary>
''' Tests how Sign_pad turns mouse drags over PictureBox1 into ink, working the form only through
''' the Gui helpers. Each test opens a pad, picks a pen style by raising Click on CheckBox1,
''' CheckBox2 or CheckBox3, draws strokes, and compares the ink pixels read back from the bitmap.
''' Button1 clears the canvas between strokes, so each measurement counts one style alone. Slow and
''' Fast trace the same straight line in small or large steps, which lets the tests tie stroke
''' thickness to pointer speed.
''' </summary>
Public Class DrawingTests
    ''' <summary>
    ''' A stroke along the line y from x = 100 to 300: slow in 4-pixel steps, fast in two.
    ''' </summary>
    Private Function Slow(y As Integer) As Point()
        ' Makes 51 points at x = 100, 104, …, 300, since i = 50 gives 100 + 200.
        Return Enumerable.Range(0, 51).Select(Function(i) New Point(100 + 4 * i, y)).ToArray()
    End Function

    Private Function Fast(y As Integer) As Point()
        ' Two 100-pixel jumps, so each move covers 25 times the distance of a Slow move.
        Return {New Point(100, y), New Point(200, y), New Point(300, y)}
    End Function

    ''' <summary>
    ''' How many ink pixels the stroke along the line y has in column 200.
    ''' </summary>
    Private Function Thickness(pad As Sign_pad, y As Integer) As Integer
        ' Takes only rows within 19 pixels of y, so strokes drawn 100 rows apart are counted
        ' separately.
        Return Ink(pad).Where(Function(p) p.X = 200 AndAlso Math.Abs(p.Y - y) < 20).Count
    End Function

    <Fact>
    Sub StartShowsWhiteCanvasWithSoftPen()
        Using pad = NewPad()
            Assert.True(pad.Visible)
            Assert.Empty(Ink(pad))
            ' (400, 128) is the middle of the 768 × 256 area that Ink scans.
            Assert.Equal(Color.White.ToArgb(), CType(pad.PictureBox1.Image, Bitmap).GetPixel(400, 128).ToArgb())
            Assert.Equal(CheckState.Checked, pad.CheckBox1.CheckState)
        End Using
    End Sub

    <Fact>
    Sub SoftPenDrawsThinnerWhenFaster()
        Using pad = NewPad()
            Stroke(pad, Slow(50))
            Stroke(pad, Fast(150))
            ' The fast stroke must leave at least one pixel but fewer than the slow one.
            Assert.InRange(Thickness(pad, 150), 1, Thickness(pad, 50) - 1)
        End Using
    End Sub

    <Fact>
    Sub InkPenStampsTheNibAlongTheStroke()
        Using pad = NewPad()
            Stroke(pad, Fast(100))
            Dim soft = Ink(pad)
            pad.Button1.PerformClick()
            Raise(pad.CheckBox2, "Click", EventArgs.Empty)
            Stroke(pad, Fast(100))
            Dim stamped = Ink(pad)
            ' The same stroke gives different pixels once CheckBox2 is chosen, after Button1 has
            ' wiped the default-pen ink.
            Assert.NotEqual(soft, stamped)
            ' Range(100, 201) covers every column from 100 to 300, so the marks must join up
            ' across the 100-pixel jumps.
            Assert.All(Enumerable.Range(100, 201), Sub(x) Assert.Contains(stamped, Function(p) p.X = x))
        End Using
    End Sub

    <Fact>
    Sub HardPenDrawsAFixedWidth()
        Using pad = NewPad()
            Raise(pad.CheckBox3, "Click", EventArgs.Empty)
            Stroke(pad, Slow(50))
            Stroke(pad, Fast(150))
            Assert.Equal(Thickness(pad, 50), Thickness(pad, 150))
            Assert.InRange(Thickness(pad, 50), 3, 6)
        End Using
    End Sub

    <Fact>
    Sub ChoosingAStyleChecksOnlyItAndSwapsTheIcons()
        Using pad = NewPad()
            Dim boxes = {pad.CheckBox1, pad.CheckBox2, pad.CheckBox3}
            For Each chosen In boxes
                ' The images are captured before the click, so NotSame proves every box got a new
                ' Image object.
                Dim icons = boxes.Select(Function(b) b.Image).ToArray()
                Raise(chosen, "Click", EventArgs.Empty)
                Assert.Equal(boxes.Select(Function(b) b Is chosen), boxes.Select(Function(b) b.Checked))
                Assert.All(boxes, Sub(b) Assert.NotSame(icons(Array.IndexOf(boxes, b)), b.Image))
            Next
        End Using
    End Sub

    <Fact>
    Sub ThicknessBarScalesEveryPen()
        Using pad = NewPad()
            For Each style In {pad.CheckBox1, pad.CheckBox2, pad.CheckBox3}
                Raise(style, "Click", EventArgs.Empty)
                pad.Button1.PerformClick()
                pad.HScrollBar1.Value = 0
                Stroke(pad, Slow(50))
                pad.HScrollBar1.Value = 90
                Stroke(pad, Slow(150))
                Dim drawn = Ink(pad)
                ' This requires at least one pixel at width 0 and at least twice as many at width
                ' 90.
                Assert.InRange(drawn.Where(Function(p) p.Y < 100).Count * 2, 1, drawn.Where(Function(p) p.Y > 100).Count)
            Next
        End Using
    End Sub

    <Fact>
    Sub ClearWhitensTheCanvas()
        Using pad = NewPad()
            Stroke(pad, Slow(100))
            pad.Button1.PerformClick()
            Assert.Empty(Ink(pad))
        End Using
    End Sub

    <Fact>
    Sub FirstMoveAfterReleaseOnlyRecordsThePoint()
        Using pad = NewPad()
            For Each style In {pad.CheckBox1, pad.CheckBox2, pad.CheckBox3}
                Raise(style, "Click", EventArgs.Empty)
                Stroke(pad, Fast(100))
                Dim drawn = Ink(pad)
                ' A lone move and release far from the last stroke must add no ink for every
                ' style.
                Stroke(pad, New Point(600, 200))
                Assert.Equal(drawn, Ink(pad))
            Next
        End Using
    End Sub

    <Fact>
    Sub WithNeitherSoftNorInkTheHardPenDraws()
        Using pad = NewPad()
            Raise(pad.CheckBox3, "Click", EventArgs.Empty)
            Stroke(pad, Fast(100))
            Dim hard = Ink(pad)
            pad.Button1.PerformClick()
            ' Setting Checked directly raises no Click, so no style box is checked, and the stroke
            ' must still match the CheckBox3 ink exactly.
            pad.CheckBox3.Checked = False
            Stroke(pad, Fast(100))
            Assert.Equal(hard, Ink(pad))
        End Using
    End Sub
End Class
