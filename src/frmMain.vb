''' <summary>
''' Copies each listed file to a file in the same folder named with a "trim_" prefix, leaving off a
''' user-entered number of bytes from its end. The caption of btnBegin doubles as the run state:
''' doTrim runs while it reads "Abort", and a second click sets it back to "Begin", which the copy
''' loop sees after DoEvents and then stops. The add and remove handlers check that caption so the
''' list is not edited mid-run. Progress goes to a bar through setProgress, and messages go to a
''' timestamped log through tLog.
''' </summary>
Public Class frmMain

    Private Sub btnAddFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddFiles.Click
        ' A trim that runs reads the list by index, so the list stays as it is until it ends.
        If btnBegin.Text = "Abort" Then Exit Sub
        diagFileOpen.Filter = "All Files (*.*)|*.*"
        diagFileOpen.FileName = ""
        diagFileOpen.ShowDialog()
        Dim x As Integer
        ' Each chosen path is added in order, with duplicates allowed; copies of a repeated file
        ' write to the same destination in turn.
        For x = 0 To diagFileOpen.FileNames.GetUpperBound(0)
            lstFiles.Items.Add(diagFileOpen.FileNames(x))
        Next

    End Sub

    Private Sub btnRemoveFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveFiles.Click
        ' A trim that runs reads the list by index, so the list stays as it is until it ends.
        If btnBegin.Text = "Abort" Then Exit Sub
        Dim x As Integer
        ' Removing from the highest index down keeps the indices of items not yet checked from
        ' shifting. For example, with rows 1 and 2 selected, removing row 2 first leaves row 1
        ' where it was.
        For x = lstFiles.Items.Count - 1 To 0 Step -1
            If lstFiles.GetSelected(x) Then
                lstFiles.Items.RemoveAt(x)
            End If
        Next
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        tLog("Welcome")
        showBufferSize()
    End Sub

    'Append message to log
    Sub tLog(ByVal strMsg As String)
        With txtLog
            ' Each entry starts with a line break, so the log opens with an empty line. Moving the
            ' caret to the end and scrolling keeps the newest entry in view.
            .Text = .Text & vbCrLf & "<" & Now & "> " & strMsg
            .SelectionStart = Len(.Text)
            .ScrollToCaret()
        End With
    End Sub

    Private Sub btnBegin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBegin.Click
        ' doTrim runs inside this handler, so a click made during a run reaches this handler
        ' through DoEvents and takes the Else branch.
        If btnBegin.Text = "Begin" Then
            btnBegin.Text = "Abort"
            doTrim()
            btnBegin.Text = "Begin"
        Else
            btnBegin.Text = "Begin"
        End If
    End Sub

    Private Sub doTrim()

        Dim bFile As Byte()
        Dim decTrimBytes As Decimal
        If Decimal.TryParse(txtTrimBytes.Text, decTrimBytes) = False Then
            MsgBox("Invalid file size")
            Exit Sub
        Else
            Dim decBufferSize As Decimal
            ' The byte count is this constant times the trackbar value, so a value of 2 gives
            ' 2109458. ReDim makes that number the upper bound.
            decBufferSize = 1054729.0 * Convert.ToDecimal(tbBufferSize.Value)
            ReDim bFile(Convert.ToInt32(decBufferSize))
            Dim i, ii As Integer

            'unselect all files, but leave a place holder
            For i = 0 To lstFiles.Items.Count - 1
                ' Only the row of the file being copied stays selected, so the list shows the
                ' current file.
                For ii = 0 To lstFiles.Items.Count - 1
                    If ii = i Then
                        lstFiles.SetSelected(ii, True)
                    Else
                        lstFiles.SetSelected(ii, False)
                    End If
                Next
                Dim strSource, strDest As String
                strSource = lstFiles.Items(i).ToString
                strDest = getPath(strSource) & "trim_" & getFilename(strSource)

                tLog("Source: " & strSource)
                tLog("Dest  : " & strDest)

                Using origStream As System.IO.FileStream = System.IO.File.OpenRead(strSource),
                      newStream As System.IO.FileStream = System.IO.File.Create(strDest)

                    Dim decCurrentReadSize, decCurrentStreamLoc, decTargetStreamLoc As Decimal
                    decCurrentReadSize = 0
                    decCurrentStreamLoc = 0
                    ' A 1000-byte file with 100 to trim gives a target of 900. If the trim is at
                    ' least the length, the first pass reads less than 1 byte and the copy is left
                    ' empty.
                    decTargetStreamLoc = origStream.Length - decTrimBytes
                    While 1 = 1

                        'Abort?
                        If btnBegin.Text <> "Abort" Then
                            tLog("User aborted")
                            Exit Sub
                        End If

                        ' With a buffer of 400 and a target of 900, the passes copy 400, 400, then
                        ' 100 after the buffer is cleared, and a fourth pass of 0 ends the loop.
                        If decCurrentStreamLoc + decBufferSize <= decTargetStreamLoc Then
                            'Read in and write the buffer size if we can
                            decCurrentReadSize = decBufferSize
                        Else
                            'otherwise read up to the buffer size
                            decCurrentReadSize = decTargetStreamLoc - decCurrentStreamLoc

                            'Clear buffer
                            For x As Decimal = 0 To decBufferSize
                                bFile(x) = 0
                            Next
                        End If
                        If decCurrentReadSize < 1 Then Exit While

                        'read from file and write to new file
                        origStream.Read(bFile, 0, decCurrentReadSize)
                        newStream.Write(bFile, 0, decCurrentReadSize)

                        ' Lets an Abort click run here. The next pass sees it, and Exit Sub leaves
                        ' the Using, closing both streams with a partial copy and the remaining
                        ' files untouched.
                        Windows.Forms.Application.DoEvents()
                        ' The position passed here is the one before this chunk is added.
                        setProgress(decCurrentStreamLoc, decTargetStreamLoc)

                        decCurrentStreamLoc = decCurrentStreamLoc + decCurrentReadSize
                    End While
                End Using
            Next
            tLog("done")
        End If

    End Sub

    Private Function getPath(ByVal strFilename As String) As String
        ' The result keeps the trailing separator and is empty when there is none.
        For x As Integer = strFilename.Length To 1 Step -1
            If Mid(strFilename, x, 1) = IO.Path.DirectorySeparatorChar Then
                ' Mid counts from 1, so x is also the number of characters up to and including the
                ' separator, which is why the separator stays in the result.
                Return strFilename.Substring(0, x)
            End If
        Next
        Return ""
    End Function

    Private Function getFilename(ByVal strFilename As String) As String
        For x As Integer = strFilename.Length To 1 Step -1
            If Mid(strFilename, x, 1) = IO.Path.DirectorySeparatorChar Then
                ' The result is the text after the last separator and is empty when there is none.
                Return strFilename.Substring(x, strFilename.Length - x)
            End If
        Next
        Return ""
    End Function

    Private Sub setProgress(ByVal decCurrentBytes As Decimal, ByVal decTotalBytes As Decimal)

        ' Reading 450 of 900 gives 50, and the result is clamped to 0 to 100. doTrim exits its
        ' loop before calling this method when the target is 0 or less.
        Dim decPct As Decimal = (decCurrentBytes * 100) / decTotalBytes
        If decPct < 0 Then decPct = 0
        If decPct > 100 Then decPct = 100
        progress.Value = Convert.ToInt32(decPct)
    End Sub

    Private Sub tbBufferSize_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbBufferSize.Scroll
        showBufferSize()
    End Sub

    Private Sub showBufferSize()
        ' The label is set at load and again on every scroll.
        lblBufferSize.Text = "Buffer Size (" & Convert.ToString(tbBufferSize.Value) & " MB)"
    End Sub

End Class
