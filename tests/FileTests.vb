''' <summary>
''' Tests SAVE (Button2) and View (Button3) on SGP files, plus the texts shown when ChineseVersion
''' is set in the registry. Each test instance gets its own temporary folder, which Dispose deletes.
''' ClickAndAnswer answers the modal dialogs in queue order and fills Gui.Shown with what they
''' displayed. Tests that change registry values run inside KeepingRegistry, so earlier values come
''' back afterwards.
''' </summary>
Public Class FileTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds one instance per test, so each test gets a fresh empty folder.
    ''' </summary>
    Private ReadOnly Folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
    Private ReadOnly Sgp As String = Path.Combine(Folder, "sign.SGP")
    Private ReadOnly Line As Point() = {New Point(100, 100), New Point(200, 130), New Point(300, 100)}

    Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Sub SaveWritesTheSgpAndYesMakesItTheDefault()
        KeepingRegistry("SketchFile",
            Sub()
                Using pad = NewPad()
                    Stroke(pad, Line)
                    ' The answers are taken in order: the path for the file dialog, the name, Yes
                    ' for the message box's question, and OK to dismiss the last message.
                    ClickAndAnswer(pad.Button2, Sgp, "  Alice ", "Yes", "OK")
                End Using
                Dim bytes = File.ReadAllBytes(Sgp)
                Assert.Equal(24816, bytes.Length)
                ' The Int32 at offset 64 must equal the sum of every byte from offset 240 to the
                ' end.
                Assert.Equal(bytes.Skip(240).Sum(Function(b) CInt(b)), BitConverter.ToInt32(bytes, 64))
                Assert.Equal(1, bytes(68))
                Assert.Equal(CLng((Today - New Date(1970, 1, 1)).TotalSeconds + 31536000), BitConverter.ToInt64(bytes, 128))
                ' The name is trimmed to "Alice" and padded with 91 NULs to fill the 96 bytes at
                ' offset 144.
                Assert.Equal("Alice" & New String(Chr(0), 91), Text.Encoding.ASCII.GetString(bytes, 144, 96))
                ' Answering Yes stores the saved path as SketchFile.
                Assert.Equal(Sgp, SdwmKey().GetValue("SketchFile"))
            End Sub)
    End Sub

    <Fact>
    Sub ViewDrawsASignatureSavedWithNoBack()
        KeepingRegistry("SketchFile",
            Sub()
                ' Removing SketchFile first lets the later Null check prove that answering No
                ' writes nothing.
                SdwmKey().DeleteValue("SketchFile", False)
                Using pad = NewPad()
                    Stroke(pad, Line)
                    ' This marks the corners of the 768 × 256 area, so the save-and-load round
                    ' trip must keep edge pixels.
                    Stroke(pad, New Point(0, 0), New Point(767, 255))
                    Dim drawn = Ink(pad)
                    ClickAndAnswer(pad.Button2, Sgp, "Bob", "No", "OK")
                    Assert.Null(SdwmKey().GetValue("SketchFile"))
                    ' Clearing first means any ink seen afterwards must come from the file.
                    pad.Button1.PerformClick()
                    Dim shown = False
                    ' The flag is set only if a repaint happens while the canvas already shows the
                    ' loaded ink.
                    AddHandler pad.PictureBox1.Paint, Sub() shown = Ink(pad).SetEquals(drawn)
                    ClickAndAnswer(pad.Button3, Sgp)
                    Assert.Equal(drawn, Ink(pad))
                    Assert.True(shown, "View leaves the canvas unpainted")
                End Using
            End Sub)
    End Sub

    <Fact>
    Sub BlankNameAbortsSaving()
        Using pad = NewPad()
            ClickAndAnswer(pad.Button2, Sgp, "   ", "OK")
            ' Shown(0) holds the name prompt's label, so the abort message is Shown(1).
            Assert.Equal("Abort saving.", Shown(1))
            Assert.False(File.Exists(Sgp))
        End Using
    End Sub

    <Fact>
    Sub ViewRefusesAFileThatIsNotSgp()
        File.WriteAllText(Sgp, "not a signature")
        Using pad = NewPad()
            Stroke(pad, Line)
            Dim drawn = Ink(pad)
            ClickAndAnswer(pad.Button3, Sgp, "OK")
            Assert.StartsWith("Not a SGP file", Shown(0))
            Assert.Equal(drawn, Ink(pad))
        End Using
    End Sub

    <Fact>
    Sub ChineseVersionSwitchesTheTexts()
        KeepingRegistry("ChineseVersion",
            Sub()
                SdwmKey().SetValue("ChineseVersion", 1, RegistryValueKind.DWord)
                Try
                    Using pad = NewPad()
                        Assert.Equal({"请用鼠标书写签名", "清屏", "存盘", "重显"}, {pad.Text, pad.Button1.Text, pad.Button2.Text, pad.Button3.Text})
                        ClickAndAnswer(pad.Button2, Sgp, "Li", "No", "OK")
                        Assert.StartsWith("请输入您的姓名", Shown(0))
                        Assert.StartsWith("需要立刻设置", Shown(1))
                        Assert.StartsWith("新SGP签名笔迹文件", Shown(2))
                        File.WriteAllText(Sgp, "x")
                        ClickAndAnswer(pad.Button3, Sgp, "OK")
                        Assert.StartsWith("这个文件", Shown(0))
                    End Using
                Finally
                    ' Globle.ChineseVersion outlives the pad, so it is reset for tests that expect
                    ' English texts.
                    Globle.ChineseVersion = False
                End Try
            End Sub)
    End Sub
End Class
