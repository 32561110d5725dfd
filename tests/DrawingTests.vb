Public Class DrawingTests
    Private ReadOnly Line As Point() = {New Point(100, 100), New Point(200, 120), New Point(300, 100)}

    <Fact>
    Sub StartShowsWhiteCanvasWithSoftPen()
        Using pad = NewPad()
            Assert.True(pad.Visible)
            Assert.Empty(Ink(pad))
            Assert.Equal(Color.White.ToArgb(), CType(pad.PictureBox1.Image, Bitmap).GetPixel(400, 128).ToArgb())
            Assert.Equal(CheckState.Checked, pad.CheckBox1.CheckState)
        End Using
    End Sub

    <Fact>
    Sub SoftPenDrawsStrokes()
        Using pad = NewPad()
            Stroke(pad, Line)
            Dim first = Ink(pad).Count
            Stroke(pad, New Point(100, 200), New Point(150, 210), New Point(250, 200))
            Assert.InRange(first, 1, Ink(pad).Count - 1)
        End Using
    End Sub

    <Fact>
    Sub InkPenStampsTheNib()
        Using pad = NewPad()
            Raise(pad.CheckBox2, "Click", EventArgs.Empty)
            Stroke(pad, Line)
            Dim first = Ink(pad).Count
            Stroke(pad, New Point(100, 200), New Point(150, 210), New Point(250, 200))
            Assert.InRange(first, 1, Ink(pad).Count - 1)
        End Using
    End Sub

    <Fact>
    Sub HardPenDrawsAFixedLine()
        Using pad = NewPad()
            Raise(pad.CheckBox3, "Click", EventArgs.Empty)
            Stroke(pad, New Point(100, 100), New Point(300, 100))
            Dim drawn = Ink(pad)
            Assert.Contains(New Point(200, 100), drawn)
            Assert.DoesNotContain(New Point(200, 106), drawn)
        End Using
    End Sub

    <Fact>
    Sub ChoosingAStyleChecksOnlyItAndSwapsTheIcons()
        Using pad = NewPad()
            Dim boxes = {pad.CheckBox1, pad.CheckBox2, pad.CheckBox3}
            For Each chosen In boxes
                Dim icons = boxes.Select(Function(b) b.Image).ToArray()
                Raise(chosen, "Click", EventArgs.Empty)
                Assert.Equal(boxes.Select(Function(b) b Is chosen), boxes.Select(Function(b) b.Checked))
                Assert.All(boxes, Sub(b) Assert.NotSame(icons(Array.IndexOf(boxes, b)), b.Image))
            Next
        End Using
    End Sub

    <Fact>
    Sub ThicknessBarScalesThePen()
        Using pad = NewPad()
            Raise(pad.CheckBox3, "Click", EventArgs.Empty)
            pad.HScrollBar1.Value = 0
            Stroke(pad, New Point(100, 50), New Point(300, 50))
            pad.HScrollBar1.Value = 90
            Stroke(pad, New Point(100, 150), New Point(300, 150))
            Dim drawn = Ink(pad)
            Assert.InRange(drawn.Where(Function(p) p.Y < 100).Count * 2, 1, drawn.Where(Function(p) p.Y > 100).Count)
        End Using
    End Sub

    <Fact>
    Sub ClearWhitensTheCanvas()
        Using pad = NewPad()
            Stroke(pad, Line)
            pad.Button1.PerformClick()
            Assert.Empty(Ink(pad))
        End Using
    End Sub

    <Fact>
    Sub FirstMoveAfterReleaseOnlyRecordsThePoint()
        Using pad = NewPad()
            For Each style In {pad.CheckBox1, pad.CheckBox2, pad.CheckBox3}
                Raise(style, "Click", EventArgs.Empty)
                Stroke(pad, Line)
                Dim drawn = Ink(pad)
                Stroke(pad, New Point(600, 200))
                Assert.Equal(drawn, Ink(pad))
            Next
        End Using
    End Sub

    <Fact>
    Sub WithNeitherSoftNorInkTheHardPenDraws()
        Using pad = NewPad()
            Raise(pad.CheckBox3, "Click", EventArgs.Empty)
            Stroke(pad, Line)
            Dim hard = Ink(pad)
            pad.Button1.PerformClick()
            pad.CheckBox3.Checked = False
            Stroke(pad, Line)
            Assert.Equal(hard, Ink(pad))
        End Using
    End Sub
End Class
