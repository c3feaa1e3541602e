' Writes edits made on the file list form back to the OLE DB database through the shared
' connection pDBConn, and for most fields copies the saved value into the matching cell of
' objGrid. Each writer builds its SQL text, binds values to positional ? parameters in placeholder
' order, and runs it. Any exception is reported in a message box rather than rethrown, so callers
' see only the returned eRetCode. Several methods read first so they can choose between INSERT and
' UPDATE or skip a duplicate, and the bookmark saver calls MDBInSertM_BOOKMARK only for names
' newly added to its combo box. Three of the methods raise the shared flag mbolGridEventsOn while
' they write to the grid, and MDBSetStatusDivlist applies a folder's division names to the status
' menus and check boxes.
Imports weldaVex.basFileCheck
Imports weldaVex.basComm
Imports weldaVex.basCommForm


Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

    'イベントを発生させるか

    '


    '-------------------------------------------------------------------------------
    '   各区分の定義
    '-------------------------------------------------------------------------------

    '処理欄に入る情報

    '

    '
    ' 機能：参考にした、参考にしてるファイル名セット
    ' 備考：Function
    '
    '  File_id  参考にしてるファイルID
    '  strFileID　参考にされているファイル名　フルパス
    '  
    '
    '戻り値
    'failed 00000    :例外発生終了
    '
    '-----------------------------------------------------------------------
    Private Function MDBUpdateTFILEINFO_RefFile(ByVal intRowNo As Integer,
                                                ByVal strFileID As String,
                                                ByVal strReFileFull As String) As eRetCode

        ' Stores the referenced file path for one file in the current folder and copies it into
        ' grid row intRowNo. The row is matched on both FILE_ID and the trimmed text of
        ' txtFolderID, so the same file ID under another folder is left unchanged. A Nothing path
        ' is written to the table as an empty string, while the grid cell gets the argument
        ' exactly as passed.
        Dim strMsg As String = ""
        Dim strFolderId As String = txtFolderID.Text.Trim
        ' The flag's value on entry is saved here and restored at the end, so a caller keeps
        ' whatever setting it had before the call.
        Dim bolOldEventOn As Boolean = mbolGridEventsOn
        Dim cmd As New OleDb.OleDbCommand
        Dim strSql As String = ""

        mbolGridEventsOn = True

        Try
            ''''''''''''''''''''''''''
            'テーブル登録
            ''''''''''''''''''''''''''
            cmd.Connection = pDBConn
            strSql = "UPDATE T_FILEINFO"
            strSql += " SET "
            strSql += " REF_FILE_FULL    = ? "
            strSql += " WHERE  FILE_ID   = ? "
            strSql += " AND    FOLDER_ID = ? "

            cmd.CommandText = strSql
            ' OLE DB binds ? placeholders in the order the parameters are added, not by name, so
            ' these three must stay in the statement's order: REF_FILE_FULL, FILE_ID, FOLDER_ID.
            cmd.Parameters.AddWithValue("@REF_FILE_FULL", If(strReFileFull, ""))
            cmd.Parameters.AddWithValue("@FILE_ID", strFileID)
            cmd.Parameters.AddWithValue("@FOLDER_ID", strFolderId)
            ' If this throws, control jumps to the Catch. The grid cell below then keeps its old
            ' value, and the return value stays at the enum's default.
            cmd.ExecuteNonQuery()

            'Recode Ok
            Me.objGrid.Item(COL_REF_FILE_FULL, intRowNo).Value = strReFileFull

            MDBUpdateTFILEINFO_RefFile = eRetCode.ok

        Catch ex As Exception
            strMsg = "MDBUpdateTFILEINFO_RefFile.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            cmd.Dispose()

        End Try

        ' Runs whether or not the update failed, because it sits after the Try block, and puts
        ' back the flag saved at entry.
        mbolGridEventsOn = bolOldEventOn

    End Function


    '
    ' 機能：Memo
    ' 備考：Function
    '
    '  ID   
    '  
    '  
    '  
    '
    '戻り値
    'failed 00000    :例外発生終了
    '
    '-----------------------------------------------------------------------
    Private Function MDBUpdateFileOpenDate(ByVal intRowNoCurr As Integer) As eRetCode

        ' Stamps the current time as the open date of the file on grid row intRowNoCurr, using
        ' that row's COL_FILE_ID cell as the key. The UPDATE matches on file_id alone, so every
        ' T_FILEINFO row with that ID is stamped, whatever its folder. One DateTime captured at
        ' entry feeds both the table and the grid, so both show the same instant.
        Dim intRowIndex As Integer = 0
        Dim intRowCount As Integer = Me.objGrid.RowCount - 1
        Dim intCnt As Integer = 0
        Dim strMsg As String = ""
        Dim strFileID As String = ""

        Dim strSql As String = ""
        Dim cmd As New OleDb.OleDbCommand
        Dim dtNow As DateTime = Now

        Dim intMax As Integer = 0

        Try
            mbolGridEventsOn = True

            cmd.Connection = pDBConn

            lblMessageStatus.Visible = False

            ''Direct Connect
            strFileID = pIn2String(Me.objGrid.Item(COL_FILE_ID, intRowNoCurr).Value, False, "", False)

            strSql = "Update T_FILEINFO"
            strSql += " SET "
            ' The time goes into the SQL text as a literal formatted with pFORMAT_DATE_YMDTIME and
            ' wrapped by pCDATE on both sides. Only file_id is bound, so it is the single ? in the
            ' statement.
            strSql += " open_file_date = " & pCDATE & dtNow.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
            strSql += " Where file_id  = ? "

            cmd.CommandText = strSql
            cmd.Parameters.AddWithValue("@file_id", strFileID.ToString())
            cmd.ExecuteNonQuery()

            'Recode Ok
            MDBUpdateFileOpenDate = eRetCode.ok
            ' The grid gets a shorter form of the same time; for example, quarter past nine in the
            ' morning appears as the yy/MM/dd date followed by 09:15. This line is reached only
            ' after the update succeeds.
            Me.objGrid.Item(COL_FILEOPEN, intRowNoCurr).Value = Format(dtNow, "yy/MM/dd HH:mm")

        Catch ex As Exception
            strMsg = "MDBUpdateFileOpenDate.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            cmd.Dispose()

        End Try
        ' Set to False whatever the flag was on entry, unlike MDBUpdateTFILEINFO_RefFile, which
        ' restores the earlier value.
        mbolGridEventsOn = False

    End Function


    '
    ' 機能：Memo
    ' 備考：Function
    '
    '  ID   
    '  
    '  
    '  
    '
    '戻り値
    'failed 00000    :例外発生終了
    '
    '-----------------------------------------------------------------------
    Private Function MDBUpdateFileCheckPoint(intRowNoCurr As Integer) As eRetCode

        ' Saves the text of txtCheckPoint as the 確認状態 value of the file on grid row intRowNoCurr
        ' and echoes it into that row's COL_CHECKPOINT cell. Like the open-date writer, it matches
        ' on file_id alone and sets mbolGridEventsOn to False on exit.
        Dim intRowIndex As Integer = 0
        Dim intRowCount As Integer = Me.objGrid.RowCount - 1
        Dim intCnt As Integer = 0
        Dim strMsg As String = ""
        Dim strFileID As String = ""
        Dim strCheckPoint As String = ""

        Dim strSql As String = ""
        Dim cmd As New OleDb.OleDbCommand
        Dim dtNow As DateTime = Now

        Dim intMax As Integer = 0

        Try
            mbolGridEventsOn = True

            cmd.Connection = pDBConn

            lblMessageStatus.Visible = False

            ''Direct Connect
            strFileID = pIn2String(Me.objGrid.Item(COL_FILE_ID, intRowNoCurr).Value, False, "", False)

            ' Trimmed, with each ASCII apostrophe, Chr(39), changed to the full-width ’. For
            ' example, " it's " becomes "it’s", and this converted text is what both the table and
            ' the grid receive.
            strCheckPoint = txtCheckPoint.Text.Trim.Replace(Chr(39), "’")

            strSql = "Update T_FILEINFO"
            strSql += " SET "
            ' An empty result sets the column to NULL without a parameter, so the statement then
            ' has one ? and only @file_id is bound. Input made only of spaces trims to empty and
            ' takes this branch.
            If strCheckPoint.Length = 0 Then
                strSql += " 確認状態 = null"
            Else
                strSql += " 確認状態 = ?"
                cmd.Parameters.AddWithValue("@確認状態", strCheckPoint)
            End If
            strSql += " Where file_id = ? "
            ' Added after the optional @確認状態 so the positional order still matches the SQL, where
            ' the check-point value, when present, comes before file_id.
            cmd.Parameters.AddWithValue("@file_id", strFileID.ToString())

            cmd.CommandText = strSql
            cmd.ExecuteNonQuery()

            'Recode Ok
            MDBUpdateFileCheckPoint = eRetCode.ok
            ' In the NULL case the grid cell gets an empty string rather than Nothing.
            Me.objGrid.Item(COL_CHECKPOINT, intRowNoCurr).Value = strCheckPoint


        Catch ex As Exception
            strMsg = "MDBUpdateFileCheckPoint.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            cmd.Dispose()

        End Try
        mbolGridEventsOn = False

    End Function

    '
    ' 機能：File追加コメント登録
    ' 備考：Function
    '
    '  File_id  ファイルID
    '  strCommentId コメントID　空白であれば、RENNOを取らなければならない。
    '  
    '
    '戻り値
    'failed 00000    :例外発生終了
    '
    '-----------------------------------------------------------------------
    Private Function MDBWriteFileComment(ByVal strFileId As String,
                                         ByVal strCommentId As String) As eRetCode

        ' Saves the two comment boxes and the status combo text as one T_FILECOMMNET_EXT record
        ' for strFileId. An empty strCommentId inserts a new record with invalid_flg set to
        ' pINT_INVALID_OFF and equal create and update stamps. Any other value is used as the
        ' ren_no of an existing record, whose comments, status and update stamps are rewritten.
        ' The grid is not touched.
        Dim strMsg As String = ""

        Dim cmd1 As New OleDb.OleDbCommand

        Dim rd1 As OleDb.OleDbDataReader = Nothing


        Dim strSql As String = ""
        Dim bolInsert As Boolean
        Dim intMax As Integer = 0
        Dim strText As String = ""
        Dim strWk() As String = Nothing


        Try
            'Direct Connect
            cmd1.Connection = pDBConn

            ' A Nothing strCommentId throws on Length inside the Try, so nothing is written and
            ' the generic message box appears.
            If strCommentId.Length = 0 Then
                bolInsert = True
            Else
                bolInsert = False
            End If

            'Read Ok condition
            strSql = ""
            If bolInsert Then
                ''''''''''''''''''''''''''
                'テーブル登録
                ''''''''''''''''''''''''''
                strSql = " InSert Into T_FILECOMMNET_EXT ( "
                strSql += "  file_id"
                strSql += " ,comment1"
                strSql += " ,comment2"
                strSql += " ,status"
                strSql += " ,invalid_flg"
                strSql += " ,mk_date"
                strSql += " ,up_date"
                strSql += " ,mk_loginuser"
                strSql += " ,up_loginuser"
                strSql += " ,mk_computer"
                strSql += " ,up_computer"
                strSql += " ) Values ("
                strSql += "  ?"
                strSql += " ,?"
                strSql += " ,?"
                strSql += " ,?"
                ' The values after the four ? marks are built into the SQL text: the invalid flag,
                ' then two timestamps from Now in pFORMAT_DATE_YMDTIME between pCDATE marks, then
                ' the login user and the computer name, each written to both its mk_ and up_
                ' column.
                strSql += " , " & pINT_INVALID_OFF.ToString
                strSql += " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSql += " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSql += " ,'" & pCompuerLogInUserName & "' "
                strSql += " ,'" & pCompuerLogInUserName & "' "
                strSql += " ,'" & pCompuerName & "' "
                strSql += " ,'" & pCompuerName & "' "
                strSql += " ) "

                ' Added in the order of the four ? marks: file_id, comment1, comment2, status. The
                ' comments get the apostrophe-to-’ swap, while the status text is only trimmed.
                cmd1.Parameters.AddWithValue("@file_id", strFileId)
                cmd1.Parameters.AddWithValue("@comment1", TxtFileComment01.Text.Trim.Replace(Chr(39), "’"))
                cmd1.Parameters.AddWithValue("@comment2", TxtFileComment02.Text.Trim.Replace(Chr(39), "’"))
                cmd1.Parameters.AddWithValue("@status", cmbCommentStatus.Text.Trim)

            Else
                ''''''''''''''''''''''''''
                'テーブル登録(ReWrite)
                ''''''''''''''''''''''''''
                strSql = " UpDate T_FILECOMMNET_EXT "
                strSql += " SET "
                strSql += "  comment1 = ? "
                strSql += " ,comment2 = ? "
                strSql += " ,status    = ? "
                strSql += " ,up_date      =  " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSql += " ,up_computer  = '" & pCompuerName & "' "
                strSql += " ,up_loginuser = '" & pCompuerLogInUserName & "' "
                strSql += " Where file_id = ? "
                strSql += " and   ren_no = ? "

                ' The order follows the statement: the three SET values first, then file_id and
                ' ren_no from the WHERE clause. If no row has this file_id and ren_no, the update
                ' changes nothing and the method still returns ok.
                cmd1.Parameters.AddWithValue("@comment1", TxtFileComment01.Text.Trim.Replace(Chr(39), "’"))
                cmd1.Parameters.AddWithValue("@comment2", TxtFileComment02.Text.Trim.Replace(Chr(39), "’"))
                cmd1.Parameters.AddWithValue("@status", cmbCommentStatus.Text.Trim)
                cmd1.Parameters.AddWithValue("@file_id", strFileId)
                cmd1.Parameters.AddWithValue("@ren_no", strCommentId)

            End If

            cmd1.CommandText = strSql
            cmd1.ExecuteNonQuery()


            'Red Ok
            MDBWriteFileComment = eRetCode.ok

        Catch ex As OleDb.OleDbException
            strMsg = "MDBWriteFileComment.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch ex As Exception
            strMsg = "MDBWriteFileComment.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            cmd1.Dispose()

        End Try

    End Function


    '
    ' 機能：ReWrite if Comment is exist
    '       File追加コメント登録
    ' 備考：Function
    '
    '  File_id  ファイルID
    '  
    '  
    '
    '戻り値
    'failed 00000    :例外発生終了
    '
    '-----------------------------------------------------------------------
    Private Function MDBWriteFileShioriBookMark(ByVal strFileId As String,
                                                ByVal intRowNo As Integer) As eRetCode

        ' Saves the しおり text and bookmark name of one file to T_FILEINFO and registers a newly
        ' typed bookmark name in both bookmark combo boxes and in M_BOOKMARK. Both values are then
        ' written into the grid row that holds the current cell. A SELECT first checks that
        ' T_FILEINFO has a row for strFileId, and the UPDATE runs only when one exists; the
        ' bookmark and grid steps run in either case.
        Dim strMsg As String = ""

        Dim cmd1 As New OleDb.OleDbCommand

        Dim rd1 As OleDb.OleDbDataReader = Nothing


        Dim strSql As String = ""
        Dim bolInsert As Boolean
        Dim intMax As Integer = 0
        Dim strText As String = ""
        Dim strWk() As String = Nothing

        Dim strBookMark As String = Me.cmbBookMark.Text.Trim.Replace(Chr(39), "’")
        Dim strShiori As String = Me.txtShiori.Text.Trim.Replace(Chr(39), "’")
        ' Counted before pAddComboBoxItem runs, because comparing this count with the one
        ' afterwards is how a name new to the list is told apart from one already in it.
        Dim intItemCount As Integer = cmbBookMark.Items.Count

        ' Blank inputs are stored as "-", so an empty しおり or bookmark never reaches the table as
        ' an empty string. Further down, "-" also means there is no bookmark to register.
        If strBookMark.Length = 0 Then
            strBookMark = "-"
        End If
        If strShiori.Length = 0 Then
            strShiori = "-"
        End If

        Try
            'Direct Connect
            cmd1.Connection = pDBConn

            'Read Ok condition
            strSql = ""
            strSql = "Select "
            strSql += " t.* "
            strSql += " From T_FILEINFO as t"
            strSql += " Where t.file_id = ? "

            cmd1.CommandText = strSql
            cmd1.Parameters.AddWithValue("@file_id", strFileId)
            rd1 = cmd1.ExecuteReader()

            If rd1.HasRows = False Then
                bolInsert = True
            Else
                bolInsert = False
            End If
            ' The reader is closed before the same command and connection run the UPDATE.
            rd1.Close()

            strSql = ""
            If bolInsert Then

            Else
                ''''''''''''''''''''''''''
                'テーブル登録(ReWrite)
                ''''''''''''''''''''''''''
                strSql = " UpDate T_FILEINFO Set "
                strSql += "  しおり       = ? "
                strSql += ", BOOK_MARK_NM = ? "
                strSql += " ,up_date      =  " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSql += " ,up_computer  = '" & pCompuerName & "' "
                strSql += " ,up_loginuser = '" & pCompuerLogInUserName & "' "
                strSql += " Where file_id = ? "

                cmd1.CommandText = strSql
                ' Removes the @file_id added for the SELECT. If it stayed, it would bind to the
                ' first ? and shift every later value by one.
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@しおり", strShiori)
                cmd1.Parameters.AddWithValue("@BOOK_MARK_NM", strBookMark)
                cmd1.Parameters.AddWithValue("@file_id", TxtFileIDCurr.Text.Trim)
                cmd1.ExecuteNonQuery()

            End If


            'ブックマークマスターへの書き込み
            If strBookMark = "-" Then
                'Nothing at All( "-" can not be update )
            Else
                ' A "-" bookmark skips this block. Otherwise the name goes into cmbBookMark and
                ' cmbWhereBookMark, and it is inserted into M_BOOKMARK only if cmbBookMark grew: 5
                ' items before and 6 after runs MDBInSertM_BOOKMARK, while 5 and 5 does not. The
                ' insert's result goes to pRetVal and does not affect this method's return value.
                pAddComboBoxItem(strBookMark, Me.cmbBookMark, True, True, False)
                pAddComboBoxItem(strBookMark, Me.cmbWhereBookMark, True, True, False)
                If intItemCount = Me.cmbBookMark.Items.Count Then
                    'NothingAtAll
                Else

                    'BookMarkAdd
                    pRetVal = MDBInSertM_BOOKMARK(strBookMark)

                End If
            End If

            '
            objGrid.Item(COL_BOOKMARK, objGrid.CurrentCell.RowIndex).Value = strBookMark
            ' Both grid cells receive the converted values, so they show "-" for blanks and ’ for
            ' apostrophes, the same as the table.
            objGrid.Item(COL_しおり, objGrid.CurrentCell.RowIndex).Value = strShiori

            'Red Ok
            MDBWriteFileShioriBookMark = eRetCode.ok

        Catch ex As OleDb.OleDbException
            strMsg = "MDBWriteFileShioriBookMark.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch ex As Exception
            strMsg = "MDBWriteFileShioriBookMark.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            cmd1.Dispose()

        End Try

    End Function


    '
    ' 機能：BookMark insert
    ' 備考：Function
    '
    '  strBookMark
    '  
    '  
    '
    '戻り値
    'failed 00000    :例外発生終了
    '
    '-----------------------------------------------------------------------
    Private Function MDBInSertM_BOOKMARK(ByVal strBookMark As String) As eRetCode

        ' Adds strBookMark to M_BOOKMARK for the folder in txtFolderID unless a row with that
        ' folder and name already exists, so repeated calls for one name leave a single master
        ' row. A Nothing name is used as an empty string in both the lookup and the insert.
        ' Returns ok whether a row was inserted or already existed.
        Dim strMsg As String = ""
        Dim strSQL As String = ""

        Dim cmd1 As New OleDb.OleDbCommand

        Dim rd1 As OleDb.OleDbDataReader = Nothing


        Dim bolInsert As Boolean
        Dim intMax As Integer = 0
        Dim strFolderId As String = txtFolderID.Text

        Try
            'Direct Connect
            cmd1.Connection = pDBConn

            'Read Ok condition
            strSQL = ""
            strSQL = "Select "
            strSQL += " m.* "
            strSQL += " From M_BOOKMARK as m"
            strSQL += " Where m.FOLDER_ID    =  ? "
            strSQL += " AND   m.BOOK_MARK_NM = ? "

            cmd1.CommandText = strSQL
            cmd1.Parameters.AddWithValue("@FOLDER_ID", strFolderId)
            cmd1.Parameters.AddWithValue("@BOOK_MARK_NM", If(strBookMark, ""))
            rd1 = cmd1.ExecuteReader()

            ' Any matching row counts as existing, because INVALID_FLG is not part of the lookup;
            ' a name currently flagged invalid is therefore not inserted a second time.
            If rd1.HasRows = False Then
                bolInsert = True
            Else
                bolInsert = False
            End If
            rd1.Close()

            strSQL = ""
            If bolInsert Then
                ''''''''''''''''''''''''''
                'テーブル登録
                ''''''''''''''''''''''''''
                strSQL = " InSert Into M_BOOKMARK ( "
                strSQL += "  FOLDER_ID"
                strSQL += " ,BOOK_MARK_NM"
                strSQL += " ,INVALID_FLG"
                strSQL += " ,MK_DATE"
                strSQL += " ,UP_DATE"
                strSQL += " ,MK_LOGINUSER"
                strSQL += " ,UP_LOGINUSER"
                strSQL += " ,MK_COMPUTER"
                strSQL += " ,UP_COMPUTER"
                strSQL += " ) Values ("
                strSQL += "   ?"
                strSQL += " ,?"
                ' New rows start valid with pINT_INVALID_OFF. Their stamps, user and computer
                ' names are built into the SQL text, and only the folder ID and name are bound.
                strSQL += " , " & pINT_INVALID_OFF.ToString
                strSQL += " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSQL += " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSQL += " ,'" & pCompuerLogInUserName & "' "
                strSQL += " ,'" & pCompuerLogInUserName & "' "
                strSQL += " ,'" & pCompuerName & "' "
                strSQL += " ,'" & pCompuerName & "' "
                strSQL += " ) "
                cmd1.CommandText = strSQL
                ' Clears the two lookup parameters before binding again; if they were kept, four
                ' values would face the two ? marks.
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@FOLDER_ID", strFolderId)
                cmd1.Parameters.AddWithValue("@BOOK_MARK_NM", If(strBookMark, ""))
                cmd1.ExecuteNonQuery()
            Else
                'None At All 
            End If

            'Red Ok
            MDBInSertM_BOOKMARK = eRetCode.ok

        Catch ex As OleDb.OleDbException
            strMsg = "MDBInSertM_BOOKMARK.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch ex As Exception
            strMsg = "MDBInSertM_BOOKMARK.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            cmd1.Dispose()

        End Try

    End Function

    '
    ' 機能：Update M_BOOKMARK
    ' 備考：Function
    '
    '
    '  
    '
    '戻り値
    'failed 00000    :例外発生終了
    '
    '-----------------------------------------------------------------------
    Private Function MDBUpdateM_BOOKMARK() As eRetCode

        ' Sets INVALID_FLG on the folder's M_BOOKMARK rows to match the bookmark names that files
        ' in T_FILEINFO actually use. It collects the used names, marks every bookmark of the
        ' folder invalid, and then marks each used name valid again. If anything in that sequence
        ' throws, the Finally block marks every bookmark of the folder valid instead.
        Dim strMsg As String = ""
        Dim strSQL As String = ""

        Dim cmd1 As New OleDb.OleDbCommand

        Dim rd1 As OleDb.OleDbDataReader = Nothing


        Dim strFolderId As String = txtFolderID.Text
        Dim lstBookMark As New List(Of String)
        Dim intCnt As Integer = 0
        Dim bolError As Boolean = False

        Try
            'Direct Connect
            cmd1.Connection = pDBConn

            'Read Ok condition
            strSQL = ""
            strSQL = "Select "
            strSQL += " m.BOOK_MARK_NM "
            strSQL += " From T_FILEINFO as m"
            strSQL += " Where m.FOLDER_ID    =  ? "
            ' pMSG_HYPHEN is placed in the SQL text between quotes, so files whose bookmark equals
            ' it are left out and it is never marked valid here. Duplicate names are kept, so a
            ' name used by three files appears three times in the list.
            strSQL += " AND   m.BOOK_MARK_NM <> '" & pMSG_HYPHEN & "' "

            cmd1.CommandText = strSQL
            cmd1.Parameters.AddWithValue("@FOLDER_ID", strFolderId)
            rd1 = cmd1.ExecuteReader()

            If rd1.HasRows() = False Then

            Else

                While rd1.Read
                    lstBookMark.Add(pIn2String(rd1("BOOK_MARK_NM"), False, "", False))
                End While

            End If
            rd1.Close()

            ' When no file uses a bookmark, no flag is changed and the method returns ok, so the
            ' existing flags are not all set invalid.
            If lstBookMark.Count = 0 Then
                GoTo EndProc
            End If

            ''''''''''''''''''''''''''
            'テーブル登録
            ''''''''''''''''''''''''''
            strSQL = "UPDATE M_BOOKMARK"
            strSQL += " SET "
            ' Every bookmark of the folder is marked invalid first, and the loop below turns the
            ' used ones back. For example, master rows A, B and C, with files using A, A and C,
            ' end with A and C valid and B invalid; A is simply updated twice.
            strSQL += " INVALID_FLG      = " & pINT_INVALID_ON.ToString
            strSQL += " WHERE  FOLDER_ID = ? "

            cmd1.CommandText = strSQL
            cmd1.Parameters.Clear()
            cmd1.Parameters.AddWithValue("@FOLDER_ID", strFolderId)
            cmd1.ExecuteNonQuery()

            For intCnt = 0 To lstBookMark.Count - 1
                strSQL = "UPDATE M_BOOKMARK"
                strSQL += " SET "
                strSQL += " INVALID_FLG      = " & pINT_INVALID_OFF.ToString
                strSQL += " WHERE  FOLDER_ID    =  ? "
                strSQL += " AND    BOOK_MARK_NM = ? "

                cmd1.CommandText = strSQL
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@FOLDER_ID", strFolderId)
                cmd1.Parameters.AddWithValue("@BOOK_MARK_NM", lstBookMark(intCnt))
                cmd1.ExecuteNonQuery()
            Next

' This label is inside the Try, so the early jump still sets ok and still passes through Finally
' with bolError False.
EndProc:

            'Red Ok
            MDBUpdateM_BOOKMARK = eRetCode.ok

        Catch ex As OleDb.OleDbException
            strMsg = "MDBUpdateM_BOOKMARK.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            bolError = True

        Catch ex As Exception
            strMsg = "MDBUpdateM_BOOKMARK.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            bolError = True

        Finally

            ' Runs only after one of the handlers above has caught an error, and sets every
            ' bookmark of the folder valid, so a failure partway through the loop does not leave
            ' used names marked invalid. In that case the return value stays at the enum's
            ' default.
            If bolError = False Then
            Else

                strSQL = "UPDATE M_BOOKMARK"
                strSQL += " SET "
                strSQL += " INVALID_FLG = " & pINT_INVALID_OFF.ToString
                strSQL += " WHERE  FOLDER_ID = ? "

                cmd1.CommandText = strSQL
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@FOLDER_ID", strFolderId)
                cmd1.ExecuteNonQuery()
            End If

            cmd1.Dispose()

        End Try

    End Function


    '
    ' 機能：Comment write
    ' 備考：Function
    '
    '  strcomment
    '  
    '  
    '
    '戻り値
    'failed 00000    :例外発生終了
    '
    '-----------------------------------------------------------------------
    Private Function MDBWriteComment(ByVal strComment As String) As eRetCode

        ' Adds strComment to the M_COMMENT master only if the same text is not already there, so
        ' each comment text is stored once however often it is saved. The apostrophe-to-’ swap is
        ' applied to both the lookup and the insert so the key and the stored text match; for
        ' example, "don't" is looked up and stored as "don’t". Returns ok whether or not a row was
        ' inserted.
        Dim strMsg As String = ""

        Dim cmd1 As New OleDb.OleDbCommand

        Dim rd1 As OleDb.OleDbDataReader = Nothing


        Dim strSql As String = ""
        Dim bolInsert As Boolean
        Dim intMax As Integer = 0
        Dim strText As String = ""
        Dim strWk() As String = Nothing


        Try
            'Direct Connect
            cmd1.Connection = pDBConn

            'Read Ok condition
            strSql = ""
            strSql = "Select "
            strSql += " m.* "
            strSql += " From M_COMMENT as m"
            strSql += " Where m.comment = ? "

            cmd1.CommandText = strSql
            cmd1.Parameters.AddWithValue("@comment", If(strComment, "").Replace(Chr(39), "’"))
            rd1 = cmd1.ExecuteReader()

            If rd1.HasRows = False Then
                bolInsert = True
            Else
                bolInsert = False
            End If
            rd1.Close()

            strSql = ""
            If bolInsert Then
                ''''''''''''''''''''''''''
                'テーブル登録
                ''''''''''''''''''''''''''
                strSql = " InSert Into M_COMMENT ( "
                strSql += " comment"
                strSql += " ,mk_date"
                strSql += " ,up_date"
                strSql += " ,mk_loginuser"
                strSql += " ,up_loginuser"
                strSql += " ,mk_computer"
                strSql += " ,up_computer"
                strSql += " ) Values ("
                strSql += " ? "
                ' The create and update stamps use the same formatted form of Now, and both user
                ' columns and both computer columns get the same values.
                strSql += " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSql += " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSql += " ,'" & pCompuerLogInUserName & "' "
                strSql += " ,'" & pCompuerLogInUserName & "' "
                strSql += " ,'" & pCompuerName & "' "
                strSql += " ,'" & pCompuerName & "' "
                strSql += " ) "
                cmd1.CommandText = strSql
                cmd1.Parameters.Clear()
                cmd1.Parameters.AddWithValue("@comment", strComment.Replace(Chr(39), "’"))
                cmd1.ExecuteNonQuery()
            End If

            'Red Ok
            MDBWriteComment = eRetCode.ok

        Catch ex As OleDb.OleDbException
            strMsg = "MDBWriteComment.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Catch ex As Exception
            strMsg = "MDBWriteComment.で処理エラーがありました."
            strMsg = strMsg & vbCrLf & " " & ex.Message
            strMsg = strMsg & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            cmd1.Dispose()

        End Try

    End Function


    '
    ' 機能：各区分に表示する項目の設定
    ' 備考：Function
    '
    '
    '
    '戻り値
    'failed 00000    :例外発生終了
    '
    '-----------------------------------------------------------------------
    Private Function MDBSetStatusDivlist(ByVal strfolderId As String) As eRetCode

        ' Loads the seven division names for strfolderId into minfDiv and applies them to the menu
        ' items objMenuSelect01-07 and the check boxes ChkStatus01-07, each shown only when its
        ' name is present. When pMDBGetStatusDiv returns failed, pCreateDivDefault is called with
        ' the same folder and minfDiv. cmbStatus is rebuilt from fixed entries that do not depend
        ' on the folder.
        Const cintMaxRow = 7


        'Combo_Box Set sub()
        pRetVal = pMDBGetStatusDiv(strfolderId, minfDiv)
        If pRetVal = eRetCode.failed Then
            'First Time
            pCreateDivDefault(strfolderId, minfDiv)
        Else
            'Already Defined Status Div Name
        End If

        '処理欄
        Me.cmbStatus.Items.Clear()
        ' The list is cleared first so repeated calls do not stack entries. Index 0 is a blank
        ' choice, followed by the five fixed status filters in this order.
        Me.cmbStatus.Items.Add("")                'Blank
        Me.cmbStatus.Items.Add(mMSG_未処理)          'Default
        Me.cmbStatus.Items.Add(mMSG_確認中)          'Default
        Me.cmbStatus.Items.Add(mMSG_対象外以外)      'Default
        Me.cmbStatus.Items.Add(mMSG_済対象外除く)    'Default
        Me.cmbStatus.Items.Add(mMSG_済全て)          'Default

        objMenuSelect01.Text = minfDiv.strDiv01
        objMenuSelect02.Text = minfDiv.strDiv02
        objMenuSelect03.Text = minfDiv.strDiv03
        objMenuSelect04.Text = minfDiv.strDiv04
        objMenuSelect05.Text = minfDiv.strDiv05
        objMenuSelect06.Text = minfDiv.strDiv06
        objMenuSelect07.Text = minfDiv.strDiv07
        ' objMenuSelect00 always shows mMSG_00, and this method does not change its visibility.
        objMenuSelect00.Text = mMSG_00                   'Deposit value = clear

        ChkStatus01.Text = minfDiv.strDiv01
        ChkStatus02.Text = minfDiv.strDiv02
        ChkStatus03.Text = minfDiv.strDiv03
        ChkStatus04.Text = minfDiv.strDiv04
        ChkStatus05.Text = minfDiv.strDiv05
        ChkStatus06.Text = minfDiv.strDiv06
        ChkStatus07.Text = minfDiv.strDiv07


        '
        Me.ChkStatus01.Visible = minfDiv.strDiv01.Length > 0
        ' Check boxes are hidden for an empty name and shown otherwise. This test does not trim, so
        ' a name of only spaces keeps its check box visible.
        Me.ChkStatus02.Visible = minfDiv.strDiv02.Length > 0
        Me.ChkStatus03.Visible = minfDiv.strDiv03.Length > 0
        Me.ChkStatus04.Visible = minfDiv.strDiv04.Length > 0
        Me.ChkStatus05.Visible = minfDiv.strDiv05.Length > 0
        Me.ChkStatus06.Visible = minfDiv.strDiv06.Length > 0
        Me.ChkStatus07.Visible = minfDiv.strDiv07.Length > 0
        '

        If objMenuSelect01.Text.Trim.Length = 0 Then
            ' The menu items test the trimmed text, so a division name made only of spaces hides
            ' its menu item while its check box stays visible.
            Me.objMenuSelect01.Visible = False
        Else
            Me.objMenuSelect01.Visible = True
        End If
        If objMenuSelect02.Text.Trim.Length = 0 Then
            Me.objMenuSelect02.Visible = False
        Else
            Me.objMenuSelect02.Visible = True
        End If
        If objMenuSelect03.Text.Trim.Length = 0 Then
            Me.objMenuSelect03.Visible = False
        Else
            Me.objMenuSelect03.Visible = True
        End If
        If objMenuSelect04.Text.Trim.Length = 0 Then
            Me.objMenuSelect04.Visible = False
        Else
            Me.objMenuSelect04.Visible = True
        End If
        If objMenuSelect05.Text.Trim.Length = 0 Then
            Me.objMenuSelect05.Visible = False
        Else
            Me.objMenuSelect05.Visible = True
        End If
        If objMenuSelect06.Text.Trim.Length = 0 Then
            Me.objMenuSelect06.Visible = False
        Else
            Me.objMenuSelect06.Visible = True
        End If
        If objMenuSelect07.Text.Trim.Length = 0 Then
            Me.objMenuSelect07.Visible = False
        Else
            Me.objMenuSelect07.Visible = True
        End If


    End Function

End Class
