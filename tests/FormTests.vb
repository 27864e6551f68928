Public Class FormTests

    Private Function Control(ByVal form As frmMain, ByVal name As String) As Control
        Return form.Controls(name)
    End Function

    <Fact>
    Public Sub ProgramStartsAndKeepsRunning()
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "fileTrimmer.exe")
        Using program As Process = Process.Start("mono", """" & exe & """")
            Dim ended As Boolean = program.WaitForExit(5000)
            If Not ended Then program.Kill()
            Assert.False(ended, "the program ended at once")
        End Using
    End Sub

    <Fact>
    Public Sub TrackbarScrollShowsBufferSize()
        Using form As New frmMain()
            form.Show()
            Dim trackbar As TrackBar = Control(form, "tbBufferSize")
            Assert.Equal("Buffer Size (10 MB)", Control(form, "lblBufferSize").Text)
            trackbar.Value = 37
            ' Raise the Scroll event as a user's drag does.
            Dim onScroll = GetType(TrackBar).GetMethod("OnScroll", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            onScroll.Invoke(trackbar, {EventArgs.Empty})
            Assert.Equal("Buffer Size (37 MB)", Control(form, "lblBufferSize").Text)
        End Using
    End Sub

    <Fact>
    Public Sub RemoveSelectedKeepsOnlyUnselectedEntries()
        Using form As New frmMain()
            form.Show()
            Dim list As ListBox = Control(form, "lstFiles")
            list.Items.AddRange({"one", "two", "three", "four"})
            list.SetSelected(0, True)
            list.SetSelected(1, True)
            list.SetSelected(3, True)
            CType(Control(form, "btnRemoveFiles"), Button).PerformClick()
            Assert.Equal({"three"}, list.Items.Cast(Of String)())
        End Using
    End Sub

End Class
