<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.TextBox = New System.Windows.Forms.TextBox()
        Me.Preview = New System.Windows.Forms.Button()
        Me.FontSel = New System.Windows.Forms.Button()
        Me.PVPanel = New System.Windows.Forms.Panel()
        Me.PVBox = New System.Windows.Forms.PictureBox()
        Me.fd = New System.Windows.Forms.FontDialog()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LW = New System.Windows.Forms.TextBox()
        Me.CopyButton = New System.Windows.Forms.Button()
        Me.FNBox = New System.Windows.Forms.TextBox()
        Me.OpenButton = New System.Windows.Forms.Button()
        Me.FileButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AboutButton = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OFD = New System.Windows.Forms.OpenFileDialog()
        Me.LayerName = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.RevCheck = New System.Windows.Forms.CheckBox()
        Me.PVPanel.SuspendLayout()
        CType(Me.PVBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExitButton
        '
        Me.ExitButton.Location = New System.Drawing.Point(381, 14)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(75, 23)
        Me.ExitButton.TabIndex = 9
        Me.ExitButton.Text = "Exit"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'TextBox
        '
        Me.TextBox.Location = New System.Drawing.Point(50, 14)
        Me.TextBox.Name = "TextBox"
        Me.TextBox.Size = New System.Drawing.Size(189, 19)
        Me.TextBox.TabIndex = 0
        '
        'Preview
        '
        Me.Preview.Location = New System.Drawing.Point(311, 13)
        Me.Preview.Name = "Preview"
        Me.Preview.Size = New System.Drawing.Size(60, 23)
        Me.Preview.TabIndex = 2
        Me.Preview.Text = "Preview"
        Me.Preview.UseVisualStyleBackColor = True
        '
        'FontSel
        '
        Me.FontSel.Location = New System.Drawing.Point(245, 13)
        Me.FontSel.Name = "FontSel"
        Me.FontSel.Size = New System.Drawing.Size(60, 23)
        Me.FontSel.TabIndex = 1
        Me.FontSel.Text = "Font.."
        Me.FontSel.UseVisualStyleBackColor = True
        '
        'PVPanel
        '
        Me.PVPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PVPanel.AutoScroll = True
        Me.PVPanel.BackColor = System.Drawing.SystemColors.Window
        Me.PVPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PVPanel.Controls.Add(Me.PVBox)
        Me.PVPanel.Location = New System.Drawing.Point(12, 99)
        Me.PVPanel.Name = "PVPanel"
        Me.PVPanel.Size = New System.Drawing.Size(444, 100)
        Me.PVPanel.TabIndex = 7
        '
        'PVBox
        '
        Me.PVBox.BackColor = System.Drawing.SystemColors.HighlightText
        Me.PVBox.Location = New System.Drawing.Point(0, 0)
        Me.PVBox.Name = "PVBox"
        Me.PVBox.Size = New System.Drawing.Size(440, 96)
        Me.PVBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PVBox.TabIndex = 0
        Me.PVBox.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 12)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Text :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 75)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 12)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Line Width :"
        '
        'LW
        '
        Me.LW.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.LW.Location = New System.Drawing.Point(80, 72)
        Me.LW.Name = "LW"
        Me.LW.Size = New System.Drawing.Size(35, 19)
        Me.LW.TabIndex = 6
        Me.LW.Text = "0.254"
        '
        'CopyButton
        '
        Me.CopyButton.Location = New System.Drawing.Point(381, 42)
        Me.CopyButton.Name = "CopyButton"
        Me.CopyButton.Size = New System.Drawing.Size(75, 23)
        Me.CopyButton.TabIndex = 10
        Me.CopyButton.Text = "Copy"
        Me.CopyButton.UseVisualStyleBackColor = True
        '
        'FNBox
        '
        Me.FNBox.Location = New System.Drawing.Point(50, 43)
        Me.FNBox.Name = "FNBox"
        Me.FNBox.Size = New System.Drawing.Size(229, 19)
        Me.FNBox.TabIndex = 3
        '
        'OpenButton
        '
        Me.OpenButton.Location = New System.Drawing.Point(311, 42)
        Me.OpenButton.Name = "OpenButton"
        Me.OpenButton.Size = New System.Drawing.Size(60, 23)
        Me.OpenButton.TabIndex = 5
        Me.OpenButton.Text = "Open"
        Me.OpenButton.UseVisualStyleBackColor = True
        '
        'FileButton
        '
        Me.FileButton.Location = New System.Drawing.Point(285, 42)
        Me.FileButton.Name = "FileButton"
        Me.FileButton.Size = New System.Drawing.Size(20, 23)
        Me.FileButton.TabIndex = 4
        Me.FileButton.Text = "..."
        Me.FileButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 12)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "File :"
        '
        'AboutButton
        '
        Me.AboutButton.Location = New System.Drawing.Point(381, 69)
        Me.AboutButton.Name = "AboutButton"
        Me.AboutButton.Size = New System.Drawing.Size(75, 23)
        Me.AboutButton.TabIndex = 11
        Me.AboutButton.Text = "About"
        Me.AboutButton.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(117, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 12)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "mm (0.15 - 1.0)"
        '
        'OFD
        '
        Me.OFD.Filter = "画像ファイル(*.bmp;*.jpg;*.jpeg;*.gif;*.png;*.tif;*.tiff)|*.bmp;*.jpg;*.jpeg;*.gif;*.p" & _
            "ng;*.tif;*.tiff|すべてのファイル(*.*)|*.*"
        '
        'LayerName
        '
        Me.LayerName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LayerName.FormattingEnabled = True
        Me.LayerName.Items.AddRange(New Object() {"PTH", "MMC", "PLC", "STC", "CMP", "L2", "L3", "SOL", "STS", "PLS", "MMS", "DIM", "DRL", "DOC"})
        Me.LayerName.Location = New System.Drawing.Point(247, 71)
        Me.LayerName.Name = "LayerName"
        Me.LayerName.Size = New System.Drawing.Size(48, 20)
        Me.LayerName.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(206, 75)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 12)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Layer :"
        '
        'RevCheck
        '
        Me.RevCheck.AutoSize = True
        Me.RevCheck.Location = New System.Drawing.Point(308, 73)
        Me.RevCheck.Name = "RevCheck"
        Me.RevCheck.Size = New System.Drawing.Size(66, 16)
        Me.RevCheck.TabIndex = 8
        Me.RevCheck.Text = "Reverse"
        Me.RevCheck.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(468, 207)
        Me.Controls.Add(Me.RevCheck)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.LayerName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LW)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PVPanel)
        Me.Controls.Add(Me.FileButton)
        Me.Controls.Add(Me.FontSel)
        Me.Controls.Add(Me.OpenButton)
        Me.Controls.Add(Me.FNBox)
        Me.Controls.Add(Me.Preview)
        Me.Controls.Add(Me.TextBox)
        Me.Controls.Add(Me.AboutButton)
        Me.Controls.Add(Me.CopyButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(476, 241)
        Me.Name = "MainForm"
        Me.Text = "BitMapConvert for MBE"
        Me.PVPanel.ResumeLayout(False)
        Me.PVPanel.PerformLayout()
        CType(Me.PVBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ExitButton As System.Windows.Forms.Button
    Friend WithEvents TextBox As System.Windows.Forms.TextBox
    Friend WithEvents Preview As System.Windows.Forms.Button
    Friend WithEvents FontSel As System.Windows.Forms.Button
    Friend WithEvents PVPanel As System.Windows.Forms.Panel
    Friend WithEvents PVBox As System.Windows.Forms.PictureBox
    Friend WithEvents fd As System.Windows.Forms.FontDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LW As System.Windows.Forms.TextBox
    Friend WithEvents CopyButton As System.Windows.Forms.Button
    Friend WithEvents FNBox As System.Windows.Forms.TextBox
    Friend WithEvents OpenButton As System.Windows.Forms.Button
    Friend WithEvents FileButton As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents AboutButton As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OFD As System.Windows.Forms.OpenFileDialog
    Friend WithEvents LayerName As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents RevCheck As System.Windows.Forms.CheckBox
End Class
