Imports System.Reflection
Imports System.Threading

''' <summary>
''' Drives the program's forms from a test: opens them as the program does, pumps the message queue
''' while socket events arrive, and answers the modal dialogs that the program opens.
''' </summary>
Module Ui
    Function OpenMain() As frmMain
        Dim f As New frmMain()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Opens the form's UDP endpoint on port and points it at the peer.
    ''' </summary>
    Sub OpenUdp(f As frmMain, port As String, peer As Net.Sockets.UdpClient)
        peer.Client.ReceiveTimeout = 3000
        f.cboProt.SelectedIndex = 0
        f.txtLPort.Text = port
        f.btnConn.PerformClick()
        Assert.Equal("Close", f.btnConn.Text)
        f.cboRIp.Text = "127.0.0.1"
        f.txtRPort.Text = CType(peer.Client.LocalEndPoint, Net.IPEndPoint).Port.ToString
    End Sub

    Function WaitFor(cond As Func(Of Boolean), Optional ms As Integer = 5000) As Boolean
        Dim sw = Stopwatch.StartNew()
        Do Until cond()
            If sw.ElapsedMilliseconds > ms Then Return False
            Application.DoEvents()
            Thread.Sleep(5)
        Loop
        Return True
    End Function

    Sub Pump(ms As Integer)
        WaitFor(Function() False, ms)
    End Sub

    ''' <summary>
    ''' Runs act and pumps until a modal dialog has opened (or ms pass). Each dialog is handed to
    ''' answer, or else closed, and its message (a message box's text, any other form's title) is
    ''' returned.
    ''' </summary>
    Function Dialogs(act As Action, Optional answer As Action(Of Form) = Nothing, Optional ms As Integer = 3000) As List(Of String)
        Dim seen As New List(Of String)
        Dim answered As New List(Of Form)
        Dim tmr As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler tmr.Tick, Sub()
                                 For Each d As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If Not d.Modal OrElse answered.Contains(d) Then Continue For
                                     answered.Add(d)
                                     If d.GetType.DeclaringType Is GetType(MessageBox) Then
                                         seen.Add(CStr(d.GetType.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d)))
                                         d.Close()
                                     Else
                                         seen.Add(d.Text)
                                         If answer Is Nothing Then d.Close() Else answer(d)
                                     End If
                                 Next
                             End Sub
        tmr.Start()
        Try
            act()
            WaitFor(Function() seen.Count > 0, ms)
        Finally
            tmr.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>
    ''' Answers a file dialog of the forms with path, as a user types it and presses Open or Save.
    ''' </summary>
    Function ChooseFile(dlg As FileDialog, path As String) As Action(Of Form)
        Return Sub(d)
                   Dim field = Function(name As String) GetType(FileDialog).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dlg)
                   CType(field("fileNameComboBox"), ComboBox).Text = path
                   Dim accept = CType(field("openSaveButton"), Button)
                   ' PerformClick does nothing until the dialog shows its button.
                   WaitFor(Function() accept.CanSelect, 1000)
                   accept.PerformClick()
               End Sub
    End Function

    Sub ClickLink(lnk As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lnk, {New LinkLabelLinkClickedEventArgs(lnk.Links(0))})
    End Sub

    ''' <summary>
    ''' Drops the file path on ctrl, as a file dragged from a file manager is dropped.
    ''' </summary>
    Sub DropFile(ctrl As Control, path As String)
        Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, New String() {path}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy)
        For Each handler In {"OnDragEnter", "OnDragDrop"}
            GetType(Control).GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctrl, {e})
        Next
    End Sub

    Sub DoubleClick(item As ToolStripItem)
        GetType(ToolStripItem).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(item, {EventArgs.Empty})
    End Sub
End Module
