''' <summary>
''' Exercises frmMain by building it, showing it, fetching its controls by name and driving them
''' with set values and PerformClick, plus one test that launches the built executable under mono.
''' Each trim run finishes inside the click handler, so assertions read output files right after the
''' click. The file tests check that each copy is written beside its source as "trim_" plus the file
''' name, without its last N bytes. Temporary files are removed in Finally blocks even when an
''' assertion fails.
''' </summary>
Public Class FormTests

    ''' <summary>
    ''' Looks up a top-level control by name; callers assign the result to typed variables such as
    ''' TrackBar or ListBox.
    ''' </summary>
    Private Function Control(ByVal form As frmMain, ByVal name As String) As Control
        Return form.Controls(name)
    End Function

    <Fact>
    Public Sub ProgramStartsAndKeepsRunning()
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "fileTrimmer.exe")
        Using program As Process = Process.Start("mono", """" & exe & """")
            ' Ended is True only if the process exits within five seconds, which counts as a
            ' failure; a still-running process is killed so it does not outlive the test.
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
            ' Setting Value alone does not raise Scroll, so the label must still read 10 MB until
            ' OnScroll is invoked below.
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
            ' Indices 0, 1 and 3 are selected and removed, which leaves only index 2, "three".
            Assert.Equal({"three"}, list.Items.Cast(Of String)())
        End Using
    End Sub

    <Fact>
    Public Sub BeginWritesTrimmedCopiesBesideSources()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
        Directory.CreateDirectory(folder)
        Try
            ' The upper bound 2500000 gives 2500001 bytes, seeded for a repeatable pattern.
            Dim big(2500000) As Byte
            Call New Random(7).NextBytes(big)
            ' big.bin spans several 1 MB chunks; four.txt is no longer than the trim count.
            Dim contents As New Dictionary(Of String, Byte()) From {
                {"hello.txt", Text.Encoding.ASCII.GetBytes("Hello, world!" & vbLf)},
                {"big.bin", big},
                {"four.txt", Text.Encoding.ASCII.GetBytes("abcd")}}
            Using form As New frmMain()
                form.Show()
                For Each name As String In contents.Keys
                    File.WriteAllBytes(Path.Combine(folder, name), contents(name))
                    CType(Control(form, "lstFiles"), ListBox).Items.Add(Path.Combine(folder, name))
                Next
                ' A buffer value of 1 makes big.bin take many chunks.
                CType(Control(form, "tbBufferSize"), TrackBar).Value = 1
                Control(form, "txtTrimBytes").Text = "4"
                CType(Control(form, "btnBegin"), Button).PerformClick()
            End Using
            For Each name As String In contents.Keys
                ' Drops the last four bytes, never below zero: hello.txt's 14 bytes become 10, and
                ' four.txt's 4 become an empty copy.
                Dim expected As Byte() = contents(name).Take(Math.Max(0, contents(name).Length - 4)).ToArray()
                Assert.Equal(expected, File.ReadAllBytes(Path.Combine(folder, "trim_" & name)))
            Next
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

    <Fact>
    Public Sub AbortStopsTheCopyAndBeginStartsAgain()
        Dim source As String = Path.GetTempFileName()
        Dim copy As String = Path.Combine(Path.GetDirectoryName(source), "trim_" & Path.GetFileName(source))
        Try
            File.WriteAllBytes(source, New Byte(2200000) {})
            Using form As New frmMain()
                form.Show()
                Dim begin As Button = Control(form, "btnBegin")
                CType(Control(form, "lstFiles"), ListBox).Items.Add(source)
                CType(Control(form, "tbBufferSize"), TrackBar).Value = 1
                Control(form, "txtTrimBytes").Text = "1"
                ' The copy loop's DoEvents runs this queued click after the first chunk.
                form.BeginInvoke(New MethodInvoker(AddressOf begin.PerformClick))
                begin.PerformClick()
                ' The partial length proves the copy stopped early rather than completing.
                Assert.Equal(1054729, New FileInfo(copy).Length)
                Assert.Contains("User aborted", Control(form, "txtLog").Text)
                Assert.Equal("Begin", begin.Text)
                ' The second run overwrites the partial copy.
                begin.PerformClick()
                ' New Byte(2200000) holds 2200001 bytes; trimming 1 leaves 2200000.
                Assert.Equal(2200000, New FileInfo(copy).Length)
                Assert.Equal("Begin", begin.Text)
            End Using
        Finally
            File.Delete(source)
            File.Delete(copy)
        End Try
    End Sub

End Class
