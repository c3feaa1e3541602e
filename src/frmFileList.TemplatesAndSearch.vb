' Opens, copies and stamps the documents listed in the file grid, and refreshes the search
' filter's colors and checkboxes. OpenChkSakiFileChange decides whether to open a row's original
' file or a working copy in the change folder. It calls CopyFileFromTo to create or replace that
' copy and ChkExtendAppToOpenTextEditor to choose between the text editor and the shell.
' CopyTemplateFile and OpenRefTemplateFile both copy a template under an ID-prefixed name, fill
' .xlsx copies through PutExcelRefDoc under their own conditions, and store the target path for
' the row through MDBUpdateTFILEINFO_RefFile. OpenChkSakiFileChange and CopyFileFromTo take their
' row from objGrid.CurrentCell, so the intended row must be current before they are called.
Imports System.IO

Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' フォルダを開く時エクステンドテキストエディタで開くかのチェック
    ''' </summary>
    ''' <param name="strFileFullOpen">開くﾌｧｲﾙpath名</param>
    ''' <param name="bolResetExtList">true=リセットする</param>
    ''' <returns>True=現行と同じ機能で実行する.</returns>
    ''' <remarks></remarks>
    Private Function ChkExtendAppToOpenTextEditor(ByVal strFileFullOpen As String, ByVal bolResetExtList As Boolean) As Boolean
        ' Returns False only when the file's extension, lowercased, equals an entry of the cached
        ' list mstrExtens. An empty extension, an empty list, no match or any error returns True.
        ' In OpenChkSakiFileChange, True sends the file to pOpenFileTextEditor and False sends it
        ' to pOpenExplorer.
        Dim bolRetC As Boolean = True
        Dim strMsg As String = ""
        Dim objR As StreamReader = Nothing
        ' Path of the extension list file, which is read below only when the cache is empty.
        Dim strTemplFilefull As String = pGetFileFullTextEditorExtend()
        Dim strBuf As String = ""
        Dim i As Integer = 0
        Dim strWork As String = ""
        Dim strOpenFileExtend As String = ""

        Try
            strOpenFileExtend = pGetFileName2ExtendNameNet(strFileFullOpen)
            If strOpenFileExtend.Length = 0 Then
                bolRetC = True
            Else
                ' Passing True empties the cache so the file is read again on this call; False
                ' reuses whatever an earlier call loaded.
                If bolResetExtList = False Then
                Else
                    mstrExtens.Clear()
                End If

                ' Lowercased because the stored entries are lowercased too, which makes the match
                ' case-insensitive.
                strOpenFileExtend = strOpenFileExtend.ToLower()

                ' The list is loaded lazily. If the file yields no entries, the list stays empty
                ' and the file is read again on the next call.
                If mstrExtens.Count = 0 Then
                    ' When the list file is missing, pCreateFileFullTextEditorExtend is asked to
                    ' create it first. Its result is not checked, so if the file is still absent,
                    ' the StreamReader throws into the outer Catch, which shows the message and
                    ' returns True.
                    pRetVal = pChk_File(strTemplFilefull)
                    If pRetVal = eRetCode.ok Then
                    Else
                        pRetVal = pCreateFileFullTextEditorExtend(Me)
                    End If
                    ' The list file is read as Shift-JIS, so any non-ASCII entries must be saved
                    ' in that encoding.
                    objR = New StreamReader(strTemplFilefull, System.Text.Encoding.GetEncoding("Shift-JIS"))
                    Try
                        '=========================================
                        Do
                            strBuf = objR.ReadLine() '１行読み取り
                            If IsNothing(strBuf) Then
                                Exit Do
                            End If

                            'コメント#の行はスキップする.
                            If strBuf.IndexOf("#") > -1 Then
                                ' A '#' anywhere in the line, not only at its start, skips the
                                ' whole line. Entries are lowercased but not trimmed, so an entry
                                ' such as "txt " with a trailing space never matches.
                                Continue Do
                            End If

                            ''空白行はスキップする.
                            If strBuf.Length = 0 Then
                            Else
                                ''エクステンド格納
                                mstrExtens.Add(strBuf.ToLower())
                            End If
                        Loop Until strBuf Is Nothing
                        ' An error while reading is swallowed by the inner Catch, and any entries
                        ' added before it stay in the cache.
                        objR.Close() 'ファイルを閉じる
                    Catch ex As Exception
                    End Try
                Else
                    '拡張子リスト設定ある
                End If

                If mstrExtens.Count = 0 Then
                    ''例外ないので
                Else
                    ' Linear scan with exact string equality. For example, a file named a.TXT
                    ' gives "txt", which matches an entry "txt" and returns False.
                    For i = 0 To mstrExtens.Count - 1
                        If strOpenFileExtend = mstrExtens(i) Then
                            ''見つかった=
                            bolRetC = False
                            Exit For
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            ' bolRetC still holds its initial True here, so a failure is reported and the caller
            ' falls back to the text-editor path.
            strMsg = "ChkExtendAppToOpenTextEditor.で処理エラーがありました."
            strMsg = strMsg & vbNewLine & " " & ex.Message
            strMsg = strMsg & vbNewLine & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
        Return bolRetC
    End Function

    ''' <summary>
    ''' テンプレートファイルの複写
    ''' </summary>
    ''' <param name="intRowNo"></param>
    ''' <param name="rFileToFull"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CopyTemplateFile(ByVal intRowNo As Integer, ByRef rFileToFull As String) As eRetCode
        ' Returns ok once the template has been copied; every other path returns failed.
        Dim bolRetC As eRetCode = eRetCode.failed
        ' Copies the template selected in lstRefFilesTemplate from the template subfolder into
        ' txtFileRefFolder. The copy is named with the ID from TxtFileIDCurr formatted by
        ' pFORMAT_NUM7, then an underscore, then the template name; for example report.xlsx
        ' becomes <formatted ID>_report.xlsx. rFileToFull is ByRef, so the caller receives the
        ' target path even when no copy is made.
        Dim strMsg As String = ""
        ' The template folder is txtFileRefFolderTemplate joined under txtFileRefFolder, so both
        ' boxes must point to existing folders for the checks below to pass.
        Dim strTemplFolder As String = pAdd_PathFileNet(txtFileRefFolder.Text.Trim(), txtFileRefFolderTemplate.Text.Trim())
        Dim strCalcFileFolder As String = txtFileRefFolder.Text.Trim()
        Dim strTemplFileFrom As String = ""
        Dim strRefFileTo As String = ""
        Dim strTemplFileFullFrom As String = ""
        ' The ID comes from TxtFileIDCurr, not from the grid row intRowNo, which is used only for
        ' the database step at the end.
        Dim strFileID As String = pIn2Number(TxtFileIDCurr.Text).ToString(pFORMAT_NUM7)
        Dim bolFileCopy As Boolean = False
        Dim strTemplSelect As String = txtFileTemplate.Text.Trim()
        Dim strExtend As String = ""
        ' Checks run in this order, and the first failure sets its message and jumps to GoTo100
        ' with bolFileCopy still False.
        If lstRefFilesTemplate.Items.Count = 0 Then
            strMsg = "テンプレートファイルがありません."
            GoTo GoTo100
        End If

        If lstRefFilesTemplate.SelectedIndex = -1 Then
            strMsg = "テンプレートファイルが選択されていません."
            GoTo GoTo100
        End If

        If pChk_Folder(strTemplFolder) = eRetCode.failed Then
            strMsg = "テンプレートフォルダが存在しません."
            GoTo GoTo100
        End If

        If pChk_Folder(strCalcFileFolder) = eRetCode.failed Then
            strMsg = "関連ファイル.保存先フォルダが存在しません."
            GoTo GoTo100
        End If

        ''ファイルコピー
        strTemplFileFrom = lstRefFilesTemplate.Text
        strExtend = pGetFileName2ExtendNameNet(strTemplFileFrom)
        strTemplFileFullFrom = pAdd_PathFileNet(strTemplFolder, strTemplFileFrom)

        strRefFileTo = strFileID & "_" & strTemplFileFrom
        rFileToFull = pAdd_PathFileNet(strCalcFileFolder, strRefFileTo)
        ' The copy goes ahead only when the target does not exist yet, so an existing related file
        ' is never overwritten here.
        pRetVal = pChk_File(rFileToFull)
        If pRetVal = eRetCode.failed Then
            bolFileCopy = True
        Else
            strMsg = "関連ファイルが既に存在しています."
            strMsg = strMsg & vbNewLine & " " & strRefFileTo
        End If

GoTo100:
        If bolFileCopy = False Then
            ' Activate and Focus bring the form forward so the message box appears over it.
            Activate()
            Me.Focus()
            strMsg = "CopyTemplateFile.でエラーがありました." & vbNewLine & strMsg
            MessageBox.Show(Me, strMsg, "確認",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            GoTo ExitTry
        End If

        ' The return of pFileCopy is not used; the pChk_File check that follows decides success. A
        ' failed copy returns at once and skips the database step at ExitTry.
        pFileCopy(strTemplFileFullFrom, rFileToFull, True)
        pRetVal = pChk_File(rFileToFull)
        If pRetVal = eRetCode.failed Then
            strMsg = "複写に失敗しました."
            MessageBox.Show(Me, strMsg, "確認",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return bolRetC
        End If
        bolRetC = eRetCode.ok

        ' The Excel fill runs only when the copied template is the one named in txtFileTemplate
        ' (case-insensitive) and its extension is XLSX in any case. Other templates are copied
        ' unchanged.
        If strTemplSelect.ToUpper = strTemplFileFrom.ToUpper Then
            If strExtend.ToUpper = "XLSX" Then
                PutExcelRefDoc(rFileToFull)
            End If
        End If

' This runs on every path except a failed copy. When the row has no stored reference path, rFileToFull is written to
' it: empty if an early check failed, or the existing file's path if the target was already there.
ExitTry:
        Try
            ' A stored related-file path is never overwritten here. Any exception in this step is
            ' swallowed, and the return value is unaffected.
            Dim strBuf As String = pIn2String(objGrid(COL_REF_FILE_FULL, intRowNo).Value, False, "", False)  '関連ファイル.FullPath
            If strBuf.Length > 0 Then
            Else
                pRetVal = MDBUpdateTFILEINFO_RefFile(intRowNo, strFileID, rFileToFull)
            End If
        Catch ex As Exception

        End Try
        Return bolRetC
    End Function
    ''' <summary>
    ''' 検索に1つでもチェックがあるか?
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetcmdWhereExtendBackColor()
        ' The button turns LightPink when any of the ten filter checkboxes (chkCompany,
        ' ChkCheck00, chkExtend, ChkStatus01 to ChkStatus07) is checked. The ElseIf chain stops at
        ' the first checked one. Otherwise the button takes panWhere's background.
        Dim bolChk As Boolean = False
        ' ChkCheck00 is tested too, so checking it alone colors the button.
        If chkCompany.Checked Then
            bolChk = True
        ElseIf ChkCheck00.Checked Then
            bolChk = True
        ElseIf chkExtend.Checked Then
            bolChk = True
        ElseIf ChkStatus01.Checked Then
            bolChk = True
        ElseIf ChkStatus02.Checked Then
            bolChk = True
        ElseIf ChkStatus03.Checked Then
            bolChk = True
        ElseIf ChkStatus04.Checked Then
            bolChk = True
        ElseIf ChkStatus05.Checked Then
            bolChk = True
        ElseIf ChkStatus06.Checked Then
            bolChk = True
        ElseIf ChkStatus07.Checked Then
            bolChk = True
        End If

        If bolChk Then
            cmdWhereExtend.BackColor = Color.LightPink
        Else
            cmdWhereExtend.BackColor = panWhere.BackColor
        End If
    End Sub
    ''' <summary>
    ''' チェックボックスの文字列色を変える.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetCheckBoxForeColor()
        ' Walks the form's direct controls and, for each Panel, that panel's direct children only;
        ' deeper controls and other containers are not visited. Types are matched by the
        ' lowercased runtime type name, so only the exact CheckBox, TextBox, ComboBox and Panel
        ' classes count, not derived classes.
        Dim objCon As Control
        Dim objCtl As Control
        Dim chk As CheckBox
        Dim tbx As TextBox
        Dim com As ComboBox

        For Each objCon In Controls
            If objCon.GetType().Name.ToLower = "checkbox" Then
                chk = CType(objCon, CheckBox)
                ' Checked boxes get a LightGreen background, and unchecked ones return to their
                ' container's background: the form here, or the panel at the inner branch.
                If chk.Checked = False Then
                    chk.BackColor = Me.BackColor
                Else
                    chk.BackColor = Color.LightGreen
                End If
            ElseIf objCon.GetType().Name.ToLower = "panel" Then
                For Each objCtl In objCon.Controls
                    If objCtl.GetType().Name.ToLower = "checkbox" Then
                        chk = CType(objCtl, CheckBox)
                        If chk.Checked = False Then
                            chk.BackColor = objCon.BackColor
                        Else
                            chk.BackColor = Color.LightGreen
                        End If
                    ElseIf objCtl.GetType().Name.ToLower = "textbox" Then
                        tbx = CType(objCtl, TextBox)
                        ' Read-only textboxes keep their colors. Editable ones inside a panel get
                        ' a White background when empty and LightGreen when filled.
                        If tbx.ReadOnly = False Then
                            If tbx.Text.Length = 0 Then
                                tbx.BackColor = Color.White
                            Else
                                tbx.BackColor = Color.LightGreen
                            End If
                        End If
                    ElseIf objCtl.GetType().Name.ToLower = "combobox" Then
                        com = CType(objCtl, ComboBox)
                        ' Only DropDown-style combos are recolored; DropDownList and Simple combos
                        ' are left as they are.
                        If com.DropDownStyle = ComboBoxStyle.DropDown Then
                            If com.Text.Length = 0 Then
                                com.BackColor = Color.White
                            Else
                                com.BackColor = Color.LightGreen
                            End If
                        End If
                    End If
                Next
            ElseIf objCon.GetType().Name.ToLower = "textbox" Then
                tbx = CType(objCon, TextBox)
                ' Top-level textboxes change ForeColor (White when empty, Blue when filled), not
                ' the background that panel textboxes change.
                If tbx.ReadOnly = False Then
                    If tbx.Text.Length = 0 Then
                        tbx.ForeColor = Color.White
                    Else
                        tbx.ForeColor = Color.Blue
                    End If
                End If
            ElseIf objCon.GetType().Name.ToLower = "combobox" Then
                com = CType(objCon, ComboBox)
                If com.DropDownStyle = ComboBoxStyle.DropDown Then
                    If com.Text.Length = 0 Then
                        com.BackColor = Color.White
                    Else
                        com.BackColor = Color.LightGreen
                    End If
                End If
            End If
        Next
        pDoevents()
    End Sub
    ''' <summary>
    ''' ファイルを開く.
    ''' 元のファイルと異なっていたらファイルを複写する
    ''' </summary>
    ''' <param name="bolModeCopy"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function OpenChkSakiFileChange(ByVal bolModeCopy As Boolean) As eRetCode
        ' Returns ok only when opening is refused because of an executable extension; every other
        ' path, including a successful open, returns failed. When no working copy exists,
        ' bolModeCopy True creates one in txtFolderChange and opens it, and False opens the
        ' original.
        Dim bolRetC As eRetCode = eRetCode.failed
        Dim intRowNo As Integer = objGrid.CurrentCell.RowIndex
        Dim strFileMoto As String = objGrid(COL_FILE_NM, intRowNo).Value.ToString.Trim() 'ｽﾃｰﾀｽ 元ファイル名
        Dim strFileEdit As String = objGrid(COL_FILE_EDIT, intRowNo).Value.ToString.Trim()    '編集ファイル
        Dim strFileToGrid As String = objGrid(COL_FILEFULL, intRowNo).Value.ToString.Trim() '元ファイルpath名Full
        ' The working copy path is the change folder joined with the edit file name from
        ' COL_FILE_EDIT. strFileOpen starts as the original, so any path that never reassigns it
        ' opens the original.
        Dim strFileTo As String = pAdd_PathFile(txtFolderChange.Text, strFileEdit)    '変更ファイルpath名Full
        Dim strEXNAME As String = objGrid(COL_拡張子, intRowNo).Value.ToString.Trim()   '拡張子
        Dim strFileOpen As String = strFileToGrid
        Dim strMsg As String = "変更フォルダにファイルが存在します." & vbNewLine & "変更フォルダのファイルを開きますか?"
        ' The row's replacement count is compared later with the count stamped into the working
        ' copy's Subject property.
        Dim intChangeNum As Integer = CInt(pIn2Number(objGrid(COL_差換回数, objGrid.CurrentCell.RowIndex).Value))
        Dim intChangeNumGrid As Integer = 0
        Dim eMsg As MsgBoxResult = MsgBoxResult.No
        Dim typFromFI As New pinfFile
        Dim typToDSO As New pinfDSOFile
        Dim bolOpen As Boolean = False
        Dim strFIleSubject() As String = Nothing
        Dim bolFileReplace As Boolean = False
        ' Superseded working copies are moved into the "変更履歴" subfolder of the change folder.
        Dim strFolderBack As String = pAdd_PathFileNet(txtFolderChange.Text, "変更履歴")
        Dim strFIleToBack As String = pGetFileName2NoExtendNet(strFileTo)
        Dim strFileExtend As String = pGetFileName2ExtendNameNet(strFileTo)
        Dim bolTextEditor As Boolean = False
        Dim bolTextEditorExtend As Boolean = False

        ' When the original is missing, the row is flagged through pMDBUpdateFileInfoToFindFlg,
        ' painted gray on white, and marked "No File", and nothing is opened.
        pRetVal = pChk_File(strFileToGrid)
        If pRetVal = eRetCode.failed Then
            strMsg = "元のファイルが存在しません."
            strMsg = strMsg & vbNewLine & strFileMoto
            MessageBox.Show(Me, strMsg, "確認",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            '元のファイルが存在しません.

            pRetVal = pMDBUpdateFileInfoToFindFlg(pIn2String(objGrid(COL_FILE_ID, intRowNo).Value, False, "", False)) 'ファイルID
            objGrid.Rows(intRowNo).DefaultCellStyle.BackColor = Color.Gray
            objGrid.Rows(intRowNo).DefaultCellStyle.ForeColor = Color.White

            objGrid(COL_確認状態, intRowNo).Value = "No File"
            GoTo ExitTry
        Else
            ' pChkExecuteExtend judges by extension and the chkBatOpenSakura state. A result of ok
            ' aborts before anything is copied or opened.
            pRetVal = pChkExecuteExtend(strEXNAME, chkBatOpenSakura.Checked)
            If pRetVal = eRetCode.ok Then
                strMsg = "実行可能なファイルです(拡張子で判断)."
                strMsg = strMsg & vbNewLine & "処理を中止します."
                MessageBox.Show(Me, strMsg, "確認",
                                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return eRetCode.ok
            End If
        End If

        ' Compared lowercased, so .BAT also counts. Batch files go to the text-editor route below
        ' rather than to the shell.
        If strEXNAME.ToLower = "bat" Then
            bolTextEditorExtend = True
        Else
            bolTextEditorExtend = False
        End If

        pRetVal = pChk_File(strFileTo)
        If pRetVal = eRetCode.failed Then
            If bolModeCopy = True Then
                '変更ファイルは無い.編集フォルダSAVEへ
                pRetVal = CopyFileFromTo(strFileToGrid, strFileTo, intChangeNum, False)
                If pRetVal = eRetCode.failed Then
                    GoTo ExitTry
                End If
                strFileOpen = strFileTo
                bolOpen = True
            Else
                strFileOpen = strFileToGrid
                bolOpen = True
            End If
        Else
            ' A count of 0 means the original was never replaced, so an existing copy is kept
            ' without reading its properties.
            If intChangeNum > 0 Then
                'プロパティCHECK+のINFOをCHECK
                pRetVal = pDSOGetFileProperty(strFileTo, typToDSO)
                If pRetVal = eRetCode.failed Then
                    GoTo GoTo100
                End If

                ' With "FILE_ID:" present and exactly one '@', the text after it is the count
                ' stamped when the copy was made. Grid count 3 with Subject ending "@2" gives 3 >
                ' 2, so the copy is replaced; "@3" keeps it. A Subject starting with '@' keeps the
                ' copy, and no '@' or more than one '@' forces a replace. An empty Subject forces
                ' a replace, and a non-empty one without "FILE_ID:" keeps the copy.
                If typToDSO.strSubject.IndexOf("FILE_ID:") > -1 Then
                    If typToDSO.strSubject.IndexOf("@") = 0 Then
                        GoTo GoTo100
                    End If
                    strFIleSubject = typToDSO.strSubject.Split("@"c)
                    If strFIleSubject.Length = 2 Then
                        intChangeNumGrid = CInt(pIn2Number(strFIleSubject(1)))
                        If intChangeNum > intChangeNumGrid Then '新しい.
                            bolFileReplace = True
                        End If
                    Else
                        bolFileReplace = True  '@がない場合Forceで変更ファイルをREPLACE
                    End If
                ElseIf typToDSO.strSubject.Length = 0 Then
                    bolFileReplace = True
                End If
            End If

GoTo100:
            ' bolOpen is set whatever the answer: Yes opens the working copy, and No leaves
            ' strFileOpen on the original.
            If bolFileReplace = False Then
                '変更ファイルは変更なし
                bolOpen = True
                strMsg = "変更フォルダにファイルが存在します."
                strMsg = strMsg & vbNewLine & "変更フォルダのファイルを開きますか?"
                ' MessageBox returns DialogResult, which is compared with MsgBoxResult; the two
                ' enums share numeric values for Yes, No and OK, so the comparisons hold.
                eMsg = MessageBox.Show(Me, strMsg, "確認",
                                        MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If eMsg = MsgBoxResult.Yes Then
                    strFileOpen = strFileTo
                End If
            Else
                '変更ファイルが新しい
                strMsg = "変更フォルダにファイルが存在します."
                strMsg = strMsg & vbNewLine & "----------------------------------"
                strMsg = strMsg & vbNewLine & "元のファイルが差換えされています."
                strMsg = strMsg & vbNewLine & "変更フォルダのファイルを変更しますか?"
                eMsg = MessageBox.Show(Me, strMsg, "確認",
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                ' When the user declines the update, a second dialog chooses the file to open: OK
                ' opens the working copy and Cancel opens the original.
                If eMsg = MsgBoxResult.No Then
                    strMsg = "変更ファイルを開く=[OK]"
                    strMsg = strMsg & vbNewLine & "元のファイルを開く=[キャンセル]"
                    eMsg = MessageBox.Show(Me, strMsg, "確認",
                        MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
                    If eMsg = MsgBoxResult.Ok Then
                        strFileOpen = strFileTo
                    Else
                        strFileOpen = strFileToGrid
                    End If
                    bolOpen = True
                Else
                    '変更フォルダへ変更履歴付けて保存する
                    pCreateFolder(strFolderBack)
                    ' The old copy is archived as <base>-<count>.<ext>, with intChangeNumGrid
                    ' formatted by pFORMAT_NUM5. That count stays 0 when the Subject had no '@'
                    ' part or was empty, so such copies are archived with count 0.
                    strFIleToBack = strFIleToBack & "-" & intChangeNumGrid.ToString(pFORMAT_NUM5) & "." & strFileExtend
                    strFIleToBack = pAdd_PathFileNet(strFolderBack, strFIleToBack)
                    ' If the move fails, the copy is not replaced and bolOpen stays False, so
                    ' nothing opens.
                    pRetVal = pFileMove(strFileTo, strFIleToBack)
                    If pRetVal = eRetCode.failed Then
                        strMsg = "変更履歴フォルダに移動できませんでした."
                        strMsg = strMsg & " " & strFileEdit
                        MessageBox.Show(Me, strMsg, "確認",
                                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Else
                        ' bolReplace True also sets the row's status column inside CopyFileFromTo.
                        ' The file opens only if the user answers Yes there.
                        pRetVal = CopyFileFromTo(strFileToGrid, strFileTo, intChangeNum, True)
                        If pRetVal = eRetCode.failed Then
                        Else
                            strFileOpen = strFileTo
                            bolOpen = True
                        End If
                    End If
                End If
            End If
        End If

        If bolOpen = False Then
            GoTo ExitTry
        End If

OpenFileExec:
        '拡張子別オープン
        Dim strOpenSakuraFullPath As String = txtSakura.Text.Trim
        Dim bolOpenh2sakura As Boolean = False
        If strOpenSakuraFullPath.Length = 0 Then
        Else
            pRetVal = pChk_File(strOpenSakuraFullPath)
            If pRetVal = eRetCode.failed Then
            Else
                bolOpenh2sakura = True
            End If
        End If

        If bolTextEditorExtend = True Then
            If bolOpenh2sakura = True Then
                Dim myProcess As System.Diagnostics.Process
                ' The path is wrapped in quotes so a path with spaces reaches the editor as one
                ' argument.
                myProcess = System.Diagnostics.Process.Start(strOpenSakuraFullPath, """" & strFileOpen & """")
            Else
                pOpenFileTextEditor(strFileOpen)
            End If
        Else
            '拡張子別オープンNG
            If lblTextEditor.Visible = True Then
                ' The extension list is consulted only while lblTextEditor is visible; otherwise
                ' every file that is not .bat goes to pOpenExplorer.
                bolTextEditor = ChkExtendAppToOpenTextEditor(strFileOpen, False)
            Else
                bolTextEditor = False
            End If

            If bolTextEditor = True Then
                pOpenFileTextEditor(strFileOpen)
            Else
                '拡張子別オープン
                pOpenExplorer(strFileOpen)
            End If
        End If

        ' The open date is recorded only when a file was handed off; the ExitTry jumps skip it.
        MDBUpdateFileOpenDate(intRowNo)

ExitTry:
        ' Every path except the executable abort ends here and pauses 500 through pSleepDoEvents
        ' before returning.
        pSleepDoEvents(500)
        Return bolRetC
    End Function
    ''' <summary>
    ''' 参照ファイルテンプレートを開く.
    ''' 参照ファイルテンプレートフォルダにテンプレートが無い場合は新規に参照ファイルがある場合1つ戻ってセットする.
    ''' テンプレートの参照ファイル名は、key=FILEID & テンプレートファイル名とする.
    ''' </summary>
    ''' <param name="intRowNo"></param>
    ''' <remarks></remarks>
    Private Sub OpenRefTemplateFile(ByVal intRowNo As Integer)
        ' Opens the related file for row intRowNo, built from the template in txtRefFileFull, and
        ' takes the ID from that grid row rather than from TxtFileIDCurr. If <ID>_<template name>
        ' already exists in txtRefFolderRoot, it is opened unchanged. Otherwise the template is
        ' copied there, filled by PutExcelRefDoc under the conditions below, and then opened with
        ' pOpenExplorer.
        Dim strFileID As String = ""
        Dim strMsg As String = ""
        Dim strCalcFileFolder As String = txtRefFolderRoot.Text.Trim()
        Dim strTemplFileFullOrg As String = txtRefFileFull.Text.Trim()
        Dim strRefFileToFull As String = ""
        Dim strRefFileNameOnly As String = pGetFilePathName2FileNameNet(strTemplFileFullOrg)
        Dim strRefFileToNameWithID As String = ""
        Dim strFileExtend As String = pGetFileName2ExtendNameNet(strRefFileNameOnly).ToUpper()
        Dim strTextWork As String = txtCell00.Text.Trim()
        Dim strTextWorkData As String = txtCell00data.Text.Trim()
        Dim strTextWork01 As String = txtCell01.Text.Trim()
        Dim strTextWorkData01 As String = txtCell01data.Text.Trim()
        Dim strTextWork02 As String = txtCell02.Text.Trim()
        Dim strTextWorkData02 As String = txtCell02data.Text.Trim()
        Dim bolCellCheckFind As Boolean = False
        ' The fill flag is True when any of txtCell00, txtCell01 or txtCell02 has text. Lengths
        ' are taken before trimming, so a box holding only spaces counts.
        If txtCell00.Text.Length = 0 And
            txtCell01.Text.Length = 0 And
            txtCell02.Text.Length = 0 Then
            'TextCell_用がない場合は、シートの最後まで.
        Else
            bolCellCheckFind = True
        End If
        Try
            ' Same 7-digit ID prefix as [作成] and the related-file list.
            strFileID = pIn2Number(objGrid(COL_FILE_ID, intRowNo).Value).ToString(pFORMAT_NUM7)
            strRefFileToNameWithID = strFileID & "_" & strRefFileNameOnly       '参照ファイル名 With ID
            strRefFileToFull = pAdd_PathFileNet(strCalcFileFolder, strRefFileToNameWithID)

            ' The target name is built before the checks. A missing template or a failed copy
            ' skips the database step below.
            pRetVal = pChk_File(strTemplFileFullOrg)
            If pRetVal = eRetCode.failed Then
                strMsg = "テンプレートファイルが存在しません."
                strMsg = strMsg & vbNewLine & "削除されたようです."
                strMsg = strMsg & vbNewLine & " " & strRefFileNameOnly
                MessageBox.Show(Me, strMsg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo ExitTry
            End If
            ' An existing target is opened with no copy and no Excel fill. Exit Try still falls
            ' through to the database block below.
            pRetVal = pChk_File(strRefFileToFull)
            If pRetVal = eRetCode.ok Then
                pOpenExplorer(strRefFileToFull)
                Exit Try
            End If
            ' The status label is shown during the copy and hidden at ExitTry, which every path
            ' reaches.
            lblMessageStatus.Text = " テンプレート複写中..."
            lblMessageStatus.Visible = True
            pDoevents()
            pFileCopy(strTemplFileFullOrg, strRefFileToFull, True)
            pRetVal = pChk_File(strRefFileToFull)
            If pRetVal = eRetCode.failed Then
                strMsg = "テンプレートファイルの複写に失敗しました."
                strMsg = strMsg & vbNewLine & " " & strRefFileNameOnly
                strMsg = strMsg & vbNewLine & "    ⇓"
                strMsg = strMsg & vbNewLine & " " & strRefFileToNameWithID
                MessageBox.Show(Me, strMsg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo ExitTry
            End If

            ' The fill needs both a filled cell box and an XLSX extension; otherwise the copy is
            ' opened as a plain template.
            If bolCellCheckFind = False Then
                'テンプレートなので、チェックしない.
            Else
                If strFileExtend.ToUpper = "XLSX" Then
                    PutExcelRefDoc(strRefFileToFull)
                End If
            End If
            '正常終了しフォルダオープン
            pOpenExplorer(strRefFileToFull)

        Catch ex As Exception
            ' After an exception the message is shown, and execution still continues into the
            ' database block below.
            strMsg = "OpenRefTemplateFile.でエラーがありました"
            strMsg = strMsg & vbNewLine & " " & ex.Message
            MessageBox.Show(Me, strMsg, "確認",
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Try
            Dim strBuf As String = ""
            Dim bolWriteRefFile As Boolean = False
            ' This block runs after every outcome above except a missing template or a failed copy. It writes the path only when the stored
            ' one is empty or differs, ignoring case.
            strBuf = pIn2String(objGrid(COL_REF_FILE_FULL, intRowNo).Value, False, "", False)  '関連ファイル.FullPath
            ' For example, a stored "C:\A\x.xlsx" and a computed "c:\a\X.XLSX" compare equal, so
            ' nothing is written.
            If strBuf.Length = 0 Then
                bolWriteRefFile = True
            ElseIf strBuf.ToLower() <> strRefFileToFull.ToLower() Then
                bolWriteRefFile = True
            Else
                bolWriteRefFile = False
            End If

            If bolWriteRefFile = False Then
                Exit Try
            End If
            pRetVal = MDBUpdateTFILEINFO_RefFile(intRowNo, strFileID, strRefFileToFull)
        Catch ex As Exception

        End Try
ExitTry:
        lblMessageStatus.Visible = False
        pDoevents()
    End Sub
    ''' <summary>
    ''' ファイルコピー（差換または新規複写）
    ''' </summary>
    ''' <param name="strFileFullFrom">FROMｺﾋﾟｰ元</param>
    ''' <param name="strFileFullTo">TOｺﾋﾟｰ先</param>
    ''' <param name="intChangeNum">変更回数</param>
    ''' <param name="bolReplace">True=置き換え</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CopyFileFromTo(ByVal strFileFullFrom As String, ByVal strFileFullTo As String,
                                   ByVal intChangeNum As Integer, ByVal bolReplace As Boolean) As eRetCode
        ' Copies the file, clears read-only, and, when pbolFileIdSetProperty is set, stamps the
        ' Subject with pCreateFileInfoToFileID(ID, intChangeNum). OpenChkSakiFileChange later
        ' reads that Subject back to compare counts. Returns ok only when the user answers Yes to
        ' opening; a failed copy returns failed with no prompt and no grid change.
        Dim bolRetC As eRetCode = eRetCode.failed
        ' The row and file ID come from the current cell, the same row the caller read.
        Dim intRowNo As Integer = objGrid.CurrentCell.RowIndex
        Dim typFI As New pinfFile
        Dim typDSO As New pinfDSOFile
        Dim strFileID As String = objGrid(COL_FILE_ID, intRowNo).Value.ToString.Trim()
        Dim strMsg As String = ""
        Dim eMsg As MsgBoxResult = MsgBoxResult.No
        pRetVal = pFileCopy(strFileFullFrom, strFileFullTo, True)
        If pRetVal = eRetCode.failed Then GoTo ExitTry

        typFI = pGetFileInfo(strFileFullTo, False, True)
        ' A read-only copy is made writable before its properties are read and written.
        If typFI.IsReadOnly = True Then '読み取り専用
            pRetVal = pFile2SetNotReadOnly(strFileFullTo)
        End If
        'プロパティSET
        pRetVal = pDSOGetFileProperty(strFileFullTo, typDSO)
        ' A failure to read properties skips the stamping, but the grid is still marked and the
        ' user is still asked.
        If pRetVal = eRetCode.failed Then GoTo GoTo100

        If pbolFileIdSetProperty Then
            typDSO.bolSetSpace = True
            typDSO.strSubject = pCreateFileInfoToFileID(strFileID, intChangeNum)
            pRetVal = pDSOSetFileProperty(strFileFullTo, typDSO)
        End If

GoTo100:
        ' Column 2 of the current row gets "*" on every successful copy; on a replace, column 5
        ' also gets minfDiv.strDiv01.
        objGrid(2, objGrid.CurrentCell.RowIndex).Value = "*"
        If bolReplace = False Then
            strMsg = "編集フォルダにファイルを複写しました." & vbNewLine & "ファイルを開きますか"
        Else
            objGrid(5, objGrid.CurrentCell.RowIndex).Value = minfDiv.strDiv01
            strMsg = "編集フォルダのファイルを置き換えしました." & vbNewLine & "ファイルを開きますか"
        End If
        eMsg = MessageBox.Show(Me, strMsg, "確認",
                                      MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If eMsg = MsgBoxResult.Yes Then
            bolRetC = eRetCode.ok
        End If

ExitTry:
        Return bolRetC
    End Function
    ''' <summary>
    ''' ファイルリストを検索
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub FindFileList()
        ' Locks the UI, runs the query, saves new name and comment history, then restores the UI.
        ' mbolGridEventsOn stays True for the whole run and is reset to False at the end.
        Dim intCboWhereCommentCNT As Integer = 0
        panInfo.Visible = False
        mbolGridEventsOn = True
        pEnabledCommandBoutton(Me, False, False, True)
        pShowMessageLabel(Me, lblMessage, True, "検索中です...", 3)
        ' The current file ID and name are cleared because the grid is about to be refilled.
        TxtFileIDCurr.Text = ""
        TxtFileNmCurr.Text = ""
        cmdStop.Visible = True
        cmdStop.Enabled = True
        '20230928Add
        GetFileIDtoRefFiles("", True)

        '検索
        MDBGetTFILEINFO_List()
        '検索画面からは、チェック実行しない.
        If pbolModeSerchForm = False Then

            'コンボBOX(フル)
            ''削除していない物をセット;
            pAddComboBoxItem(cmbName.Text, cmbName, True, False, False)
            ' cmbName's text is also added to cmbName2 and cmbName3 (cmbName itself is handled
            ' just above) before the name history is saved.
            pAddComboBoxItem(cmbName.Text, cmbName2, True, False, False)
            pAddComboBoxItem(cmbName.Text, cmbName3, True, False, False)
            GetSaveIDWhereName(eGetSave.eSave)
            ' The count is taken before adding, so the comment history is saved only when
            ' cmbWhereComment1 actually gained a new, non-duplicate item.
            intCboWhereCommentCNT = cmbWhereComment1.Items.Count
            pAddComboBoxItem(cmbWhereComment1.Text, cmbWhereComment1, True, False, False)    '重複していたら追加しない.
            pAddComboBoxItem(cmbWhereComment1.Text, cmbWhereComment2, True, False, False)    '重複していたら追加しない.
            If intCboWhereCommentCNT = cmbWhereComment1.Items.Count Then
            Else
                GetSaveIDWhereComment(eGetSave.eSave)
            End If
        End If

        pControlRedrawOn(objGrid)
        objGrid.Focus()

        pShowMessageLabel(Me, lblMessage, False, "検索中です...", 3)
        pEnabledCommandBoutton(Me, True, False, True)
        objGrid.Cursor = Me.Cursor
        pDoevents()
        mbolGridEventsOn = False
    End Sub
    ''' <summary>
    ''' ステータスにより、チェックボックスをChk
    ''' </summary>
    ''' <param name="strStatus"></param>
    ''' <remarks></remarks>
    Private Sub SetCheckBox(ByVal strStatus As String)
        ' Every status box and ChkCheck00 are cleared first, so an empty or unrecognized status
        ' leaves them all unchecked.
        ChkStatus01.Checked = False
        ChkStatus02.Checked = False
        ChkStatus03.Checked = False
        ChkStatus04.Checked = False
        ChkStatus05.Checked = False
        ChkStatus06.Checked = False
        ChkStatus07.Checked = False

        ChkCheck00.Checked = False
        ChkCheck00.Checked = False
        If strStatus.Length = 0 Then
        Else
            ' The first matching case wins. For example, mMSG_対象外以外 checks 01 to 06 plus
            ' ChkCheck00 and leaves 07 unchecked, while mMSG_済全て checks 05, 06 and 07.
            Select Case strStatus
                Case mMSG_未処理    '"未処理"
                    ChkCheck00.Checked = True
                Case mMSG_確認中    '"確認中"
                    ChkStatus01.Checked = True
                    ChkStatus02.Checked = True
                    ChkStatus03.Checked = True
                    ChkStatus04.Checked = True
                Case mMSG_対象外以外    '"対象外以外"
                    ChkStatus01.Checked = True
                    ChkStatus02.Checked = True
                    ChkStatus03.Checked = True
                    ChkStatus04.Checked = True
                    ChkStatus05.Checked = True
                    ChkStatus06.Checked = True
                    ChkCheck00.Checked = True
                Case mMSG_済対象外除く    '"済(対象外除く)"
                    ChkStatus05.Checked = True
                    ChkStatus06.Checked = True
                Case mMSG_済全て    '"済(対象外含む)"
                    ChkStatus05.Checked = True
                    ChkStatus06.Checked = True
                    ChkStatus07.Checked = True
                Case minfDiv.strDiv01   '"1,配布中"
                    ChkStatus01.Checked = True
                Case minfDiv.strDiv02   '"2,現行"
                    ChkStatus02.Checked = True
                Case minfDiv.strDiv03  '"3,修正中"
                    ChkStatus03.Checked = True
                Case minfDiv.strDiv04   '"4,差し換え申請中"
                    ChkStatus04.Checked = True
                Case minfDiv.strDiv05   '"5,差し換え済"
                    ChkStatus05.Checked = True
                Case minfDiv.strDiv06   '"6,運用中"
                    ChkStatus06.Checked = True
                Case minfDiv.strDiv07   '"7,対象外"
                    ChkStatus07.Checked = True
            End Select
        End If

        ' Recolors the controls so the new check states show at once.
        SetCheckBoxForeColor()

    End Sub
    ''' <summary>
    ''' コメントtextクリア
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ClearCommentText()
        TxtFileComment01.Text = ""          'コメント
        TxtFileComment02.Text = ""          'コメント 更新日
        txtCommentId.Text = ""
        If cmbCommentStatus.Items.Count = 0 Then
        Else
            ' Index 0 is set only when items exist, because setting SelectedIndex to 0 on an empty
            ' combo throws ArgumentOutOfRangeException.
            cmbCommentStatus.SelectedIndex = 0
        End If
    End Sub

End Class
