Imports System.IO

''' <summary>
''' The Idea! Lab tabs, with files made in a folder of the test's own, which is also the current
''' folder that File merge writes its data folder in.
''' </summary>
Public Class LabTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so each test gets a fresh lab form
    ''' and a folder of its own.
    ''' </summary>
    Private ReadOnly lab As New frmLab()
    Private ReadOnly dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly oldDir As String = Environment.CurrentDirectory

    Public Sub New()
        Directory.CreateDirectory(dir)
        ' The folder is made current before the form is shown, so every relative path the form
        ' uses resolves inside the test folder.
        Environment.CurrentDirectory = dir
        lab.Show()
        ' Showing the form and pumping once lets its load and first layout run before a test
        ' touches its controls.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        lab.Dispose()
        ' The old current folder is restored before the delete, so the process is not left in a
        ' folder that no longer exists. Deleting with True also removes the data folder and any
        ' merged file.
        Environment.CurrentDirectory = oldDir
        Directory.Delete(dir, True)
    End Sub

    ''' <summary>
    ''' Writes the given bytes to a new file in the test folder and returns its full path. For
    ''' example, NewFile("boot.bin", 1, 2, 3) makes a 3-byte file.
    ''' </summary>
    Private Function NewFile(name As String, ParamArray dat As Byte()) As String
        Dim p = Path.Combine(dir, name)
        File.WriteAllBytes(p, dat)
        Return p
    End Function

    <Fact>
    Public Sub Base64EncodesAndDecodesUtf8Text()
        ' Choosing a tab retitles the form as the lab name, three colons and the tab's name.
        lab.TabControl1.SelectedIndex = 0
        Assert.Equal("Idea! Lab:::Base64 codec", lab.Text)
        lab.txtO.Text = "héllo"
        lab.btnBase64Encode.PerformClick()
        ' héllo is six UTF-8 bytes, since é takes two, and six bytes encode to eight Base64
        ' characters with no padding.
        Assert.Equal("aMOpbGxv", lab.txtD.Text)
        lab.txtO.Text = ""
        lab.btnBase64Decode.PerformClick()
        Assert.Equal("héllo", lab.txtO.Text)
        ' The asterisk is outside the Base64 alphabet, so decoding fails with one dialog. The text
        ' box keeps the text from the decode before it.
        lab.txtD.Text = "aMOp*"
        Assert.Single(Dialogs(Sub() lab.btnBase64Decode.PerformClick()))
        Assert.Equal("héllo", lab.txtO.Text)
    End Sub

    ''' <summary>
    ''' Each index picks a different hash of abc. The expected digests are 40, 64, 128 and 32 hex
    ''' digits long, so these cases fix the order of the entries in cboHash.
    ''' </summary>
    <Theory>
    <InlineData(0, "a9993e364706816aba3e25717850c26c9cd0d89d")>
    <InlineData(1, "ba7816bf8f01cfea414140de5dae2223b00361a396177a9cb410ff61f20015ad")>
    <InlineData(2, "ddaf35a193617abacc417349ae20413112e6fa4e89a97ea20a9eeee64b55d39a2192992a274fc1a836ba3c23a3feebbd454d4423643ce80e2a9ac94fa54ca49f")>
    <InlineData(3, "900150983cd24fb0d6963f7d28e17f72")>
    Public Sub HashStringGivesLowerCaseHex(algorithm As Integer, expected As String)
        lab.TabControl1.SelectedIndex = 1
        Assert.Equal("Idea! Lab:::Hash string", lab.Text)
        lab.txtStr.Text = "abc"
        lab.cboHash.SelectedIndex = algorithm
        lab.btnHash.PerformClick()
        Assert.Equal(expected, lab.txtHash.Text)
    End Sub

    <Fact>
    Public Sub HexReaderShowsADroppedFileAsACArray()
        lab.TabControl1.SelectedIndex = 2
        Assert.Equal("Idea! Lab:::Hex reader", lab.Text)
        ' The bytes 0 to 16 show as a C array with sixteen values per line, so the seventeenth
        ' byte, 0x10, lands alone on a third line.
        DropFile(lab.rtbHex, NewFile("a.dat", Enumerable.Range(0, 17).Select(Function(i) CByte(i)).ToArray()))
        Assert.EndsWith("FileData[17] = {" & vbCrLf & "0x00,0x01,0x02,0x03,0x04,0x05,0x06,0x07,0x08,0x09,0x0a,0x0b,0x0c,0x0d,0x0e,0x0f," & vbCrLf & "0x10};", lab.rtbHex.Text)
        ' A folder can never be opened as a file, and a held file is given up after a wait.
        Assert.Equal({"Access to the path '" & dir & "' is denied."}, Dialogs(Sub() DropFile(lab.rtbHex, dir)))
        ' The one-byte file is held open with FileShare.None, so the form cannot open it while the
        ' Using block lasts. ms is raised to 5000 to outlast the form's wait.
        Dim held = NewFile("held.dat", 1)
        Using New FileStream(held, FileMode.Open, FileAccess.ReadWrite, FileShare.None)
            Assert.Equal({"Sharing violation on path " & held}, Dialogs(Sub() DropFile(lab.rtbHex, held), ms:=5000))
        End Using
    End Sub

    <Fact>
    Public Sub FileMergeWritesBootFillAndApp()
        lab.TabControl1.SelectedIndex = 3
        Assert.Equal("Idea! Lab:::File merge", lab.Text)
        DropFile(lab.txtBootFileName, NewFile("boot.bin", 1, 2, 3))
        ' The upper-case BIN is still taken, so the extension check ignores case.
        DropFile(lab.txtAppFileName, NewFile("app.BIN", 9, 8))
        ' The info labels show each file's size in bytes. The boot hash is a 40-hex-digit digest
        ' of the bytes 1, 2, 3.
        Assert.Equal("3B", lab.lblBootInfo.Text)
        Assert.Equal("7037807198c22a7d2b0807371d763779a84fdfcf", lab.lblBootHash.Text)
        Assert.Equal("2B", lab.lblAppInfo.Text)
        ' The app starts at address 8 after a 3-byte boot file, so bytes 3 to 7 are filled with
        ' 0xFF and the merged file is 3 + 5 + 2 = 10 bytes.
        lab.txtAppStartAddr.Text = "8"
        lab.btnMerge.PerformClick()
        ' Exactly one merged file is written, and its name starts with boot_app_.
        Dim merged = Assert.Single(Directory.GetFiles(Path.Combine(dir, "data"), "boot_app_*.bin"))
        Assert.Equal(New Byte() {1, 2, 3, &HFF, &HFF, &HFF, &HFF, &HFF, 9, 8}, File.ReadAllBytes(merged))
    End Sub

    <Fact>
    Public Sub FileMergeRefusesWhatItChecks()
        lab.TabControl1.SelectedIndex = 3
        ' An address is set first, so the first refusal is for the missing files rather than for
        ' the address.
        lab.txtAppStartAddr.Text = "10"
        Assert.Equal({"Please drag & drop the boot file and the app file first!"}, Dialogs(Sub() lab.btnMerge.PerformClick()))
        ' A .hex file is refused when it is dropped, and the text box stays empty.
        Assert.Equal({"Only Bin file can be dragged here!"}, Dialogs(Sub() DropFile(lab.txtBootFileName, NewFile("boot.hex", 1))))
        Assert.Equal("", lab.txtBootFileName.Text)
        DropFile(lab.txtBootFileName, NewFile("boot.bin", 1, 2, 3))
        DropFile(lab.txtAppFileName, NewFile("app.bin", 4))
        lab.txtAppStartAddr.Text = "xyz"
        Assert.Equal({"Please check the App start address you input!"}, Dialogs(Sub() lab.btnMerge.PerformClick()))
        lab.txtAppStartAddr.Text = "2"
        ' Address 2 falls inside the 3-byte boot file, so the merge is refused.
        Assert.Equal({"Oooho, the boot file is too big or the app start address is wrong."}, Dialogs(Sub() lab.btnMerge.PerformClick()))
        ' The data folder must exist by now, or GetFiles would throw, yet none of the refusals
        ' writes a file into it.
        Assert.Empty(Directory.GetFiles(Path.Combine(dir, "data")))
    End Sub

    <Fact>
    Public Sub IpconfigShowsTheInterfaces()
        lab.TabControl1.SelectedIndex = 4
        Assert.Equal("Idea! Lab:::IPconfig -all", lab.Text)
        lab.btnIpconfig.PerformClick()
        ' The loopback address is expected among the listed interfaces.
        Assert.Contains("127.0.0.1", lab.rtbIpconfig.Text)
    End Sub

    <Fact>
    Public Sub AsciiTableIsShown()
        lab.TabControl1.SelectedIndex = 5
        Assert.Equal("Idea! Lab:::Ascii table", lab.Text)
        ' Each row gives the decimal code padded to three places, then the hex code, then the
        ' character. Code 127 shows its name, DEL.
        Assert.Contains(" 65  41 A", lab.RichTextBox1.Text)
        Assert.Contains("127  7F DEL", lab.RichTextBox1.Text)
    End Sub
End Class
