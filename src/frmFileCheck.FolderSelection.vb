' Handles folder selection on the file-check form: folders dropped onto LstFolder,
' lstFolderExclusion and two folder text boxes, loading a folder's settings when it is selected in
' LstFolder, validating a selection before a check, and reading and writing the form's settings as
' Shift-JIS text files, or through MDB* routines when pbolConnectDBSQLServer is set. LstFolder
' items are tab-separated strings. The second field is the folder path and the third is its
' numeric ID. Selecting an item fills txtFolderID, and the per-folder load and save routines name
' their files after that ID. The shared mbolEvents flag stops the change handlers from saving or
' searching while LstFolder_SelectedIndexChanged is loading values.
Imports System.IO
Imports System.Windows.Forms
Imports weldaVex.basComm
Imports weldaVex.basFile
Imports weldaVex.basFileCheck

Partial Public Class frmFileCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Accepts exactly one dropped folder, writes it into txtFolderChange and saves the current
    ''' folder record. A multi-item drop or a single file only shows a warning and leaves the box
    ''' unchanged.
    ''' </summary>
    Private Sub txtFolderChange_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFolderChange.DragDrop
        ' GetData returns Object. The implicit conversion to String() relies on DragEnter
        ' accepting only FileDrop data, whose payload is an array of full paths.
        Dim strFiles() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim strAttributes As FileAttributes = FileAttributes.Normal
        Dim strMessage As String = "ファイルは追加できません."
        Dim intCheck As Integer = 0

        ' Lets the form repaint after the drop, before any message box or save runs.
        Application.DoEvents()

        If strFiles.Length > 1 Then
            strMessage = "複数のフォルダは追加できません."
            Call MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            strAttributes = File.GetAttributes(strFiles(0))
            ' Tests the Directory bit with a mask because a folder can also carry attributes such
            ' as Hidden or ReadOnly, which would fail a plain equality test.
            If (strAttributes And FileAttributes.Directory) = FileAttributes.Directory Then
                txtFolderChange.Text = strFiles(0)
                ' Saves at once under the ID already shown, so the record changed is whichever
                ' folder is loaded in txtFolderID at drop time.
                MDBUpdateM_FOLDER(txtFolderID.Text, True)

                ' intCheck marks success. When it stays 0 the dropped item was a file, and the
                ' initial message is shown.
                intCheck = 1
            End If

            If intCheck = 0 Then
                Call MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Sets the copy cursor only for file-system drops. For any other data the effect stays None,
    ''' so DragDrop is not raised for other formats.
    ''' </summary>
    Private Sub txtFolderChange_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFolderChange.DragEnter

        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Return
        End If

        e.Effect = DragDropEffects.Copy

    End Sub

    ''' <summary>
    ''' Works like the txtFolderChange handler, but the single dropped folder is written into
    ''' txtFolderSashi before the current folder record is saved.
    ''' </summary>
    Private Sub txtFolderSashi_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFolderSashi.DragDrop
        Dim strFiles() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim strAttributes As FileAttributes = FileAttributes.Normal
        Dim strMessage As String = "ファイルは追加できません."
        Dim intCheck As Integer = 0

        Application.DoEvents()

        If strFiles.Length > 1 Then
            strMessage = "複数のフォルダは追加できません."
            Call MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            strAttributes = File.GetAttributes(strFiles(0))
            If (strAttributes And FileAttributes.Directory) = FileAttributes.Directory Then
                txtFolderSashi.Text = strFiles(0)
                MDBUpdateM_FOLDER(txtFolderID.Text, True)

                intCheck = 1
            End If

            If intCheck = 0 Then
                Call MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        Application.DoEvents()

    End Sub

    Private Sub txtFolderSashi_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtFolderSashi.DragEnter

        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Return
        End If

        e.Effect = DragDropEffects.Copy

    End Sub

    ''' <summary>
    ''' Checks every dropped path against minfFolderListAll for duplicates and lets the user confirm
    ''' adding one. It then adds the first dropped item if it is a folder, saves and reloads the
    ''' folder list, and selects the new entry.
    ''' </summary>
    Private Sub LstFolder_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LstFolder.DragDrop
        Dim strFiles() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim strAttributes As FileAttributes = FileAttributes.Normal
        Dim objRet As MsgBoxResult = MsgBoxResult.No
        Dim strMessage As String = "ファイルは追加できません."
        Dim intCheck As Integer = 0
        Dim bolFind As Boolean = False
        Dim intExist As Integer = 0
        Dim intInvalid As Integer = 0
        Dim strID As String = ""
        Dim strMeibo() As String = Nothing
        Dim intJ As Integer = 0
        Dim i As Integer = 0

        Application.DoEvents()

        ' Example: dropping "D:\Data" when minfFolderListAll holds "d:\data" with intInvalidflg 1
        ' gives intExist 1 and intInvalid 1, because both sides are lower-cased. Exit For counts
        ' each dropped path at most once, and non-folder paths are never counted.
        For i = 0 To strFiles.Length - 1
            bolFind = False
            strAttributes = File.GetAttributes(strFiles(i))
            If (strAttributes And FileAttributes.Directory) = FileAttributes.Directory Then
                For intJ = 0 To minfFolderListAll.Count - 1
                    If strFiles(i).ToLower = minfFolderListAll.Item(intJ).strFolderName.ToLower Then
                        bolFind = True
                        intExist = intExist + 1
                        If minfFolderListAll.Item(intJ).intInvalidflg = 1 Then
                            intInvalid = intInvalid + 1
                        End If
                        Exit For
                    End If
                Next intJ
            End If
        Next i

        If intExist > 0 Then
            ' Focus and Activate bring this form to the front so the question appears over the
            ' window the items were dragged from.
            Me.Focus()
            Activate()
            strMessage = "既に存在しているものを追加しようとしました."
            ' The message shows the total duplicate count, or, when any duplicate is flagged
            ' invalid (hidden), the count of those instead.
            If intInvalid = 0 Then
                strMessage = strMessage & vbCrLf & " " & intExist.ToString & " 件ありました."
            Else
                strMessage = strMessage & vbCrLf & "無効(非表示)のものが " & intInvalid.ToString & " 件ありました."
            End If
            strMessage = strMessage & vbCrLf & "同じフォルダを追加しますか?"
            objRet = MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            ' Any answer other than No clears intExist. The next test reads that as "no
            ' duplicates", so the folder is added again.
            If objRet <> MsgBoxResult.No Then
                intExist = 0
                bolFind = False
            End If
        End If

        If intExist = 0 And (File.GetAttributes(strFiles(0)) And FileAttributes.Directory) = FileAttributes.Directory Then
            ' Only the first dropped item is added, if it is a folder, and it is stored in lower
            ' case. The loop above only counted duplicates among all dropped items.
            Call pAddListBoxItem(strFiles(0).ToLower, LstFolder, False, False, True, False, False, False, True)
            strID = strFiles(0).ToLower
            intCheck = intCheck + 1
        End If

        ' Three outcomes. Nothing added and no duplicates means the first item was not a folder.
        ' Nothing added with duplicates means the user declined. Otherwise the list is saved.
        If intCheck = 0 And intExist = 0 Then
            Me.Focus()
            strMessage = "ファイルは追加できません."
            Call MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        ElseIf intCheck = 0 Then
            Me.Focus()
            strMessage = "追加フォルダは既に存在しています."
            If intInvalid <> 0 Then
                strMessage = strMessage & vbCrLf & "無効(非表示)のものが " & intInvalid.ToString & " 件ありました."
            End If
            Call MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' The saving label is shown around the write and reload. MDBWriteFolderList must run
            ' before MDBGetFolderList so the reloaded list contains the new folder.
            Call pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)
            Call MDBWriteFolderList(True)

            Call MDBGetFolderList()

            ' panBody stays disabled until a folder is loaded. LstFolder_SelectedIndexChanged,
            ' raised when SelectedIndex is set below, enables it again when it loads an item with
            ' three fields.
            panBody.Enabled = False
            Call pShowMessageLabel(Me, lblMessage, False, "保存中です...", 3)

            ' Finds the new entry by comparing each item's second tab field with the lower-cased
            ' path, the same form that was passed to pAddListBoxItem.
            If strID.Length > 0 Then
                For i = 0 To LstFolder.Items.Count - 1
                    strMeibo = LstFolder.Items(i).ToString.Split(vbTab)
                    If strMeibo(1).Trim = strID Then
                        LstFolder.SelectedIndex = i
                        Exit For
                    End If
                Next i
            End If

        End If

        ' Hides the side panels whichever branch ran, so none of them shows data for a folder that
        ' may no longer be selected.
        panLog.Visible = False
        panFolderExclusion.Visible = False
        panExtendList.Visible = False
        panSashi.Visible = False

        Application.DoEvents()

    End Sub

    Private Sub LstFolder_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles LstFolder.DragEnter

        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Return
        End If

        e.Effect = DragDropEffects.Copy

    End Sub


    ''' <summary>
    ''' Opens the file list for the selected folder, as the CmdFileList button does. An empty Text
    ''' means no item is selected.
    ''' </summary>
    Private Sub LstFolder_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LstFolder.DoubleClick
        If LstFolder.Text.Length = 0 Then
            Exit Sub
        End If

        Call CmdFileList_Click(sender, e)

    End Sub

    ''' <summary>
    ''' Adds one dropped folder to the exclusion list of the loaded folder. The list is saved only
    ''' if the item count changed, so a drop that pAddListBoxItem does not add writes nothing.
    ''' Unlike LstFolder, the path keeps its original case.
    ''' </summary>
    Private Sub lstFolderExclusion_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFolderExclusion.DragDrop
        Dim strFiles() As String = e.Data.GetData(DataFormats.FileDrop)
        Dim strAttributes As FileAttributes = FileAttributes.Normal
        Dim strMessage As String = "ファイルは追加できません."
        Dim intCheck As Integer = 0

        Application.DoEvents()

        If strFiles.Length > 1 Then
            strMessage = "複数のフォルダは追加できません."
            Call MessageBox.Show(Me, strMessage, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            strAttributes = File.GetAttributes(strFiles(0))
            If (strAttributes And FileAttributes.Directory) = FileAttributes.Directory Then
                ' The count is taken before the add and compared below to detect whether an item
                ' was actually added.
                Dim intCount As Integer = lstFolderExclusion.Items.Count

                Call pAddListBoxItem(strFiles(0), lstFolderExclusion, True, False, True, False, False, False, True)

                lstFolderExclusion.Focus()
                intCheck = 1

                If lstFolderExclusion.Items.Count <> intCount Then
                    ' Saved under txtFolderID.Text, so the list belongs to whichever folder is
                    ' currently selected.
                    Call GetSaveFormExclusionFolder(eGetSave.eSave, txtFolderID.Text)
                End If

            End If

            If intCheck = 0 Then
                Call MessageBox.Show(Me, strMessage, "確認",
                        MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If

        Application.DoEvents()

    End Sub

    Private Sub lstFolderExclusion_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstFolderExclusion.DragEnter

        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then
            Return
        End If

        e.Effect = DragDropEffects.Copy

    End Sub

    ''' <summary>
    ''' Loads the settings of the folder selected in LstFolder. It parses the item's tab fields and
    ''' fills TxtFolderRoot and txtFolderID. It then loads, for that ID, the folder record,
    ''' extensions, excluded extensions and excluded folders.
    ''' </summary>
    Private Sub LstFolder_SelectedIndexChanged(sender As Object, e As EventArgs) Handles LstFolder.SelectedIndexChanged
        Dim strFolderName As String = ""
        Dim strMeibo() As String = Nothing

        ' mbolEvents blocks re-entry while loading. ChkBox_CheckedChanged and this handler return
        ' at once if the loads below change controls. Every exit path goes through L42EXIT to
        ' clear the flag.
        If mbolEvents Then
            Exit Sub
        End If

        mbolEvents = True

        lblStop.Visible = False

        If LstFolder.Items.Count = 0 Then
            GoTo L42EXIT
        End If

        ' txtFolderSelectPrev holds the text that was last loaded, so re-selecting the same item
        ' skips the reload. ClearBody empties it so the next selection always reloads.
        If txtFolderSelectPrev.Text = LstFolder.Text Then
            GoTo L42EXIT
        End If

        panExtendList.Visible = False
        panFolderExclusion.Visible = False

        txtFolderSelectPrev.Text = LstFolder.Text
        strFolderName = LstFolder.Text

        strMeibo = Split(strFolderName, vbTab)
        ' Only items with exactly three tab-separated fields are loaded. Any other item leaves the
        ' previous folder's values on screen.
        If strMeibo.Length = 3 Then
            ' The leading space is only for display. ChkFolderInfo trims TxtFolderRoot before
            ' comparing it.
            TxtFolderRoot.Text = " " & strMeibo(1).Trim
            ' The third field is converted with pIn2Number and formatted with pFORMAT_NUM5. That
            ' keeps one text form for the ID used in file names and MDB calls, however it was
            ' written in the item.
            txtFolderID.Text = Format(pIn2Number(strMeibo(2).Trim), basComm.pFORMAT_NUM5)
            Call MDBGetM_FOLDER(txtFolderID.Text)

            Call GetSaveFolderExtension(eGetSave.eGet, txtFolderID.Text.Trim)

            Call GetSaveFormExclusionExtend(eGetSave.eGet, txtFolderID.Text.Trim)


            Call SetCheckBoxForeColor()
            panBody.Enabled = True

            ' Called last. In file mode this also recolors cmdFolderExclusion by whether the
            ' folder has any excluded folders.
            Call GetSaveFormExclusionFolder(eGetSave.eGet, txtFolderID.Text.Trim)

        End If

L42EXIT:
        mbolEvents = False

    End Sub

    ''' <summary>
    ''' Shared by four check boxes. The changed box turns green when checked, the folder record is
    ''' saved when a folder ID is loaded, and CmdFind_Click reruns the search so the results follow
    ''' the new option.
    ''' </summary>
    Private Sub ChkBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ChkInvalid.CheckedChanged, ChkSubFolder.CheckedChanged, ChkFileID.CheckedChanged, ChkRenameBat.CheckedChanged

        If mbolEvents Then
            Exit Sub
        End If

        ' sender is one of the four handled boxes, so the implicit cast to CheckBox holds.
        Dim cbCheckBox As CheckBox = sender

        If cbCheckBox.Checked = False Then
            cbCheckBox.BackColor = Me.BackColor
        Else
            cbCheckBox.BackColor = Color.LightGreen
        End If

        ' Without a loaded folder there is no record to update, but the search still runs.
        If txtFolderID.Text.Length > 0 Then
            Call MDBUpdateM_FOLDER(txtFolderID.Text, True)
        End If

        Call CmdFind_Click(sender, e)

    End Sub

    '***************************************************************************
    '   機能      : Nas内のフォルダチェック
    '***************************************************************************
    Private Function ChkFolderInfo(bolChkCount As Boolean) As eRetCode
        ' Returns ok unless a check fails. The checks run in order, and only the first failing
        ' check's message is shown.
        Dim intRetCode As eRetCode = eRetCode.ok
        Dim strMessage As String = ""
        ' LstFolder.Text is the selected item, and its second tab field is the folder path.
        Dim strMeibo() As String = LstFolder.Text.Trim.Split(vbTab)
        Dim strFolderName As String = ""
        Dim strFileExtend As String = txtFileExtend.Text.Trim
        Dim strFileExclusionExtend As String = txtFileExclusionExtend.Text.Trim

        If strMeibo.Length >= 2 Then
            strFolderName = strMeibo(1).Trim
        End If

        ' A length of three or fewer covers a drive root such as "C:\" (length 3), which is
        ' rejected along with an empty selection.
        If strFolderName.Length <= 3 Then
            strMessage = "フォルダ指定が無効です."
            strMessage = strMessage + vbCrLf + "ドライブ.ルートフォルダは指定できません."
            strMessage = strMessage + vbCrLf +
                               " 　　Folder : " + strFolderName
        ElseIf pIn2Number(txtCountAll.Text) = 0 And bolChkCount Then
            strMessage = "対象のファイルが存在しないか"
            strMessage = strMessage + vbCrLf +
                               "[調査]が実行されていません."
        ElseIf pChk_Folder(txtFolderChange.Text) = eRetCode.failed And txtFolderChange.Text.Length > 0 Then
            strMessage = "変更保存フォルダが存在しません."
        ElseIf pChk_Folder(txtFolderSashi.Text) = eRetCode.failed And txtFolderSashi.Text.Length > 0 Then
            strMessage = "差換えフォルダが存在しません."
        ElseIf txtFolderChange.Text.Length > 0 And
               txtFolderChange.Text.ToLower = TxtFolderRoot.Text.Trim.ToLower Then
            strMessage = "調査フォルダと確認保存フォルダが同じです."
            strMessage = strMessage + vbCrLf + "違うフォルダを指定してください."
            strMessage = strMessage + vbCrLf + "確認保存フォルダは、調査フォルダの配下でも大丈夫です."

            ' Opens panSashi so the folder boxes the user must change are visible.
            If panSashi.Visible = False Then
                panSashi.Visible = True
            End If

            txtFileExtend.Focus()
        ElseIf strFileExtend.Length > 0 And strFileExclusionExtend.Length > 0 Then
            strMessage = "指定拡張子と除外拡張子の両方が設定されています."
            txtFileExtend.Focus()
        End If

        If strMessage.Length <> 0 Then
            Call MessageBox.Show(Me, strMessage, "確認",
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            intRetCode = eRetCode.failed
        End If

        Return intRetCode

    End Function
    ''' <summary>
    ''' Creates daoExtension.txt in the app setting folder, holding a default list of Excel, Word
    ''' and PowerPoint extensions, only when pChk_File does not report it present. Returns ok
    ''' whether the file existed or was created, and failed only when an exception is raised.
    ''' </summary>
    Private Function ChkOfficeExtensionFile() As eRetCode
        Dim intRetCode As eRetCode = eRetCode.failed
        Dim strMessage As String = ""
        Dim strPathApp As String = pGetPathAppSetting()
        Dim strFileName As String = pAdd_PathFileNet(strPathApp, "daoExtension.txt")
        Dim objStream As StreamWriter = Nothing
        Dim intFile As Integer = 0
        Dim strFileExtend As String = ""

        Try
            pRetVal = pChk_File(strFileName)

            ' Any result from pChk_File other than ok is treated as missing. The file is then
            ' written from scratch, because the StreamWriter is opened with append False.
            If (pRetVal <> eRetCode.ok) Then

                ' Shift-JIS is the same encoding the form's other setting files use.
                objStream = New StreamWriter(strFileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

                Call objStream.WriteLine("#------------------------------------------------------")
                Call objStream.WriteLine("# App Name       : " + pGetAppExeName)
                Call objStream.WriteLine("# File Make Date : " + Now.ToString(pFORMAT_DATE_YMDTIME))
                Call objStream.WriteLine("# 拡張子を記入してください。複数の場合は、改行してください。")
                Call objStream.WriteLine("#------------------------------------------------------")
                Call objStream.WriteLine("")


                ' Indexes 0 to 30 form a fixed layout. Indexes 0, 10 and 20 are "#" group headers,
                ' and the indexes after each header are extensions. Every other index falls to
                ' Case Else and is skipped, so 20 lines follow the header block.
                For intFile = 0 To 30
                    Select Case intFile
                        Case 0
                            strFileExtend = "# Excel"
                        Case 1
                            strFileExtend = "xls"
                        Case 2
                            strFileExtend = "xlsb"
                        Case 3
                            strFileExtend = "xlsx"
                        Case 4
                            strFileExtend = "xltx"
                        Case 5
                            strFileExtend = "xlsm"
                        Case 10
                            strFileExtend = "# Word"
                        Case 11
                            strFileExtend = "doc"
                        Case 12
                            strFileExtend = "docm"
                        Case 13
                            strFileExtend = "docx"
                        Case 14
                            strFileExtend = "dotm"
                        Case 15
                            strFileExtend = "dotx"
                        Case 20
                            strFileExtend = "# PowerPoint"
                        Case 21
                            strFileExtend = "potx"
                        Case 22
                            strFileExtend = "ppam"
                        Case 23
                            strFileExtend = "ppt"
                        Case 24
                            strFileExtend = "ppsm"
                        Case 25
                            strFileExtend = "ppsx"
                        Case 26
                            strFileExtend = "pptm"
                        Case 27
                            strFileExtend = "pptx"
                        Case Else
                            strFileExtend = ""
                    End Select

                    If strFileExtend.Length = 0 Then
                        Continue For
                    End If

                    Call objStream.WriteLine(strFileExtend)

                Next intFile

                objStream.Close()

            End If

            ' Also reached when the file already existed, so ok here means the file is present.
            intRetCode = basComm.eRetCode.ok

        Catch ex As Exception
            ' The message names the method and adds the exception text. The return value stays
            ' failed.
            strMessage = "ChkOfficeExtensionFile.でエラーがありました."
            strMessage = strMessage + vbCrLf + " " + ex.Message

            Call MessageBox.Show(Me, strMessage, "確認",
                                     MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        Return intRetCode

    End Function
    '***************************************************************************
    '   機能      : クリアー
    '***************************************************************************
    Private Sub ClearBody(Optional bolClearId As Boolean = True)

        ' Passing False keeps the folder ID and the last-selection text while resetting the survey
        ' fields, so the loaded folder stays identified.
        If bolClearId = True Then
            txtFolderID.Text = ""
            ' Clearing txtFolderSelectPrev makes the next LstFolder selection reload, even if it
            ' is the same item.
            txtFolderSelectPrev.Text = ""
        End If

        txtFileExtend.Text = ""
        txtSerchYMD.Text = ""
        txtSerchYMDprev.Text = ""
        txtMinute.Text = ""
        txtMinuteprev.Text = ""
        txtFolderChange.Text = ""
        TxtSerchCount.Text = ""

        ChkRenameBat.Checked = False
        ChkInvalidEdit.Checked = False

        ' ChkInvalidEdit's colors are reset directly because it is not one of the boxes that
        ' ChkBox_CheckedChanged recolors.
        ChkInvalidEdit.BackColor = Me.BackColor
        ChkInvalidEdit.ForeColor = Me.ForeColor

        txtCountAll.Text = ""
        txtCountAllprev.Text = ""
        txtCountInsert.Text = ""
        txtCountUpdate.Text = ""

        ChkFileID.Checked = False

    End Sub
    ''' <summary>
    ''' Loads or saves the form-level settings (selected folder, font size, backup button text) as
    ''' "KEY:value" lines. They live in a Shift-JIS .ini file named from pGetApp2RouteExecuteName
    ''' and this form's Name.
    ''' </summary>
    Private Sub GetSaveFormSetting(bolGet As eGetSave)

        Dim strFileNetSV As String = pGetPathAppPathSetting()

        Dim strFileSV As String = ""
        Dim strLine As String = ""
        Dim intSearch As Integer = 0

        Dim num As Double = 0
        Dim strKey As String = ""
        Dim strValue As String = ""

        Dim dblValue As Double = 0
        Dim bolValue As Boolean = False

        strFileSV = pAdd_PathFile(strFileNetSV, pGetApp2RouteExecuteName + "_" + Name + ".ini")

        If bolGet = eGetSave.eGet Then
            ' Defaults are set before the talbera, so a missing file leaves them in place.
            CmbFontSize.Text = mFONT_SIZE_10
            cmdBackUpMDB.Text = "-"

            If Not File.Exists(strFileSV) Then
                Exit Sub
            End If

            Dim srReader As New StreamReader(strFileSV, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Try
                ' At end of file ReadLine returns Nothing, which VB's "=" treats as equal to "".
                ' Continue Do therefore jumps to the Loop While test, which ends the loop.
                Do
                    strLine = srReader.ReadLine

                    If strLine = "" Then
                        Continue Do
                    End If

                    intSearch = InStr(strLine, ":")

                    If intSearch <= 0 Then
                        Continue Do
                    End If

                    ' The key keeps the colon, and the value is everything after the first colon.
                    ' For example, "FOLDER_NAME:C:\Work" gives key "FOLDER_NAME:" and value
                    ' "C:\Work".
                    strKey = Mid(strLine, 1, intSearch)
                    strValue = Mid(strLine, intSearch + 1)

                    If UCase(strValue) = "TRUE" Then
                        bolValue = True
                    Else
                        bolValue = False
                    End If

                    dblValue = pIn2Number(strValue)

                    ' Header lines such as "# File Make Date:..." produce keys that match no case
                    ' and are ignored.
                    Select Case strKey
                        Case "FOLDER_NAME:"
                            LstFolder.Text = strValue

                        Case "FONT_SIZE:"
                            CmbFontSize.Text = strValue

                        Case "MDB_BACK_UP:"
                            cmdBackUpMDB.Text = strValue

                        Case Else
                            Continue Do
                    End Select

                Loop While Not strLine Is Nothing

                srReader.Close()

            Catch ex As Exception

            End Try

        Else
            Dim swWriter As StreamWriter

            ' An existing file is deleted first. If the delete fails and the file is still there,
            ' nothing is written.
            If File.Exists(strFileSV) Then

                Try
                    Call File.Delete(strFileSV)
                Catch ex As Exception

                End Try

                If File.Exists(strFileSV) Then
                    Exit Sub
                End If

            End If

            swWriter = New StreamWriter(strFileSV, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Try
                ' The dash lines have no colon, so they are skipped when the file is read back.
                Call swWriter.WriteLine("------------------------------------------------------")
                Call swWriter.WriteLine("# File Make Date:" + Now.ToString(pFORMAT_DATE_YMDTIME))
                Call swWriter.WriteLine("------------------------------------------------------")
                Call swWriter.WriteLine("FOLDER_NAME:" + LstFolder.Text)
                Call swWriter.WriteLine("FONT_SIZE:" + CmbFontSize.Text.Trim)
                Call swWriter.WriteLine("MDB_BACK_UP:" + cmdBackUpMDB.Text.Trim)
                Call swWriter.Close()
            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Loads or saves lstExtension, one extension per line, in "&lt;form name&gt;.Extension.ini".
    ''' When pbolConnectDBSQLServer is set, MDBWriteM_EXTEND_LIST handles both directions and no
    ''' file is touched.
    ''' </summary>
    Private Sub GetSaveFormExtensionList(bolGet As eGetSave)
        Dim strFileSV As String = ""
        Dim strFileNetSV As String = pGetPathAppPathSetting()
        Dim strLine As String = ""
        Dim intLine As Integer = 0

        If pbolConnectDBSQLServer = True Then
            pRetVal = MDBWriteM_EXTEND_LIST(bolGet)
            Exit Sub
        End If

        strFileSV = pAdd_PathFileNet(strFileNetSV, Me.Name + ".Extension.ini")

        If bolGet = eGetSave.eGet Then
            lstExtension.Items.Clear()
            ' Sorting is off while items are added and turned on afterwards, so the list is sorted
            ' once at the end.
            lstExtension.Sorted = False

            If Not File.Exists(strFileSV) Then
                Exit Sub
            End If

            Dim srReader As New StreamReader(strFileSV, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Try
                Do
                    strLine = srReader.ReadLine

                    If strLine Is Nothing Then
                        Exit Do
                    End If

                    strLine = pIn2String(strLine, False, "", False)

                    ' Any line containing "#" anywhere is skipped, not only lines that start with
                    ' it. The header written below therefore never reloads as an item.
                    If strLine.IndexOf("#") > -1 Then
                        Continue Do
                    End If

                    If strLine.Length = 0 Then
                        Continue Do
                    End If

                    lstExtension.Items.Add(strLine)

                Loop While Not strLine Is Nothing

            Catch ex As Exception

            Finally
                srReader.Close()
            End Try

            lstExtension.Sorted = True

        Else
            ' An existing file is deleted and rewritten with a "#" header, followed by the list
            ' items in their current order.
            Dim swWriter As StreamWriter

            If File.Exists(strFileSV) Then
                Call File.Delete(strFileSV)
            End If

            swWriter = New StreamWriter(strFileSV, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Try
                Call swWriter.WriteLine("#-----------------------------------")
                Call swWriter.WriteLine("# App Name    : " + pGetAppExeName)
                Call swWriter.WriteLine("# App Version : " + pGetAppVersion(True))
                Call swWriter.WriteLine("#-----------------------------------")
                Call swWriter.WriteLine("")

                For intLine = 0 To lstExtension.Items.Count - 1
                    Call swWriter.WriteLine(lstExtension.Items(intLine))
                Next intLine

            Catch ex As Exception

            Finally
                swWriter.Close()
            End Try

        End If

    End Sub

    '---------------------------------------------------------------------------------------------
    '   検索フォルダのチェック用
    '   対象フォルダのSave&Get
    '---------------------------------------------------------------------------------------------
    Private Sub GetSaveFormExclusionFolder(bolGet As eGetSave, strFolderID As String)
        ' The file name includes strFolderID, so each folder in LstFolder has its own
        ' exclusion-folder list.
        Dim strFileSV As String = ""
        Dim strFileNetSV As String = pGetPathAppPathSetting()
        Dim strLine As String = ""
        Dim intLine As Integer = 0

        ' Unlike the other GetSave routines, the database branch does not exit. The button recolor
        ' at the end therefore runs in both modes.
        If pbolConnectDBSQLServer = True Then
            pRetVal = MDBWriteM_EXCLUSION_FOLDER(bolGet)
        Else

            strFileSV = pAdd_PathFileNet(strFileNetSV, Me.Name + "_" + strFolderID + ".ExtensionFolder.ini")

            If bolGet = eGetSave.eGet Then
                lstFolderExclusion.Items.Clear()
                lstFolderExclusion.Sorted = False

                ' A missing file leaves the list empty, and the button below falls back to the
                ' panel color.
                If File.Exists(strFileSV) Then

                    Dim srReader As New StreamReader(strFileSV, System.Text.Encoding.GetEncoding("Shift-JIS"))

                    Try
                        Do
                            strLine = srReader.ReadLine

                            If strLine Is Nothing Then
                                Exit Do
                            End If

                            strLine = pIn2String(strLine, False, "", False)

                            If strLine.IndexOf("#") > -1 Then
                                Continue Do
                            End If

                            If strLine.Length = 0 Then
                                Continue Do
                            End If

                            lstFolderExclusion.Items.Add(strLine)

                        Loop While Not strLine Is Nothing

                    Catch ex As Exception

                    Finally
                        srReader.Close()
                    End Try

                    lstFolderExclusion.Sorted = True

                End If

            Else
                Dim swWriter As StreamWriter

                If File.Exists(strFileSV) Then
                    Call File.Delete(strFileSV)
                End If

                swWriter = New StreamWriter(strFileSV, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

                Try
                    Call swWriter.WriteLine("#-----------------------------------")
                    Call swWriter.WriteLine("# App Name    : " + pGetAppExeName)
                    Call swWriter.WriteLine("# App Version : " + pGetAppVersion(True))
                    Call swWriter.WriteLine("#-----------------------------------")
                    Call swWriter.WriteLine("")

                    For intLine = 0 To lstFolderExclusion.Items.Count - 1
                        Call swWriter.WriteLine(lstFolderExclusion.Items(intLine))
                    Next intLine

                Catch ex As Exception

                Finally
                    swWriter.Close()
                End Try

            End If

        End If

        ' cmdFolderExclusion turns green whenever the list has entries, showing that folders are
        ' excluded for the selected folder.
        If lstFolderExclusion.Items.Count = 0 Then
            cmdFolderExclusion.BackColor = panBody.BackColor
        Else
            cmdFolderExclusion.BackColor = Color.LightGreen
        End If

    End Sub
    '---------------------------------------------------------------------------------------------
    '   検索拡張子用のパス&ファイル名除外用
    '   対象フォルダのSave&Get
    '---------------------------------------------------------------------------------------------
    Private Sub GetSaveFormExclusionExtend(bolGet As eGetSave, strFolderID As String)
        ' Loads or saves the excluded-extension text and its check box for one folder, as two
        ' KEY:value lines in a per-folder file.
        Dim strFileSV As String = ""
        Dim strFileNetSV As String = pGetPathAppPathSetting()
        Dim intSearch As Integer = 0

        Dim num As Double = 0
        Dim strKey As String = ""
        Dim strValue As String = ""

        Dim dblValue As Double = 0
        Dim bolValue As Boolean = False
        Dim strLine As String = ""

        ' In database mode MDBWriteM_EXCLUSION_EXTEND does the work and no file is touched.
        If pbolConnectDBSQLServer = True Then
            pRetVal = MDBWriteM_EXCLUSION_EXTEND(bolGet)
            Exit Sub
        End If

        strFileSV = pAdd_PathFileNet(strFileNetSV, Me.Name + "_" + strFolderID + ".ExtensionExtend.ini")

        If bolGet = eGetSave.eGet Then
            ' Both controls are reset before reading, so a missing file leaves them cleared rather
            ' than showing the previous folder's values.
            txtFileExclusionExtend.Text = ""
            chkExclusionExtend.Checked = False

            If Not File.Exists(strFileSV) Then
                Exit Sub
            End If

            Dim srReader As New StreamReader(strFileSV, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Try
                Do
                    strLine = srReader.ReadLine

                    If strLine Is Nothing Then
                        Exit Do
                    End If

                    strLine = pIn2String(strLine, False, "", False)

                    ' Lines containing "#" are skipped before the key is parsed, so an
                    ' excluded-extension value containing "#" is not restored.
                    If strLine.IndexOf("#") > -1 Then
                        Continue Do
                    End If

                    If strLine.Length = 0 Then
                        Continue Do
                    End If

                    intSearch = InStr(strLine, ":")

                    If intSearch <= 0 Then
                        Continue Do
                    End If

                    ' As in GetSaveFormSetting, the key keeps the colon and the value is
                    ' everything after the first colon.
                    strKey = Mid(strLine, 1, intSearch)
                    strValue = Mid(strLine, intSearch + 1)

                    If UCase(strValue) = "TRUE" Then
                        bolValue = True
                    Else
                        bolValue = False
                    End If

                    dblValue = pIn2Number(strValue)

                    Select Case strKey
                        Case "ExtensionExtend:"
                            txtFileExclusionExtend.Text = strValue

                        ' Checked.ToString writes "True" or "False", and UCase above turns "True"
                        ' into "TRUE". Only a saved True checks the box.
                        Case "CHK_ExtensionExtend:"
                            chkExclusionExtend.Checked = bolValue

                        Case Else
                            Continue Do
                    End Select

                Loop While Not strLine Is Nothing

            Catch ex As Exception

            Finally
                srReader.Close()
            End Try

            lstFolderExclusion.Sorted = True

        Else
            Dim swWriter As StreamWriter

            If File.Exists(strFileSV) Then
                Call File.Delete(strFileSV)
            End If

            swWriter = New StreamWriter(strFileSV, False, System.Text.Encoding.GetEncoding("Shift-JIS"))

            Try
                Call swWriter.WriteLine("#-----------------------------------")
                Call swWriter.WriteLine("# App Name    : " + pGetAppExeName)
                Call swWriter.WriteLine("# App Version : " + pGetAppVersion(True))
                Call swWriter.WriteLine("#-----------------------------------")
                Call swWriter.WriteLine("")

                ' The text is saved trimmed. On reload, everything after the first colon becomes
                ' the text again.
                Call swWriter.WriteLine("ExtensionExtend:" & txtFileExclusionExtend.Text.Trim)
                Call swWriter.WriteLine("CHK_ExtensionExtend:" & chkExclusionExtend.Checked.ToString)

            Catch ex As Exception

            Finally
                swWriter.Close()
            End Try

        End If

    End Sub

End Class
