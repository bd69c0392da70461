' A Windows Forms tool window whose tabs each run one small job from button clicks or file drops:
' Base64 encoding and decoding of UTF-8 text, hex digests of text, a hex listing of a dropped
' file, the output of `ipconfig /all`, and merging two binary images. The merge tab shares state
' between handlers: each drop fills bBoot or bApp along with bLen or aLen, and btnMerge_Click
' reads them, so both files must be dropped before a merge. Dropped files are read through
' ReadAll, which waits on isOpen. Merged images are written to the data folder that the Load
' handler creates.
Imports System.IO
Imports System.Text
Imports System.Security.Cryptography
Imports System.Windows.Forms.Form

Public Class frmLab

#Region "Data members."
    ''' <summary>
    ''' Bytes of the last boot .bin dropped, or Nothing if no drop has succeeded or the last drop
    ''' was too big or failed to read; bApp follows the same rule for the app file.
    ''' </summary>
    Private bBoot As Byte()
    Private bApp As Byte()
    ''' <summary>
    ''' Size in bytes of the last dropped boot .bin. It is set from FileLen before the 1 MiB check,
    ''' so it tracks the last drop even when bBoot was left Nothing; aLen does the same for the app
    ''' file.
    ''' </summary>
    Dim bLen As Integer = 0
    Dim aLen As Integer = 0
#End Region

#Region "Hash string."
    ''' <summary>
    ''' Encodes the text as UTF-8, hashes it, and writes each byte as two lowercase hex digits, so
    ''' byte 10 becomes "0a" and a SHA-1 result is 40 characters long.
    ''' </summary>
    Private Function getSHA1Hash(ByVal strToHash As String) As String
        Dim sha1Obj As New System.Security.Cryptography.SHA1CryptoServiceProvider
        Dim bytesToHash() As Byte = System.Text.Encoding.UTF8.GetBytes(strToHash)

        bytesToHash = sha1Obj.ComputeHash(bytesToHash)

        Dim strResult As String = ""

        For Each b As Byte In bytesToHash
            strResult += b.ToString("x2")
        Next

        Return strResult
    End Function

    ''' <summary>
    ''' Same steps as getSHA1Hash; a SHA-256 digest gives 64 hex characters.
    ''' </summary>
    Private Function getSHA256Hash(ByVal strToHash As String) As String
        Dim SHA256Obj As New System.Security.Cryptography.SHA256CryptoServiceProvider
        Dim bytesToHash() As Byte = System.Text.Encoding.UTF8.GetBytes(strToHash)

        bytesToHash = SHA256Obj.ComputeHash(bytesToHash)

        Dim strResult As String = ""

        For Each b As Byte In bytesToHash
            strResult += b.ToString("x2")
        Next

        Return strResult
    End Function

    ''' <summary>
    ''' Same steps as getSHA1Hash; a SHA-512 digest gives 128 hex characters.
    ''' </summary>
    Private Function getSHA512Hash(ByVal strToHash As String) As String
        Dim SHA512Obj As New System.Security.Cryptography.SHA512CryptoServiceProvider
        Dim bytesToHash() As Byte = System.Text.Encoding.UTF8.GetBytes(strToHash)

        bytesToHash = SHA512Obj.ComputeHash(bytesToHash)

        Dim strResult As String = ""

        For Each b As Byte In bytesToHash
            strResult += b.ToString("x2")
        Next

        Return strResult
    End Function

    ''' <summary>
    ''' Same steps as getSHA1Hash; an MD5 digest gives 32 hex characters.
    ''' </summary>
    Private Function getMD5Hash(ByVal strToHash As String) As String
        Dim md5Obj As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim bytesToHash() As Byte = System.Text.Encoding.UTF8.GetBytes(strToHash)

        bytesToHash = md5Obj.ComputeHash(bytesToHash)

        Dim strResult As String = ""

        For Each b As Byte In bytesToHash
            strResult += b.ToString("x2")
        Next

        Return strResult
    End Function

    '"fName" is the full path of the file. 
    '(ex."C:\test.dat")
    Private Function isOpen(ByVal fName As String) As Boolean
        ' Only a sharing violation (HRESULT 0x80070020) counts as the file being open; any other
        ' error, such as a denied access, is raised to the caller.
        Try
            ' FileShare.None asks for exclusive access, so the open fails with a sharing violation
            ' while any other process holds the file open in any mode.
            Dim fs As New FileStream(fName, FileMode.Open, _
                    FileAccess.Read, FileShare.None)
            fs.Close()
            Return False
        Catch ex As IOException When ex.HResult = &H80070020
            Return True
        End Try
    End Function
    '"fName" is the full path of the file. 
    '(ex."C:\test.dat")
    Private Function ReadAll(ByVal fName As String) As Byte()
        ' This busy-waits with no delay until the file can be opened exclusively, for 3 seconds at
        ' most; a file that another program still holds then fails to read.
        Dim sw As Stopwatch = Stopwatch.StartNew
        Do While isOpen(fName) AndAlso sw.ElapsedMilliseconds < 3000
        Loop
        ' The loop ends when the file is free or when 3 seconds have passed; ReadAllBytes can then
        ' throw, and every shown caller catches that and shows the message.
        Return IO.File.ReadAllBytes(fName)
    End Function

#End Region

#Region "Hash file."

    ''' <summary>
    ''' Picks the algorithm by a case-insensitive name and returns the file digest as lowercase hex.
    ''' The shown callers pass only "md5", "sha1" or "sha256", so the message branch is never
    ''' reached from them.
    ''' </summary>
    Function hash_generator(ByVal hash_type As String, ByVal file_name As String)

        ' Declared as Object, so the ComputeHash call is late-bound and works for whichever of the
        ' three algorithm types was created.
        Dim Algorithm As Object
        Dim file_stream As System.IO.FileStream
        Dim file_hash As Byte()
        Dim result As String

        If hash_type.ToLower = "md5" Then
            'Create a MD5 object
            Algorithm = MD5.Create
        ElseIf hash_type.ToLower = "sha1" Then
            'Create a SHA1 object
            Algorithm = SHA1.Create
        ElseIf hash_type.ToLower = "sha256" Then
            'Create a SHA256 object
            Algorithm = SHA256.Create
        Else
            MsgBox("Unknown type of hash : " & hash_type, MsgBoxStyle.Critical)
            Return False
        End If

        'Open the file
        file_stream = File.OpenRead(file_name)
        file_stream.Position = 0

        'Calculate the hash
        file_hash = Algorithm.ComputeHash(file_stream)

        'Change it into a string
        result = PrintByteArray(file_hash)

        file_stream.Close()

        Return result
    End Function

    ''' <summary>
    ''' Formats each byte as uppercase hex and then lowercases the whole string, so {&amp;HAB,
    ''' &amp;H01} gives "ab01", the same form the string hashes produce.
    ''' </summary>
    Function PrintByteArray(ByVal [array] As Byte()) As String
        Dim i As Integer
        Dim Converted As String = ""
        For i = 0 To [array].Length - 1
            Converted &= [array](i).ToString("X2")
        Next
        Return Converted.ToLower
    End Function

    ''' <summary>
    ''' Thin wrappers that fix the algorithm name and turn the Object returned by hash_generator
    ''' into a String.
    ''' </summary>
    Private Function md5_hash(ByVal file_name As String) As String

        'Get MD5 signature
        Return CStr(hash_generator("md5", file_name))

    End Function

    Private Function sha_1(ByVal file_name As String) As String

        'Get SHA1 signature
        Return CStr(hash_generator("sha1", file_name))

    End Function

    Private Function sha_256(ByVal file_name As String) As String

        'Get SHA256 signature
        Return CStr(hash_generator("sha256", file_name))

    End Function

#End Region

#Region "Form operation."
    ''' <summary>
    ''' Defaults the hash combo to index 0, which btnHash_Click maps to SHA-1, and turns on the
    ''' three drop targets.
    ''' </summary>
    Private Sub frmLab_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cboHash.SelectedIndex = 0
        rtbHex.AllowDrop = True
        rtbHex.Text = "Please drag and drop your file here."
        txtBootFileName.AllowDrop = True
        txtAppFileName.AllowDrop = True

        ' The data folder sits under the current directory at load time; btnMerge_Click writes its
        ' output there and relies on the folder existing.
        If My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.CurrentDirectory & "\data") = False Then
            My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.CurrentDirectory & "\data")
        End If
    End Sub
#End Region

#Region "Tab panel."
    Private Sub TabControl1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Sets the window title for the selected tab; the indexes must follow the order of the tab
        ' pages.
        Select Case TabControl1.SelectedIndex
            Case 0
                Me.Text = "Idea! Lab:::Base64 codec"
            Case 1
                Me.Text = "Idea! Lab:::Hash string"
            Case 2
                Me.Text = "Idea! Lab:::Hex reader"
            Case 3
                Me.Text = "Idea! Lab:::File merge"
            Case 4
                Me.Text = "Idea! Lab:::IPconfig -all"
            Case 5
                Me.Text = "Idea! Lab:::Ascii table"
        End Select
    End Sub
    Private Sub TabControl1_TabIndexChanged(sender As Object, e As EventArgs) Handles TabControl1.TabIndexChanged

    End Sub
#End Region

#Region "Base64 coder."
    Private Sub btnBase64Encode_Click(sender As Object, e As EventArgs) Handles btnBase64Encode.Click
        ' Empty input is ignored and txtD keeps its old text.
        If txtO.Text.Length > 0 Then
            Dim strBytes As Byte()
            strBytes = System.Text.Encoding.UTF8.GetBytes(txtO.Text)
            txtD.Text = System.Convert.ToBase64String(strBytes)
        End If
    End Sub

    Private Sub btnBase64Decode_Click(sender As Object, e As EventArgs) Handles btnBase64Decode.Click
        If txtD.Text.Length > 0 Then
            Dim strBytes As Byte()
            Try
                ' Text that is not valid Base64, such as bad characters or a wrong length, throws
                ' FormatException; the handler shows the message and leaves txtO untouched.
                strBytes = System.Convert.FromBase64String(txtD.Text)
            Catch ex As FormatException
                MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                Exit Sub
            End Try
            ' Decoded bytes that are not valid UTF-8 come out as replacement characters rather
            ' than raising an error.
            txtO.Text = System.Text.Encoding.UTF8.GetString(strBytes)
        End If
    End Sub
#End Region

#Region "Hash string."
    Private Sub btnHash_Click(sender As Object, e As EventArgs) Handles btnHash.Click
        If txtStr.Text.Length > 0 Then
            ' Index 0 is SHA-1, 1 is SHA-256, 2 is SHA-512 and 3 is MD5, so the items in cboHash
            ' must stay in this order.
            Select Case cboHash.SelectedIndex
                Case 0
                    txtHash.Text = getSHA1Hash(txtStr.Text)
                Case 1
                    txtHash.Text = getSHA256Hash(txtStr.Text)
                Case 2
                    txtHash.Text = getSHA512Hash(txtStr.Text)
                Case 3
                    txtHash.Text = getMD5Hash(txtStr.Text)
            End Select
        End If
    End Sub
#End Region

#Region "Hex reader."
    Private Sub rtbHex_DragDrop(ByVal sender As Object, ByVal e As  _
    System.Windows.Forms.DragEventArgs) Handles rtbHex.DragDrop

        Dim s() As String
        ' FileDrop yields an array of paths; only the first dropped file is used.
        s = e.Data.GetData(DataFormats.FileDrop)
        Dim fileData() As Byte
        '打开文件
        Try
            fileData = ReadAll(s(0))
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
            Exit Sub
        End Try
        Dim sLen As Integer = fileData.Length
        ' &H1400000 is 20,971,520 bytes. Each byte becomes up to five characters ("0x1f,"), so a
        ' file just under the limit produces about 100 million characters of text.
        If sLen < &H1400000 Then   '21M bytes
            Dim st As New StringBuilder
            st.Append("/****************************************************************" & vbCrLf)
            st.Append(s(0) & vbCrLf) '文件名
            st.Append("****************************************************************/" & vbCrLf)
            st.Append("FileData[" + sLen.ToString + "] = {")
            Dim i As Integer
            For i = 0 To sLen - 1
                ' Adds a line break before bytes 0, 16, 32 and so on, so each row holds 16 values;
                ' a 20-byte file gives one row of 16 and one of 4.
                If (i Mod 16) = 0 Then
                    st.Append(vbCrLf)
                End If
                st.Append("0x" & fileData(i).ToString("x02"))
                ' The comma is left off after the last byte, so the list closes as "0x..};" with
                ' no trailing separator.
                If i < sLen - 1 Then
                    st.Append(",")
                End If
            Next i
            st.Append("};")
            rtbHex.Text = st.ToString()
            st.Clear()
        Else
            Array.Clear(fileData, 0, sLen)
            MsgBox("The file is too big! I can't finish this job.", MsgBoxStyle.Critical, "Error")
        End If
    End Sub

    Private Sub rtbHex_DragEnter(ByVal sender As Object, ByVal e As  _
    System.Windows.Forms.DragEventArgs) Handles rtbHex.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
            ' Clears the placeholder text as soon as a file is dragged over the box.
            rtbHex.Text = ""
        Else
            Return
        End If

    End Sub

    Private Sub rtbHex_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles rtbHex.MouseDoubleClick
        ' Double-clicking selects the whole listing so it can be copied in one step.
        If rtbHex.TextLength > 0 Then
            rtbHex.SelectAll()
        End If
    End Sub
#End Region

#Region "Ipconfig -all."
    Private Sub btnIpconfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIpconfig.Click

        Dim psi As New ProcessStartInfo()
        With psi
            .FileName = "ipconfig" ' the program file to run 
            .Arguments = "/all" ' commandline arguments to pass 
            ' Redirecting StandardOutput requires UseShellExecute to be False.
            .UseShellExecute = False
            .ErrorDialog = False
            .CreateNoWindow = True ' we don't need a window 
            .RedirectStandardOutput = True ' to read the output 
        End With
        Dim r As StreamReader = Process.Start(psi).StandardOutput

        ' ReadToEnd blocks the UI thread until ipconfig has written all its output and closed the
        ' stream.
        rtbIpconfig.Text = r.ReadToEnd()

        r.Close()

        rtbIpconfig.ShowSelectionMargin = True

    End Sub
#End Region

#Region "Tab page file merger."
    Private Sub txtBootFileName_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtBootFileName.DragDrop
        Dim s() As String
        Dim nLen As Integer = 0
        s = e.Data.GetData(DataFormats.FileDrop)
        ' The path is shown before the extension check and cleared again if the file is not a
        ' .bin.
        txtBootFileName.Text = s(0)
        Dim sInfo As New FileInfo(s(0))
        ' The extension is lowercased first, so ".BIN" is accepted as well.
        If sInfo.Extension.ToLower = ".bin" Then
            nLen = CInt(FileLen(s(0)))
            bLen = nLen
            lblBootInfo.Text = nLen.ToString() & "B"
            ' &H100000 is 1,048,576 bytes (1 MiB); larger files set bBoot to Nothing so that a
            ' merge is refused.
            If nLen <= &H100000 Then
                Try
                    bBoot = ReadAll(s(0))
                    ' sha_1 opens the file again and hashes it from disk, apart from the bytes
                    ' already read into bBoot.
                    lblBootHash.Text = sha_1(s(0))
                Catch ex As Exception
                    bBoot = Nothing
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
            Else
                bBoot = Nothing
                MsgBox("The file you selected is too big than 1M bytes!")
            End If
        Else
            MsgBox("Only Bin file can be dragged here!")
            txtBootFileName.Text = ""
        End If
    End Sub

    Private Sub txtBootFileName_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtBootFileName.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            Return
        End If
    End Sub

    Private Sub txtAppFileName_DragEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtAppFileName.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            Return
        End If
    End Sub

    Private Sub txtAppFileName_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtAppFileName.DragDrop
        Dim s() As String
        Dim nLen As Integer = 0
        s = e.Data.GetData(DataFormats.FileDrop)
        txtAppFileName.Text = s(0)
        Dim sInfo As New FileInfo(s(0))
        ' Same flow as the boot file drop, filling bApp, aLen, lblAppInfo and lblAppHash instead.
        If sInfo.Extension.ToLower = ".bin" Then
            nLen = CInt(FileLen(s(0)))
            aLen = nLen
            lblAppInfo.Text = nLen.ToString() & "B"
            If nLen <= &H100000 Then
                Try
                    bApp = ReadAll(s(0))
                    lblAppHash.Text = sha_1(s(0))
                Catch ex As Exception
                    bApp = Nothing
                    MsgBox(ex.Message, MsgBoxStyle.Critical, "Error")
                End Try
            Else
                bApp = Nothing
                MsgBox("The file you selected is too big than 1M bytes!")
            End If
        Else
            MsgBox("Only Bin file can be dragged here!")
            txtAppFileName.Text = ""
        End If
    End Sub

    Private Sub btnMerge_Click(sender As Object, e As EventArgs) Handles btnMerge.Click
        Dim nStart As Integer = 0
        Dim bTotal As Byte()
        Dim bNew As Byte()
        Dim sPath As String
        Try
            ' The text is read as hex by putting "&H" in front of it, so "8000" gives 32768; empty
            ' or non-hex text throws and lands in the Catch.
            nStart = CType("&H" & txtAppStartAddr.Text, Integer)
        Catch ex As Exception
            MsgBox("Please check the App start address you input!")
            txtAppStartAddr.Focus()
            Exit Sub
        End Try

        ' Both images must be loaded; either one is Nothing after a failed or oversized drop.
        If bBoot Is Nothing OrElse bApp Is Nothing Then
            MsgBox("Please drag & drop the boot file and the app file first!")
            Exit Sub
        End If

        ' The app must start at or after the end of the boot image; when they are equal, the app
        ' follows with no padding.
        If nStart >= bLen Then
            ' The output is nStart + aLen bytes. For example, with a boot of &H3000 bytes, a start
            ' of &H4000 and an app of &H1000 bytes, the output is &H5000 bytes: boot at 0 to
            ' &H2FFF, &HFF from &H3000 to &H3FFF, and the app from &H4000.
            ReDim bTotal(nStart + aLen - 1)
            ReDim bNew(nStart - 1)
            Array.ConstrainedCopy(bBoot, 0, bNew, 0, bLen)
            Dim i As Integer
            ' Fills the gap between the end of the boot image and the app start address with &HFF.
            For i = bLen To nStart - 1
                bNew(i) = &HFF
            Next
            Array.ConstrainedCopy(bNew, 0, bTotal, 0, nStart)
            Array.ConstrainedCopy(bApp, 0, bTotal, nStart, aLen)
            ' The name carries a timestamp down to the second, so two merges within the same
            ' second write to the same file.
            sPath = My.Computer.FileSystem.CurrentDirectory & "\data\" & "boot_app_" & Now.ToString("yyMMddHHmmss") & ".bin"
            System.IO.File.WriteAllBytes(sPath, bTotal)
            ' Opens Explorer with the new file selected.
            Process.Start("explorer.exe", "/e, /select,""" & sPath & """")
        Else
            MsgBox("Oooho, the boot file is too big or the app start address is wrong.")
            txtAppStartAddr.Focus()
        End If
    End Sub
#End Region

End Class
