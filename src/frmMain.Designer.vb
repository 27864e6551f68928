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
        Me.lstFiles = New System.Windows.Forms.ListBox()
        Me.btnAddFiles = New System.Windows.Forms.Button()
        Me.diagFileOpen = New System.Windows.Forms.OpenFileDialog()
        Me.btnRemoveFiles = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtTrimBytes = New System.Windows.Forms.TextBox()
        Me.btnBegin = New System.Windows.Forms.Button()
        Me.txtLog = New System.Windows.Forms.TextBox()
        Me.progress = New System.Windows.Forms.ProgressBar()
        Me.tbBufferSize = New System.Windows.Forms.TrackBar()
        Me.lblBufferSize = New System.Windows.Forms.Label()
        CType(Me.tbBufferSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstFiles
        '
        Me.lstFiles.FormattingEnabled = True
        Me.lstFiles.Location = New System.Drawing.Point(12, 12)
        Me.lstFiles.Name = "lstFiles"
        Me.lstFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstFiles.Size = New System.Drawing.Size(475, 186)
        Me.lstFiles.TabIndex = 0
        '
        'btnAddFiles
        '
        Me.btnAddFiles.Location = New System.Drawing.Point(12, 204)
        Me.btnAddFiles.Name = "btnAddFiles"
        Me.btnAddFiles.Size = New System.Drawing.Size(74, 26)
        Me.btnAddFiles.TabIndex = 1
        Me.btnAddFiles.Text = "Add Files"
        Me.btnAddFiles.UseVisualStyleBackColor = True
        '
        'diagFileOpen
        '
        Me.diagFileOpen.FileName = "OpenFileDialog1"
        Me.diagFileOpen.Multiselect = True
        '
        'btnRemoveFiles
        '
        Me.btnRemoveFiles.Location = New System.Drawing.Point(380, 204)
        Me.btnRemoveFiles.Name = "btnRemoveFiles"
        Me.btnRemoveFiles.Size = New System.Drawing.Size(107, 26)
        Me.btnRemoveFiles.TabIndex = 2
        Me.btnRemoveFiles.Text = "Remove Selected"
        Me.btnRemoveFiles.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 247)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Trim off last X bytes:"
        '
        'txtTrimBytes
        '
        Me.txtTrimBytes.Location = New System.Drawing.Point(122, 244)
        Me.txtTrimBytes.Name = "txtTrimBytes"
        Me.txtTrimBytes.Size = New System.Drawing.Size(102, 20)
        Me.txtTrimBytes.TabIndex = 4
        '
        'btnBegin
        '
        Me.btnBegin.Location = New System.Drawing.Point(380, 244)
        Me.btnBegin.Name = "btnBegin"
        Me.btnBegin.Size = New System.Drawing.Size(107, 28)
        Me.btnBegin.TabIndex = 5
        Me.btnBegin.Text = "Begin"
        Me.btnBegin.UseVisualStyleBackColor = True
        '
        'txtLog
        '
        Me.txtLog.Location = New System.Drawing.Point(9, 280)
        Me.txtLog.Multiline = True
        Me.txtLog.Name = "txtLog"
        Me.txtLog.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtLog.Size = New System.Drawing.Size(477, 210)
        Me.txtLog.TabIndex = 6
        '
        'progress
        '
        Me.progress.Location = New System.Drawing.Point(9, 495)
        Me.progress.Name = "progress"
        Me.progress.Size = New System.Drawing.Size(477, 18)
        Me.progress.TabIndex = 7
        '
        'tbBufferSize
        '
        Me.tbBufferSize.Location = New System.Drawing.Point(230, 227)
        Me.tbBufferSize.Maximum = 100
        Me.tbBufferSize.Minimum = 1
        Me.tbBufferSize.Name = "tbBufferSize"
        Me.tbBufferSize.Size = New System.Drawing.Size(144, 45)
        Me.tbBufferSize.TabIndex = 8
        Me.tbBufferSize.Value = 10
        '
        'lblBufferSize
        '
        Me.lblBufferSize.AutoSize = True
        Me.lblBufferSize.Location = New System.Drawing.Point(230, 204)
        Me.lblBufferSize.Name = "lblBufferSize"
        Me.lblBufferSize.Size = New System.Drawing.Size(83, 13)
        Me.lblBufferSize.TabIndex = 9
        Me.lblBufferSize.Text = "Buffer Size (MB)"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(499, 525)
        Me.Controls.Add(Me.lblBufferSize)
        Me.Controls.Add(Me.tbBufferSize)
        Me.Controls.Add(Me.progress)
        Me.Controls.Add(Me.txtLog)
        Me.Controls.Add(Me.btnBegin)
        Me.Controls.Add(Me.txtTrimBytes)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.btnRemoveFiles)
        Me.Controls.Add(Me.btnAddFiles)
        Me.Controls.Add(Me.lstFiles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMain"
        Me.Text = "fileTrimmer"
        CType(Me.tbBufferSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstFiles As System.Windows.Forms.ListBox
    Friend WithEvents btnAddFiles As System.Windows.Forms.Button
    Friend WithEvents diagFileOpen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents btnRemoveFiles As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtTrimBytes As System.Windows.Forms.TextBox
    Friend WithEvents btnBegin As System.Windows.Forms.Button
    Friend WithEvents txtLog As System.Windows.Forms.TextBox
    Friend WithEvents progress As System.Windows.Forms.ProgressBar
    Friend WithEvents tbBufferSize As System.Windows.Forms.TrackBar
    Friend WithEvents lblBufferSize As System.Windows.Forms.Label

End Class
