' When the form closes outside search-form mode, it saves the form, grid and extension settings,
' closes the first open form tagged as the search form and the folder view, then saves the
' hidden-list state; in both modes it finally clears the open-search-form flag.
Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

    Private Sub frmFileList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If pbolModeSerchForm = True Then
        Else
            pGetSaveFormSetting(eGetSave.eSave, Me, False, False, True, False, False, False, False, False)
            '状態保存
            GetSaveIDFormSetting(eGetSave.eSave)
            GetSaveIDFormExtension(eGetSave.eSave)
            GetSaveGridIDFormWidth(eGetSave.eSave, Nothing)
            '検索フォームを閉じる
            Try
                Dim lobjFm As Form
                '検索フォームを閉じる
                For Each lobjFm In Application.OpenForms
                    ' Exit For after Close means only the first matching form is closed.
                    If pIn2String(lobjFm.Tag, False, "", False) = mMSG_TAG_SEACH Then
                        lobjFm.Close()
                        Exit For
                    End If
                Next

                'フォルダ構造表示を閉じる
                frmFolderView.Close()
            Catch ex As Exception

            End Try

            ' This sits after the Try, so it still runs when closing the other forms throws,
            ' because the Catch swallows the error.
            GetSaveIDLstHidden(eGetSave.eSave)
        End If

        pbolOpenSerchForm = False '検索フォームを閉じたことを記録

    End Sub

End Class
