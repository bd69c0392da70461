' Runs a Windows Forms socket tester that can bind a UDP socket, connect a TCP client or listen as
' a TCP server, then send typed or looped data and log what arrives. The protocol combo's index
' picks which socket object the connect, send and disconnect handlers use: 0 for UDP, 1 for the
' client and 2 for the server. Socket events may arrive off the UI thread, so their handlers
' change controls only through the Invoke helpers and read display options from cached fields.
' Outgoing text passes through StrToBytes and then mySendData. Options are mirrored between
' checkboxes, menu items and My.Settings.
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.IO
Imports System.Drawing.Printing
Imports System.Management
Imports SocketTester.clsSckTCP
Imports SocketTester.clsSckUDP

Public Class frmMain
#Region "Declarations"

    ''' <summary>
    ''' Client TCP socket. WithEvents lets the Handles clauses in the callback regions subscribe to
    ''' its events. It is created only when frmMain_Load finds a local address.
    ''' </summary>
    Private WithEvents cSck As clsSckTCP
    ''' <summary>
    ''' Server TCP socket. Its ClientAccepted and Disconnected events keep cboRIp's list of
    ''' "index:ip:port" entries current.
    ''' </summary>
    Private WithEvents sSck As clsSckTCP
    ''' <summary>
    ''' UDP socket, bound by tsbConnect_Click and used with SendTo for each datagram.
    ''' </summary>
    Private WithEvents uSck As clsSckUDP
    ''' <summary>
    ''' Ports of the remembered TCP servers, kept index for index with cboLIP's items in client
    ''' mode, so cboLIP item i pairs with myRemPorts(i).
    ''' </summary>
    Private myRemPorts As New List(Of String)
    ''' <summary>
    ''' Decode choice copied from cboDecode, so data callbacks read a field instead of the combo.
    ''' </summary>
    Private decodeIdx As Integer = 0
    ''' <summary>
    ''' Copy of btnTxData.Enabled kept by btnTxData_EnabledChanged, read by sSck_ClientAccepted
    ''' instead of the button itself.
    ''' </summary>
    Private isSendBtnEnabled As Boolean = True
    Private isHexDisplay As Boolean = False
    Private isLogData As Boolean = True
    ''' <summary>
    ''' True while loop sending is checked. The disconnect callbacks use it to decide whether the
    ''' send panel must be unlocked again.
    ''' </summary>
    Private isLoopSend As Boolean = False
    Private isAppendCRLF As Boolean = False
    Private isCmdEnabled As Boolean = False
    ''' <summary>
    ''' Running byte totals shown in the status bar. Callbacks add to them with Interlocked.Add, so
    ''' two callbacks adding at the same moment do not lose a count.
    ''' </summary>
    Private lTxBytes As Long = 0
    Private lRxBytes As Long = 0


    ''' <summary>
    ''' Each delegate matches one helper below. When called from a thread other than the UI thread,
    ''' the helper passes itself through its delegate to Invoke.
    ''' </summary>
    Private Delegate Sub setTsbEnableCallback(ByVal ctrl As ToolStripButton, ByVal enable As Boolean)
    Private Delegate Sub setCtrlEnableCallback(ByVal ctrl As Control, ByVal enable As Boolean)
    Private Delegate Sub rtbAppendTextCallback(rtb As RichTextBox, len As Integer, dat As Byte(), isHexDisplay As Boolean, decodeIndex As Integer)
    Private Delegate Sub setLblTextCallback(lbl As ToolStripStatusLabel, txt As String)
    Private Delegate Sub setBtnTextCallback(btn As Button, txt As String)
    Private Delegate Sub cboUpdateItemCallback(cbo As ComboBox, sIp As String, sPort As String, size As Integer)
    Private Delegate Sub cboRemoveItemAtCallback(cbo As ComboBox, size As Integer)
    Private Delegate Sub cboRemoveItemCallback(cbo As ComboBox, s As String)
    Private Delegate Sub cboAddItemCallback(cbo As ComboBox, s As String)

    ''' <summary>
    ''' Enables or disables a toolbar button from any thread. A ToolStripButton is not a Control and
    ''' has no InvokeRequired, so the owning ToolStrip1 is asked instead. Invoke runs this same
    ''' method on the UI thread and blocks the caller until it has finished.
    ''' </summary>
    Private Sub setTsbEnable(ctrl As ToolStripButton, enable As Boolean)
        If Me.ToolStrip1.InvokeRequired Then
            Dim d As New setTsbEnableCallback(AddressOf setTsbEnable)
            Me.Invoke(d, New Object() {ctrl, enable})
        Else
            ctrl.Enabled = enable
        End If
    End Sub

    ''' <summary>
    ''' Same pattern for an ordinary control, which can answer InvokeRequired itself.
    ''' </summary>
    Private Sub setCtrlEnable(ctrl As Control, enable As Boolean)
        If ctrl.InvokeRequired Then
            Dim d As New setCtrlEnableCallback(AddressOf setCtrlEnable)
            Me.Invoke(d, New Object() {ctrl, enable})
        Else
            ctrl.Enabled = enable
        End If
    End Sub

    ''' <summary>
    ''' Appends received bytes to a RichTextBox on the UI thread, as hex or as decoded text, then
    ''' scrolls to the end. Only the first len bytes of dat are used. Hex mode writes two uppercase
    ''' digits and a space per byte, so bytes 0x41 and 0x0A append "41 0A ".
    ''' </summary>
    Private Sub rtbAppendText(rtb As RichTextBox, len As Integer, dat As Byte(), isHexDisplay As Boolean, decodeIndex As Integer)
        If rtb.InvokeRequired Then
            Dim d As New rtbAppendTextCallback(AddressOf rtbAppendText)
            Me.Invoke(d, New Object() {rtb, len, dat, isHexDisplay, decodeIndex})
        Else
            Dim s As String = ""
            If isHexDisplay Then
                For i As Integer = 0 To len - 1
                    s &= dat(i).ToString("X2") & " "
                Next
            Else
                ' Index follows cboDecode: 0 ASCII, 2 UTF-8, 3 UTF-16 little-endian. Index 1 and
                ' any other value, such as -1 when nothing is selected, use Encoding.Default.
                Select Case decodeIndex
                    Case 0
                        s = Encoding.ASCII.GetString(dat, 0, len)
                    Case 1
                        s = Encoding.Default.GetString(dat, 0, len)
                    Case 2
                        s = Encoding.UTF8.GetString(dat, 0, len)
                    Case 3
                        s = Encoding.Unicode.GetString(dat, 0, len)
                    Case Else
                        s = Encoding.Default.GetString(dat, 0, len)
                End Select
            End If
            rtb.AppendText(s)
            rtb.ScrollToCaret()
        End If
    End Sub

    ''' <summary>
    ''' Status label setter. As in setTsbEnable, the owning StatusStrip1 is asked, because a
    ''' ToolStripStatusLabel has no InvokeRequired.
    ''' </summary>
    Private Sub SetLblText(lbl As ToolStripStatusLabel, txt As String)
        If Me.StatusStrip1.InvokeRequired Then
            Dim d As New setLblTextCallback(AddressOf SetLblText)
            Me.Invoke(d, New Object() {lbl, txt})
        Else
            lbl.Text = txt
        End If
    End Sub

    Private Sub SetBtnText(btn As Button, txt As String)
        If btn.InvokeRequired Then
            Dim d As New setBtnTextCallback(AddressOf SetBtnText)
            Me.Invoke(d, New Object() {btn, txt})
        Else
            btn.Text = txt
        End If
    End Sub

    ''' <summary>
    ''' Adds an entry on the UI thread. For cboRIp, item 0 is the send-to-all header, and its count
    ''' is rewritten from the entries after it. With three clients listed, Items.Count is 4 and the
    ''' header reads "Send to all (3)".
    ''' </summary>
    Private Sub cboAddItem(cbo As ComboBox, s As String)
        If cbo.InvokeRequired Then
            Dim d As New cboAddItemCallback(AddressOf cboAddItem)
            Me.Invoke(d, New Object() {cbo, s})
        Else
            cbo.Items.Add(s)
            If cbo.Name.ToLower = "cborip" Then
                cbo.Items(0) = "Send to all (" & (cbo.Items.Count - 1).ToString & ")"
            End If
        End If
    End Sub

    Private Sub cboRemoveItem(cbo As ComboBox, s As String)
        If cbo.InvokeRequired Then
            Dim d As New cboRemoveItemCallback(AddressOf cboRemoveItem)
            Me.Invoke(d, New Object() {cbo, s})
        Else
            ' Starts at 1 to leave the header alone. Items read "index:ip:port" while the search
            ' string is "ip:port", so the first item that ends in ":ip:port" is removed.
            For i As Integer = 1 To cbo.Items.Count - 1
                If cbo.Items(i).ToString.EndsWith(":" & s) Then
                    cbo.Items.RemoveAt(i)
                    Exit For
                End If
            Next
            ' Recounts the header after a removal and selects the last entry. When only the header
            ' is left, no client remains, so the loop timer stops. The send button is then
            ' disabled unless it reads "Stop", which keeps it clickable to leave loop mode.
            If cbo.Name.ToLower = "cborip" Then
                cbo.Items(0) = "Send to all (" & (cbo.Items.Count - 1).ToString & ")"
                cbo.SelectedIndex = cbo.Items.Count - 1
                If cbo.Items.Count = 1 Then
                    tmrLoopSend.Enabled = False
                    If btnTxData.Text = "Send" Then
                        btnTxData.Enabled = False
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves a host to the top of a most-recently-used list capped at size entries, keeps
    ''' myRemPorts in step, and saves both lists to My.Settings. A known host is taken out and
    ''' reinserted at 0. A new host is inserted at 0, and the entry at index size drops off once the
    ''' list grows past size. With size 5 and hosts A to E, adding F gives F, A, B, C, D.
    ''' </summary>
    Private Sub cboUpdateItem(cbo As ComboBox, sIp As String, sPort As String, size As Integer)
        If cbo.InvokeRequired Then
            Dim d As New cboUpdateItemCallback(AddressOf cboUpdateItem)
            Me.Invoke(d, New Object() {cbo, sIp, sPort, size})
        Else
            If cbo.Items.Contains(sIp) Then
                For i As Integer = 0 To cbo.Items.Count - 1
                    ' The entry is found by substring search, and the port at the same index is
                    ' removed with it, so the two lists stay aligned.
                    If cbo.Items(i).ToString.IndexOf(sIp) >= 0 Then
                        cbo.Items.RemoveAt(i)
                        myRemPorts.RemoveAt(i)
                        Exit For
                    End If
                Next
                cbo.Items.Insert(0, sIp)
                myRemPorts.Insert(0, sPort)
            Else
                cbo.Items.Insert(0, sIp)
                myRemPorts.Insert(0, sPort)
                If cbo.Items.Count > size Then
                    cbo.Items.RemoveAt(size)
                    myRemPorts.RemoveAt(size)
                End If
            End If
            ' Selecting index 0 also raises cboLIP_SelectedIndexChanged, which reads
            ' myRemPorts(0). The port box is set again here directly.
            cbo.SelectedIndex = 0
            txtLPort.Text = myRemPorts(0)
            ' Rebuilds both settings strings from scratch, each entry followed by "##".
            ' cboProt_SelectedIndexChanged splits them on "#" and drops the empty pieces, so
            ' "a##b##" reads back as a and b.
            My.Settings.RemHosts = ""
            My.Settings.RemPorts = ""
            For i As Integer = 0 To cbo.Items.Count - 1
                My.Settings.RemHosts &= cbo.Items(i).ToString & "##"
                My.Settings.RemPorts &= myRemPorts(i) & "##"
            Next
        End If
    End Sub

    ''' <summary>
    ''' From any thread, drops the entry at index size when the list holds more than size entries.
    ''' </summary>
    Private Sub cboRemoveItemAt(cbo As ComboBox, size As Integer)
        If cbo.InvokeRequired Then
            Dim d As New cboRemoveItemAtCallback(AddressOf cboRemoveItemAt)
            Me.Invoke(d, New Object() {cbo, size})
        Else
            If cbo.Items.Count > size Then
                cbo.Items.RemoveAt(size)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the Name of each Win32_NetworkAdapter instance found through WMI. On a
    ''' ManagementException it shows the message and returns the names gathered so far, which may be
    ''' none.
    ''' </summary>
    Private Function GetNetworkAdapterNames() As List(Of String)
        Dim lst As New List(Of String)
        Dim query As ManagementObjectSearcher
        Try
            ' Query for all of the NetworkAdapter objects in the root\CIMV2 namespace.
            query = New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_NetworkAdapter")
            ' Loop through all of the NetworkAdapter objects
            For Each WmiObject As ManagementObject In query.Get()
                lst.Add(WmiObject("Name").ToString)
            Next
        Catch ex As ManagementException
            MessageBox.Show("An error occurred while querying for WMI data: " & ex.Message)
        End Try
        Return lst
    End Function

    ''' <summary>
    ''' Rebuilds the Adapter menu from interfaces that are up and are Ethernet or Wi-Fi. Each item
    ''' is labelled with the interface description and wired to AdapterMenuClick. When AdapterName
    ''' equals a description, that item is checked and its IPv4 unicast addresses are appended to
    ''' cboLIP. With the default empty name, no item is checked and cboLIP is left unchanged.
    ''' </summary>
    Private Sub ListIpAddressByAdapterName(Optional AdapterName As String = "", Optional isIPv4 As Boolean = True)
        Dim ifaces As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces
        If tsmAdapter.HasDropDownItems Then
            tsmAdapter.DropDownItems.Clear()
        End If
        For Each iface As NetworkInterface In ifaces
            If iface.OperationalStatus = OperationalStatus.Up AndAlso (iface.NetworkInterfaceType = NetworkInterfaceType.Ethernet Or iface.NetworkInterfaceType = NetworkInterfaceType.Wireless80211) Then
                Console.WriteLine(iface.Description)
                Dim item As ToolStripMenuItem = tsmAdapter.DropDownItems.Add(iface.Description)
                item.CheckOnClick = True
                item.ImageScaling = ToolStripItemImageScaling.None
                AddHandler item.Click, AddressOf AdapterMenuClick
                If AdapterName.Length > 0 Then
                    If iface.Description = AdapterName Then
                        item.Checked = True
                        For Each iAddr As UnicastIPAddressInformation In iface.GetIPProperties.UnicastAddresses
                            If iAddr.Address.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                                cboLIP.Items.Add(iAddr.Address.ToString)
                            Else
                            End If
                        Next
                    End If
                Else
                    For Each iAddr As UnicastIPAddressInformation In iface.GetIPProperties.UnicastAddresses
                        If iAddr.Address.AddressFamily = Sockets.AddressFamily.InterNetwork Then
                        Else
                        End If
                    Next
                End If

            End If

        Next
    End Sub

    ''' <summary>
    ''' The clicked item's text is an interface description, which ListIpAddressByAdapterName
    ''' matches to find the addresses. That call also rebuilds the menu with only this adapter
    ''' checked.
    ''' </summary>
    Private Sub AdapterMenuClick(sender As Object, e As EventArgs)
        Dim m As ToolStripMenuItem = CType(sender, ToolStripMenuItem)
        ' cboLIP holds local addresses in UDP and TCP server modes; there it takes the picked
        ' adapter's IPv4 addresses.
        If cboProt.SelectedIndex <> 1 Then
            cboLIP.Items.Clear()
            ListIpAddressByAdapterName(m.Text)
            ' An adapter with no IPv4 address leaves cboLIP empty and unselected.
            If cboLIP.Items.Count > 0 Then cboLIP.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Fills cbo with this host's addresses as DNS returns them for its own host name, IPv4 by
    ''' default or IPv6 when isIpv4 is False, and selects the first. It also rebuilds the Adapter
    ''' menu with nothing checked. It returns True only when at least one address was added, and
    ''' frmMain_Load creates the sockets only in that case.
    ''' </summary>
    Private Function LstIpAddr(cbo As ComboBox, Optional isIpv4 As Boolean = True) As Boolean
        If cbo.Items.Count > 0 Then
            cbo.Items.Clear()
        End If
        ListIpAddressByAdapterName()
        For Each address As IPAddress In Dns.GetHostEntry(Dns.GetHostName).AddressList
            If isIpv4 Then
                If address.AddressFamily = AddressFamily.InterNetwork Then
                    cbo.Items.Add(address.ToString)
                End If
            Else
                If address.AddressFamily = AddressFamily.InterNetworkV6 Then
                    For i As Integer = 0 To address.GetAddressBytes.Length - 1
                    Next
                    cbo.Items.Add(address.ToString)
                End If
            End If
        Next
        If cbo.Items.Count > 0 Then
            cbo.SelectedIndex = 0
            Return True
        Else
            Return False
        End If

    End Function

    Private Function ipVerify(ipAddr As String) As Boolean
        Dim ary() As String = ipAddr.Split(".")
        If ary.Length = 4 Then
            For i = 0 To 3
                Try
                    Dim x As Integer = CInt(ary(i))
                    If Not (x >= 0 And x <= 255) Then
                        Return False
                    End If
                Catch ex As Exception
                    Return False
                End Try
            Next
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Turns send-box text into bytes, appending CRLF first when asked. Without command mode, the
    ''' text is encoded with the cboEncode choice, using the same index mapping as rtbAppendText. In
    ''' command mode, each character becomes one byte, except that "#" plus three decimal digits or
    ''' "$" plus two hex digits becomes the byte they spell. "##" gives a literal "#" and "$$" gives
    ''' a literal "$".
    ''' </summary>
    Private Function StrToBytes(str As String, isEnableCmd As Boolean, isAppendCRLF As Boolean, encodeIndex As Integer) As Byte()
        If isAppendCRLF Then
            str &= ControlChars.CrLf
        End If
        If isEnableCmd Then
            Dim aLen As Integer = str.Length
            ' Each output byte consumes at least one input character, so str.Length bytes is
            ' enough room. The array is trimmed to byteCount at the end.
            Dim tmp() As Byte = New Byte(aLen - 1) {}

            Dim idx As Integer = 0
            Dim byteCount As Integer = 0
            Dim bIsCmd As Boolean = False
            Dim bIsVal As Boolean = False
            Dim codeValue As Integer = 0

            Do While idx < aLen
                Dim st As String = str.Substring(idx, 1)
                ' "#" starts a decimal byte. Up to three following characters are read, and the
                ' digit in place i is weighted by 10^(2-i), so "#065" gives 0+60+5 = 65. If the
                ' text ends early the weights stay the same: "#12" at the end gives 120, and "#5"
                ' gives 500, which CByte rejects.
                If (st = "#") Then
                    idx += 1
                    Dim i As Integer = 0
                    Do While i <= 2
                        If idx >= aLen Then
                            tmp(byteCount) = CByte(codeValue)
                            codeValue = 0
                            byteCount += 1
                            Exit Do
                        Else
                            Dim charCode As Integer = Asc(str.Substring(idx, 1))
                            If (charCode >= 48 And charCode <= 57) Then
                                ' A character that is neither a digit nor "#" adds nothing but
                                ' still uses up one of the three places, so "#1x5" yields 100+0+5
                                ' = 105.
                                codeValue += (charCode - 48) * 10 ^ (2 - i)
                            ElseIf (charCode = 35) Then
                                ' A "#" inside the sequence writes a literal "#" (code 35) and
                                ' steps past it. Any digits already summed in this sequence are
                                ' discarded, so "#1#" gives just 35.
                                tmp(byteCount) = 35
                                byteCount += 1
                                codeValue = 0
                                idx += 1
                                Exit Do
                            End If
                        End If
                        If i = 2 Then
                            ' CByte raises an OverflowException for sums above 255, such as
                            ' "#300", which btnTxData_Click shows as an error.
                            tmp(byteCount) = CByte(codeValue)
                            codeValue = 0
                            byteCount += 1
                        End If
                        idx += 1
                        i += 1
                    Loop

                ElseIf (st = "$") Then
                    ' "$" starts a hex byte, read the same way over two places weighted 16 and 1,
                    ' with letters lower-cased. "$1F" gives 16+15 = 31, "$$" writes a literal "$"
                    ' (code 36), and "$A" at the very end gives 160.
                    idx += 1
                    Dim i As Integer = 0
                    Do While i <= 1
                        If idx >= aLen Then
                            tmp(byteCount) = CByte(codeValue)
                            codeValue = 0
                            byteCount += 1
                            Exit Do
                        Else
                            Dim charCode As Integer = Asc(str.Substring(idx, 1).ToLower)
                            If (charCode >= 48 And charCode <= 57) Then
                                codeValue += (charCode - 48) * 16 ^ (1 - i)
                            ElseIf (charCode >= 97 And charCode <= 102) Then
                                ' "a" is code 97, so subtracting 87 maps a to f onto 10 to 15.
                                codeValue += (charCode - 87) * 16 ^ (1 - i)
                            ElseIf (charCode = 36) Then
                                tmp(byteCount) = 36
                                codeValue = 0
                                byteCount += 1
                                idx += 1
                                Exit Do
                            End If
                        End If

                        If i = 1 Then
                            tmp(byteCount) = CByte(codeValue)
                            codeValue = 0
                            byteCount += 1
                        End If
                        idx += 1
                        i += 1
                    Loop
                Else
                    ' Any other character is sent as its Asc code in one byte. btnTxData_Click
                    ' refuses command-mode text that has any non-ASCII character.
                    Dim charCode As Integer = Asc(str.Substring(idx, 1))
                    tmp(byteCount) = CByte(charCode)
                    byteCount += 1
                    idx += 1
                End If
            Loop
            ' Shrinks the buffer to the bytes actually written, so "#065" becomes one byte from
            ' four characters.
            ReDim Preserve tmp(byteCount - 1)
            Return tmp
        Else
            Select Case encodeIndex
                Case 0
                    Return Encoding.ASCII.GetBytes(str)
                Case 1
                    Return Encoding.Default.GetBytes(str)
                Case 2
                    Return Encoding.UTF8.GetBytes(str)
                Case 3
                    Return Encoding.Unicode.GetBytes(str)
                Case Else
                    Return Encoding.Default.GetBytes(str)
            End Select
        End If
    End Function

    ''' <summary>
    ''' Shows a message box from any thread. BeginInvoke queues the call on the UI thread and
    ''' returns at once, so the error callback that calls this goes on to reset the controls without
    ''' waiting for the user.
    ''' </summary>
    Sub ShowMessageBox(textToShow As String,
        caption As String,
        buttons As MessageBoxButtons,
        icon As MessageBoxIcon)
        ' Use BeginInvoke to display the message from the 
        ' nonUI thread.
        Me.BeginInvoke(New Action(Sub()
                                      Using New Centered_MessageBox(Me)
                                          MessageBox.Show(textToShow, caption, buttons, icon)
                                      End Using
                                  End Sub))
    End Sub

#End Region

#Region "Form"
    ''' <summary>
    ''' Creates the sockets only when a local address is found, then restores saved options. Setting
    ''' a checkbox or cboProt to a new value raises its changed handler, which applies the option,
    ''' syncs its menu item and writes it back to My.Settings. The menu items are also set directly
    ''' afterwards, because no handler runs when a value does not change.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles Me.Load
        If LstIpAddr(cboLIP) Then
            cSck = New clsSckTCP()
            sSck = New clsSckTCP()
            uSck = New clsSckUDP()
            cSck.isServer = False
            sSck.isServer = True
        End If
        cboEncode.SelectedIndex = 0
        cboDecode.SelectedIndex = 0
        chkAutoChangeLine.Checked = My.Settings.bAutoChangeLine
        chkCRLF.Checked = My.Settings.bAppendCRLF
        chkEnableCmd.Checked = My.Settings.bCmdEnable
        chkClrDataAfterSend.Checked = My.Settings.bClrDataAfterTx
        chkHexDisplay.Checked = My.Settings.bHexDisplay
        chkLoopSend.Checked = My.Settings.bLoopSend
        ' bNotLogData is written by chkNotLogData_CheckedChanged with the value of isLogData, so
        ' it is inverted here to restore the checkbox as it was left.
        chkNotLogData.Checked = Not My.Settings.bNotLogData
        ' When this changes the index, cboProt_SelectedIndexChanged lays out the form for UDP,
        ' client or server and refills cboLIP.
        cboProt.SelectedIndex = My.Settings.iProtocalIndex
        ' The saved value must lie in the NumericUpDown range of 1 to 100000 set in the designer,
        ' or an ArgumentOutOfRangeException is raised.
        numLoopSendInterval.Value = My.Settings.iLoopSendInterval

        tsmAppendCRLF.Checked = chkCRLF.Checked
        tsmAutoChangeLine.Checked = chkAutoChangeLine.Checked
        tsmAppendCRLF.Checked = chkCRLF.Checked
        tsmClearTxData.Checked = chkClrDataAfterSend.Checked
        tsmEnableCommand.Checked = chkEnableCmd.Checked
        Me.Text = "SocketTester (v" & Application.ProductVersion & ")"
    End Sub

    ''' <summary>
    ''' Shared by the toolbar button, the menu item and btnConn. btnConn's text is the state,
    ''' renamed by the socket events: Open and Close for UDP, Connect and Disconnect for the client,
    ''' Listen and Close for the server. This handler acts on whichever action the text names, and
    ''' does nothing unless both the address box and the port box have text.
    ''' </summary>
    Private Sub tsbConnect_Click(sender As System.Object, e As System.EventArgs) Handles tsbConnect.Click, tsmConnect.Click, btnConn.Click
        If cboLIP.Text.Trim.Length > 0 And txtLPort.Text.Trim.Length > 0 Then
            Select Case cboProt.SelectedIndex
                Case 0
                    If btnConn.Text.ToLower = "open" Then
                        ' Binds to the chosen local address and port. Empty remote fields are
                        ' filled with the local ones, so a first send goes to this same socket.
                        uSck.Bind(IPAddress.Parse(cboLIP.Text.Trim), CInt(txtLPort.Text.Trim))
                        If cboRIp.Text = "" Then
                            cboRIp.Text = cboLIP.Text
                        End If
                        If txtRPort.Text = "" Then
                            txtRPort.Text = txtLPort.Text
                        End If
                    ElseIf btnConn.Text.ToLower = "close" Then
                        uSck.Close()
                    End If
                Case 1
                    If btnConn.Text = "Connect" Then
                        ' In client mode cboLIP holds the server's host name or address. DNS
                        ' resolves it and the first IPv4 address is used. A failed lookup shows
                        ' the error and skips the connect.
                        Dim remHostIP As IPAddress = Nothing
                        Try
                            For Each address As IPAddress In Dns.GetHostAddresses(cboLIP.Text.Trim)
                                If address.AddressFamily = AddressFamily.InterNetwork Then
                                    remHostIP = address
                                    Exit For
                                End If
                            Next
                        Catch ex As Exception
                            Using New Centered_MessageBox(Me)
                                MessageBox.Show(Me, ex.Message & vbCrLf & cboLIP.Text, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            End Using
                        End Try
                        If Not remHostIP Is Nothing Then
                            cSck.Connect(remHostIP, CInt(txtLPort.Text.Trim))
                            ' The host text and port are kept on the socket so cSck_Connected can
                            ' push them onto the remembered-host list.
                            cSck.RemIpAddrStr = cboLIP.Text.Trim
                            cSck.RemPortStr = txtLPort.Text.Trim
                        End If
                    ElseIf btnConn.Text = "Disconnect" Then
                        cSck.Disconnect()
                    End If
                Case 2
                    If btnConn.Text = "Listen" Then
                        sSck.Listen(cboLIP.Text.Trim, CInt(txtLPort.Text.Trim))
                    ElseIf btnConn.Text = "Close" Then
                        ' Stops the server and, if any clients were listed, resets the list to the
                        ' header with a zero count.
                        sSck.ServerDisconnect(32)
                        If cboRIp.Items.Count > 1 Then
                            cboRIp.Items.Clear()
                            cboRIp.Items.Add("Send to all (0)")
                            cboRIp.SelectedIndex = 0
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The toolbar and menu listen commands act only in server mode. The other modes ignore them.
    ''' </summary>
    Private Sub tsbListen_Click(sender As System.Object, e As System.EventArgs) Handles tsbListen.Click, tsmServerListen.Click
        Select Case cboProt.SelectedIndex
            Case 0, 1

            Case 2
                sSck.Listen(cboLIP.Text.Trim, CInt(txtLPort.Text.Trim))
        End Select
    End Sub

    ''' <summary>
    ''' Toolbar and menu close, again only in server mode, with the same client-list reset as
    ''' btnConn's "Close".
    ''' </summary>
    Private Sub tsbClose_Click(sender As System.Object, e As System.EventArgs) Handles tsbClose.Click, tsmServerClose.Click
        Select Case cboProt.SelectedIndex
            Case 0, 1

            Case 2
                sSck.ServerDisconnect(32)
                If cboRIp.Items.Count > 1 Then
                    cboRIp.Items.Clear()
                    cboRIp.Items.Add("Send to all (0)")
                    cboRIp.SelectedIndex = 0
                End If
        End Select
    End Sub
#End Region

#Region "TCP Client Callbacks"
    ''' <summary>
    ''' Runs from the client socket's event, so each change goes through the Invoke helpers. The
    ''' connection settings are locked while connected, and the host just used moves to the top of
    ''' the five-entry remembered list.
    ''' </summary>
    Private Sub cSck_Connected() Handles cSck.Connected
        SetBtnText(btnConn, "Disconnect")
        SetLblText(tssLblState, "Connected")
        setCtrlEnable(cboProt, False)
        setCtrlEnable(cboLIP, False)
        setCtrlEnable(txtLPort, False)
        setTsbEnable(tsbConnect, False)
        setTsbEnable(tsbDisconnect, True)
        setCtrlEnable(btnTxData, True)
        cboUpdateItem(cboLIP, cSck.RemIpAddrStr, cSck.RemPortStr, 5)
    End Sub

    ''' <summary>
    ''' Reverses the connected state. When loop mode is on, the send panel is unlocked and the
    ''' button reset to "Send". Disabling btnTxData has already stopped the timer through
    ''' btnTxData_EnabledChanged.
    ''' </summary>
    Private Sub cSck_Disconnected() Handles cSck.Disconnected
        SetBtnText(btnConn, "Connect")
        SetLblText(tssLblState, "Disconnected")
        setCtrlEnable(cboProt, True)
        setCtrlEnable(cboLIP, True)
        setCtrlEnable(txtLPort, True)
        setTsbEnable(tsbConnect, True)
        setTsbEnable(tsbDisconnect, False)
        setCtrlEnable(btnTxData, False)
        If isLoopSend Then
            setCtrlEnable(gbSendSettings, True)
            SetBtnText(btnTxData, "Send")
            setCtrlEnable(rtbSend, True)
        End If
    End Sub

    ''' <summary>
    ''' Logs a received chunk when logging is on and adds its length to the receive total. A zero
    ''' length is ignored. FormatNumber with 0 prints no decimals with digit grouping, so 1234567
    ''' shows as 1,234,567 under an English culture. The UDP and server handlers repeat these steps.
    ''' </summary>
    Private Sub cSck_DataArrival(ByVal len As Integer, ByVal dat() As Byte) Handles cSck.DataArrival
        If len > 0 Then
            If isLogData Then
                rtbAppendText(rtbLog, len, dat, isHexDisplay, decodeIdx)
            End If
            Interlocked.Add(lRxBytes, len)
            SetLblText(tsslblRx, "Rx: " & FormatNumber(lRxBytes, 0) & " Bytes")
        End If
    End Sub

    ''' <summary>
    ''' Reports the error without blocking this thread and returns the controls to the disconnected
    ''' state, as cSck_Disconnected does but without the loop reset.
    ''' </summary>
    Private Sub cSck_SocketError(ByVal err As SocketException) Handles cSck.SocketError
        ShowMessageBox(err.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        SetBtnText(btnConn, "Connect")
        SetLblText(tssLblState, "Disconnected")
        setCtrlEnable(cboProt, True)
        setCtrlEnable(cboLIP, True)
        setCtrlEnable(txtLPort, True)
        setTsbEnable(tsbConnect, True)
        setTsbEnable(tsbDisconnect, False)
        setCtrlEnable(btnTxData, False)
    End Sub

    ''' <summary>
    ''' Adds the bytes reported as sent to the transmit total shown in the status bar.
    ''' </summary>
    Private Sub cSck_Sent(sentBytes As Long) Handles cSck.Sent
        Interlocked.Add(lTxBytes, sentBytes)
        SetLblText(tsslblTx, "Tx: " & FormatNumber(lTxBytes, 0) & " Bytes")
    End Sub

#End Region

#Region "TCP Server Callbacks"
    Private Sub sSck_Sent(sentBytes As Long) Handles sSck.Sent
        Interlocked.Add(lTxBytes, sentBytes)
        SetLblText(tsslblTx, "Tx: " & FormatNumber(lTxBytes, 0) & " Bytes")
    End Sub

#End Region

#Region "UDP Callbacks"

    Private Sub uSck_DataArrival(len As Integer, dat() As Byte) Handles uSck.DataArrival
        If len > 0 Then
            If isLogData Then
                rtbAppendText(rtbLog, len, dat, isHexDisplay, decodeIdx)
            End If
            Interlocked.Add(lRxBytes, len)
            SetLblText(tsslblRx, "Rx: " & FormatNumber(lRxBytes, 0) & " Bytes")
        End If

    End Sub

    ''' <summary>
    ''' Shows the whole exception text, stack trace included, in a modal box on the thread that
    ''' raised the event.
    ''' </summary>
    Private Sub uSck_SocketError(err As Exception) Handles uSck.SocketError
        MsgBox(err.ToString)
    End Sub

    ''' <summary>
    ''' Back to the "Open" state with sending disabled.
    ''' </summary>
    Private Sub uSck_SocketClosed() Handles uSck.SocketClosed
        SetBtnText(btnConn, "Open")
        setCtrlEnable(btnTxData, False)
        setTsbEnable(tsbDisconnect, False)
        setTsbEnable(tsbConnect, True)
    End Sub

    ''' <summary>
    ''' Bind succeeded: the button becomes "Close" and sending is allowed.
    ''' </summary>
    Private Sub uSck_SocketBinded() Handles uSck.SocketBinded
        SetBtnText(btnConn, "Close")
        setCtrlEnable(btnTxData, True)
        setTsbEnable(tsbConnect, False)
        setTsbEnable(tsbDisconnect, True)
    End Sub

    Private Sub uSck_Sent(bytes As Integer) Handles uSck.Sent
        Interlocked.Add(lTxBytes, bytes)
        SetLblText(tsslblTx, "Tx: " & FormatNumber(lTxBytes, 0) & " Bytes")
    End Sub

#End Region

#Region "Socket Server Callbacks"
    ''' <summary>
    ''' Lists the new client as "index:ip:port", so index 2 gives an entry starting "2:". That
    ''' leading number is what mySendData and btnRemoveConn parse to address the client.
    ''' isSendBtnEnabled is read instead of the button's own property.
    ''' </summary>
    Private Sub sSck_ClientAccepted(ByVal ip As String, ByVal port As Integer, ByVal index As Integer) Handles sSck.ClientAccepted
        cboAddItem(cboRIp, index & ":" & ip & ":" & port.ToString)
        If Not isSendBtnEnabled Then
            setCtrlEnable(btnTxData, True)
        End If
    End Sub

    Private Sub sSck_DataArrival(ByVal len As Integer, ByVal dat() As Byte) Handles sSck.DataArrival
        If len > 0 Then
            If isLogData Then
                rtbAppendText(rtbLog, len, dat, isHexDisplay, decodeIdx)
            End If
            Interlocked.Add(lRxBytes, len)
            SetLblText(tsslblRx, "Rx: " & FormatNumber(lRxBytes, 0) & " Bytes")
        End If
    End Sub

    ''' <summary>
    ''' Removes the entry ending in ":ip:port". Once ClientCount drops below one, sending is
    ''' disabled and a running loop's controls are restored, with image index 2, the one
    ''' btnTxData_Click pairs with "Send".
    ''' </summary>
    Private Sub sSck_Disconnected(ByVal ipEndPnt As IPEndPoint) Handles sSck.Disconnected
        cboRemoveItem(cboRIp, ipEndPnt.Address.ToString & ":" & ipEndPnt.Port.ToString)
        If sSck.ClientCount < 1 Then
            setCtrlEnable(btnTxData, False)
            If isLoopSend Then
                setCtrlEnable(gbSendSettings, True)
                setCtrlEnable(pnRemote, True)
                SetBtnText(btnTxData, "Send")
                Me.Invoke(New Action(Sub() btnTxData.ImageIndex = 2))
                setCtrlEnable(rtbSend, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Listening: the address, port and protocol are locked, and btnConn now offers "Close".
    ''' </summary>
    Private Sub sSck_Listened() Handles sSck.Listened
        setCtrlEnable(cboProt, False)
        setCtrlEnable(cboLIP, False)
        setCtrlEnable(txtLPort, False)
        setTsbEnable(tsbListen, False)
        setTsbEnable(tsbClose, True)
        SetBtnText(btnConn, "Close")
    End Sub

    ''' <summary>
    ''' Server stopped: settings unlocked, btnConn back to "Listen", and sending disabled.
    ''' </summary>
    Private Sub sSck_ServerClosed() Handles sSck.ServerClosed
        setCtrlEnable(cboProt, True)
        setCtrlEnable(cboLIP, True)
        setCtrlEnable(txtLPort, True)
        setTsbEnable(tsbListen, True)
        setTsbEnable(tsbClose, False)
        SetBtnText(btnConn, "Listen")
        setCtrlEnable(btnTxData, False)
    End Sub

    ''' <summary>
    ''' Shows the full exception text and returns to the same state as sSck_ServerClosed.
    ''' </summary>
    Private Sub sSck_SocketError(ByVal err As SocketException) Handles sSck.SocketError
        ShowMessageBox(err.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        setCtrlEnable(cboProt, True)
        setCtrlEnable(cboLIP, True)
        setCtrlEnable(txtLPort, True)
        setTsbEnable(tsbListen, True)
        setTsbEnable(tsbClose, False)
        SetBtnText(btnConn, "Listen")
        setCtrlEnable(btnTxData, False)
    End Sub

#End Region

    Private Sub btnTest_Click(sender As Object, e As EventArgs)
        Dim t() As Byte = StrToBytes(rtbSend.Text, chkEnableCmd.Checked, chkCRLF.Checked, cboEncode.SelectedIndex)
        For i As Integer = 0 To t.Length - 1

        Next
    End Sub

    ''' <summary>
    ''' In client mode, cboLIP lists remembered servers and myRemPorts holds their ports at the same
    ''' indexes, so picking a server restores its port. The guards skip this when no ports are
    ''' loaded or nothing is selected.
    ''' </summary>
    Private Sub cboLIP_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboLIP.SelectedIndexChanged
        If cboProt.SelectedIndex = 1 AndAlso myRemPorts.Count > 0 AndAlso cboLIP.SelectedIndex >= 0 Then
            txtLPort.Text = myRemPorts(cboLIP.SelectedIndex)
        End If
    End Sub

    ''' <summary>
    ''' UDP closes its socket and the client disconnects. The server is stopped through
    ''' tsbClose_Click instead.
    ''' </summary>
    Private Sub tsbDisconnect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbDisconnect.Click, tsmDisconnect.Click
        Select Case cboProt.SelectedIndex
            Case 0
                uSck.Close()
            Case 1
                cSck.Disconnect()
            Case 2

        End Select
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs)
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim len As Integer = ofd.FileName.Length
        End If
    End Sub

    ''' <summary>
    ''' Sends a file over the client connection in 2048-byte chunks. A file no larger than one chunk
    ''' goes in a single send. Otherwise s full chunks are sent and then the remainder, so a
    ''' 5000-byte file gives s = 2, two 2048-byte sends, then tmpLen = 904.
    ''' </summary>
    Private Sub btnTxFile_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim fname As String = ""
        If fname.Length > 0 AndAlso cSck.isConnected Then
            If File.Exists(fname) Then
                btnTxData.Enabled = False
                lTxBytes = 0
                lRxBytes = 0
                Dim buffLen As Integer = 2048
                Dim dat() As Byte = New Byte(buffLen - 1) {}
                Dim fStream As New FileStream(fname, FileMode.Open, FileAccess.Read, FileShare.Read)
                Dim fLen As Long = fStream.Length
                If fLen <= buffLen Then
                    ReDim dat(fLen - 1)
                    fStream.Read(dat, 0, fLen)
                    cSck.Send(dat, 0, fLen)
                    fStream.Close()
                    btnTxData.Enabled = True
                    Return
                End If
                Dim s As Integer = CInt(Math.Truncate(fLen / buffLen))
                For i As Integer = 0 To s - 1
                    fStream.Seek(i * buffLen, SeekOrigin.Begin)
                    fStream.Read(dat, 0, buffLen)
                    cSck.Send(dat, 0, buffLen)
                Next
                Dim tmpLen As Integer = fLen - s * buffLen
                If tmpLen > 0 Then
                    ReDim dat(tmpLen - 1)
                    fStream.Seek(fLen - tmpLen, SeekOrigin.Begin)
                    fStream.Read(dat, 0, tmpLen)
                    cSck.Send(dat, 0, tmpLen)
                    fStream.Close()
                    btnTxData.Enabled = True
                    Return
                End If
                fStream.Close()
                btnTxData.Enabled = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Lays out the form for the chosen protocol and saves the index. In UDP the remote host and
    ''' port are editable. In client mode the remote panel is hidden, the log spans its row, and
    ''' cboLIP becomes an editable list of remembered servers. In server mode cboRIp becomes a fixed
    ''' list of connected clients under a send-to-all header.
    ''' </summary>
    Private Sub cboProt_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboProt.SelectedIndexChanged
        Select Case cboProt.SelectedIndex
            Case 0
                tlpRight.SetRowSpan(rtbLog, 1)
                lblRip.Text = "Remote IP address: "
                cboRIp.Items.Clear()
                cboRIp.DropDownStyle = ComboBoxStyle.DropDown
                ' cboRIp is placed 3 pixels right of its label, whose text changes between modes.
                cboRIp.Left = lblRip.Left + lblRip.Width + 3
                lblRPort.Visible = True
                txtRPort.Visible = True
                pnRemote.Visible = True
                btnRemoveConn.Visible = False
                lblLip.Text = "Local IP address: "
                cboLIP.Items.Clear()
                cboLIP.DropDownStyle = ComboBoxStyle.DropDownList
                LstIpAddr(cboLIP)
                lblLPort.Text = "Local port number: "
                btnConn.Text = "Open"
                tsbConnect.Enabled = True
                tsbListen.Enabled = False
                tsbClose.Enabled = False
                tsbDisconnect.Enabled = False
            Case 1
                pnRemote.Visible = False
                tlpRight.SetRowSpan(rtbLog, 2)
                lblLip.Text = "Server IP address: "
                cboLIP.Items.Clear()
                cboLIP.DropDownStyle = ComboBoxStyle.DropDown
                lblLPort.Text = "Server port number: "
                btnConn.Text = "Connect"
                tsbListen.Enabled = False
                tsbClose.Enabled = False
                tsbConnect.Enabled = True
                tsbDisconnect.Enabled = False
                ' Remembered servers and ports come from the "##"-joined settings. Splitting on
                ' "#" leaves empty pieces, which the length test drops. With nothing saved, the
                ' form offers localhost and port 5000.
                If My.Settings.RemHosts.Length > 0 Then
                    Dim ss() As String = My.Settings.RemHosts.Split("#")
                    For i As Integer = 0 To ss.Length - 1
                        If ss(i).Trim.Length > 0 Then
                            cboLIP.Items.Add(ss(i))
                        End If
                    Next
                End If
                If cboLIP.Items.Count > 0 Then
                    cboLIP.SelectedIndex = 0
                Else
                    cboLIP.Text = "localhost"
                End If
                If My.Settings.RemPorts.Length > 0 Then
                    Dim ss() As String = My.Settings.RemPorts.Split("#")
                    For i As Integer = 0 To ss.Length - 1
                        If ss(i).Trim.Length > 0 Then
                            myRemPorts.Add(ss(i))
                        End If
                    Next
                Else
                    txtLPort.Text = "5000"
                End If
                If myRemPorts.Count > 0 Then
                    txtLPort.Text = myRemPorts(0)
                End If
            Case 2
                tlpRight.SetRowSpan(rtbLog, 1)
                lblRip.Text = "Connected clients list: "
                cboRIp.Items.Clear()
                cboRIp.DropDownStyle = ComboBoxStyle.DropDownList
                ' The header's text becomes "Send to all (n)" through cboAddItem when the first
                ' client is added.
                cboRIp.Items.Add("send to all")
                cboRIp.SelectedIndex = 0
                cboRIp.Left = lblRip.Left + lblRip.Width + 3
                lblRPort.Visible = False
                txtRPort.Visible = False
                pnRemote.Visible = True
                btnRemoveConn.Left = cboRIp.Left + cboRIp.Width + 3
                btnRemoveConn.Visible = True
                lblLip.Text = "Local IP address: "
                cboLIP.Items.Clear()
                cboLIP.DropDownStyle = ComboBoxStyle.DropDownList
                LstIpAddr(cboLIP)
                lblLPort.Text = "Listen port number: "
                btnConn.Text = "Listen"
                tsbListen.Enabled = True
                tsbClose.Enabled = False
                tsbConnect.Enabled = False
                tsbDisconnect.Enabled = False
        End Select
        My.Settings.iProtocalIndex = cboProt.SelectedIndex
    End Sub

    ''' <summary>
    ''' Sends one buffer through the socket matching mode, the protocol index.
    ''' </summary>
    Private Sub mySendData(mode As Integer, dat() As Byte, Optional remEP As IPEndPoint = Nothing)
        Select Case mode
            Case 0
                ' A loop tick passes no endpoint; it sends to the remote host and port in the form.
                If remEP Is Nothing Then remEP = New IPEndPoint(Dns.GetHostAddresses(cboRIp.Text.Trim).First(Function(a) a.AddressFamily = AddressFamily.InterNetwork), CInt(txtRPort.Text))
                uSck.SendTo(dat, remEP)
            Case 1
                ' Client data goes out only while connected. Otherwise the buffer is dropped.
                If cSck.isConnected Then
                    cSck.Send(dat, 0, dat.Length)
                End If
            Case 2
                ' A chosen client is addressed by the number before the first ":" of its entry.
                ' Selecting the header (index 0) sends to each listed client in turn. With no
                ' clients listed, a running loop timer is stopped instead.
                If cboRIp.SelectedIndex > 0 Then
                    Dim idx As Integer = CInt(cboRIp.Text.Split(":")(0))
                    sSck.ServerSend(idx, dat, 0, dat.Length)
                ElseIf cboRIp.SelectedIndex = 0 Then
                    If cboRIp.Items.Count > 1 Then
                        For i As Integer = 1 To cboRIp.Items.Count - 1
                            Dim idx As Integer = CInt(cboRIp.Items(i).ToString.Split(":")(0))
                            sSck.ServerSend(idx, dat, 0, dat.Length)
                        Next
                    Else
                        If isLoopSend Then
                            tmrLoopSend.Stop()
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Checks the text, converts it with StrToBytes, then either sends once or toggles loop
    ''' sending. The UTF-8 byte count equals the character count only when every character is below
    ''' U+0080. So "é" (two bytes, one character) is refused in command mode and when ASCII encoding
    ''' is chosen.
    ''' </summary>
    Private Sub btnTxData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTxData.Click
        Dim aLen As Integer = rtbSend.Text.Length
        If aLen > 0 Then
            If chkEnableCmd.Checked AndAlso Encoding.UTF8.GetBytes(rtbSend.Text).Length <> aLen Then
                Using New Centered_MessageBox(Me)
                    MessageBox.Show(Me, "If you want to use $ # commands, please input ASCII characters only!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Using
            ElseIf cboEncode.SelectedIndex = 0 AndAlso Encoding.UTF8.GetBytes(rtbSend.Text).Length <> aLen Then
                Using New Centered_MessageBox(Me)
                    MessageBox.Show(Me, "You selected encoding code is ASCII, please input ASCII characters only!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Using
            Else
                Dim b() As Byte
                ' Converting before the loop starts means a bad command is reported once here
                ' rather than on every timer tick.
                Try
                    b = StrToBytes(rtbSend.Text, chkEnableCmd.Checked, chkCRLF.Checked, cboEncode.SelectedIndex)
                Catch ex As OverflowException
                    Using New Centered_MessageBox(Me)
                        MessageBox.Show(Me, "A # command takes three digits, from 000 to 255!", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End Using
                    Exit Sub
                End Try
                If Not chkLoopSend.Checked Then
                    ' One-shot UDP resolves the remote host on every click and uses its first IPv4
                    ' address. The other modes pass no endpoint.
                    If cboProt.SelectedIndex = 0 Then
                        If cboRIp.Text.Length > 0 Then
                            Dim remHostIP As IPAddress = Nothing
                            Try
                                For Each address As IPAddress In Dns.GetHostAddresses(cboRIp.Text.Trim)
                                    If address.AddressFamily = AddressFamily.InterNetwork Then
                                        remHostIP = address
                                        Exit For
                                    End If
                                Next
                            Catch ex As Exception
                                Using New Centered_MessageBox(Me)
                                    MessageBox.Show(Me, ex.Message & vbCrLf & cboRIp.Text, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                End Using

                            End Try
                            If remHostIP IsNot Nothing Then
                                Dim rIpep As New IPEndPoint(remHostIP, CInt(txtRPort.Text))
                                mySendData(cboProt.SelectedIndex, b, rIpep)
                            End If
                        Else
                            MessageBox.Show(Me, "Please input remote host name or IP address.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                            cboRIp.Focus()
                        End If
                    Else
                        mySendData(cboProt.SelectedIndex, b)
                    End If
                    If chkClrDataAfterSend.Checked Then
                        rtbSend.Text = ""
                    End If
                Else
                    ' "Send" starts the timer at numLoopSendInterval's value and locks the text,
                    ' the remote panel and the settings, so every tick sends the same text. "Stop"
                    ' unlocks them. Image index 3 pairs with "Stop" and 2 with "Send".
                    If btnTxData.Text = "Send" Then
                        tmrLoopSend.Interval = Convert.ToInt32(numLoopSendInterval.Value)
                        My.Settings.iLoopSendInterval = numLoopSendInterval.Value
                        tmrLoopSend.Enabled = True
                        rtbSend.Enabled = False
                        If pnRemote.Visible Then
                            pnRemote.Enabled = False
                        End If
                        gbSendSettings.Enabled = False
                        btnTxData.ImageIndex = 3
                        btnTxData.Text = "Stop"
                    ElseIf btnTxData.Text = "Stop" Then
                        tmrLoopSend.Enabled = False
                        rtbSend.Enabled = True
                        If pnRemote.Visible Then
                            pnRemote.Enabled = True
                        End If
                        gbSendSettings.Enabled = True
                        btnTxData.ImageIndex = 2
                        btnTxData.Text = "Send"
                        If chkClrDataAfterSend.Checked Then
                            rtbSend.Text = ""
                        End If
                        ' In server mode with only the header left there is no client to send to,
                        ' so the button stays disabled until one is accepted.
                        If cboProt.SelectedIndex = 2 And cboRIp.Items.Count = 1 Then
                            btnTxData.Enabled = False
                        End If
                    End If
                End If

            End If

        End If
    End Sub

    ''' <summary>
    ''' Keeps isSendBtnEnabled in step for the socket callbacks, and stops the loop timer whenever
    ''' the button becomes disabled.
    ''' </summary>
    Private Sub btnTxData_EnabledChanged(sender As Object, e As EventArgs) Handles btnTxData.EnabledChanged
        isSendBtnEnabled = btnTxData.Enabled
        If Not btnTxData.Enabled Then
            tmrLoopSend.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Removing applies only to a specific client, so the button is off while the send-to-all
    ''' header is selected.
    ''' </summary>
    Private Sub cboRIp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRIp.SelectedIndexChanged
        If cboRIp.SelectedIndex > 0 Then
            btnRemoveConn.Enabled = True
        Else
            btnRemoveConn.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Disconnects the selected client by its leading index. Its entry leaves the list in
    ''' sSck_Disconnected, not here.
    ''' </summary>
    Private Sub btnRemoveConn_Click(sender As Object, e As EventArgs) Handles btnRemoveConn.Click
        If cboRIp.SelectedIndex > 0 Then
            Dim idx As Integer = CInt(cboRIp.Text.Split(":")(0))
            sSck.ServerDisconnect(idx)
        End If
    End Sub

    ''' <summary>
    ''' Inserts letters a to i at the front of a list capped at five, the same insert-then-trim step
    ''' cboUpdateItem applies to hosts. After "f" the list reads f, e, d, c, b.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs)
        My.Settings.RemHosts = ""
        cboLIP.Items(0) = "asdf"
        Dim A As New List(Of String)
        Dim t As String = ""
        A.Insert(0, "a")
        If A.Count > 5 Then
            A.RemoveAt(5)
        End If
        For Each s As String In A
            t &= s
        Next

        t = ""
        A.Insert(0, "b")
        If A.Count > 5 Then
            A.RemoveAt(5)
        End If
        For Each s As String In A
            t &= s
        Next

        t = ""
        A.Insert(0, "c")
        If A.Count > 5 Then
            A.RemoveAt(5)
        End If
        For Each s As String In A
            t &= s
        Next

        t = ""
        A.Insert(0, "d")
        If A.Count > 5 Then
            A.RemoveAt(5)
        End If
        For Each s As String In A
            t &= s
        Next

        t = ""
        A.Insert(0, "e")
        If A.Count > 5 Then
            A.RemoveAt(5)
        End If
        For Each s As String In A
            t &= s
        Next

        t = ""
        A.Insert(0, "f")
        If A.Count > 5 Then
            A.RemoveAt(5)
        End If
        For Each s As String In A
            t &= s
        Next

        t = ""
        A.Insert(0, "g")
        If A.Count > 5 Then
            A.RemoveAt(5)
        End If
        For Each s As String In A
            t &= s
        Next

        t = ""
        A.Insert(0, "h")
        If A.Count > 5 Then
            A.RemoveAt(5)
        End If
        For Each s As String In A
            t &= s
        Next

        t = ""
        A.Insert(0, "i")
        If A.Count > 5 Then
            A.RemoveAt(5)
        End If
        For Each s As String In A
            t &= s
        Next

        t = ""

    End Sub

    ''' <summary>
    ''' With wrapping on only a vertical scroll bar is needed. With it off, a horizontal one is
    ''' added for long lines. The choice is saved and mirrored to the menu.
    ''' </summary>
    Private Sub chkAutoChangeLine_CheckedChanged(sender As Object, e As EventArgs) Handles chkAutoChangeLine.CheckedChanged
        If chkAutoChangeLine.Checked Then
            rtbLog.ScrollBars = RichTextBoxScrollBars.Vertical
            rtbLog.WordWrap = True
        Else
            rtbLog.ScrollBars = RichTextBoxScrollBars.Both
            rtbLog.WordWrap = False
        End If
        My.Settings.bAutoChangeLine = chkAutoChangeLine.Checked
        tsmAutoChangeLine.Checked = chkAutoChangeLine.Checked
    End Sub

    ''' <summary>
    ''' Copies the menu item's state to the checkbox, whose handler saves it. Setting Checked in
    ''' code does not raise Click, so the two handlers do not call each other.
    ''' </summary>
    Private Sub tsmAutoChangeLine_Click(sender As Object, e As EventArgs) Handles tsmAutoChangeLine.Click
        chkAutoChangeLine.Checked = tsmAutoChangeLine.Checked
    End Sub

    ''' <summary>
    ''' Opens the dialog centred over this form. A 400-wide dialog over an 800-wide form at x 100 is
    ''' placed at 100 + (800 - 400) / 2 = 300.
    ''' </summary>
    Private Sub tsbIdea_Click(sender As Object, e As EventArgs) Handles tsbIdea.Click, tsmIdeaLab.Click
        If Not frmLab.Visible Then
            frmLab.Left = Me.Left + (Me.Width - frmLab.Width) / 2
            frmLab.Top = Me.Top + (Me.Height - frmLab.Height) / 2
            frmLab.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Same centring, applied to AboutBox.
    ''' </summary>
    Private Sub tsbWeb_Click(sender As Object, e As EventArgs) Handles tsbWeb.Click, tsmAboutus.Click
        If Not AboutBox.Visible Then
            AboutBox.Left = Me.Left + (Me.Width - AboutBox.Width) / 2
            AboutBox.Top = Me.Top + (Me.Height - AboutBox.Height) / 2
            AboutBox.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Shows a maximised print preview of the log. The preview calls pdMsg_PrintPage once per page.
    ''' </summary>
    Private Sub tsbPrint_Click(sender As Object, e As EventArgs) Handles tsbPrint.Click
        pdMsg.DocumentName = "SocketTester"
        ppdMsg.Document = pdMsg
        If Not ppdMsg.Visible Then
            ppdMsg.Left = Me.Left + (Me.Width - ppdMsg.Width) / 2
            ppdMsg.Top = Me.Top + (Me.Height - ppdMsg.Height) / 2
            ppdMsg.WindowState = FormWindowState.Maximized
            ppdMsg.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Prints the log text page by page. textToPrint carries the unprinted tail between calls. Each
    ''' page draws what fits inside the margins and then drops those characters, so a 5000-character
    ''' log with 2000 fitting per page prints 2000, 2000, then 1000.
    ''' </summary>
    Private Sub pdMsg_PrintPage(sender As Object, e As PrintPageEventArgs) Handles pdMsg.PrintPage
        Dim cChars As Integer = 0
        Dim cLines As Integer = 0
        ' Kept from page to page; Nothing starts a print from the whole log.
        Static textToPrint As String
        If textToPrint Is Nothing Then textToPrint = rtbLog.Text
        ' Calculate the number of characters that will fit inside the 
        ' bounds of the printed page, this is used to determine
        ' if the printing is complete.
        e.Graphics.MeasureString(textToPrint, Me.Font, _
            e.MarginBounds.Size, StringFormat.GenericTypographic, _
            cChars, cLines)

        ' Draw as much text to the page as what was given
        e.Graphics.DrawString(textToPrint, Me.Font, _
            System.Drawing.Brushes.Black, _
            e.MarginBounds, StringFormat.GenericTypographic)

        ' Set remaining text to print for the next iteration.
        textToPrint = textToPrint.Substring(cChars)

        ' Set more pages to true if there is still text to print.
        e.HasMorePages = (textToPrint.Length > 0)

        ' Clearing the tail after the last page lets the next preview or print start again from
        ' the full log.
        If e.HasMorePages = False Then
            textToPrint = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Zeroes both counters and their labels.
    ''' </summary>
    Private Sub tssbReset_ButtonClick(sender As Object, e As EventArgs) Handles tssbReset.ButtonClick
        lRxBytes = 0
        tsslblRx.Text = "Rx: 0 Byte"
        lTxBytes = 0
        tsslblTx.Text = "Tx: 0 Byte"
    End Sub

    Private Sub tsslblRx_DoubleClick(sender As Object, e As EventArgs) Handles tsslblRx.DoubleClick, ResetRxToolStripMenuItem.Click
        lRxBytes = 0
        tsslblRx.Text = "Rx: 0 Byte"
    End Sub

    Private Sub tsslblTx_DoubleClick(sender As Object, e As EventArgs) Handles tsslblTx.DoubleClick, ResetTxToolStripMenuItem.Click
        lTxBytes = 0
        tsslblTx.Text = "Tx: 0 Byte"
    End Sub

    ''' <summary>
    ''' Re-encodes the send text and sends it on each tick. rtbSend stays disabled while looping, so
    ''' this is the text that already passed StrToBytes in btnTxData_Click.
    ''' </summary>
    Private Sub tmrLoopSend_Tick(sender As Object, e As EventArgs) Handles tmrLoopSend.Tick
        If rtbSend.Text.Length > 0 Then
            Dim b() As Byte = StrToBytes(rtbSend.Text, chkEnableCmd.Checked, chkCRLF.Checked, cboEncode.SelectedIndex)
            mySendData(cboProt.SelectedIndex, b)
        End If
    End Sub

    ''' <summary>
    ''' Unchecking stops a running loop at once. The interval box is editable only while looping is
    ''' checked.
    ''' </summary>
    Private Sub chkLoopSend_CheckedChanged(sender As Object, e As EventArgs) Handles chkLoopSend.CheckedChanged
        If Not chkLoopSend.Checked Then
            tmrLoopSend.Enabled = False
        End If
        numLoopSendInterval.Enabled = chkLoopSend.Checked
        isLoopSend = chkLoopSend.Checked
        My.Settings.bLoopSend = isLoopSend
    End Sub

    ''' <summary>
    ''' Keeps btnConn's image in step with its text. "Open" shares the "Listen" image.
    ''' </summary>
    Private Sub btnConn_TextChanged(sender As Object, e As EventArgs) Handles btnConn.TextChanged
        Select Case btnConn.Text
            Case "Connect"
                btnConn.ImageIndex = 4
            Case "Disconnect"
                btnConn.ImageIndex = 5
            Case "Listen"
                btnConn.ImageIndex = 6
            Case "Close"
                btnConn.ImageIndex = 7
            Case "Open"
                btnConn.ImageIndex = 6
        End Select
    End Sub

    ''' <summary>
    ''' Command mode maps characters one to one with Asc, so the encoding is fixed at index 0
    ''' (ASCII) and locked while it is on.
    ''' </summary>
    Private Sub chkEnableCmd_CheckedChanged(sender As Object, e As EventArgs) Handles chkEnableCmd.CheckedChanged
        If chkEnableCmd.Checked Then
            cboEncode.SelectedIndex = 0
            cboEncode.Enabled = False
        Else
            cboEncode.Enabled = True
        End If
        tsmEnableCommand.Checked = chkEnableCmd.Checked
        My.Settings.bCmdEnable = chkEnableCmd.Checked
    End Sub

    Private Sub tsmEnableCommand_Click(sender As Object, e As EventArgs) Handles tsmEnableCommand.Click
        chkEnableCmd.Checked = tsmEnableCommand.Checked
    End Sub

    ''' <summary>
    ''' Caches the option, saves it and mirrors it to the menu item.
    ''' </summary>
    Private Sub chkCRLF_CheckedChanged(sender As Object, e As EventArgs) Handles chkCRLF.CheckedChanged
        isAppendCRLF = chkCRLF.Checked
        tsmAppendCRLF.Checked = isAppendCRLF
        My.Settings.bAppendCRLF = isAppendCRLF
    End Sub

    Private Sub tsmAppendCRLF_Click(sender As Object, e As EventArgs) Handles tsmAppendCRLF.Click
        chkCRLF.Checked = tsmAppendCRLF.Checked
    End Sub

    Private Sub chkClrDataAfterSend_CheckedChanged(sender As Object, e As EventArgs) Handles chkClrDataAfterSend.CheckedChanged
        tsmClearTxData.Checked = chkClrDataAfterSend.Checked
        My.Settings.bClrDataAfterTx = chkClrDataAfterSend.Checked
    End Sub

    Private Sub tsmClearTxData_Click(sender As Object, e As EventArgs) Handles tsmClearTxData.Click
        chkClrDataAfterSend.Checked = tsmClearTxData.Checked
    End Sub

    ''' <summary>
    ''' The decoding choice has no effect on hex output, so cboDecode is disabled in hex mode.
    ''' </summary>
    Private Sub chkHexDisplay_CheckedChanged(sender As Object, e As EventArgs) Handles chkHexDisplay.CheckedChanged
        If chkHexDisplay.Checked Then
            cboDecode.Enabled = False
        Else
            cboDecode.Enabled = True
        End If
        isHexDisplay = chkHexDisplay.Checked
        My.Settings.bHexDisplay = isHexDisplay
        tsmHexDisplay.Checked = isHexDisplay

    End Sub

    Private Sub tsmHexDisplay_Click(sender As Object, e As EventArgs) Handles tsmHexDisplay.Click
        chkHexDisplay.Checked = tsmHexDisplay.Checked
    End Sub

    ''' <summary>
    ''' Cached for the rtbAppendText calls made from socket callbacks.
    ''' </summary>
    Private Sub cboDecode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboDecode.SelectedIndexChanged
        decodeIdx = cboDecode.SelectedIndex
    End Sub

    ''' <summary>
    ''' isLogData is the inverse of the checkbox, and that is the value saved as bNotLogData.
    ''' frmMain_Load inverts it back.
    ''' </summary>
    Private Sub chkNotLogData_CheckedChanged(sender As Object, e As EventArgs) Handles chkNotLogData.CheckedChanged
        isLogData = Not chkNotLogData.Checked
        tsmLogRxData.Checked = chkNotLogData.Checked
        My.Settings.bNotLogData = isLogData
    End Sub

    Private Sub tsmLogRxData_Click(sender As Object, e As EventArgs) Handles tsmLogRxData.Click
        chkNotLogData.Checked = tsmLogRxData.Checked
    End Sub

    Private Sub lnkClearLog_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkClearLog.LinkClicked
        If rtbLog.Text.Length > 0 Then
            rtbLog.Clear()
        End If
    End Sub

    Private Sub tsbClear_Click(sender As Object, e As EventArgs) Handles tsbClear.Click
        If rtbLog.Text.Length > 0 Then
            rtbLog.Clear()
        End If
    End Sub

    Private Sub lnkClearData_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkClearData.LinkClicked
        If rtbSend.Text.Length > 0 Then
            rtbSend.Clear()
            rtbSend.Select()
        End If
    End Sub

    Private Sub tsslblTx_Click(sender As Object, e As EventArgs) Handles tsslblTx.Click

    End Sub

    Private Sub tsslblRx_Click(sender As Object, e As EventArgs) Handles tsslblRx.Click

    End Sub

    ''' <summary>
    ''' Saves the log with File.WriteAllText's default UTF-8 encoding, only when there is text and a
    ''' file was chosen.
    ''' </summary>
    Private Sub lnkSaveLog_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkSaveLog.LinkClicked
        If rtbLog.Text.Length > 0 AndAlso sfdRxData.ShowDialog = Windows.Forms.DialogResult.OK Then
            File.WriteAllText(sfdRxData.FileName, rtbLog.Text)
        End If
    End Sub

    Private Sub tsbSave_Click(sender As Object, e As EventArgs) Handles tsbSave.Click
        If rtbLog.Text.Length > 0 AndAlso sfdRxData.ShowDialog = Windows.Forms.DialogResult.OK Then
            File.WriteAllText(sfdRxData.FileName, rtbLog.Text)
        End If
    End Sub

    ''' <summary>
    ''' Loads a file into the send box. File.ReadAllText honours a byte order mark and otherwise
    ''' reads UTF-8.
    ''' </summary>
    Private Sub lnkLoadData_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkLoadData.LinkClicked
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            rtbSend.Text = File.ReadAllText(ofd.FileName)
        End If
    End Sub

    Private Sub tsbLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbLoad.Click
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            rtbSend.Text = File.ReadAllText(ofd.FileName)
        End If
    End Sub

    ''' <summary>
    ''' Each toolbar button's enabled state is copied to its menu item, so the Invoke helpers that
    ''' set the buttons also keep the menu in step.
    ''' </summary>
    Private Sub tsbConnect_EnabledChanged(sender As Object, e As EventArgs) Handles tsbConnect.EnabledChanged
        tsmConnect.Enabled = tsbConnect.Enabled
    End Sub

    Private Sub tsbDisconnect_EnabledChanged(sender As Object, e As EventArgs) Handles tsbDisconnect.EnabledChanged
        tsmDisconnect.Enabled = tsbDisconnect.Enabled
    End Sub

    Private Sub tsbListen_EnabledChanged(sender As Object, e As EventArgs) Handles tsbListen.EnabledChanged
        tsmServerListen.Enabled = tsbListen.Enabled
    End Sub

    Private Sub tsbClose_EnabledChanged(sender As Object, e As EventArgs) Handles tsbClose.EnabledChanged
        tsmServerClose.Enabled = tsbClose.Enabled
    End Sub

    ''' <summary>
    ''' End stops the application at once instead of closing the form.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        End
    End Sub


End Class
