' Loads and saves per-folder settings for the file-check form: which file extensions are ticked in
' lstExtension, the list of watched folders from the M_FOLDER table, and one folder's detail
' fields. Extension choices go to a Shift-JIS text file named after the folder ID, unless
' basFileCheck.pbolConnectDBSQLServer routes them to MDBWriteM_EXTEND. MDBGetFolderList fills
' LstFolder with tab-separated lines whose third field carries folder_id, and the other M_FOLDER
' methods address rows by folder_id. All database methods share the connection in
' basFileCheck.pDBConn and report exceptions in a message box. Each Function is set to
' eRetCode.failed first and changed to ok only on its success path.
Option Explicit On

Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmFileCheck
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads (eGet) or saves the ticked state of lstExtension for the folder strID. With a SQL
    ''' Server connection the whole job goes to MDBWriteM_EXTEND, and its result is left in
    ''' basComm.pRetVal. Otherwise the file Setting_&lt;strID&gt;_Ext.ini under the settings path is
    ''' read or rewritten. That file holds one "extension&lt;Tab&gt;True/False" line per list item,
    ''' so saving and then loading restores the same ticks.
    ''' </summary>
    Private Sub GetSaveFolderExtension(ByVal bolGet As basComm.eGetSave, ByVal strID As String)
        Dim strIniPath As String = basComm.pGetPathAppPathSetting()
        Dim strBuf As String = ""
        Dim strBufSave As String = ""
        Dim strMsgBoxMsg As String = ""
        Dim aryData() As String = Nothing
        Dim i As Integer = 0
        Dim j As Integer = 0

        Dim strExtend As String = ""
        Dim strSignal As String = ""
        Dim bolFolderExtend As Boolean = False

        If basFileCheck.pbolConnectDBSQLServer Then
            basComm.pRetVal = MDBWriteM_EXTEND(bolGet)
        Else
            strBufSave = basFile.pAdd_PathFile(strIniPath, "Setting_" & strID & "_Ext.ini")
            If bolGet = basComm.eGetSave.eGet Then
                'クリア
                For i = 0 To lstExtension.Items.Count - 1
                    ' Every tick is cleared first, so a missing file, a skipped line or a False
                    ' entry all leave that extension unticked.
                    lstExtension.SetItemChecked(i, False)
                Next
                ' No saved file means no extension is selected.
                If File.Exists(strBufSave) = False Then Exit Sub
                Dim sr As New System.IO.StreamReader(strBufSave, System.Text.Encoding.GetEncoding("Shift-JIS"))
                Try
                    ' The loop ends only through Exit Do when ReadLine returns Nothing at end of
                    ' file, so the While test at the bottom is always true when reached.
                    Do
                        strBuf = sr.ReadLine
                        If strBuf Is Nothing Then Exit Do
                        strBuf = basComm.pIn2String(strBuf)
                        ' A "#" anywhere in the line marks it as a comment, which also covers the
                        ' header block that the save branch writes.
                        If strBuf.IndexOf("#") > -1 Then
                        ElseIf strBuf.Length = 0 Then
                        Else
                            aryData = strBuf.Split(vbTab)
                            ' Only lines with exactly two tab-separated fields count; anything
                            ' else is passed over silently.
                            If aryData.Length <> 2 Then
                                '次のレコード
                            Else
                                ' The extension is trimmed and lowercased before matching, so the
                                ' exact comparison below only finds list items stored in
                                ' lowercase.
                                strSignal = aryData(0).Trim.ToLower
                                ' The flag is compared case-insensitively with "TRUE", which
                                ' matches the "True" written by Boolean.ToString in the save
                                ' branch; any other text counts as False. Example: "txt<Tab>True"
                                ' ticks the item "txt", while "txt<Tab>yes" leaves it unticked.
                                If UCase(aryData(1)) = "TRUE" Then
                                    bolFolderExtend = True
                                Else
                                    bolFolderExtend = False
                                End If
                                If bolFolderExtend = False Then
                                Else
                                    '拡張リストへの格納
                                    For j = 0 To lstExtension.Items.Count - 1
                                        ' Every list item equal to the extension is ticked; an
                                        ' extension that is not in the list has no effect.
                                        If lstExtension.Items(j) <> strSignal Then
                                        Else
                                            lstExtension.SetItemChecked(j, bolFolderExtend)
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    Loop While strBuf IsNot Nothing
                    sr.Close()
                Catch ex As Exception
                    strMsgBoxMsg = "GetSaveFolderExtension.Get.で処理エラーがありました."
                    strMsgBoxMsg &= vbCrLf & " " & ex.Message
                    strMsgBoxMsg &= vbCrLf & "のエラーがありました."
                    MessageBox.Show(strMsgBoxMsg, "確認",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            Else
                '-----------------------------------------------------------------
                ' Save
                '-----------------------------------------------------------------
                If File.Exists(strBufSave) Then
                    Try
                        ' The old file is removed first, and the StreamWriter below opens with
                        ' append set to False, so the file's content is replaced rather than
                        ' extended.
                        File.Delete(strBufSave)
                    Catch ex As Exception
                        strMsgBoxMsg = "GetSaveFolderExtension.Save.で処理エラーがありました."
                        strMsgBoxMsg &= vbCrLf & " " & ex.Message
                        strMsgBoxMsg &= vbCrLf & "のエラーがありました."
                        MessageBox.Show(strMsgBoxMsg, "確認",
                                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End Try
                    ' If the old file could not be deleted the save stops after the message, and
                    ' nothing is written.
                    If File.Exists(strBufSave) Then Exit Sub
                End If
                Dim sw As New StreamWriter(strBufSave, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
                Try
                    ' The header lines begin with "#", so the load branch skips them; they only
                    ' record when and for which folder the file was made.
                    sw.WriteLine("#------------------------------------------------------")
                    sw.WriteLine("# File Make Date    : " & Now.ToString(basComm.pFORMAT_DATE_YMDTIME))
                    sw.WriteLine("# Save Folder Name  : " & Me.TxtFolderRoot.Text.Trim)
                    sw.WriteLine("# Save Folder ID    : " & Me.txtFolderID.Text.Trim)
                    sw.WriteLine("#------------------------------------------------------")
                    ' Every item is written in list order with its tick state, so unticked ones
                    ' are stored as False.
                    For i = 0 To lstExtension.Items.Count - 1
                        strExtend = CStr(lstExtension.Items(i))
                        bolFolderExtend = lstExtension.GetItemChecked(i)
                        sw.WriteLine(strExtend & vbTab & bolFolderExtend.ToString)
                    Next
                    sw.Close()
                Catch ex As Exception
                    strMsgBoxMsg = "GetSaveFolderExtension.Save.で処理エラーがありました."
                    strMsgBoxMsg &= vbCrLf & " " & ex.Message
                    strMsgBoxMsg &= vbCrLf & "のエラーがありました."
                    MessageBox.Show(strMsgBoxMsg, "確認",
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Appends each non-comment, non-empty line of daoExtension.txt, lowercased, to the caller's
    ''' list, and returns ok once the whole file is read. The list is not cleared first, so calling
    ''' twice with the same list repeats entries. A missing or unreadable file raises inside the
    ''' Try, shows a message and returns failed, keeping any lines added before the error.
    ''' </summary>
    Private Function GetDAOOfficeExtensions(ByRef rDAOExtendins As List(Of String)) As basComm.eRetCode
        GetDAOOfficeExtensions = basComm.eRetCode.failed
        Dim strMsgBoxMsg As String = ""
        Dim strPaAppSetting As String = basFile.pGetPathAppSetting()
        Dim strPath As String = basFile.pAdd_PathFileNet(strPaAppSetting, "daoExtension.txt")
        Dim sr As StreamReader = Nothing
        Dim strBuf As String = ""
        Try
            sr = New System.IO.StreamReader(strPath, System.Text.Encoding.GetEncoding("Shift-JIS"))
            Do
                strBuf = sr.ReadLine
                If strBuf Is Nothing Then Exit Do
                strBuf = basComm.pIn2String(strBuf)
                ' As in GetSaveFolderExtension, any line containing "#" is treated as a comment.
                If strBuf.IndexOf("#") > -1 Then
                ElseIf strBuf.Length = 0 Then
                Else
                    rDAOExtendins.Add(strBuf.ToLower)
                End If
            Loop While strBuf IsNot Nothing
            sr.Close()
            GetDAOOfficeExtensions = basComm.eRetCode.ok
        Catch ex As Exception
            strMsgBoxMsg = "GetDAOOfficeExtensions .で処理エラーがありました."
            strMsgBoxMsg &= vbCrLf & " " & ex.Message
            strMsgBoxMsg &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsgBoxMsg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Function
    ''' <summary>
    ''' Rebuilds the folder list from M_FOLDER. Every row goes into minfFolderListAll, while only
    ''' rows passing the invalid filter go into minfFolderListPut and LstFolder. Rows with an empty
    ''' タイトル are then given a title, which is written back to the table. Returns ok only when the
    ''' table has at least one row; an empty table returns failed without any message.
    ''' </summary>
    Private Function MDBGetFolderList() As basComm.eRetCode
        MDBGetFolderList = basComm.eRetCode.failed
        Dim strMsgBoxMsg As String = ""
        Dim objComm As New OleDbCommand
        Dim objRead As OleDbDataReader = Nothing

        Dim i As Integer = 0
        Dim strSql As String = ""
        Dim strItem As String = ""
        Dim strTitle As String = ""
        Dim bolPut As Boolean = False
        Dim infFolder As minfFolderInfo = New minfFolderInfo
        Dim intItemNull As Integer = 0
        Dim fntSize As Integer = 10
        fntSize = basComm.pIn2Number(CmbFontSize.Text)

        LstFolder.Items.Clear()
        minfFolderListPut.Clear()
        minfFolderListAll.Clear()

        ' If pIn2Number gives 0 for the combo text, the list falls back to 10 points.
        If fntSize = 0 Then fntSize = 10

        LstFolder.Font = New Font(LstFolder.Font.FontFamily, fntSize, FontStyle.Regular)
        ClearBody(True)
        ' The menu item objMenuFolderOn is enabled only while invalid folders are being shown.
        objMenuFolderOn.Enabled = ChkInvalid.Checked

        Try
            objComm.Connection = basFileCheck.pDBConn

            strSql = "Select "
            strSql &= " m.* "
            strSql &= " From M_FOLDER as m"
            ' Rows come back sorted by title and then by folder name, which is the order in which
            ' LstFolder shows them.
            strSql &= " Order by m.タイトル,m.folder_name "
            objComm.CommandText = strSql
            objRead = objComm.ExecuteReader()
            If objRead.HasRows = False Then
            Else
                Do While objRead.Read()
                    bolPut = False
                    ' With ChkInvalid ticked, every row is listed; otherwise only rows whose
                    ' invalid_flg is 0 are listed. Example: a row with invalid_flg 1 and
                    ' ChkInvalid unticked is kept in minfFolderListAll but is not shown.
                    infFolder.intInvalidflg = basComm.pIn2Number(objRead.Item("invalid_flg"))
                    If ChkInvalid.Checked = True Then
                        bolPut = True
                    Else
                        If infFolder.intInvalidflg = 0 Then
                            bolPut = True
                        End If
                    End If
                    infFolder.intReadOnlyflg = basComm.pIn2Number(objRead.Item("MODE_READ_ONLY"))
                    infFolder.lngFolderid = basComm.pIn2Number(objRead.Item("folder_id"))
                    ' The in-memory folder name is lowercased, while the list text below uses
                    ' folder_name as read from the table.
                    infFolder.strFolderName = basComm.pIn2String(objRead.Item("folder_name")).ToLower
                    infFolder.strFolderNameLast = basFile.pGetFilePathName2FileNameNet(infFolder.strFolderName)
                    infFolder.strTitle = basComm.pIn2String(objRead.Item("タイトル"))

                    'タイトルの指定がなければ置き換え
                    If infFolder.strTitle.Length = 0 Then
                        ' Untitled rows are counted so that the backfill after the loop runs only
                        ' when at least one exists.
                        intItemNull += 1
                    Else
                    End If
                    If bolPut = True Then
                        minfFolderListPut.Add(infFolder)

                        ' An empty title is shown as strFolderNameLast, the name that
                        ' pGetFilePathName2FileNameNet derives from the lowercased folder name.
                        If infFolder.strTitle.Length > 0 Then
                            strTitle = infFolder.strTitle
                        Else
                            strTitle = infFolder.strFolderNameLast
                        End If
                        ' Each list line has three tab-separated fields: the title padded by
                        ' pAddRightSpace to 50, the folder_name, and mSPACE200 followed by
                        ' folder_id. MDBWriteFolderList splits on the tab and reads the id from
                        ' the third field.
                        strItem = basComm.pAddRightSpace(strTitle, 50) &
                                       vbTab & basComm.pIn2String(objRead.Item("folder_name")) &
                                       vbTab & mSPACE200 & infFolder.lngFolderid.ToString
                        LstFolder.Items.Add(strItem)
                    End If
                    ' intListNo is set to -1 after infFolder has been added to minfFolderListPut
                    ' and just before it is added to minfFolderListAll.
                    infFolder.intListNo = -1
                    minfFolderListAll.Add(infFolder)
                Loop
                ' The reader is closed so that the same command and connection can run the UPDATE
                ' statements below.
                objRead.Close()
                If intItemNull = 0 Then
                Else
                    ' The backfill checks the first intItemNull entries of minfFolderListAll, in
                    ' query order, and updates each one whose title is empty.
                    For i = 0 To intItemNull - 1
                        If minfFolderListAll(i).strTitle.Length = 0 Then
                            strSql = "UpDate M_FOLDER"
                            strSql &= " SET "
                            ' The new title is strFolderNameLast with each single quote replaced
                            ' by a full-width ’ and cut to 50 characters by Mid, so the value
                            ' stays inside the quoted SQL literal.
                            strSql &= " タイトル = '" & Mid(minfFolderListAll(i).strFolderNameLast.Replace("'", "’"), 1, 50) & "' "
                            strSql &= " Where  folder_id = " & minfFolderListAll(i).lngFolderid.ToString
                            objComm.CommandText = strSql
                            objComm.ExecuteNonQuery()
                        End If
                    Next i
                End If
                MDBGetFolderList = basComm.eRetCode.ok
            End If
            objRead.Close()
        Catch ex As Exception
            strMsgBoxMsg = "MDBGetFolderList.で処理エラーがありました."
            strMsgBoxMsg &= vbCrLf & " " & ex.Message
            strMsgBoxMsg &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsgBoxMsg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objComm.Dispose()
        End Try
        LstFolder.Cursor = Me.DefaultCursor
    End Function
    ''' <summary>
    ''' Loads one M_FOLDER row, chosen by the numeric strId, into the detail controls. A non-numeric
    ''' strId makes CLng throw, which is caught and reported. A missing row returns failed without a
    ''' message. On success, the folder template is also looked up to colour cmdSettingFolder.
    ''' </summary>
    Private Function MDBGetM_FOLDER(ByVal strId As String) As basComm.eRetCode
        MDBGetM_FOLDER = basComm.eRetCode.failed
        Dim strMsgBoxMsg As String = ""
        Dim infM_FOLDER_Template As pinfM_FOLDER_Template = New pinfM_FOLDER_Template
        Dim objComm As New OleDbCommand
        Dim objRead As OleDbDataReader = Nothing
        Dim strSql As String = ""
        Dim lngFolderId As Long = 0

        Try
            Call ClearBody(False)
            objComm.Connection = basFileCheck.pDBConn
            strSql = "Select "
            strSql &= " m.* "
            strSql &= " From M_FOLDER as m"
            strSql &= " Where m.folder_id = " & CLng(strId).ToString
            objComm.CommandText = strSql
            objRead = objComm.ExecuteReader()
            If objRead.HasRows = False Then
            Else
                objRead.Read()
                Me.txtFileExtend.Text = basComm.pIn2String(objRead.Item("拡張子"))
                Me.txtSerchYMD.Text = basComm.pIn2String(objRead.Item("最新調査日"), False, basComm.pFORMAT_DATE_YMDTIME)
                Me.txtSerchYMDprev.Text = basComm.pIn2String(objRead.Item("前回調査日"), False, basComm.pFORMAT_DATE_YMDTIME)
                Me.txtMinute.Text = basComm.pIn2Number(objRead.Item("最新調査時間分"))
                Me.txtCountAll.Text = basComm.pIn2Number(objRead.Item("ファイル数最新")).ToString("#,##0")
                Me.txtCountInsert.Text = basComm.pIn2Number(objRead.Item("最新追加件数")).ToString("#,##0")
                Me.txtCountUpdate.Text = basComm.pIn2Number(objRead.Item("最新更新件数")).ToString("#,##0")
                Me.txtFolderChange.Text = basComm.pIn2String(objRead.Item("フォルダ変更保存"))
                Me.txtFolderSashi.Text = basComm.pIn2String(objRead.Item("フォルダ差換え"))
                ' The search count shows 0 when there is no previous search date, and at least 1
                ' otherwise, even if the stored count is 0.
                If Me.txtSerchYMDprev.Text.Length = 0 Then
                    Me.TxtSerchCount.Text = "0"
                Else
                    If basComm.pIn2Number(objRead.Item("調査回数")) = 0 Then
                        Me.TxtSerchCount.Text = "1"
                    Else
                        Me.TxtSerchCount.Text = basComm.pIn2Number(objRead.Item("調査回数")).ToString("#,##0")
                    End If
                End If

                ' An empty FILE_ID管理フラグ ticks ChkSubFolder whatever サブフォルダフラグ holds; only when
                ' that column has a value can a サブフォルダフラグ of 0 untick it.
                If basComm.pIn2String(objRead.Item("FILE_ID管理フラグ")).Length = 0 Then
                    ChkSubFolder.Checked = True
                ElseIf basComm.pIn2Number(objRead.Item("サブフォルダフラグ")) = 0 Then
                    ChkSubFolder.Checked = False
                Else
                    ChkSubFolder.Checked = True
                End If
                ' An empty value or 0 leaves the box unticked and any other number ticks it;
                ' 実行拡張子制御フラグ below follows the same rule.
                If basComm.pIn2String(objRead.Item("FILE_ID管理フラグ")).Length = 0 Then
                    ChkFileID.Checked = False
                ElseIf basComm.pIn2Number(objRead.Item("FILE_ID管理フラグ")) = 0 Then
                    ChkFileID.Checked = False
                Else
                    ChkFileID.Checked = True
                End If
                If basComm.pIn2String(objRead.Item("実行拡張子制御フラグ")).Length = 0 Then
                    ChkRenameBat.Checked = False
                ElseIf basComm.pIn2Number(objRead.Item("実行拡張子制御フラグ")) = 0 Then
                    ChkRenameBat.Checked = False
                Else
                    ChkRenameBat.Checked = True
                End If
                ' The FILE_ID choice is also copied into the shared
                ' basFileCheck.pbolFileIdSetProperty, so code outside this method sees it.
                basFileCheck.pbolFileIdSetProperty = ChkFileID.Checked
                ' A valid folder uses the form's own colours; an invalid one is shown as white on
                ' red.
                If basComm.pIn2Number(objRead.Item("invalid_flg")) = 0 Then
                    ChkInvalidEdit.Checked = False
                    ChkInvalidEdit.BackColor = MyBase.BackColor
                    ChkInvalidEdit.ForeColor = MyBase.ForeColor
                Else
                    ChkInvalidEdit.Checked = True
                    ChkInvalidEdit.BackColor = Color.Red
                    ChkInvalidEdit.ForeColor = Color.White
                End If
                '下記項目をON/OFF反転
                If basComm.pIn2Number(objRead.Item("MODE_READ_ONLY")) = 0 Then
                    chkModeReadOnly.Checked = False
                Else
                    chkModeReadOnly.Checked = True
                End If
                ' These two boxes are inverted: a stored 0 ticks them and any other number unticks
                ' them, matching MDBUpdateM_FOLDER, which writes 0 when they are ticked. An empty
                ' column leaves them unticked.
                If basComm.pIn2String(objRead.Item("DSO_SERACH_FLG")).Length = 0 Then
                    chkDSONoSerach.Checked = False
                ElseIf basComm.pIn2Number(objRead.Item("DSO_SERACH_FLG")) = 0 Then
                    chkDSONoSerach.Checked = True
                Else
                    chkDSONoSerach.Checked = False
                End If
                If basComm.pIn2String(objRead.Item("TEXT_EDITOR_FLG")).Length = 0 Then
                    chkTextEdtior.Checked = False
                ElseIf basComm.pIn2Number(objRead.Item("TEXT_EDITOR_FLG")) = 0 Then
                    chkTextEdtior.Checked = True
                Else
                    chkTextEdtior.Checked = False
                End If
                infM_FOLDER_Template.lngFolderID = basComm.pIn2Number(strId)
                ' The template lookup picks the button colour: failed resets it to cmdHelp's
                ' colour, ok with bolSettingTemplate set turns it light green, and ok without a
                ' template leaves it unchanged.
                basComm.pRetVal = basFileCheck.pMDBGetSettingFolderTemplate(infM_FOLDER_Template, True)
                If basComm.pRetVal = basComm.eRetCode.failed Then
                    cmdSettingFolder.BackColor = Me.cmdHelp.BackColor
                Else
                    If infM_FOLDER_Template.bolSettingTemplate = False Then
                    Else
                        cmdSettingFolder.BackColor = Color.LightGreen
                    End If
                End If
                MDBGetM_FOLDER = basComm.eRetCode.ok
            End If
            objRead.Close()
        Catch ex As Exception
            strMsgBoxMsg = "MDBGetM_FOLDER.で処理エラーがありました."
            strMsgBoxMsg &= vbCrLf & " " & ex.Message
            strMsgBoxMsg &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsgBoxMsg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            ' Closes a reader that is still open after an exception.
            If objRead IsNot Nothing AndAlso Not objRead.IsClosed Then objRead.Close()
            objComm.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Writes LstFolder back to M_FOLDER, one statement per list line. A line with no tab, or one
    ''' whose folder_id has no row, is inserted as a new folder. Other lines update the existing row
    ''' unless bolAddNewOnly is True, in which case they are skipped. The first failing statement
    ''' ends the loop, and rows written before it are not undone here.
    ''' </summary>
    Private Function MDBWriteFolderList(Optional ByVal bolAddNewOnly As Boolean = False) As basComm.eRetCode
        MDBWriteFolderList = basComm.eRetCode.failed
        Dim strMsgBoxMsg As String = ""
        Dim objComm As New OleDbCommand
        Dim objRead As OleDbDataReader = Nothing
        Dim bolAddNew As Boolean = False

        Dim i As Integer = 0
        Dim strSql As String = ""
        Dim strItem As String = ""
        Dim aryItem() As String = Nothing

        Try
            objComm.Connection = basFileCheck.pDBConn

            For i = 0 To LstFolder.Items.Count - 1
                strItem = CStr(LstFolder.Items(i))
                aryItem = Split(strItem, vbTab)
                ' A line without a tab splits into a single field, so it is always inserted.
                ' Example: "D:\Work" gives aryItem(0) = "D:\Work" and an INSERT.
                If aryItem.Length = 1 Then
                    '新規フォルダ
                    bolAddNew = True
                Else
                    strSql = "Select "
                    strSql &= " m.* "
                    strSql &= " From M_FOLDER as m"
                    ' The id is the third field, built by MDBGetFolderList as mSPACE200 plus
                    ' folder_id; it is trimmed and converted with CLng before going into the SQL.
                    strSql &= " Where folder_id = " & CLng(aryItem(2).Trim).ToString
                    objComm.CommandText = strSql
                    objRead = objComm.ExecuteReader()
                    If objRead.HasRows = False Then
                        ' The existence check alone decides between insert and update, so a line
                        ' whose row no longer exists is inserted rather than updated.
                        bolAddNew = True
                    Else
                        bolAddNew = False
                    End If
                    objRead.Close()
                End If

                strSql = ""
                If bolAddNew = True Then
                    '------------------------------------------------------------------------------------------
                    ' 新規フォルダの登録
                    '------------------------------------------------------------------------------------------
                    strSql = " InSert Into M_FOLDER ( "
                    strSql &= " folder_name"
                    strSql &= ",サブフォルダフラグ"
                    strSql &= " ,mk_date"
                    strSql &= " ,up_date"
                    strSql &= " ,mk_computer"
                    strSql &= " ,up_computer"
                    strSql &= " ,mk_loginuser"
                    strSql &= " ,up_loginuser"
                    strSql &= " ) Values ("
                    ' The INSERT takes folder_name from the first field: the whole line when it
                    ' has no tab, and the padded title field otherwise. Single quotes are doubled,
                    ' サブフォルダフラグ starts at 1, and both the mk_* and up_* columns get the current
                    ' time, computer and login user.
                    strSql &= "  '" & aryItem(0).Trim.Replace("'", "''") & "' "
                    strSql &= "  ,1 "
                    strSql &= " , " & pCDATE & Now.ToString(basComm.pFORMAT_DATE_YMDTIME) & pCDATE
                    strSql &= " , " & pCDATE & Now.ToString(basComm.pFORMAT_DATE_YMDTIME) & pCDATE
                    strSql &= " ,'" & basFileCheck.pCompuerName.Replace("'", "''") & "' "
                    strSql &= " ,'" & basFileCheck.pCompuerName.Replace("'", "''") & "' "
                    strSql &= " ,'" & basFileCheck.pCompuerLogInUserName.Replace("'", "''") & "' "
                    strSql &= " ,'" & basFileCheck.pCompuerLogInUserName.Replace("'", "''") & "' "
                    strSql &= " ) "
                ElseIf bolAddNewOnly = False Then
                    '------------------------------------------------------------------------------------------
                    ' 既存フォルダの更新
                    '------------------------------------------------------------------------------------------
                    strSql = " UpDate M_FOLDER Set "
                    ' The update rewrites folder_name from the second field and refreshes the up_*
                    ' columns; other columns are left untouched.
                    strSql &= " folder_name = '" & aryItem(1).Trim.Replace("'", "''") & "' "
                    strSql &= " ,up_date        =  " & pCDATE & Now.ToString(basComm.pFORMAT_DATE_YMDTIME) & pCDATE
                    strSql &= " ,up_computer    = '" & basFileCheck.pCompuerName.Replace("'", "''") & "' "
                    strSql &= " ,up_loginuser   = '" & basFileCheck.pCompuerLogInUserName.Replace("'", "''") & "' "
                    strSql &= " Where folder_id = " & CLng(aryItem(2).Trim).ToString
                End If
                ' An empty statement only arises for an existing row under bolAddNewOnly, so
                ' nothing is executed for that line.
                If strSql.Length = 0 Then
                Else
                    objComm.CommandText = strSql
                    objComm.ExecuteNonQuery()
                End If
            Next i
            MDBWriteFolderList = basComm.eRetCode.ok
        Catch ex As OleDbException
            strMsgBoxMsg = "pMDBWriteFolderList.で処理エラーがありました."
            strMsgBoxMsg &= vbCrLf & " " & ex.Message
            strMsgBoxMsg &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsgBoxMsg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            strMsgBoxMsg = "pMDBWriteFolderList.で処理エラーがありました."
            strMsgBoxMsg &= vbCrLf & " " & ex.Message
            strMsgBoxMsg &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsgBoxMsg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objComm.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Updates one M_FOLDER row, chosen by the numeric strId, from the detail controls. With
    ''' bolSaveAll False, only 拡張子 is written and the up_* columns are left alone. Otherwise every
    ''' detail field, flag and count, plus the up_* columns, is written. A non-numeric strId throws
    ''' in CLng before anything runs, and the error is reported.
    ''' </summary>
    Private Function MDBUpdateM_FOLDER(ByVal strId As String, Optional ByVal bolSaveAll As Boolean = True) As basComm.eRetCode
        MDBUpdateM_FOLDER = basComm.eRetCode.failed
        Dim strMsgBoxMsg As String = ""
        Dim objComm As New OleDbCommand
        Dim strReturn As String = ""
        Dim strSql As String = ""
        Dim lngMinute As Single = 0

        Try
            objComm.Connection = basFileCheck.pDBConn
            strSql = " UpDate M_FOLDER"
            strSql &= " Set "
            strSql &= " 拡張子 = '" & Me.txtFileExtend.Text.Trim.Replace("'", "''") & "' "
            If bolSaveAll = False Then
            Else
                strSql &= ",フォルダ変更保存 = '" & Me.txtFolderChange.Text.Trim.Replace("'", "''") & "' "
                strSql &= ",フォルダ差換え   = '" & Me.txtFolderSashi.Text.Trim.Replace("'", "''") & "' "
                ' An empty date box stores NULL; otherwise the box text goes in as a quoted
                ' string, so the database must accept that text as a date.
                If Me.txtSerchYMD.Text.Length = 0 Then
                    strSql &= ",最新調査日 = null "
                Else
                    strSql &= ",最新調査日 = '" & Me.txtSerchYMD.Text.Trim.Replace("'", "''") & "' "
                End If
                If Me.txtSerchYMDprev.Text.Length = 0 Then
                    strSql &= ",前回調査日 = null "
                Else
                    strSql &= ",前回調査日 = '" & Me.txtSerchYMDprev.Text.Trim.Replace("'", "''") & "' "
                End If

                ' Check boxes become 1 or 0. The DSO and text editor boxes are stored inverted, as
                ' 0 when ticked, matching how MDBGetM_FOLDER reads them back.
                If Me.ChkSubFolder.Checked = True Then
                    strSql &= ",サブフォルダフラグ = 1 "
                Else
                    strSql &= ",サブフォルダフラグ = 0 "
                End If
                If Me.ChkFileID.Checked = True Then
                    strSql &= ",FILE_ID管理フラグ = 1 "
                Else
                    strSql &= ",FILE_ID管理フラグ = 0 "
                End If
                If Me.ChkRenameBat.Checked = True Then
                    strSql &= ",実行拡張子制御フラグ = 1 "
                Else
                    strSql &= ",実行拡張子制御フラグ = 0 "
                End If
                If Me.chkDSONoSerach.Checked = True Then
                    strSql &= ",DSO_SERACH_FLG = 0 "
                Else
                    strSql &= ",DSO_SERACH_FLG = 1 "
                End If
                If Me.chkTextEdtior.Checked = True Then
                    strSql &= ",TEXT_EDITOR_FLG = 0 "
                Else
                    strSql &= ",TEXT_EDITOR_FLG = 1 "
                End If

                ' Counts are converted by pIn2Number from the box text, which MDBGetM_FOLDER fills
                ' with thousands separators.
                strSql &= ",ファイル数最新 = " & basComm.pIn2Number(txtCountAll.Text)
                strSql &= ",ファイル数前回 = " & basComm.pIn2Number(txtCountAllprev.Text)
                strSql &= ",最新追加件数   = " & basComm.pIn2Number(txtCountInsert.Text)
                strSql &= ",最新更新件数   = " & basComm.pIn2Number(txtCountUpdate.Text)
                strSql &= ",調査回数       = " & basComm.pIn2Number(Me.TxtSerchCount.Text)
                ' The latest search time is never stored below 1 minute. Example: a box that
                ' pIn2Number turns into 0 is written as 1.
                lngMinute = basComm.pIn2Number(txtMinute.Text)
                If lngMinute < 1 Then lngMinute = 1
                strSql &= ",最新調査時間分 = " & lngMinute
                strSql &= ",前回調査時間分 = " & basComm.pIn2Number(txtMinuteprev.Text)
                strSql &= " ,up_date      =  " & pCDATE & Now.ToString(basComm.pFORMAT_DATE_YMDTIME) & pCDATE
                strSql &= " ,up_computer  = '" & basFileCheck.pCompuerName.Replace("'", "''") & "' "
                strSql &= " ,up_loginuser = '" & basFileCheck.pCompuerLogInUserName.Replace("'", "''") & "' "
            End If
            strSql &= " Where folder_id = " & CLng(strId).ToString
            objComm.CommandText = strSql
            objComm.ExecuteNonQuery()
            MDBUpdateM_FOLDER = basComm.eRetCode.ok
        Catch ex As OleDbException
            strMsgBoxMsg = "MDBUpdateM_FOLDER.で処理エラーがありました."
            strMsgBoxMsg &= vbCrLf & " " & ex.Message
            strMsgBoxMsg &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsgBoxMsg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            strMsgBoxMsg = "MDBUpdateM_FOLDER.で処理エラーがありました."
            strMsgBoxMsg &= vbCrLf & " " & ex.Message
            strMsgBoxMsg &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsgBoxMsg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objComm.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Marks one folder as invalid (invalid_flg 1) or valid (0) and refreshes the up_* columns.
    ''' MDBGetFolderList hides rows with a non-zero flag unless ChkInvalid is ticked.
    ''' </summary>
    Private Function MDBWriteFolderInvalidflg(ByVal strId As String, ByVal bolInvalidOn As Boolean) As basComm.eRetCode
        MDBWriteFolderInvalidflg = basComm.eRetCode.failed
        Dim strMsgBoxMsg As String = ""
        Dim objComm As New OleDbCommand
        Dim strReturn As String = ""
        Dim strSql As String = ""
        Dim intInvalidflg As Integer = 0

        Try
            If bolInvalidOn Then
                intInvalidflg = 1
            Else
                intInvalidflg = 0
            End If
            objComm.Connection = basFileCheck.pDBConn
            strSql = " UpDate M_FOLDER Set "
            strSql &= " invalid_flg = " & intInvalidflg
            strSql &= " ,up_date     =  " & pCDATE & Now.ToString(basComm.pFORMAT_DATE_YMDTIME) & pCDATE
            strSql &= " ,up_computer = '" & basFileCheck.pCompuerName.Replace("'", "''") & "' "
            strSql &= " ,up_loginuser = '" & basFileCheck.pCompuerLogInUserName.Replace("'", "''") & "' "
            strSql &= " Where folder_id = " & CLng(strId).ToString
            objComm.CommandText = strSql
            objComm.ExecuteNonQuery()
            MDBWriteFolderInvalidflg = basComm.eRetCode.ok
        Catch ex As OleDbException
            strMsgBoxMsg = "MDBWriteFolderInvalidflg.で処理エラーがありました."
            strMsgBoxMsg &= vbCrLf & " " & ex.Message
            strMsgBoxMsg &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsgBoxMsg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            strMsgBoxMsg = "MDBWriteFolderInvalidflg.で処理エラーがありました."
            strMsgBoxMsg &= vbCrLf & " " & ex.Message
            strMsgBoxMsg &= vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsgBoxMsg, "確認",
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            objComm.Dispose()
        End Try
    End Function
End Class
