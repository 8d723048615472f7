<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstFileFilter = New System.Windows.Forms.CheckedListBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFileAddress = New System.Windows.Forms.TextBox
        Me.cmdFind = New System.Windows.Forms.Button
        Me.cdlFindFile = New System.Windows.Forms.OpenFileDialog
        Me.SuspendLayout()
        '
        'cmdApply
        '
        Me.cmdApply.Location = New System.Drawing.Point(119, 386)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.Size = New System.Drawing.Size(101, 26)
        Me.cmdApply.TabIndex = 9
        Me.cmdApply.Text = "应用(&A)"
        '
        'cmdCancel
        '
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(332, 386)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(100, 25)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "取消"
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(226, 386)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(100, 25)
        Me.cmdOK.TabIndex = 7
        Me.cmdOK.Text = "确定"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(196, 12)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "选择你要创建文件关联的扩展名(&N):"
        '
        'lstFileFilter
        '
        Me.lstFileFilter.FormattingEnabled = True
        Me.lstFileFilter.Items.AddRange(New Object() {".asf", ".au", ".avi", ".dat", ".lst", ".m1v", ".mid", ".mp2", ".mp3", ".mpeg", ".mpg", ".rmi", ".snd", ".wav", ".wm", ".wma", ".wmv"})
        Me.lstFileFilter.Location = New System.Drawing.Point(1, 23)
        Me.lstFileFilter.Name = "lstFileFilter"
        Me.lstFileFilter.Size = New System.Drawing.Size(431, 328)
        Me.lstFileFilter.Sorted = True
        Me.lstFileFilter.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 360)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(124, 12)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "选择程序所在目录(&D):"
        '
        'txtFileAddress
        '
        Me.txtFileAddress.Location = New System.Drawing.Point(133, 357)
        Me.txtFileAddress.Name = "txtFileAddress"
        Me.txtFileAddress.Size = New System.Drawing.Size(274, 21)
        Me.txtFileAddress.TabIndex = 11
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(405, 356)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(26, 23)
        Me.cmdFind.TabIndex = 12
        Me.cmdFind.Text = "..."
        '
        'cdlFindFile
        '
        Me.cdlFindFile.Filter = "音频播放器.exe|音频播放器.exe"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(438, 420)
        Me.Controls.Add(Me.txtFileAddress)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstFileFilter)
        Me.Controls.Add(Me.cmdFind)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "文件关联创建器"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdApply As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOK As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstFileFilter As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFileAddress As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cdlFindFile As System.Windows.Forms.OpenFileDialog

End Class
