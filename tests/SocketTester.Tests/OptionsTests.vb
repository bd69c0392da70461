Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Drawing.Printing

''' <summary>
''' Send and receive options, log tools, counters, saved options and the adapter menu, with the
''' main window open as a UDP endpoint and a peer socket of the test's own.
''' </summary>
Public Class OptionsTests
    Implements IDisposable

    Private ReadOnly f As frmMain
    ''' <summary>
    ''' Each test gets a fresh window in UDP mode on port 5201 and this loopback peer on a port the
    ''' system picks.
    ''' </summary>
    Private ReadOnly peer As New UdpClient(New IPEndPoint(IPAddress.Loopback, 0))
    ' Files for the file dialogs go in the temp folder itself, where the dialogs open: they hang
    ' when they open in a folder that has gone.
    Private ReadOnly saved As String = Path.GetTempFileName(), savedToo As String = Path.GetTempFileName()

    Public Sub New()
        SocketTester.My.MySettings.Default.Reset()
        f = OpenMain()
        f.sfdRxData.InitialDirectory = Path.GetTempPath()
        f.ofd.InitialDirectory = Path.GetTempPath()
        ' UDP is opened toward the peer after the dialog folders are set.
        OpenUdp(f, "5201", peer)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only a still-open UDP endpoint is closed. Tests that closed it or changed the mode leave
        ' other text on the button.
        If f.btnConn.Text = "Close" Then f.btnConn.PerformClick()
        f.Dispose()
        peer.Close()
        File.Delete(saved)
        File.Delete(savedToo)
        SocketTester.My.MySettings.Default.Reset()
    End Sub

    ''' <summary>
    ''' Sends through the form and returns the datagram the peer gets, so options are checked as
    ''' bytes on the wire. It blocks up to the 3-second timeout that OpenUdp sets.
    ''' </summary>
    Private Function SendAndReceive(s As String) As Byte()
        f.rtbSend.Text = s
        f.btnTxData.PerformClick()
        Dim from As IPEndPoint = Nothing
        Return peer.Receive(from)
    End Function

    Private Sub ReceiveFromPeer(ParamArray dat As Byte())
        Dim before = f.tsslblRx.Text
        ' The datagram goes to the form's local address on 5201. The Rx counter changes whether or
        ' not data is logged, so waiting on it marks the datagram as handled in every test.
        peer.Send(dat, dat.Length, New IPEndPoint(IPAddress.Parse(f.cboLIP.Text), 5201))
        Assert.True(WaitFor(Function() f.tsslblRx.Text <> before))
    End Sub

    ''' <summary>
    ''' A # followed by decimal digits, or a $ followed by hex digits in either case, sends that
    ''' byte. A doubled sign sends the sign itself, so a, #, b, $ give 97, 35, 98, 36. Short codes
    ''' are filled with zeros on the right: #1 sends 100 and $4 sends 0x40. With CRLF on, the bytes
    ''' 13 and 10 follow.
    ''' </summary>
    <Theory>
    <InlineData("#065#255", False, New Byte() {65, 255})>
    <InlineData("$41$fF", False, New Byte() {&H41, &HFF})>
    <InlineData("a##b$$", False, New Byte() {97, 35, 98, 36})>
    <InlineData("x#1", False, New Byte() {120, 100})>
    <InlineData("$4", False, New Byte() {64})>
    <InlineData("#065", True, New Byte() {65, 13, 10})>
    Public Sub CommandsTurnCodesIntoBytes(text As String, crlf As Boolean, expected As Byte())
        f.chkEnableCmd.Checked = True
        f.chkCRLF.Checked = crlf
        Assert.Equal(expected, SendAndReceive(text))
    End Sub

    ''' <summary>
    ''' Index 0 sends one byte per character. Index 2 sends é as the UTF-8 pair C3 A9. Index 3 sends
    ''' A as 41 00, two bytes per character with the low byte first. Index 1 is only shown to send A
    ''' as one byte.
    ''' </summary>
    <Theory>
    <InlineData(0, "Az", New Byte() {&H41, &H7A})>
    <InlineData(1, "A", New Byte() {&H41})>
    <InlineData(2, "é", New Byte() {&HC3, &HA9})>
    <InlineData(3, "A", New Byte() {&H41, 0})>
    Public Sub EncodeAsPicksTheEncoding(index As Integer, text As String, expected As Byte())
        f.cboEncode.SelectedIndex = index
        Assert.Equal(expected, SendAndReceive(text))
    End Sub

    <Fact>
    Public Sub ClearDataAfterSendEmptiesTheSendBox()
        f.chkClrDataAfterSend.Checked = True
        SendAndReceive("x")
        Assert.Equal("", f.rtbSend.Text)
    End Sub

    <Fact>
    Public Sub NonAsciiTextOrCodesAbove255AreRefused()
        ' There are three refusals, each a single dialog: non-ASCII text with commands on, a #
        ' code above 255, and non-ASCII text with index 0 selected, which the message names ASCII.
        f.rtbSend.Text = "é"
        f.chkEnableCmd.Checked = True
        Assert.Equal({"If you want to use $ # commands, please input ASCII characters only!"}, Dialogs(Sub() f.btnTxData.PerformClick()))
        f.rtbSend.Text = "#300"
        Assert.Equal({"A # command takes three digits, from 000 to 255!"}, Dialogs(Sub() f.btnTxData.PerformClick()))
        f.rtbSend.Text = "é"
        f.chkEnableCmd.Checked = False
        f.cboEncode.SelectedIndex = 0
        Assert.Equal({"You selected encoding code is ASCII, please input ASCII characters only!"}, Dialogs(Sub() f.btnTxData.PerformClick()))
        ' After a pause the peer has nothing waiting, so none of the refused sends went out.
        Pump(200)
        Assert.Equal(0, peer.Available)
    End Sub

    <Fact>
    Public Sub ReceiveOptionsShapeTheLog()
        f.chkHexDisplay.Checked = True
        ' In hex, each byte shows as two upper-case digits and a space.
        ReceiveFromPeer(10, 255)
        Assert.Equal("0A FF ", f.rtbLog.Text)
        f.chkHexDisplay.Checked = False
        ' Index 3 decodes two bytes per character with the low byte first, so 65 0 66 0 appends
        ' AB. This matches index 3 on the sending side.
        f.cboDecode.SelectedIndex = 3
        ReceiveFromPeer(65, 0, 66, 0)
        Assert.Equal("0A FF AB", f.rtbLog.Text)
        f.chkNotLogData.Checked = True
        ' With data not logged, the log stays as it was, but the counter still adds up: 2 + 4 + 2
        ' = 8 bytes.
        ReceiveFromPeer(67, 0)
        Assert.Equal("0A FF AB", f.rtbLog.Text)
        Assert.Equal("Rx: 8 Bytes", f.tsslblRx.Text)
        ' Automatic line change maps to the log box's word wrap.
        f.chkAutoChangeLine.Checked = True
        Assert.True(f.rtbLog.WordWrap)
        f.chkAutoChangeLine.Checked = False
        Assert.False(f.rtbLog.WordWrap)
    End Sub

    <Fact>
    Public Sub LogIsSavedClearedAndDataLoaded()
        f.rtbLog.Text = "logged"
        ' GetTempFileName created these files. Deleting them keeps the save dialog from asking
        ' whether to overwrite, which would be a second dialog.
        File.Delete(saved)
        File.Delete(savedToo)
        ' The link and the toolbar button both open the same save dialog and write the log text to
        ' the chosen file.
        Dialogs(Sub() ClickLink(f.lnkSaveLog), ChooseFile(f.sfdRxData, saved))
        Dialogs(Sub() f.tsbSave.PerformClick(), ChooseFile(f.sfdRxData, savedToo))
        Assert.Equal("logged", File.ReadAllText(saved))
        Assert.Equal("logged", File.ReadAllText(savedToo))
        ClickLink(f.lnkClearLog)
        Assert.Equal("", f.rtbLog.Text)
        f.rtbLog.Text = "again"
        f.tsbClear.PerformClick()
        Assert.Equal("", f.rtbLog.Text)

        File.WriteAllText(saved, "from a file")
        ' The load link and the toolbar button both put the chosen file's text into the send box.
        Dialogs(Sub() ClickLink(f.lnkLoadData), ChooseFile(f.ofd, saved))
        Assert.Equal("from a file", f.rtbSend.Text)
        File.WriteAllText(savedToo, "from the toolbar")
        Dialogs(Sub() f.tsbLoad.PerformClick(), ChooseFile(f.ofd, savedToo))
        Assert.Equal("from the toolbar", f.rtbSend.Text)
    End Sub

    <Fact>
    Public Sub PrintPreviewGoesPageAfterPageAndStartsOverNextTime()
        ' Three hundred short lines are enough for several pages.
        f.rtbLog.Text = String.Join(vbLf, Enumerable.Range(1, 300).Select(Function(i) "log line " & i))
        Dim pages As Integer = 0
        ' Caps a print that never ends, so that the fault fails the test instead of hanging it.
        AddHandler f.pdMsg.PrintPage, Sub(s As Object, e As PrintPageEventArgs)
                                          pages += 1
                                          ' Handlers run in the order they were added, so this one
                                          ' runs after the form's handler for the same page and
                                          ' can end the job.
                                          If pages >= 50 Then e.HasMorePages = False
                                      End Sub
        Dim answer = Sub(d As Form)
                         ' Waits up to a second for the preview to start counting pages, then
                         ' closes it.
                         WaitFor(Function() pages > 0, 1000)
                         d.Close()
                     End Sub
        Assert.Single(Dialogs(Sub() f.tsbPrint.PerformClick(), answer))
        Dim firstPrint = pages
        ' The range of 3 to 20 pages bounds 300 lines without fixing the page size.
        Assert.InRange(firstPrint, 3, 20)
        pages = 0
        Dialogs(Sub() f.tsbPrint.PerformClick(), answer)
        ' The second print counts as many pages as the first. Printing therefore starts again from
        ' the first line rather than carrying on where the last print stopped.
        Assert.Equal(firstPrint, pages)
    End Sub

    <Fact>
    Public Sub CountersResetBySplitButtonItemsAndDoubleClick()
        SendAndReceive("abc")
        ReceiveFromPeer(1, 2)
        ' Tx counts in the send callback, so the test waits for it. Rx was already waited for by
        ' ReceiveFromPeer.
        Assert.True(WaitFor(Function() f.tsslblTx.Text = "Tx: 3 Bytes"))
        ' Each menu item resets only its own counter.
        f.ResetTxToolStripMenuItem.PerformClick()
        Assert.Equal("Tx: 0 Byte", f.tsslblTx.Text)
        Assert.Equal("Rx: 2 Bytes", f.tsslblRx.Text)
        f.ResetRxToolStripMenuItem.PerformClick()
        Assert.Equal("Rx: 0 Byte", f.tsslblRx.Text)
        SendAndReceive("abc")
        ReceiveFromPeer(1, 2)
        Assert.True(WaitFor(Function() f.tsslblTx.Text = "Tx: 3 Bytes"))
        ' Double-clicking a counter label resets that counter alone.
        DoubleClick(f.tsslblRx)
        Assert.Equal("Rx: 0 Byte", f.tsslblRx.Text)
        DoubleClick(f.tsslblTx)
        Assert.Equal("Tx: 0 Byte", f.tsslblTx.Text)
        ReceiveFromPeer(1)
        ' The split button's own face resets both counters.
        f.tssbReset.PerformButtonClick()
        Assert.Equal({"Tx: 0 Byte", "Rx: 0 Byte"}, {f.tsslblTx.Text, f.tsslblRx.Text})
        ' The next byte counts from zero again.
        ReceiveFromPeer(1)
        ' One byte is shown with the plural word; only zero is singular.
        Assert.Equal("Rx: 1 Bytes", f.tsslblRx.Text)
    End Sub

    <Fact>
    Public Sub OptionsFollowTheirMenuItemsAndComeBackOnNextStart()
        ' Clicking a menu item checks its checkbox, and setting a checkbox checks its menu item.
        ' Note that tsmLogRxData checks chkNotLogData.
        f.tsmAppendCRLF.PerformClick()
        f.tsmLogRxData.PerformClick()
        f.tsmEnableCommand.PerformClick()
        Assert.True(f.chkCRLF.Checked AndAlso f.chkNotLogData.Checked AndAlso f.chkEnableCmd.Checked)
        ' Turning commands on disables the choice of encoding.
        Assert.False(f.cboEncode.Enabled)
        f.chkHexDisplay.Checked = True
        f.chkAutoChangeLine.Checked = True
        f.chkClrDataAfterSend.Checked = True
        Assert.True(f.tsmHexDisplay.Checked AndAlso f.tsmAutoChangeLine.Checked AndAlso f.tsmClearTxData.Checked)
        f.chkLoopSend.Checked = True
        f.numLoopSendInterval.Value = 250
        f.rtbSend.Text = "x"
        ' The first click starts the loop and the second stops it, so the saved state has loop
        ' send checked but nothing left sending.
        f.btnTxData.PerformClick()
        f.btnTxData.PerformClick()
        ' Closes the UDP endpoint before switching to TCP server mode.
        f.btnConn.PerformClick()
        f.cboProt.SelectedIndex = 2
        f.Close()
        ' Save and Reload make the next form read the options back from the stored settings rather
        ' than from values kept in memory.
        SocketTester.My.MySettings.Default.Save()
        SocketTester.My.MySettings.Default.Reload()
        Using restarted = OpenMain()
            Assert.True(restarted.chkCRLF.Checked AndAlso restarted.tsmAppendCRLF.Checked)
            Assert.True(restarted.chkNotLogData.Checked AndAlso restarted.tsmLogRxData.Checked)
            Assert.True(restarted.chkEnableCmd.Checked AndAlso restarted.tsmEnableCommand.Checked)
            Assert.True(restarted.chkHexDisplay.Checked AndAlso restarted.tsmHexDisplay.Checked)
            Assert.True(restarted.chkAutoChangeLine.Checked AndAlso restarted.tsmAutoChangeLine.Checked)
            Assert.True(restarted.chkClrDataAfterSend.Checked AndAlso restarted.tsmClearTxData.Checked)
            Assert.True(restarted.chkLoopSend.Checked)
            Assert.Equal(250D, restarted.numLoopSendInterval.Value)
            Assert.Equal("TCP server", restarted.cboProt.Text)
        End Using
    End Sub

    <Fact>
    Public Sub PickingAnAdapterListsItsAddresses()
        Dim items = f.tsmAdapter.DropDownItems.Cast(Of ToolStripMenuItem)
        ' The names are sorted because the menu's order is not checked. The test expects the
        ' machine to have two adapters, veth0 and veth1.
        Assert.Equal({"veth0", "veth1"}, items.Select(Function(i) i.Text).OrderBy(Function(t) t))
        ' Closes the UDP endpoint before an adapter is picked.
        f.btnConn.PerformClick()
        items.Single(Function(i) i.Text = "veth0").PerformClick()
        ' Picking an adapter fills the local IP list with only its addresses, selects the first
        ' one and checks its menu item.
        Assert.Equal({"127.0.0.2"}, f.cboLIP.Items.Cast(Of String))
        Assert.Equal("127.0.0.2", f.cboLIP.Text)
        Assert.True(f.tsmAdapter.DropDownItems.Cast(Of ToolStripMenuItem).Single(Function(i) i.Text = "veth0").Checked)
        f.cboProt.SelectedIndex = 2
        ' The adapter menu also works in TCP server mode.
        f.tsmAdapter.DropDownItems.Cast(Of ToolStripMenuItem).Single(Function(i) i.Text = "veth1").PerformClick()
        Assert.Equal({"127.0.0.3"}, f.cboLIP.Items.Cast(Of String))
    End Sub
End Class
