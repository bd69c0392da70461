<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLab
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLab))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.btnBase64Decode = New System.Windows.Forms.Button()
        Me.btnBase64Encode = New System.Windows.Forms.Button()
        Me.txtD = New System.Windows.Forms.TextBox()
        Me.txtO = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.cboHash = New System.Windows.Forms.ComboBox()
        Me.btnHash = New System.Windows.Forms.Button()
        Me.txtHash = New System.Windows.Forms.TextBox()
        Me.txtStr = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.rtbHex = New System.Windows.Forms.RichTextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.lblAppInfo = New System.Windows.Forms.Label()
        Me.lblBootInfo = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.btnMerge = New System.Windows.Forms.Button()
        Me.txtAppStartAddr = New System.Windows.Forms.TextBox()
        Me.txtAppFileName = New System.Windows.Forms.TextBox()
        Me.txtBootFileName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.btnIpconfig = New System.Windows.Forms.Button()
        Me.rtbIpconfig = New System.Windows.Forms.RichTextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.RichTextBox1 = New System.Windows.Forms.RichTextBox()
        Me.lblBootHash = New System.Windows.Forms.Label()
        Me.lblAppHash = New System.Windows.Forms.Label()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(8, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(503, 519)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.btnBase64Decode)
        Me.TabPage1.Controls.Add(Me.btnBase64Encode)
        Me.TabPage1.Controls.Add(Me.txtD)
        Me.TabPage1.Controls.Add(Me.txtO)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage1.Size = New System.Drawing.Size(495, 491)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Base64 codec"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'btnBase64Decode
        '
        Me.btnBase64Decode.Image = CType(resources.GetObject("btnBase64Decode.Image"), System.Drawing.Image)
        Me.btnBase64Decode.Location = New System.Drawing.Point(283, 230)
        Me.btnBase64Decode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnBase64Decode.Name = "btnBase64Decode"
        Me.btnBase64Decode.Size = New System.Drawing.Size(148, 31)
        Me.btnBase64Decode.TabIndex = 3
        Me.btnBase64Decode.Text = "Base64 Decode"
        Me.btnBase64Decode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBase64Decode.UseVisualStyleBackColor = True
        '
        'btnBase64Encode
        '
        Me.btnBase64Encode.Image = CType(resources.GetObject("btnBase64Encode.Image"), System.Drawing.Image)
        Me.btnBase64Encode.Location = New System.Drawing.Point(85, 230)
        Me.btnBase64Encode.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnBase64Encode.Name = "btnBase64Encode"
        Me.btnBase64Encode.Size = New System.Drawing.Size(148, 31)
        Me.btnBase64Encode.TabIndex = 2
        Me.btnBase64Encode.Text = "Base64 Encode"
        Me.btnBase64Encode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBase64Encode.UseVisualStyleBackColor = True
        '
        'txtD
        '
        Me.txtD.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtD.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txtD.Location = New System.Drawing.Point(3, 273)
        Me.txtD.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtD.Multiline = True
        Me.txtD.Name = "txtD"
        Me.txtD.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtD.Size = New System.Drawing.Size(489, 214)
        Me.txtD.TabIndex = 1
        '
        'txtO
        '
        Me.txtO.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtO.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txtO.Location = New System.Drawing.Point(3, 4)
        Me.txtO.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtO.Multiline = True
        Me.txtO.Name = "txtO"
        Me.txtO.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtO.Size = New System.Drawing.Size(489, 214)
        Me.txtO.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cboHash)
        Me.TabPage2.Controls.Add(Me.btnHash)
        Me.TabPage2.Controls.Add(Me.txtHash)
        Me.TabPage2.Controls.Add(Me.txtStr)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage2.Size = New System.Drawing.Size(495, 491)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Hash string"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'cboHash
        '
        Me.cboHash.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHash.FormattingEnabled = True
        Me.cboHash.Items.AddRange(New Object() {"SHA-1", "SHA-256", "SHA-512", "MD5"})
        Me.cboHash.Location = New System.Drawing.Point(98, 369)
        Me.cboHash.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.cboHash.Name = "cboHash"
        Me.cboHash.Size = New System.Drawing.Size(147, 23)
        Me.cboHash.TabIndex = 4
        '
        'btnHash
        '
        Me.btnHash.Image = CType(resources.GetObject("btnHash.Image"), System.Drawing.Image)
        Me.btnHash.Location = New System.Drawing.Point(253, 364)
        Me.btnHash.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnHash.Name = "btnHash"
        Me.btnHash.Size = New System.Drawing.Size(148, 32)
        Me.btnHash.TabIndex = 3
        Me.btnHash.Text = "Calculate Hash"
        Me.btnHash.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnHash.UseVisualStyleBackColor = True
        '
        'txtHash
        '
        Me.txtHash.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtHash.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txtHash.Location = New System.Drawing.Point(3, 408)
        Me.txtHash.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtHash.Multiline = True
        Me.txtHash.Name = "txtHash"
        Me.txtHash.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtHash.Size = New System.Drawing.Size(489, 79)
        Me.txtHash.TabIndex = 2
        '
        'txtStr
        '
        Me.txtStr.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtStr.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.txtStr.Location = New System.Drawing.Point(3, 4)
        Me.txtStr.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtStr.Multiline = True
        Me.txtStr.Name = "txtStr"
        Me.txtStr.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtStr.Size = New System.Drawing.Size(489, 348)
        Me.txtStr.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.rtbHex)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.TabPage3.Size = New System.Drawing.Size(495, 491)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Hex reader"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'rtbHex
        '
        Me.rtbHex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbHex.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbHex.Location = New System.Drawing.Point(3, 4)
        Me.rtbHex.Name = "rtbHex"
        Me.rtbHex.ReadOnly = True
        Me.rtbHex.Size = New System.Drawing.Size(489, 483)
        Me.rtbHex.TabIndex = 1
        Me.rtbHex.Text = ""
        Me.rtbHex.WordWrap = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.lblAppHash)
        Me.TabPage6.Controls.Add(Me.lblBootHash)
        Me.TabPage6.Controls.Add(Me.lblAppInfo)
        Me.TabPage6.Controls.Add(Me.lblBootInfo)
        Me.TabPage6.Controls.Add(Me.Label8)
        Me.TabPage6.Controls.Add(Me.Label7)
        Me.TabPage6.Controls.Add(Me.TextBox1)
        Me.TabPage6.Controls.Add(Me.btnMerge)
        Me.TabPage6.Controls.Add(Me.txtAppStartAddr)
        Me.TabPage6.Controls.Add(Me.txtAppFileName)
        Me.TabPage6.Controls.Add(Me.txtBootFileName)
        Me.TabPage6.Controls.Add(Me.Label5)
        Me.TabPage6.Controls.Add(Me.Label6)
        Me.TabPage6.Controls.Add(Me.Label4)
        Me.TabPage6.Controls.Add(Me.Label3)
        Me.TabPage6.Controls.Add(Me.Label2)
        Me.TabPage6.Controls.Add(Me.Label1)
        Me.TabPage6.Location = New System.Drawing.Point(4, 4)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(495, 491)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "File merge"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'lblAppInfo
        '
        Me.lblAppInfo.AutoSize = True
        Me.lblAppInfo.Location = New System.Drawing.Point(81, 183)
        Me.lblAppInfo.Name = "lblAppInfo"
        Me.lblAppInfo.Size = New System.Drawing.Size(14, 15)
        Me.lblAppInfo.TabIndex = 17
        Me.lblAppInfo.Text = "0"
        '
        'lblBootInfo
        '
        Me.lblBootInfo.AutoSize = True
        Me.lblBootInfo.Location = New System.Drawing.Point(81, 69)
        Me.lblBootInfo.Name = "lblBootInfo"
        Me.lblBootInfo.Size = New System.Drawing.Size(14, 15)
        Me.lblBootInfo.TabIndex = 16
        Me.lblBootInfo.Text = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(177, 135)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(254, 15)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Please drag && drop a file to the below textbox:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(177, 21)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(254, 15)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Please drag && drop a file to the below textbox:"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(108, 18)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(63, 21)
        Me.TextBox1.TabIndex = 13
        Me.TextBox1.Text = "00000000"
        '
        'btnMerge
        '
        Me.btnMerge.Image = CType(resources.GetObject("btnMerge.Image"), System.Drawing.Image)
        Me.btnMerge.Location = New System.Drawing.Point(151, 248)
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.Size = New System.Drawing.Size(164, 50)
        Me.btnMerge.TabIndex = 12
        Me.btnMerge.Text = "Click to merge!"
        Me.btnMerge.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnMerge.UseVisualStyleBackColor = True
        '
        'txtAppStartAddr
        '
        Me.txtAppStartAddr.Location = New System.Drawing.Point(108, 132)
        Me.txtAppStartAddr.Name = "txtAppStartAddr"
        Me.txtAppStartAddr.Size = New System.Drawing.Size(63, 21)
        Me.txtAppStartAddr.TabIndex = 11
        Me.txtAppStartAddr.Text = "6000"
        '
        'txtAppFileName
        '
        Me.txtAppFileName.AllowDrop = True
        Me.txtAppFileName.Location = New System.Drawing.Point(11, 159)
        Me.txtAppFileName.Name = "txtAppFileName"
        Me.txtAppFileName.ReadOnly = True
        Me.txtAppFileName.Size = New System.Drawing.Size(478, 21)
        Me.txtAppFileName.TabIndex = 10
        '
        'txtBootFileName
        '
        Me.txtBootFileName.Location = New System.Drawing.Point(11, 45)
        Me.txtBootFileName.Name = "txtBootFileName"
        Me.txtBootFileName.ReadOnly = True
        Me.txtBootFileName.Size = New System.Drawing.Size(478, 21)
        Me.txtBootFileName.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 198)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "File hash:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 183)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(67, 15)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "File length:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 135)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Start address: 0x"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 84)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 15)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "File hash:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "File length:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Start address: 0x"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.btnIpconfig)
        Me.TabPage5.Controls.Add(Me.rtbIpconfig)
        Me.TabPage5.Location = New System.Drawing.Point(4, 4)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(495, 491)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "IPconfig -all"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'btnIpconfig
        '
        Me.btnIpconfig.Image = CType(resources.GetObject("btnIpconfig.Image"), System.Drawing.Image)
        Me.btnIpconfig.Location = New System.Drawing.Point(179, 455)
        Me.btnIpconfig.Name = "btnIpconfig"
        Me.btnIpconfig.Size = New System.Drawing.Size(142, 30)
        Me.btnIpconfig.TabIndex = 1
        Me.btnIpconfig.Text = "  IPConfig -all"
        Me.btnIpconfig.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnIpconfig.UseVisualStyleBackColor = True
        '
        'rtbIpconfig
        '
        Me.rtbIpconfig.Dock = System.Windows.Forms.DockStyle.Top
        Me.rtbIpconfig.Location = New System.Drawing.Point(3, 3)
        Me.rtbIpconfig.Name = "rtbIpconfig"
        Me.rtbIpconfig.ReadOnly = True
        Me.rtbIpconfig.Size = New System.Drawing.Size(489, 446)
        Me.rtbIpconfig.TabIndex = 0
        Me.rtbIpconfig.Text = ""
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.RichTextBox1)
        Me.TabPage4.Location = New System.Drawing.Point(4, 4)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(495, 491)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Ascii table"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'RichTextBox1
        '
        Me.RichTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.RichTextBox1.Font = New System.Drawing.Font("Courier New", 8.25!)
        Me.RichTextBox1.Location = New System.Drawing.Point(3, 3)
        Me.RichTextBox1.Name = "RichTextBox1"
        Me.RichTextBox1.ReadOnly = True
        Me.RichTextBox1.ShowSelectionMargin = True
        Me.RichTextBox1.Size = New System.Drawing.Size(489, 485)
        Me.RichTextBox1.TabIndex = 0
        Me.RichTextBox1.Text = resources.GetString("RichTextBox1.Text")
        Me.RichTextBox1.WordWrap = False
        '
        'lblBootHash
        '
        Me.lblBootHash.AutoSize = True
        Me.lblBootHash.Location = New System.Drawing.Point(81, 84)
        Me.lblBootHash.Name = "lblBootHash"
        Me.lblBootHash.Size = New System.Drawing.Size(11, 15)
        Me.lblBootHash.TabIndex = 18
        Me.lblBootHash.Text = "-"
        '
        'lblAppHash
        '
        Me.lblAppHash.AutoSize = True
        Me.lblAppHash.Location = New System.Drawing.Point(81, 198)
        Me.lblAppHash.Name = "lblAppHash"
        Me.lblAppHash.Size = New System.Drawing.Size(11, 15)
        Me.lblAppHash.TabIndex = 19
        Me.lblAppHash.Text = "-"
        '
        'frmLab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(503, 519)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLab"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Idea! Lab:::Base64 codec"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents btnBase64Decode As System.Windows.Forms.Button
    Friend WithEvents btnBase64Encode As System.Windows.Forms.Button
    Friend WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents txtO As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents cboHash As System.Windows.Forms.ComboBox
    Friend WithEvents btnHash As System.Windows.Forms.Button
    Friend WithEvents txtHash As System.Windows.Forms.TextBox
    Friend WithEvents txtStr As System.Windows.Forms.TextBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents rtbHex As System.Windows.Forms.RichTextBox
    Friend WithEvents RichTextBox1 As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents btnIpconfig As System.Windows.Forms.Button
    Friend WithEvents rtbIpconfig As System.Windows.Forms.RichTextBox
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents btnMerge As System.Windows.Forms.Button
    Friend WithEvents txtAppStartAddr As System.Windows.Forms.TextBox
    Friend WithEvents txtAppFileName As System.Windows.Forms.TextBox
    Friend WithEvents txtBootFileName As System.Windows.Forms.TextBox
    Friend WithEvents lblAppInfo As System.Windows.Forms.Label
    Friend WithEvents lblBootInfo As System.Windows.Forms.Label
    Friend WithEvents lblAppHash As System.Windows.Forms.Label
    Friend WithEvents lblBootHash As System.Windows.Forms.Label
End Class
