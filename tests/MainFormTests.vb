' Drives a real MainForm as the program builds it; needs an X display (xvfb-run).
Public Class MainFormTests
    ''' <summary>
    ''' The clipboard format name that the copy action writes under and that these tests read back.
    ''' </summary>
    Private Const Format As String = "MbeClipboard-v1.0"

    ''' <summary>
    ''' Shows the form so that it loads and its controls exist before any test finds or clicks them.
    ''' </summary>
    Private Shared Function NewForm() As MainForm
        Dim f As New MainForm
        f.Show()
        Return f
    End Function

    Private Shared Function Ctl(ByVal f As Form, ByVal name As String) As Object
        ' Searches nested containers too and takes the first match, so a misspelt name throws
        ' rather than returning nothing.
        Return f.Controls.Find(name, True)(0)
    End Function

    ' A white image with the given dark pixels (x, y pairs), saved to a temporary PNG file.
    Private Shared Function SaveImage(ByVal w As Integer, ByVal h As Integer, ByVal ParamArray dark As Integer()) As String
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & ".png")
        Using bmp As New Bitmap(w, h)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
            End Using
            ' Reads the arguments two at a time as x, y, so an odd count would fail on the last
            ' pair.
            For i As Integer = 0 To dark.Length - 1 Step 2
                bmp.SetPixel(dark(i), dark(i + 1), Color.Black)
            Next
            bmp.Save(path, Imaging.ImageFormat.Png)
        End Using
        Return path
    End Function

    Private Shared Sub OpenImage(ByVal f As MainForm, ByVal path As String)
        Ctl(f, "FNBox").Text = path
        Ctl(f, "OpenButton").PerformClick()
    End Sub

    ' Row 0: x 10-12; row 2: x 3, and x 17-19 reaching the right edge.
    Private Shared Sub OpenRuns(ByVal f As MainForm)
        ' Each set of runs starts and ends inside the image except x 17-19, which tests a run that
        ' ends at the last column.
        OpenImage(f, SaveImage(20, 3, 10, 0, 11, 0, 12, 0, 3, 2, 17, 2, 18, 2, 19, 2))
    End Sub

    Private Shared Function Lines() As String()
        ' Splits on CRLF or LF and keeps only the line records, ignoring any header or footer text
        ' in the payload.
        Return Array.FindAll(CStr(Clipboard.GetData(Format)).Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries), Function(s) s.StartsWith("+MBE_LINE"))
    End Function

    <Fact>
    Public Sub PreviewDrawsTextThatCopyTraces()
        Dim f As MainForm = NewForm()
        Ctl(f, "TextBox").Text = "Hi"
        Ctl(f, "Preview").PerformClick()
        Dim pv As Control = Ctl(f, "PVBox")
        ' Short text gives a 440 by 96 preview, and a hundred wide letters must make it wider.
        Assert.Equal(New Size(440, 96), pv.Size)
        Ctl(f, "CopyButton").PerformClick()
        Assert.NotEmpty(Lines())
        Ctl(f, "TextBox").Text = New String("W"c, 100)
        Ctl(f, "Preview").PerformClick()
        Assert.True(pv.Width > 440)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub OpenShowsImageAtItsSize()
        Dim f As MainForm = NewForm()
        OpenRuns(f)
        Assert.Equal(New Size(20, 3), Ctl(f, "PVBox").Size)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub DroppedFileIsShown()
        Dim f As MainForm = NewForm()
        Dim path As String = SaveImage(30, 40, 1, 1)
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, {path}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        ' OnDragDrop is protected, so reflection calls it. DoEvents then lets any work the form
        ' queued run before the checks.
        GetType(Form).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {e})
        Application.DoEvents()
        Assert.Equal(path, Ctl(f, "FNBox").Text)
        Assert.Equal(New Size(30, 40), Ctl(f, "PVBox").Size)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CopyPutsOneLinePerDarkRun()
        Dim f As MainForm = NewForm()
        OpenRuns(f)
        Ctl(f, "LayerName").SelectedIndex = 7
        Ctl(f, "CopyButton").PerformClick()
        ' Each pixel step is 2286 units, and y is flipped: row 0 maps to 2*2286 and row 2 maps to
        ' 0. Runs come bottom row first, left to right. A run's end gets +1, so the single pixel
        ' at x 3 becomes 6858 to 6859.
        Assert.Equal({
            "+MBE_LINE,LAYER:SOL,XPOS0:22860,YPOS0:4572,XPOS1:27433,YPOS1:4572,WIDTH:2540,STYLE:S,-MBE_LINE",
            "+MBE_LINE,LAYER:SOL,XPOS0:6858,YPOS0:0,XPOS1:6859,YPOS1:0,WIDTH:2540,STYLE:S,-MBE_LINE",
            "+MBE_LINE,LAYER:SOL,XPOS0:38862,YPOS0:0,XPOS1:43435,YPOS1:0,WIDTH:2540,STYLE:S,-MBE_LINE"}, Lines())
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ReverseMirrorsXAroundRightmostRunEnd()
        Dim f As MainForm = NewForm()
        OpenRuns(f)
        Ctl(f, "RevCheck").Checked = True
        Ctl(f, "CopyButton").PerformClick()
        ' Mirroring uses x' = 19 - x. For example, the run at 10-12 becomes 9*2286 to 7*2286+1.
        ' Offset 20 skips "+MBE_LINE," and a three-letter layer field.
        Assert.Equal({"XPOS0:20574,YPOS0:4572,XPOS1:16003", "XPOS0:36576,YPOS0:0,XPOS1:36577", "XPOS0:4572,YPOS0:0,XPOS1:1"},
                     Array.ConvertAll(Lines(), Function(s) s.Substring(20, s.IndexOf(",YPOS1") - 20)))
        f.Dispose()
    End Sub

    <Fact>
    Public Sub LineWidthIsClampedAndFallsBackWhenNotNumeric()
        Dim f As MainForm = NewForm()
        OpenRuns(f)
        Dim lw As Control = Ctl(f, "LW")
        ' Each case is input text, the text shown after the copy, and the expected width field.
        ' For example, 5 is clamped to 1.0, which gives 10000.
        For Each c As String() In {({"5", "1.0", "WIDTH:10000,"}), ({"0.01", "0.1", "WIDTH:1000,"}), ({"abc", "0.1", "WIDTH:1000,"})}
            lw.Text = c(0)
            Ctl(f, "CopyButton").PerformClick()
            Assert.Equal(c(1), lw.Text)
            Assert.Contains(c(2), Lines()(0))
        Next
        f.Dispose()
    End Sub

    <Fact>
    Public Sub NoDarkPixelsLeavesClipboardUntouched()
        Dim f As MainForm = NewForm()
        ' This sentinel value must survive a copy from an all-white image.
        Clipboard.SetData(Format, "before")
        OpenImage(f, SaveImage(10, 10))
        Ctl(f, "CopyButton").PerformClick()
        Assert.Equal("before", Clipboard.GetData(Format))
        f.Dispose()
    End Sub
End Class
