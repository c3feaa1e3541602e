'=========================================================
' ファイル関係のダイアログ
'=========================================================
Module basFileForm

    ''' <summary>
    ''' フォルダ選択ダイアログ. 選択したフォルダを返す(キャンセルは "").
    ''' strPath : 最初に選択しておくフォルダ. bol : 予備.
    ''' </summary>
    Public Function pOpenFolderDialog(ByVal strDescription As String, ByVal strPath As String, ByVal bol As Boolean) As String
        ' The empty default is returned both on cancel and when any exception is caught below.
        pOpenFolderDialog = ""
        Try
            Using dlg As New FolderBrowserDialog
                dlg.Description = strDescription
                ' A null or nonexistent start folder is skipped, so the dialog keeps its own
                ' default selection.
                If Not IsNothing(strPath) AndAlso System.IO.Directory.Exists(strPath) Then
                    dlg.SelectedPath = strPath
                End If
                If dlg.ShowDialog() = DialogResult.OK Then
                    ' Only OK replaces the empty default.
                    pOpenFolderDialog = dlg.SelectedPath
                End If
            End Using
        Catch ex As Exception
        End Try
    End Function

End Module
