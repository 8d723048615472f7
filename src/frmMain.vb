''' <summary>
''' Associates file extensions with a player by writing keys under HKEY_CLASSES_ROOT. On load, each
''' extension key whose default value is "ObdaTraPlayer" (any case) gets its list item checked.
''' Apply points each checked extension at the ObdaTraPlayer key, then gives that key a DefaultIcon
''' and a Shell\Open\Command entry. OK runs Apply and then closes the form.
''' </summary>
Public Class frmMain

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
        Dim s As String, index As Integer, rExtension As Microsoft.Win32.RegistryKey
        For Each s In reg.GetSubKeyNames
            Application.DoEvents()
            ' Like ".*" matches names that start with a dot, so only extension keys are read.
            If s Like ".*" Then
                rExtension = reg.OpenSubKey(s)
                ' When no item matches, the loop ends with index equal to Count, so the check
                ' below skips extensions that are not in the list.
                For index = 0 To Me.lstFileFilter.Items.Count - 1
                    If Me.lstFileFilter.Items.Item(index) = s Then Exit For
                Next
                If index < Me.lstFileFilter.Items.Count Then
                    If UCase(rExtension.GetValue("")) = UCase("ObdaTraPlayer") Then Me.lstFileFilter.SetItemChecked(index, True)
                End If
                rExtension.Close()
            End If
        Next
        reg.Close()
        ' The default player path is the application's own folder plus this executable name.
        Me.txtFileAddress.Text = My.Application.Info.DirectoryPath + "\音频播放器.exe"
        Me.cdlFindFile.InitialDirectory = My.Application.Info.DirectoryPath
    End Sub

    Private Sub cmdApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdApply.Click
        Dim reg As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot, rIcon As Microsoft.Win32.RegistryKey, rShell As Microsoft.Win32.RegistryKey, rCommand As Microsoft.Win32.RegistryKey, ra As Microsoft.Win32.RegistryKey
        ' The icon's folder is taken from the player's path, so without one nothing is written.
        If Me.txtFileAddress.Text = "" Then
            MsgBox("请先选择播放器。", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        For Each s As String In Me.lstFileFilter.CheckedItems
            ' CreateSubKey makes the key if it is missing. The key is then reopened writable,
            ' because OpenSubKey without True cannot set values.
            reg.CreateSubKey(s).Close()
            ra = reg.OpenSubKey(s, True)
            ra.SetValue("", "ObdaTraPlayer", Microsoft.Win32.RegistryValueKind.String)
            ra.Close()

        Next
        reg.CreateSubKey("ObdaTraPlayer").Close()
        ra = reg.OpenSubKey("ObdaTraPlayer", True)
        ra.CreateSubKey("DefaultIcon").Close()
        ra.CreateSubKey("Shell\Open\Command").Close()
        rIcon = ra.OpenSubKey("DefaultIcon", True)
        rShell = ra.OpenSubKey("Shell\Open", True)

        ' The icon sits beside the player, so C:\Apps\p.exe gives C:\Apps\FileIcon.ico.
        rIcon.SetValue("", My.Computer.FileSystem.GetFileInfo(Me.txtFileAddress.Text).DirectoryName & "\FileIcon.ico", Microsoft.Win32.RegistryValueKind.String)
        rIcon.Close()
        rShell.SetValue("", "打开(&O)", Microsoft.Win32.RegistryValueKind.String)
        ' Quotes keep the player's path and the opened file (%1, replaced by the shell) each as
        ' one argument when they hold spaces.
        rCommand = rShell.OpenSubKey("Command", True)
        ' The player C:\Apps\p.exe yields "C:\Apps\p.exe" "%1".
        rCommand.SetValue("", """" & Me.txtFileAddress.Text & """" & " ""%1""", Microsoft.Win32.RegistryValueKind.String)
        rCommand.Close()
        rShell.Close()
        ra.Close()
        reg.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' Apply does not read its sender. If Apply exits early because no player is chosen, the
        ' form still closes.
        Me.cmdApply_Click("", e)
        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Me.cdlFindFile.InitialDirectory = My.Application.Info.DirectoryPath
        ' The chosen path replaces the text only when the dialog is not cancelled.
        If Me.cdlFindFile.ShowDialog <> Windows.Forms.DialogResult.Cancel Then Me.txtFileAddress.Text = Me.cdlFindFile.FileName
    End Sub
End Class
