<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbConnect = New System.Windows.Forms.ToolStripButton()
        Me.tsbDisconnect = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbListen = New System.Windows.Forms.ToolStripButton()
        Me.tsbClose = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSettings = New System.Windows.Forms.ToolStripButton()
        Me.tsbSave = New System.Windows.Forms.ToolStripButton()
        Me.tsbLoad = New System.Windows.Forms.ToolStripButton()
        Me.tsbPrint = New System.Windows.Forms.ToolStripButton()
        Me.tsbClear = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbIdea = New System.Windows.Forms.ToolStripButton()
        Me.tsbWeb = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAdapter = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ActionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmConnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmDisconnect = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmServerListen = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmServerClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.OptionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmLogRxData = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmAutoChangeLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmHexDisplay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAppendCRLF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEnableCommand = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClearTxData = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmIdeaLab = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmVisitHomepage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmAboutus = New System.Windows.Forms.ToolStripMenuItem()
        Me.imgLst = New System.Windows.Forms.ImageList(Me.components)
        Me.cmsLog = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmClear = New System.Windows.Forms.ToolStripMenuItem()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tssLblState = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslblTx = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tsslblRx = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tssbReset = New System.Windows.Forms.ToolStripSplitButton()
        Me.ResetTxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResetRxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlpRight = New System.Windows.Forms.TableLayoutPanel()
        Me.rtbLog = New System.Windows.Forms.RichTextBox()
        Me.tlpSend = New System.Windows.Forms.TableLayoutPanel()
        Me.btnTxData = New System.Windows.Forms.Button()
        Me.rtbSend = New System.Windows.Forms.RichTextBox()
        Me.pnRemote = New System.Windows.Forms.Panel()
        Me.btnRemoveConn = New System.Windows.Forms.Button()
        Me.txtRPort = New System.Windows.Forms.TextBox()
        Me.lblRPort = New System.Windows.Forms.Label()
        Me.lblRip = New System.Windows.Forms.Label()
        Me.cboRIp = New System.Windows.Forms.ComboBox()
        Me.tlpLeft = New System.Windows.Forms.TableLayoutPanel()
        Me.gbNetSettings = New System.Windows.Forms.GroupBox()
        Me.btnConn = New System.Windows.Forms.Button()
        Me.txtLPort = New System.Windows.Forms.TextBox()
        Me.lblLPort = New System.Windows.Forms.Label()
        Me.cboProt = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboLIP = New System.Windows.Forms.ComboBox()
        Me.lblLip = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDecode = New System.Windows.Forms.ComboBox()
        Me.lnkClearLog = New System.Windows.Forms.LinkLabel()
        Me.lnkSaveLog = New System.Windows.Forms.LinkLabel()
        Me.chkNotLogData = New System.Windows.Forms.CheckBox()
        Me.chkHexDisplay = New System.Windows.Forms.CheckBox()
        Me.chkAutoChangeLine = New System.Windows.Forms.CheckBox()
        Me.gbSendSettings = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboEncode = New System.Windows.Forms.ComboBox()
        Me.lnkClearData = New System.Windows.Forms.LinkLabel()
        Me.lnkLoadData = New System.Windows.Forms.LinkLabel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.numLoopSendInterval = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkLoopSend = New System.Windows.Forms.CheckBox()
        Me.chkClrDataAfterSend = New System.Windows.Forms.CheckBox()
        Me.chkEnableCmd = New System.Windows.Forms.CheckBox()
        Me.chkCRLF = New System.Windows.Forms.CheckBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ppdMsg = New System.Windows.Forms.PrintPreviewDialog()
        Me.pdMsg = New System.Drawing.Printing.PrintDocument()
        Me.tmrLoopSend = New System.Windows.Forms.Timer(Me.components)
        Me.sfdRxData = New System.Windows.Forms.SaveFileDialog()
        Me.ToolStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.cmsLog.SuspendLayout()
        Me.tlpMain.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.tlpRight.SuspendLayout()
        Me.tlpSend.SuspendLayout()
        Me.pnRemote.SuspendLayout()
        Me.tlpLeft.SuspendLayout()
        Me.gbNetSettings.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbSendSettings.SuspendLayout()
        CType(Me.numLoopSendInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(32, 16)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbConnect, Me.tsbDisconnect, Me.ToolStripSeparator1, Me.tsbListen, Me.tsbClose, Me.ToolStripSeparator3, Me.tsbSettings, Me.tsbSave, Me.tsbLoad, Me.tsbPrint, Me.tsbClear, Me.ToolStripSeparator2, Me.tsbIdea, Me.tsbWeb})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.ToolStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.ToolStrip1.Size = New System.Drawing.Size(664, 29)
        Me.ToolStrip1.TabIndex = 2
        '
        'tsbConnect
        '
        Me.tsbConnect.AutoSize = False
        Me.tsbConnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbConnect.Image = CType(resources.GetObject("tsbConnect.Image"), System.Drawing.Image)
        Me.tsbConnect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbConnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbConnect.Name = "tsbConnect"
        Me.tsbConnect.Size = New System.Drawing.Size(26, 26)
        Me.tsbConnect.Text = "ToolStripButton1"
        Me.tsbConnect.ToolTipText = "Connect to a server"
        '
        'tsbDisconnect
        '
        Me.tsbDisconnect.AutoSize = False
        Me.tsbDisconnect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDisconnect.Image = CType(resources.GetObject("tsbDisconnect.Image"), System.Drawing.Image)
        Me.tsbDisconnect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDisconnect.Name = "tsbDisconnect"
        Me.tsbDisconnect.Size = New System.Drawing.Size(26, 26)
        Me.tsbDisconnect.Text = "ToolStripButton2"
        Me.tsbDisconnect.ToolTipText = "Disconnect with server"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 29)
        '
        'tsbListen
        '
        Me.tsbListen.AutoSize = False
        Me.tsbListen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbListen.Image = CType(resources.GetObject("tsbListen.Image"), System.Drawing.Image)
        Me.tsbListen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbListen.Name = "tsbListen"
        Me.tsbListen.Size = New System.Drawing.Size(26, 26)
        Me.tsbListen.Text = "ToolStripButton3"
        Me.tsbListen.ToolTipText = "Listen a port"
        '
        'tsbClose
        '
        Me.tsbClose.AutoSize = False
        Me.tsbClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClose.Image = CType(resources.GetObject("tsbClose.Image"), System.Drawing.Image)
        Me.tsbClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClose.Name = "tsbClose"
        Me.tsbClose.Size = New System.Drawing.Size(26, 26)
        Me.tsbClose.Text = "ToolStripButton4"
        Me.tsbClose.ToolTipText = "Close server"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 29)
        '
        'tsbSettings
        '
        Me.tsbSettings.AutoSize = False
        Me.tsbSettings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSettings.Image = CType(resources.GetObject("tsbSettings.Image"), System.Drawing.Image)
        Me.tsbSettings.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSettings.Name = "tsbSettings"
        Me.tsbSettings.Size = New System.Drawing.Size(26, 26)
        Me.tsbSettings.Text = "ToolStripButton5"
        Me.tsbSettings.ToolTipText = "Settings"
        Me.tsbSettings.Visible = False
        '
        'tsbSave
        '
        Me.tsbSave.AutoSize = False
        Me.tsbSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbSave.Image = CType(resources.GetObject("tsbSave.Image"), System.Drawing.Image)
        Me.tsbSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSave.Name = "tsbSave"
        Me.tsbSave.Size = New System.Drawing.Size(26, 26)
        Me.tsbSave.Text = "ToolStripButton6"
        Me.tsbSave.ToolTipText = "Save received data"
        '
        'tsbLoad
        '
        Me.tsbLoad.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbLoad.Image = CType(resources.GetObject("tsbLoad.Image"), System.Drawing.Image)
        Me.tsbLoad.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbLoad.Name = "tsbLoad"
        Me.tsbLoad.Size = New System.Drawing.Size(23, 26)
        Me.tsbLoad.Text = "ToolStripButton1"
        Me.tsbLoad.ToolTipText = "Load a data file to send"
        '
        'tsbPrint
        '
        Me.tsbPrint.AutoSize = False
        Me.tsbPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbPrint.Image = CType(resources.GetObject("tsbPrint.Image"), System.Drawing.Image)
        Me.tsbPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbPrint.Name = "tsbPrint"
        Me.tsbPrint.Size = New System.Drawing.Size(26, 26)
        Me.tsbPrint.Text = "ToolStripButton7"
        Me.tsbPrint.ToolTipText = "Print received data"
        '
        'tsbClear
        '
        Me.tsbClear.AutoSize = False
        Me.tsbClear.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbClear.Image = CType(resources.GetObject("tsbClear.Image"), System.Drawing.Image)
        Me.tsbClear.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbClear.Name = "tsbClear"
        Me.tsbClear.Size = New System.Drawing.Size(26, 26)
        Me.tsbClear.Text = "ToolStripButton8"
        Me.tsbClear.ToolTipText = "Clear received data log"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 29)
        '
        'tsbIdea
        '
        Me.tsbIdea.AutoSize = False
        Me.tsbIdea.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbIdea.Image = CType(resources.GetObject("tsbIdea.Image"), System.Drawing.Image)
        Me.tsbIdea.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbIdea.Name = "tsbIdea"
        Me.tsbIdea.Size = New System.Drawing.Size(26, 26)
        Me.tsbIdea.Text = "ToolStripButton9"
        Me.tsbIdea.ToolTipText = "Some useful tools"
        '
        'tsbWeb
        '
        Me.tsbWeb.AutoSize = False
        Me.tsbWeb.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbWeb.Image = CType(resources.GetObject("tsbWeb.Image"), System.Drawing.Image)
        Me.tsbWeb.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbWeb.Name = "tsbWeb"
        Me.tsbWeb.Size = New System.Drawing.Size(26, 26)
        Me.tsbWeb.Text = "ToolStripButton10"
        Me.tsbWeb.ToolTipText = "About us"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MenuStrip1.GripMargin = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ActionsToolStripMenuItem, Me.OptionsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.MenuStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.MenuStrip1.Size = New System.Drawing.Size(664, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmAdapter, Me.ToolStripSeparator5, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Padding = New System.Windows.Forms.Padding(0)
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(31, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'tsmAdapter
        '
        Me.tsmAdapter.Image = CType(resources.GetObject("tsmAdapter.Image"), System.Drawing.Image)
        Me.tsmAdapter.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmAdapter.Name = "tsmAdapter"
        Me.tsmAdapter.Size = New System.Drawing.Size(199, 22)
        Me.tsmAdapter.Text = "Select network adapter"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(196, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(199, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'ActionsToolStripMenuItem
        '
        Me.ActionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmConnect, Me.tsmDisconnect, Me.ToolStripMenuItem1, Me.tsmServerListen, Me.tsmServerClose})
        Me.ActionsToolStripMenuItem.Name = "ActionsToolStripMenuItem"
        Me.ActionsToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ActionsToolStripMenuItem.Text = "&Actions"
        '
        'tsmConnect
        '
        Me.tsmConnect.Image = CType(resources.GetObject("tsmConnect.Image"), System.Drawing.Image)
        Me.tsmConnect.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.tsmConnect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmConnect.Name = "tsmConnect"
        Me.tsmConnect.Size = New System.Drawing.Size(262, 22)
        Me.tsmConnect.Text = "&Connect to a server"
        '
        'tsmDisconnect
        '
        Me.tsmDisconnect.Image = CType(resources.GetObject("tsmDisconnect.Image"), System.Drawing.Image)
        Me.tsmDisconnect.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmDisconnect.Name = "tsmDisconnect"
        Me.tsmDisconnect.Size = New System.Drawing.Size(262, 22)
        Me.tsmDisconnect.Text = "&Disconnect from a server"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(259, 6)
        '
        'tsmServerListen
        '
        Me.tsmServerListen.Image = CType(resources.GetObject("tsmServerListen.Image"), System.Drawing.Image)
        Me.tsmServerListen.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmServerListen.Name = "tsmServerListen"
        Me.tsmServerListen.Size = New System.Drawing.Size(262, 22)
        Me.tsmServerListen.Text = "&Listen on a port (become a server)"
        '
        'tsmServerClose
        '
        Me.tsmServerClose.Image = CType(resources.GetObject("tsmServerClose.Image"), System.Drawing.Image)
        Me.tsmServerClose.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmServerClose.Name = "tsmServerClose"
        Me.tsmServerClose.Size = New System.Drawing.Size(262, 22)
        Me.tsmServerClose.Text = "&Stop listen on a port"
        '
        'OptionsToolStripMenuItem
        '
        Me.OptionsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmLogRxData, Me.tsmAutoChangeLine, Me.tsmHexDisplay, Me.ToolStripSeparator4, Me.tsmAppendCRLF, Me.tsmEnableCommand, Me.tsmClearTxData})
        Me.OptionsToolStripMenuItem.Name = "OptionsToolStripMenuItem"
        Me.OptionsToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.OptionsToolStripMenuItem.Text = "&Options"
        '
        'tsmLogRxData
        '
        Me.tsmLogRxData.CheckOnClick = True
        Me.tsmLogRxData.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmLogRxData.Name = "tsmLogRxData"
        Me.tsmLogRxData.Size = New System.Drawing.Size(229, 22)
        Me.tsmLogRxData.Text = "Don't log Rx data"
        '
        'tsmAutoChangeLine
        '
        Me.tsmAutoChangeLine.CheckOnClick = True
        Me.tsmAutoChangeLine.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmAutoChangeLine.Name = "tsmAutoChangeLine"
        Me.tsmAutoChangeLine.Size = New System.Drawing.Size(229, 22)
        Me.tsmAutoChangeLine.Text = "Auto change line of Rx data"
        '
        'tsmHexDisplay
        '
        Me.tsmHexDisplay.CheckOnClick = True
        Me.tsmHexDisplay.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmHexDisplay.Name = "tsmHexDisplay"
        Me.tsmHexDisplay.Size = New System.Drawing.Size(229, 22)
        Me.tsmHexDisplay.Text = "Hexcode display"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(226, 6)
        '
        'tsmAppendCRLF
        '
        Me.tsmAppendCRLF.CheckOnClick = True
        Me.tsmAppendCRLF.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmAppendCRLF.Name = "tsmAppendCRLF"
        Me.tsmAppendCRLF.Size = New System.Drawing.Size(229, 22)
        Me.tsmAppendCRLF.Text = "&Append CRLF to data sent"
        '
        'tsmEnableCommand
        '
        Me.tsmEnableCommand.Checked = True
        Me.tsmEnableCommand.CheckOnClick = True
        Me.tsmEnableCommand.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tsmEnableCommand.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmEnableCommand.Name = "tsmEnableCommand"
        Me.tsmEnableCommand.Size = New System.Drawing.Size(229, 22)
        Me.tsmEnableCommand.Text = "&Enable $# command"
        '
        'tsmClearTxData
        '
        Me.tsmClearTxData.CheckOnClick = True
        Me.tsmClearTxData.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmClearTxData.Name = "tsmClearTxData"
        Me.tsmClearTxData.Size = New System.Drawing.Size(229, 22)
        Me.tsmClearTxData.Text = "&Clear data line after sending"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmIdeaLab, Me.tsmVisitHomepage, Me.ToolStripMenuItem3, Me.tsmAboutus})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(45, 20)
        Me.HelpToolStripMenuItem.Text = "&Help"
        '
        'tsmIdeaLab
        '
        Me.tsmIdeaLab.Image = CType(resources.GetObject("tsmIdeaLab.Image"), System.Drawing.Image)
        Me.tsmIdeaLab.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmIdeaLab.Name = "tsmIdeaLab"
        Me.tsmIdeaLab.Size = New System.Drawing.Size(160, 22)
        Me.tsmIdeaLab.Text = "&Idea! Lab."
        '
        'tsmVisitHomepage
        '
        Me.tsmVisitHomepage.Image = CType(resources.GetObject("tsmVisitHomepage.Image"), System.Drawing.Image)
        Me.tsmVisitHomepage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmVisitHomepage.Name = "tsmVisitHomepage"
        Me.tsmVisitHomepage.Size = New System.Drawing.Size(160, 22)
        Me.tsmVisitHomepage.Text = "&Visit homepage"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(157, 6)
        '
        'tsmAboutus
        '
        Me.tsmAboutus.Image = CType(resources.GetObject("tsmAboutus.Image"), System.Drawing.Image)
        Me.tsmAboutus.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsmAboutus.Name = "tsmAboutus"
        Me.tsmAboutus.Size = New System.Drawing.Size(160, 22)
        Me.tsmAboutus.Text = "&About"
        '
        'imgLst
        '
        Me.imgLst.ImageStream = CType(resources.GetObject("imgLst.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgLst.TransparentColor = System.Drawing.Color.Transparent
        Me.imgLst.Images.SetKeyName(0, "down_16x16.gif")
        Me.imgLst.Images.SetKeyName(1, "up_16x16.gif")
        Me.imgLst.Images.SetKeyName(2, "computer1_(start)_16x16.gif")
        Me.imgLst.Images.SetKeyName(3, "computer1_(stop)_16x16.gif")
        Me.imgLst.Images.SetKeyName(4, "link_16x16.gif")
        Me.imgLst.Images.SetKeyName(5, "link_(delete)_16x16.gif")
        Me.imgLst.Images.SetKeyName(6, "server1_(start)_16x16.gif")
        Me.imgLst.Images.SetKeyName(7, "server1_(stop)_16x16.gif")
        '
        'cmsLog
        '
        Me.cmsLog.AutoSize = False
        Me.cmsLog.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmsLog.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.cmsLog.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmSave, Me.tsmPrint, Me.tsmClear})
        Me.cmsLog.Margin = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.cmsLog.Name = "cmsLog"
        Me.cmsLog.RenderMode = System.Windows.Forms.ToolStripRenderMode.System
        Me.cmsLog.Size = New System.Drawing.Size(81, 69)
        '
        'tsmSave
        '
        Me.tsmSave.AutoSize = False
        Me.tsmSave.Image = CType(resources.GetObject("tsmSave.Image"), System.Drawing.Image)
        Me.tsmSave.Name = "tsmSave"
        Me.tsmSave.Size = New System.Drawing.Size(100, 22)
        Me.tsmSave.Text = "Save"
        '
        'tsmPrint
        '
        Me.tsmPrint.AutoSize = False
        Me.tsmPrint.Image = CType(resources.GetObject("tsmPrint.Image"), System.Drawing.Image)
        Me.tsmPrint.Name = "tsmPrint"
        Me.tsmPrint.Size = New System.Drawing.Size(100, 22)
        Me.tsmPrint.Text = "Print"
        '
        'tsmClear
        '
        Me.tsmClear.AutoSize = False
        Me.tsmClear.Image = CType(resources.GetObject("tsmClear.Image"), System.Drawing.Image)
        Me.tsmClear.Name = "tsmClear"
        Me.tsmClear.Size = New System.Drawing.Size(100, 22)
        Me.tsmClear.Text = "Clear"
        '
        'ofd
        '
        Me.ofd.Filter = "Text files|*.txt|All files|*.*"
        Me.ofd.Title = "Select a data file"
        '
        'tlpMain
        '
        Me.tlpMain.AutoScroll = True
        Me.tlpMain.ColumnCount = 2
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 166.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.Controls.Add(Me.StatusStrip1, 0, 1)
        Me.tlpMain.Controls.Add(Me.tlpRight, 1, 0)
        Me.tlpMain.Controls.Add(Me.tlpLeft, 0, 0)
        Me.tlpMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpMain.Location = New System.Drawing.Point(0, 53)
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowCount = 2
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.Size = New System.Drawing.Size(664, 553)
        Me.tlpMain.TabIndex = 4
        '
        'StatusStrip1
        '
        Me.tlpMain.SetColumnSpan(Me.StatusStrip1, 2)
        Me.StatusStrip1.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tssLblState, Me.tsslblTx, Me.tsslblRx, Me.tssbReset})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 531)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(664, 22)
        Me.StatusStrip1.TabIndex = 21
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tssLblState
        '
        Me.tssLblState.Image = CType(resources.GetObject("tssLblState.Image"), System.Drawing.Image)
        Me.tssLblState.Margin = New System.Windows.Forms.Padding(3, 3, 0, 2)
        Me.tssLblState.Name = "tssLblState"
        Me.tssLblState.Size = New System.Drawing.Size(96, 17)
        Me.tssLblState.Text = "Smart Socket"
        '
        'tsslblTx
        '
        Me.tsslblTx.DoubleClickEnabled = True
        Me.tsslblTx.Image = CType(resources.GetObject("tsslblTx.Image"), System.Drawing.Image)
        Me.tsslblTx.Name = "tsslblTx"
        Me.tsslblTx.Size = New System.Drawing.Size(74, 17)
        Me.tsslblTx.Text = "Tx: 0 Byte"
        '
        'tsslblRx
        '
        Me.tsslblRx.DoubleClickEnabled = True
        Me.tsslblRx.Image = CType(resources.GetObject("tsslblRx.Image"), System.Drawing.Image)
        Me.tsslblRx.Name = "tsslblRx"
        Me.tsslblRx.Size = New System.Drawing.Size(76, 17)
        Me.tsslblRx.Text = "Rx: 0 Byte"
        '
        'tssbReset
        '
        Me.tssbReset.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResetTxToolStripMenuItem, Me.ResetRxToolStripMenuItem})
        Me.tssbReset.Image = CType(resources.GetObject("tssbReset.Image"), System.Drawing.Image)
        Me.tssbReset.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tssbReset.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tssbReset.Name = "tssbReset"
        Me.tssbReset.Size = New System.Drawing.Size(72, 20)
        Me.tssbReset.Text = "Reset"
        '
        'ResetTxToolStripMenuItem
        '
        Me.ResetTxToolStripMenuItem.Image = CType(resources.GetObject("ResetTxToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResetTxToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ResetTxToolStripMenuItem.Name = "ResetTxToolStripMenuItem"
        Me.ResetTxToolStripMenuItem.ShowShortcutKeys = False
        Me.ResetTxToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.ResetTxToolStripMenuItem.Text = "Tx counter = 0"
        Me.ResetTxToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ResetTxToolStripMenuItem.TextDirection = System.Windows.Forms.ToolStripTextDirection.Horizontal
        Me.ResetTxToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ResetRxToolStripMenuItem
        '
        Me.ResetRxToolStripMenuItem.Image = CType(resources.GetObject("ResetRxToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResetRxToolStripMenuItem.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ResetRxToolStripMenuItem.Name = "ResetRxToolStripMenuItem"
        Me.ResetRxToolStripMenuItem.ShowShortcutKeys = False
        Me.ResetRxToolStripMenuItem.Size = New System.Drawing.Size(145, 22)
        Me.ResetRxToolStripMenuItem.Text = "Rx counter = 0"
        Me.ResetRxToolStripMenuItem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ResetRxToolStripMenuItem.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'tlpRight
        '
        Me.tlpRight.ColumnCount = 1
        Me.tlpRight.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRight.Controls.Add(Me.rtbLog, 0, 0)
        Me.tlpRight.Controls.Add(Me.tlpSend, 0, 2)
        Me.tlpRight.Controls.Add(Me.pnRemote, 0, 1)
        Me.tlpRight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpRight.Location = New System.Drawing.Point(167, 2)
        Me.tlpRight.Margin = New System.Windows.Forms.Padding(1, 2, 2, 2)
        Me.tlpRight.Name = "tlpRight"
        Me.tlpRight.RowCount = 3
        Me.tlpRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 39.0!))
        Me.tlpRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 68.0!))
        Me.tlpRight.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlpRight.Size = New System.Drawing.Size(495, 525)
        Me.tlpRight.TabIndex = 22
        '
        'rtbLog
        '
        Me.rtbLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbLog.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbLog.Location = New System.Drawing.Point(1, 3)
        Me.rtbLog.Margin = New System.Windows.Forms.Padding(1, 3, 3, 1)
        Me.rtbLog.Name = "rtbLog"
        Me.rtbLog.ReadOnly = True
        Me.rtbLog.Size = New System.Drawing.Size(491, 414)
        Me.rtbLog.TabIndex = 19
        Me.rtbLog.Text = ""
        Me.rtbLog.WordWrap = False
        '
        'tlpSend
        '
        Me.tlpSend.ColumnCount = 2
        Me.tlpSend.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSend.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.tlpSend.Controls.Add(Me.btnTxData, 1, 0)
        Me.tlpSend.Controls.Add(Me.rtbSend, 0, 0)
        Me.tlpSend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpSend.Location = New System.Drawing.Point(0, 458)
        Me.tlpSend.Margin = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.tlpSend.Name = "tlpSend"
        Me.tlpSend.RowCount = 1
        Me.tlpSend.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpSend.Size = New System.Drawing.Size(495, 66)
        Me.tlpSend.TabIndex = 23
        '
        'btnTxData
        '
        Me.btnTxData.Enabled = False
        Me.btnTxData.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.btnTxData.ImageIndex = 2
        Me.btnTxData.ImageList = Me.imgLst
        Me.btnTxData.Location = New System.Drawing.Point(428, 3)
        Me.btnTxData.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnTxData.Name = "btnTxData"
        Me.btnTxData.Size = New System.Drawing.Size(64, 60)
        Me.btnTxData.TabIndex = 15
        Me.btnTxData.Text = "Send"
        Me.btnTxData.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnTxData.UseVisualStyleBackColor = True
        '
        'rtbSend
        '
        Me.rtbSend.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbSend.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbSend.Location = New System.Drawing.Point(1, 3)
        Me.rtbSend.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.rtbSend.Name = "rtbSend"
        Me.rtbSend.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.rtbSend.Size = New System.Drawing.Size(421, 60)
        Me.rtbSend.TabIndex = 16
        Me.rtbSend.Text = ""
        '
        'pnRemote
        '
        Me.pnRemote.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnRemote.Controls.Add(Me.btnRemoveConn)
        Me.pnRemote.Controls.Add(Me.txtRPort)
        Me.pnRemote.Controls.Add(Me.lblRPort)
        Me.pnRemote.Controls.Add(Me.lblRip)
        Me.pnRemote.Controls.Add(Me.cboRIp)
        Me.pnRemote.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnRemote.Location = New System.Drawing.Point(1, 421)
        Me.pnRemote.Margin = New System.Windows.Forms.Padding(1, 3, 3, 1)
        Me.pnRemote.Name = "pnRemote"
        Me.pnRemote.Size = New System.Drawing.Size(491, 35)
        Me.pnRemote.TabIndex = 22
        '
        'btnRemoveConn
        '
        Me.btnRemoveConn.Location = New System.Drawing.Point(268, 5)
        Me.btnRemoveConn.Name = "btnRemoveConn"
        Me.btnRemoveConn.Size = New System.Drawing.Size(140, 23)
        Me.btnRemoveConn.TabIndex = 18
        Me.btnRemoveConn.Text = "Remove connection"
        Me.btnRemoveConn.UseVisualStyleBackColor = True
        '
        'txtRPort
        '
        Me.txtRPort.Location = New System.Drawing.Point(377, 5)
        Me.txtRPort.Name = "txtRPort"
        Me.txtRPort.Size = New System.Drawing.Size(66, 21)
        Me.txtRPort.TabIndex = 17
        Me.txtRPort.Text = "5000"
        '
        'lblRPort
        '
        Me.lblRPort.AutoSize = True
        Me.lblRPort.Location = New System.Drawing.Point(293, 9)
        Me.lblRPort.Name = "lblRPort"
        Me.lblRPort.Size = New System.Drawing.Size(78, 15)
        Me.lblRPort.TabIndex = 15
        Me.lblRPort.Text = "Remote port:"
        '
        'lblRip
        '
        Me.lblRip.AutoSize = True
        Me.lblRip.Location = New System.Drawing.Point(3, 8)
        Me.lblRip.Name = "lblRip"
        Me.lblRip.Size = New System.Drawing.Size(117, 15)
        Me.lblRip.TabIndex = 13
        Me.lblRip.Text = "Remote IP address:"
        '
        'cboRIp
        '
        Me.cboRIp.FormattingEnabled = True
        Me.cboRIp.Items.AddRange(New Object() {"send to all"})
        Me.cboRIp.Location = New System.Drawing.Point(126, 5)
        Me.cboRIp.Name = "cboRIp"
        Me.cboRIp.Size = New System.Drawing.Size(136, 23)
        Me.cboRIp.TabIndex = 14
        '
        'tlpLeft
        '
        Me.tlpLeft.AutoScroll = True
        Me.tlpLeft.ColumnCount = 1
        Me.tlpLeft.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLeft.Controls.Add(Me.gbNetSettings, 0, 0)
        Me.tlpLeft.Controls.Add(Me.GroupBox1, 0, 1)
        Me.tlpLeft.Controls.Add(Me.gbSendSettings, 0, 3)
        Me.tlpLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tlpLeft.Location = New System.Drawing.Point(2, 2)
        Me.tlpLeft.Margin = New System.Windows.Forms.Padding(2, 2, 0, 2)
        Me.tlpLeft.Name = "tlpLeft"
        Me.tlpLeft.RowCount = 4
        Me.tlpLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 189.0!))
        Me.tlpLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 143.0!))
        Me.tlpLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpLeft.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 192.0!))
        Me.tlpLeft.Size = New System.Drawing.Size(164, 525)
        Me.tlpLeft.TabIndex = 23
        '
        'gbNetSettings
        '
        Me.gbNetSettings.Controls.Add(Me.btnConn)
        Me.gbNetSettings.Controls.Add(Me.txtLPort)
        Me.gbNetSettings.Controls.Add(Me.lblLPort)
        Me.gbNetSettings.Controls.Add(Me.cboProt)
        Me.gbNetSettings.Controls.Add(Me.Label2)
        Me.gbNetSettings.Controls.Add(Me.cboLIP)
        Me.gbNetSettings.Controls.Add(Me.lblLip)
        Me.gbNetSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbNetSettings.Location = New System.Drawing.Point(3, 3)
        Me.gbNetSettings.Name = "gbNetSettings"
        Me.gbNetSettings.Size = New System.Drawing.Size(158, 183)
        Me.gbNetSettings.TabIndex = 20
        Me.gbNetSettings.TabStop = False
        Me.gbNetSettings.Text = "Network settings"
        '
        'btnConn
        '
        Me.btnConn.ImageIndex = 4
        Me.btnConn.ImageList = Me.imgLst
        Me.btnConn.Location = New System.Drawing.Point(25, 152)
        Me.btnConn.Name = "btnConn"
        Me.btnConn.Size = New System.Drawing.Size(104, 25)
        Me.btnConn.TabIndex = 17
        Me.btnConn.Text = "Connect"
        Me.btnConn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnConn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnConn.UseMnemonic = False
        Me.btnConn.UseVisualStyleBackColor = True
        '
        'txtLPort
        '
        Me.txtLPort.Location = New System.Drawing.Point(12, 125)
        Me.txtLPort.Name = "txtLPort"
        Me.txtLPort.Size = New System.Drawing.Size(73, 21)
        Me.txtLPort.TabIndex = 16
        Me.txtLPort.Text = "5000"
        '
        'lblLPort
        '
        Me.lblLPort.AutoSize = True
        Me.lblLPort.Location = New System.Drawing.Point(9, 107)
        Me.lblLPort.Name = "lblLPort"
        Me.lblLPort.Size = New System.Drawing.Size(110, 15)
        Me.lblLPort.TabIndex = 15
        Me.lblLPort.Text = "Local port number:"
        '
        'cboProt
        '
        Me.cboProt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProt.FormattingEnabled = True
        Me.cboProt.Items.AddRange(New Object() {"UDP", "TCP client", "TCP server"})
        Me.cboProt.Location = New System.Drawing.Point(12, 37)
        Me.cboProt.Name = "cboProt"
        Me.cboProt.Size = New System.Drawing.Size(134, 23)
        Me.cboProt.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 19)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 15)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Protocol:"
        '
        'cboLIP
        '
        Me.cboLIP.BackColor = System.Drawing.SystemColors.Window
        Me.cboLIP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLIP.FormattingEnabled = True
        Me.cboLIP.Location = New System.Drawing.Point(12, 81)
        Me.cboLIP.Name = "cboLIP"
        Me.cboLIP.Size = New System.Drawing.Size(134, 23)
        Me.cboLIP.TabIndex = 9
        '
        'lblLip
        '
        Me.lblLip.AutoSize = True
        Me.lblLip.Location = New System.Drawing.Point(9, 63)
        Me.lblLip.Name = "lblLip"
        Me.lblLip.Size = New System.Drawing.Size(103, 15)
        Me.lblLip.TabIndex = 8
        Me.lblLip.Text = "Local IP address:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboDecode)
        Me.GroupBox1.Controls.Add(Me.lnkClearLog)
        Me.GroupBox1.Controls.Add(Me.lnkSaveLog)
        Me.GroupBox1.Controls.Add(Me.chkNotLogData)
        Me.GroupBox1.Controls.Add(Me.chkHexDisplay)
        Me.GroupBox1.Controls.Add(Me.chkAutoChangeLine)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(3, 192)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(158, 137)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Receive settings"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 91)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 15)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Decode as"
        '
        'cboDecode
        '
        Me.cboDecode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDecode.FormattingEnabled = True
        Me.cboDecode.Items.AddRange(New Object() {"ASCII", "Default", "UTF-8", "Unicode"})
        Me.cboDecode.Location = New System.Drawing.Point(77, 88)
        Me.cboDecode.Name = "cboDecode"
        Me.cboDecode.Size = New System.Drawing.Size(69, 23)
        Me.cboDecode.TabIndex = 6
        '
        'lnkClearLog
        '
        Me.lnkClearLog.AutoSize = True
        Me.lnkClearLog.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkClearLog.Location = New System.Drawing.Point(89, 116)
        Me.lnkClearLog.Name = "lnkClearLog"
        Me.lnkClearLog.Size = New System.Drawing.Size(57, 15)
        Me.lnkClearLog.TabIndex = 5
        Me.lnkClearLog.TabStop = True
        Me.lnkClearLog.Text = "Clear log"
        '
        'lnkSaveLog
        '
        Me.lnkSaveLog.AutoSize = True
        Me.lnkSaveLog.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkSaveLog.Location = New System.Drawing.Point(9, 116)
        Me.lnkSaveLog.Name = "lnkSaveLog"
        Me.lnkSaveLog.Size = New System.Drawing.Size(54, 15)
        Me.lnkSaveLog.TabIndex = 4
        Me.lnkSaveLog.TabStop = True
        Me.lnkSaveLog.Text = "Save log"
        '
        'chkNotLogData
        '
        Me.chkNotLogData.AutoSize = True
        Me.chkNotLogData.Location = New System.Drawing.Point(12, 20)
        Me.chkNotLogData.Margin = New System.Windows.Forms.Padding(2)
        Me.chkNotLogData.Name = "chkNotLogData"
        Me.chkNotLogData.Size = New System.Drawing.Size(101, 19)
        Me.chkNotLogData.TabIndex = 3
        Me.chkNotLogData.Text = "Don't log data"
        Me.chkNotLogData.UseVisualStyleBackColor = True
        '
        'chkHexDisplay
        '
        Me.chkHexDisplay.AutoSize = True
        Me.chkHexDisplay.Location = New System.Drawing.Point(12, 66)
        Me.chkHexDisplay.Margin = New System.Windows.Forms.Padding(2)
        Me.chkHexDisplay.Name = "chkHexDisplay"
        Me.chkHexDisplay.Size = New System.Drawing.Size(123, 19)
        Me.chkHexDisplay.TabIndex = 2
        Me.chkHexDisplay.Text = "Hexacode display"
        Me.chkHexDisplay.UseVisualStyleBackColor = True
        '
        'chkAutoChangeLine
        '
        Me.chkAutoChangeLine.AutoSize = True
        Me.chkAutoChangeLine.Location = New System.Drawing.Point(12, 43)
        Me.chkAutoChangeLine.Margin = New System.Windows.Forms.Padding(2)
        Me.chkAutoChangeLine.Name = "chkAutoChangeLine"
        Me.chkAutoChangeLine.Size = New System.Drawing.Size(117, 19)
        Me.chkAutoChangeLine.TabIndex = 1
        Me.chkAutoChangeLine.Text = "Auto change line"
        Me.chkAutoChangeLine.UseVisualStyleBackColor = True
        '
        'gbSendSettings
        '
        Me.gbSendSettings.Controls.Add(Me.Label3)
        Me.gbSendSettings.Controls.Add(Me.cboEncode)
        Me.gbSendSettings.Controls.Add(Me.lnkClearData)
        Me.gbSendSettings.Controls.Add(Me.lnkLoadData)
        Me.gbSendSettings.Controls.Add(Me.Label5)
        Me.gbSendSettings.Controls.Add(Me.numLoopSendInterval)
        Me.gbSendSettings.Controls.Add(Me.Label4)
        Me.gbSendSettings.Controls.Add(Me.chkLoopSend)
        Me.gbSendSettings.Controls.Add(Me.chkClrDataAfterSend)
        Me.gbSendSettings.Controls.Add(Me.chkEnableCmd)
        Me.gbSendSettings.Controls.Add(Me.chkCRLF)
        Me.gbSendSettings.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbSendSettings.Location = New System.Drawing.Point(3, 336)
        Me.gbSendSettings.Name = "gbSendSettings"
        Me.gbSendSettings.Size = New System.Drawing.Size(158, 186)
        Me.gbSendSettings.TabIndex = 22
        Me.gbSendSettings.TabStop = False
        Me.gbSendSettings.Text = "Send settings"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 143)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(66, 15)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Encode as"
        '
        'cboEncode
        '
        Me.cboEncode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEncode.FormattingEnabled = True
        Me.cboEncode.Items.AddRange(New Object() {"ASCII", "Default", "UTF-8", "Unicode"})
        Me.cboEncode.Location = New System.Drawing.Point(77, 140)
        Me.cboEncode.Name = "cboEncode"
        Me.cboEncode.Size = New System.Drawing.Size(69, 23)
        Me.cboEncode.TabIndex = 9
        '
        'lnkClearData
        '
        Me.lnkClearData.AutoSize = True
        Me.lnkClearData.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkClearData.Location = New System.Drawing.Point(82, 166)
        Me.lnkClearData.Name = "lnkClearData"
        Me.lnkClearData.Size = New System.Drawing.Size(64, 15)
        Me.lnkClearData.TabIndex = 8
        Me.lnkClearData.TabStop = True
        Me.lnkClearData.Text = "Clear data"
        '
        'lnkLoadData
        '
        Me.lnkLoadData.AutoSize = True
        Me.lnkLoadData.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkLoadData.Location = New System.Drawing.Point(11, 166)
        Me.lnkLoadData.Name = "lnkLoadData"
        Me.lnkLoadData.Size = New System.Drawing.Size(62, 15)
        Me.lnkLoadData.TabIndex = 7
        Me.lnkLoadData.TabStop = True
        Me.lnkLoadData.Text = "Load data"
        Me.lnkLoadData.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(127, 115)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(25, 15)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "ms"
        '
        'numLoopSendInterval
        '
        Me.numLoopSendInterval.Enabled = False
        Me.numLoopSendInterval.Location = New System.Drawing.Point(60, 113)
        Me.numLoopSendInterval.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numLoopSendInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numLoopSendInterval.Name = "numLoopSendInterval"
        Me.numLoopSendInterval.Size = New System.Drawing.Size(64, 21)
        Me.numLoopSendInterval.TabIndex = 5
        Me.numLoopSendInterval.Value = New Decimal(New Integer() {1000, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(11, 115)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 15)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Interval"
        '
        'chkLoopSend
        '
        Me.chkLoopSend.AutoSize = True
        Me.chkLoopSend.Location = New System.Drawing.Point(12, 89)
        Me.chkLoopSend.Margin = New System.Windows.Forms.Padding(2)
        Me.chkLoopSend.Name = "chkLoopSend"
        Me.chkLoopSend.Size = New System.Drawing.Size(112, 19)
        Me.chkLoopSend.TabIndex = 3
        Me.chkLoopSend.Text = "Loop send data"
        Me.chkLoopSend.UseVisualStyleBackColor = True
        '
        'chkClrDataAfterSend
        '
        Me.chkClrDataAfterSend.AutoSize = True
        Me.chkClrDataAfterSend.Location = New System.Drawing.Point(12, 66)
        Me.chkClrDataAfterSend.Margin = New System.Windows.Forms.Padding(2)
        Me.chkClrDataAfterSend.Name = "chkClrDataAfterSend"
        Me.chkClrDataAfterSend.Size = New System.Drawing.Size(141, 19)
        Me.chkClrDataAfterSend.TabIndex = 2
        Me.chkClrDataAfterSend.Text = "Clear data after send"
        Me.chkClrDataAfterSend.UseVisualStyleBackColor = True
        '
        'chkEnableCmd
        '
        Me.chkEnableCmd.AutoSize = True
        Me.chkEnableCmd.Location = New System.Drawing.Point(12, 43)
        Me.chkEnableCmd.Margin = New System.Windows.Forms.Padding(2)
        Me.chkEnableCmd.Name = "chkEnableCmd"
        Me.chkEnableCmd.Size = New System.Drawing.Size(141, 19)
        Me.chkEnableCmd.TabIndex = 1
        Me.chkEnableCmd.Text = "Enable $# command"
        Me.chkEnableCmd.UseVisualStyleBackColor = True
        '
        'chkCRLF
        '
        Me.chkCRLF.AutoSize = True
        Me.chkCRLF.Location = New System.Drawing.Point(12, 20)
        Me.chkCRLF.Margin = New System.Windows.Forms.Padding(2)
        Me.chkCRLF.Name = "chkCRLF"
        Me.chkCRLF.Size = New System.Drawing.Size(103, 19)
        Me.chkCRLF.TabIndex = 0
        Me.chkCRLF.Text = "Append CRLF"
        Me.chkCRLF.UseVisualStyleBackColor = True
        '
        'ppdMsg
        '
        Me.ppdMsg.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.ppdMsg.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.ppdMsg.ClientSize = New System.Drawing.Size(400, 300)
        Me.ppdMsg.Enabled = True
        Me.ppdMsg.Icon = CType(resources.GetObject("ppdMsg.Icon"), System.Drawing.Icon)
        Me.ppdMsg.Name = "ppdMsg"
        Me.ppdMsg.Visible = False
        '
        'sfdRxData
        '
        Me.sfdRxData.FileName = "RxLog.txt"
        Me.sfdRxData.Filter = "Text files|*.txt|All files|*.*"
        Me.sfdRxData.Title = "Save received data"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(664, 606)
        Me.Controls.Add(Me.tlpMain)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SocketTester"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.cmsLog.ResumeLayout(False)
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.tlpRight.ResumeLayout(False)
        Me.tlpSend.ResumeLayout(False)
        Me.pnRemote.ResumeLayout(False)
        Me.pnRemote.PerformLayout()
        Me.tlpLeft.ResumeLayout(False)
        Me.gbNetSettings.ResumeLayout(False)
        Me.gbNetSettings.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbSendSettings.ResumeLayout(False)
        Me.gbSendSettings.PerformLayout()
        CType(Me.numLoopSendInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsbConnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbDisconnect As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbListen As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSettings As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbClear As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbIdea As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbWeb As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents imgLst As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmsLog As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClear As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ActionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OptionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmConnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmDisconnect As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmServerListen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmServerClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEnableCommand As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAppendCRLF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmClearTxData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmIdeaLab As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmVisitHomepage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmAboutus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tssLblState As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslblTx As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tsslblRx As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tlpRight As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents tlpLeft As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents gbNetSettings As System.Windows.Forms.GroupBox
    Friend WithEvents txtLPort As System.Windows.Forms.TextBox
    Friend WithEvents lblLPort As System.Windows.Forms.Label
    Friend WithEvents cboProt As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboLIP As System.Windows.Forms.ComboBox
    Friend WithEvents lblLip As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents gbSendSettings As System.Windows.Forms.GroupBox
    Friend WithEvents btnConn As System.Windows.Forms.Button
    Friend WithEvents chkNotLogData As System.Windows.Forms.CheckBox
    Friend WithEvents chkHexDisplay As System.Windows.Forms.CheckBox
    Friend WithEvents chkAutoChangeLine As System.Windows.Forms.CheckBox
    Friend WithEvents chkClrDataAfterSend As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableCmd As System.Windows.Forms.CheckBox
    Friend WithEvents chkCRLF As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkLoopSend As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents numLoopSendInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lnkClearData As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkLoadData As System.Windows.Forms.LinkLabel
    Friend WithEvents ppdMsg As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents pdMsg As System.Drawing.Printing.PrintDocument
    Friend WithEvents lnkClearLog As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkSaveLog As System.Windows.Forms.LinkLabel
    Friend WithEvents rtbLog As System.Windows.Forms.RichTextBox
    Friend WithEvents tlpSend As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnTxData As System.Windows.Forms.Button
    Friend WithEvents rtbSend As System.Windows.Forms.RichTextBox
    Friend WithEvents pnRemote As System.Windows.Forms.Panel
    Friend WithEvents txtRPort As System.Windows.Forms.TextBox
    Friend WithEvents lblRPort As System.Windows.Forms.Label
    Friend WithEvents lblRip As System.Windows.Forms.Label
    Friend WithEvents cboRIp As System.Windows.Forms.ComboBox
    Friend WithEvents tmrLoopSend As System.Windows.Forms.Timer
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboDecode As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboEncode As System.Windows.Forms.ComboBox
    Friend WithEvents btnRemoveConn As System.Windows.Forms.Button
    Friend WithEvents tssbReset As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ResetTxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResetRxToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmLogRxData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAutoChangeLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmHexDisplay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmAdapter As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbLoad As System.Windows.Forms.ToolStripButton
    Friend WithEvents sfdRxData As System.Windows.Forms.SaveFileDialog

End Class
