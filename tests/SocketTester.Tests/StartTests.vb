<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The assembly attribute above runs tests one at a time, because they share the saved settings,
''' fixed ports and the current folder.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainFormOpensWithSavedOptionsModeAndTitle()
        SocketTester.My.MySettings.Default.Reset()
        ' Options set before the form opens are what its load shows.
        SocketTester.My.MySettings.Default.iProtocalIndex = 2
        SocketTester.My.MySettings.Default.bHexDisplay = True
        Using f = OpenMain()
            ' The title carries the first three parts of the assembly version.
            Assert.Equal("SocketTester (v" & GetType(frmMain).Assembly.GetName.Version.ToString(3) & ")", f.Text)
            Assert.Equal("TCP server", f.cboProt.Text)
            Assert.Equal("Listen", f.btnConn.Text)
            Assert.True(f.chkHexDisplay.Checked AndAlso f.tsmHexDisplay.Checked)
            Assert.False(f.chkNotLogData.Checked)
        End Using
        ' Reset again so the changed options do not reach other tests.
        SocketTester.My.MySettings.Default.Reset()
    End Sub

    <Fact>
    Public Sub HelpOpensLabAndAboutAsDialogs()
        Using f = OpenMain()
            Assert.Equal({"Idea! Lab:::Base64 codec"}, Dialogs(Sub() f.tsmIdeaLab.PerformClick()))
            ' The About box takes its title from the application title, as its load sets it.
            Assert.Equal({"About SocketTester"}, Dialogs(Sub() f.tsbWeb.PerformClick()))
        End Using
    End Sub
End Class
