' Renders either text in a chosen font or a loaded image into a preview box, then scans that
' rendering row by row for dark pixel runs and copies them to the clipboard as horizontal line
' records in a custom text format. PixMode selects which source PVBox_Paint_sub draws.
' LastFileName is set only after the file opens as a Bitmap, and LineText is set only by Preview.
' The copy step repaints into an off-screen bitmap so the scan sees the same pixels as the screen.
' oldLW keeps the last accepted line width, so invalid input reverts to it.
Imports System.IO

Public Class MainForm
    Private LineText As String
    Private oldLW As String
    Private LastFileName As String
    ''' <summary>
    ''' The clipboard data is stored under this registered format name rather than as plain text.
    ''' </summary>
    Private mbeClipboardFormat As System.Windows.Forms.DataFormats.Format = System.Windows.Forms.DataFormats.GetFormat("MbeClipboard-v1.0")
    Private PixMode As Boolean

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LayerName.SelectedIndex = 2
        ' Seeds the fallback width used when LW holds non-numeric text.
        oldLW = "0.254"

    End Sub

    Private Sub FontSel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FontSel.Click, fd.Apply
        If fd.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            PVBox.Font = fd.Font
            ' Leaving image mode makes the repaint triggered by Refresh draw text in the new font.
            PixMode = False
            Refresh()
        End If
    End Sub

    Private Sub Preview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Preview.Click
        ' Draws on the control surface at once instead of waiting for Paint, and later Paint
        ' events redraw from the same state.
        Dim g As Graphics = PVBox.CreateGraphics
        PixMode = False
        LineText = TextBox.Text
        PVBox_Paint_sub(g)
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Shared by Paint, Preview, Open and Copy. In text mode the box grows to fit the measured
    ''' string but never shrinks below 440x96, so a 300x40 string leaves it at 440x96.
    ''' </summary>
    Private Sub PVBox_Paint_sub(ByVal g As System.Drawing.Graphics)
        If PixMode = False Then
            Dim size As SizeF = g.MeasureString(LineText, PVBox.Font)
            If size.Width > 440 Then PVBox.Width = size.Width Else PVBox.Width = 440
            If size.Height > 96 Then PVBox.Height = size.Height Else PVBox.Height = 96
            g.Clear(PVBox.BackColor)
            g.DrawString(LineText, PVBox.Font, Brushes.Black, 0, 0)
        Else
            ' Image mode draws nothing until a file has been accepted.
            If LastFileName <> "" Then
                ' The file is reloaded on every paint and released right after drawing.
                Dim img As Image = New Bitmap(LastFileName)
                PVBox.Width = img.Width
                PVBox.Height = img.Height
                g.Clear(PVBox.BackColor)
                g.DrawImage(img, 0, 0, img.Width, img.Height)
                img.Dispose()
            End If
        End If
    End Sub

    Private Sub PVBox_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PVBox.Paint
        PVBox_Paint_sub(e.Graphics)
    End Sub

    Private Sub TextBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox.KeyPress, FNBox.KeyPress
        ' Enter in either text box runs the preview, and Handled stops the key from reaching the
        ' box.
        If e.KeyChar = ChrW(Keys.Return) Then
            Preview.PerformClick()
            e.Handled = True
        End If
    End Sub

    Private Sub FileButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileButton.Click
        If OFD.ShowDialog() <> Windows.Forms.DialogResult.Cancel Then
            FNBox.Text = OFD.FileName
        End If
    End Sub

    Private Sub ExitButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        End
    End Sub

    Private Sub CopyButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyButton.Click
        Dim rec As Rectangle = PVBox.ClientRectangle
        ' The bitmap matches the current client rectangle, so the scan covers exactly what the
        ' preview shows.
        Dim bmp As New Bitmap(rec.Width, rec.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        PVBox_Paint_sub(g)
        Dim L As New System.Collections.Generic.List(Of LineItem)
        Dim LineCount As Integer = 0
        Dim LineMax As Integer = 0
        Dim luma As Single = 0
        Dim I As LineItem
        ' A pixel with luma below 128 is dark. If x=3..7 are dark and x=8 is light, one item is
        ' recorded with XPOS0=3 and XPOS1=7 on row y.
        For y As Integer = 0 To rec.Height - 1
            Dim LFlag As Boolean = False
            I.XPOS0 = 0 : I.YPOS0 = 0 : I.XPOS1 = 0 : I.YPOS1 = 0
            For x As Integer = 0 To rec.Width - 1
                luma = 0.299 * bmp.GetPixel(x, y).R + 0.587 * bmp.GetPixel(x, y).G + 0.114 * bmp.GetPixel(x, y).B

                If LFlag = False AndAlso luma < 128 Then
                    I.XPOS0 = x : I.YPOS0 = y : LFlag = True
                End If

                If LFlag = True AndAlso luma > 127 Then
                    I.XPOS1 = x - 1 : I.YPOS1 = y : LFlag = False
                    L.Add(I) : LineCount += 1
                    If x > LineMax Then LineMax = x - 1
                End If

            Next x
            ' A run that is still open at the end of the row is closed here, so it is not lost
            ' when the next row resets the flag.
            If LFlag = True Then
                ' A run that reaches the right edge ends on the last pixel.
                I.XPOS1 = rec.Width - 1 : I.YPOS1 = y : L.Add(I) : LineCount += 1 : LineMax = rec.Width - 1
            End If
        Next y

        ' Clamps the width to 0.1..1.0: "2" becomes "1.0", "0.05" becomes "0.1", and "abc" reverts
        ' to oldLW.
        If IsNumeric(LW.Text) Then
            If CSng(LW.Text) < 0.1 Then
                LW.Text = "0.1"
            ElseIf CSng(LW.Text) > 1 Then
                LW.Text = "1.0"
            End If
        Else
            LW.Text = oldLW
        End If

        oldLW = LW.Text

        ' With no dark runs nothing is written, and the clipboard keeps its previous content.
        If LineCount = 0 Then GoTo L_NoLine
        ' Each pixel spans width*0.9 units before the 10000 scale. With 0.254, UnitMul is 0.2286,
        ' so x=10 becomes 22860.
        Dim UnitMul As Single = CSng(LW.Text) * 0.9
        ' MBEH is the bottom row's scaled Y. Subtracting from it flips the axis: with height 96
        ' and width 0.254, MBEH is 217170 and row 0 maps to 217170.
        Dim MBEH As Single = UnitMul * (rec.Height - 1) * 10000

        Dim SW As New StringWriter
        SW.Write("+MBE_DATA_V.1.0") : SW.WriteLine()
        SW.Write("+MBE_DOCINFO,HEIGHT:500000,WIDTH:500000,DATAVERSION:50,-MBE_DOCINFO") : SW.WriteLine()
        For idx As Integer = 0 To LineCount - 1
            SW.Write("+MBE_LINE,LAYER:") : SW.Write(LayerName.Text)
            SW.Write(",XPOS0:")
            If RevCheck.Checked Then
                ' Reverse mirrors X around LineMax, the rightmost run end.
                SW.Write(CStr(CInt((LineMax - L.Item(idx).XPOS0) * UnitMul * 10000)))
            Else
                SW.Write(CStr(CInt(L.Item(idx).XPOS0 * UnitMul * 10000)))
            End If
            SW.Write(",YPOS0:")
            SW.Write(CStr(CInt(MBEH - L.Item(idx).YPOS0 * UnitMul * 10000)))
            SW.Write(",XPOS1:")
            If RevCheck.Checked Then
                SW.Write(CStr(CInt((LineMax - L.Item(idx).XPOS1) * UnitMul * 10000) + 1))
            Else
                ' Adding one unit to the end keeps the two end points of a single-pixel run
                ' distinct.
                SW.Write(CStr(CInt(L.Item(idx).XPOS1 * UnitMul * 10000) + 1))
            End If
            SW.Write(",YPOS1:")
            SW.Write(CStr(CInt(MBEH - L.Item(idx).YPOS1 * UnitMul * 10000)))
            ' Writes the raw width times 10000, so 0.254 gives 2540.
            SW.Write(",WIDTH:") : SW.Write(CStr(CSng(LW.Text) * 10000))
            SW.Write(",STYLE:S,-MBE_LINE") : SW.WriteLine()
        Next
        SW.Write("-MBE_DATA_V.1.0") : SW.WriteLine()

        Dim MBE_Clipboard As String = SW.ToString

        System.Windows.Forms.Clipboard.SetData(mbeClipboardFormat.Name, MBE_Clipboard)

L_NoLine:
        g.Dispose()
        bmp.Dispose()
    End Sub

    Private Sub OpenButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenButton.Click
        Try
            ' The trial load only checks that the file opens as an image before it is remembered.
            Dim img As Image = New Bitmap(FNBox.Text)
            img.Dispose()
        Catch ex As Exception
            MessageBox.Show("File is not acceptable.", "File Open Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        LastFileName = FNBox.Text

        Dim g As Graphics = PVBox.CreateGraphics
        PixMode = True
        PVBox_Paint_sub(g)
        g.Dispose()

    End Sub


    Private Sub AboutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutButton.Click
        About.ShowDialog()
    End Sub

    Private Sub MainForm_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragDrop
        ' Only the first dropped file is used.
        Dim dropfiles As String() = DirectCast(e.Data.GetData(DataFormats.FileDrop, False), String())
        Try
            Dim img As Image = New Bitmap(dropfiles(0))
            img.Dispose()
        Catch ex As Exception
            MessageBox.Show("File is not acceptable.", "File Open Error", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End Try
        FNBox.Text = dropfiles(0)
        LastFileName = dropfiles(0)
        PixMode = True
        ' Refresh raises Paint, which now draws the dropped image.
        Refresh()
    End Sub

    Private Sub MainForm_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragEnter
        ' Only file drops show the copy cursor, and other data is refused.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' The fields are untyped and so hold Object. Each item holds the pixel coordinates of one
    ''' run's two ends, both on the same row.
    ''' </summary>
    Private Structure LineItem
        Public XPOS0
        Public YPOS0
        Public XPOS1
        Public YPOS1
    End Structure

End Class
