'**********************************************************************************
'*　画面名：一覧画面
'**********************************************************************************

Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

    '============================
    'メンバ変数定義
    '============================

    '============================
    'メンバ定数定義
    '============================
    '名称

    '============================

    '============================
    '定数
    '============================
    '置換文字

    '列番号

#Region "更新処理"
#Region "TFILECOMMENT"
    ''' <summary>
    ''' ﾌｧｲﾙのコメント情報(操作ログ)を読み込む
    ''' </summary>
    ''' <param name="strFileId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MDBGetFileComment(strFileId As String,
                                    objListBox As ListBox,
                                    bolSparatorTAB As Boolean) As eRetCode

        Dim objRET As eRetCode = eRetCode.failed

        Dim strSQL As String = ""              'SQL ｽﾄﾘﾝｸﾞ

        'ｺﾏﾝﾄﾞ/ﾘｰﾀﾞー
        Dim obj_OleReader As OleDbDataReader = Nothing

        Dim strMSG As String = ""
        Dim strCode As String = ""
        Dim strName As String = ""

        Using obj_OleCmd As New OleDbCommand

            ClearCommentText()

            ' The list is emptied before the query runs, so an empty result or a caught error
            ' leaves no entries from an earlier file.
            objListBox.Items.Clear()
            ' Sorting is turned off so the items keep the comment1, comment2 order that the ORDER
            ' BY clause produced.
            objListBox.Sorted = False
            ' Redraw stays paused while items are added. The matching pControlRedrawOn after End
            ' Using runs on both the success path and the error path, because every exception is
            ' caught inside the Try.
            Call pControlRedrawOff(objListBox)

            Try

                obj_OleCmd.Connection = pDBConn

                '選択SQL
                strSQL = "Select "                                   'SELECT文
                strSQL = strSQL & " t.* "
                strSQL = strSQL & " From T_FILECOMMNET_EXT as t"
                ' strFileId is placed into the WHERE clause without quotes, so it has to be a
                ' numeric literal for the statement to parse. An empty or non-numeric value makes
                ' ExecuteReader throw, and the catch below shows the message.
                strSQL = strSQL & " Where t.file_id = " & strFileId
                ' Rows whose invalid_flg is anything other than 0 are left out of the list.
                strSQL = strSQL & " And   t.invalid_flg = 0"                 '削除したコメントは除く
                strSQL = strSQL & " Order by comment1,comment2 "

                obj_OleCmd.CommandText = strSQL
                obj_OleReader = obj_OleCmd.ExecuteReader

                ' An empty result is not an error: the list stays empty and objRET still becomes
                ' ok.
                If obj_OleReader.HasRows = False Then
                Else
                    While obj_OleReader.Read()

                        ' A row with an empty comment1 produces no list item at all, even if
                        ' comment2 or status hold text.
                        strName = pIn2String(obj_OleReader("comment1"))
                        If (strName.Length = 0) Then
                            Continue While
                        End If

                        ' Colon mode example: status "完了", comment1 "A", comment2 "B", ren_no 3
                        ' gives "完了:A.B", then a tab, then "3". With an empty comment2 the dot is
                        ' dropped, giving "完了:A", a tab, and "3".
                        If bolSparatorTAB = False Then
                            If pIn2String(obj_OleReader("comment2")).Length = 0 Then
                            Else
                                strName = strName & "." & pIn2String(obj_OleReader("comment2"))
                            End If
                            strName = pIn2String(obj_OleReader("status")) & ":" & strName
                        Else
                            ' Tab mode keeps comment2 even when it is empty, so the columns stay
                            ' aligned. The example row gives "完了", "A", "B", "3" joined by tabs.
                            ' With an empty comment2 it gives "完了", "A", "", "3" joined by tabs.
                            strName = strName & vbTab & pIn2String(obj_OleReader("comment2"))
                            strName = pIn2String(obj_OleReader("status")) & vbTab & strName
                        End If
                        ' In both modes the last tab-separated field of every item is ren_no, so
                        ' ren_no can be recovered from any item by taking the text after its final
                        ' tab.
                        strName = strName & vbTab & pIn2String(obj_OleReader("ren_no"))
                        pAddListBoxItem(strName, objListBox)

                    End While
                End If

                ' The reader is closed here, before the command is disposed at End Using.
                obj_OleReader.Close()

                objRET = eRetCode.ok
            Catch ex As OleDbException
                '例外処理(OleDbException)
                strMSG = "MDBGetFileComment.で処理エラーがありました."
                strMSG = strMSG & vbCrLf & " " & ex.Message
                strMSG = strMSG & vbCrLf & "のエラーがありました."

                ' Errors are shown to the user and not rethrown, so the caller learns of a failure
                ' only through the failed return code.
                MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Catch ex As Exception
                '例外処理(Exception)
                strMSG = "MDBGetFileComment.で処理エラーがありました."
                strMSG = strMSG & vbCrLf & " " & ex.Message
                strMSG = strMSG & vbCrLf & "のエラーがありました."

                MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try

        End Using

        ' This runs after the Using block whatever the outcome, so the list is always redrawn and
        ' repainted.
        Call pControlRedrawOn(objListBox)
        objListBox.Refresh()

        Return objRET

    End Function

    ''' <summary>
    ''' TFILEINFO
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MDBUpdateFileStatus(Optional intRowNoCurr As Integer = -1) As eRetCode

        Dim objRET As eRetCode = eRetCode.failed

        Dim iRow As Integer = 0
        Dim intRowS As Integer = 0
        ' By default every grid row from 0 to RowCount - 1 is in range. Passing a row index other
        ' than -1 narrows both ends to that single row.
        Dim intRowE As Integer = objGrid.RowCount - 1
        Dim intRow As Integer = 0

        Dim strMSG As String = ""
        Dim strCode As String = ""
        Dim strName As String = ""

        Dim strFileId As String = ""

        Dim infFile As New pinfFile
        Dim infDso As New pinfDSOFile

        Dim strSQL As String = ""              'SQL ｽﾄﾘﾝｸﾞ

        'ｺﾏﾝﾄﾞ
        Dim obj_OleCmdUP As New OleDbCommand

        Dim DFset1 As Integer = 0

        Dim CommentStatus As String = ""
        Dim FileNameRename As String = ""

        Dim intCodeStatus As Integer = 0

        Dim strCodeStatus As String = ""
        Dim strNameStatus As String = ""

        Dim intDivCode As Integer = 0

        ' The time is captured once, so every row written in this call gets the same
        ' open_file_date and the same text in COL_FILEOPEN.
        Dim DateUpdate As Date = Now

        Dim bolMessageCancel As Boolean = False

        '開始点、終点が指定されている？
        If intRowNoCurr = -1 Then
        Else
            intRowS = intRowNoCurr
            intRowE = intRowNoCurr
        End If

        Try

            ' The flag is set back to False after the Try, on both the normal path and the error
            ' path.
            mbolGridEventsOn = True '全てのイベント利用OFF

            ' The status label is hidden while rows are written and shown again once the loop
            ' ends.
            lblMessageStatus.Visible = False
            objStatus.Refresh()

            Call pControlRedrawOff(objGrid)

            obj_OleCmdUP.Connection = pDBConn

            objProgressBar.Visible = True
            objProgressBar.Minimum = 0
            ' Example: rows 0 to 9 give a maximum of 10, and a single row gives 1. In full-grid
            ' mode only changed rows move the bar, so it can stop short of its maximum.
            objProgressBar.Maximum = (intRowE - intRowS) + 1
            objProgressBar.Value = 0

            For iRow = intRowS To intRowE

                bolMessageCancel = False

                '変更行以外はスキップ
                If intRowNoCurr = -1 Then
                    CommentStatus = pIn2String(objGrid(0, iRow).Value)
                    If CommentStatus <> mMSG_変更 Then
                        bolMessageCancel = True  '変更なし
                    Else
                        If CommentStatus = mMSG_変更 Then
                            bolMessageCancel = False
                        End If
                    End If
                Else
                    bolMessageCancel = False
                End If

                If bolMessageCancel = True Then
                    Continue For
                End If

                ' intRow counts the rows actually written, not the grid index. It is what drives
                ' the progress bar.
                intRow += 1
                objProgressBar.Value = intRow

                strFileId = pIn2String(objGrid(COL_FILE_ID, iRow).Value)
                ' Columns 4, 5 and 7 are read by fixed index. Column 5 goes to 状態, column 4 goes
                ' to 確認日, and column 7 holds a name that is turned into FILE_TYPE_NO.
                CommentStatus = pIn2String(objGrid(4, iRow).Value)
                FileNameRename = pIn2String(objGrid(5, iRow).Value)
                DFset1 = pIn2Number(objGrid(COL_確認状態番号, iRow).Value)
                strNameStatus = pIn2String(objGrid(7, iRow).Value)
                ' An empty name in column 7 gives FILE_TYPE_NO 0 without calling
                ' pGetCodeNameToCode.
                If strNameStatus.Length = 0 Then
                    intCodeStatus = 0
                Else
                    intCodeStatus = pIn2Number(pGetCodeNameToCode(strNameStatus))
                End If

                '更新SQL
                strSQL = "Update T_FILEINFO"
                strSQL = strSQL & " SET "
                ' Doubling single quotes keeps the text inside the SQL string literal.
                strSQL = strSQL & "  状態 = '" & Replace(FileNameRename, "'", "''") & "'"
                strSQL = strSQL & " ,FILE_TYPE_NO = " & intCodeStatus.ToString
                ' When column 5 is empty, 確認日 becomes null, 状態番号 becomes 0, and open_file_date is
                ' left as it is. Otherwise column 4, DFset1 and DateUpdate are written, with
                ' DateUpdate wrapped on both sides by pCDATE.
                If FileNameRename.Length = 0 Then
                    strSQL = strSQL & ",確認日   = null "
                    strSQL = strSQL & ",状態番号 = 0 "
                Else
                    strSQL = strSQL & ",確認日   = '" & Replace(CommentStatus, "'", "''") & "'"
                    strSQL = strSQL & ",状態番号 = " & DFset1.ToString
                    strSQL = strSQL & ",open_file_date =  " & pCDATE & DateUpdate.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                End If
                ' file_id is concatenated without quotes, like the comment query above.
                strSQL = strSQL & " Where file_id = " & strFileId.ToString

                obj_OleCmdUP.CommandText = strSQL
                ' Each row is a separate statement with no transaction. If row n throws, rows
                ' written before it stay written, the loop stops, and the catch shows the message.
                obj_OleCmdUP.ExecuteNonQuery()

                ' Full-grid mode clears the change marker and recolours the row. Single-row mode
                ' only refreshes the displayed open time.
                If intRowNoCurr = -1 Then
                    objGrid(0, iRow).Value = ""                               '変更のクリア
                    ' A COL_FILE_DELETE value of 0 paints the row gray with white text and shows
                    ' "No File" in COL_確認状態.
                    If pIn2Number(objGrid(COL_FILE_DELETE, iRow).Value) = 0 Then
                        objGrid.Rows(iRow).DefaultCellStyle.BackColor = Color.Gray
                        objGrid.Rows(iRow).DefaultCellStyle.ForeColor = Color.White
                        objGrid(COL_確認状態, iRow).Value = "No File"
                    Else

                        ' The row background follows the value written to 状態, compared against the
                        ' minfDiv values. A value that matches none of them keeps the row's
                        ' previous background.
                        Select Case FileNameRename
                            Case minfDiv.strDiv01,
                                minfDiv.strDiv02,
                                minfDiv.strDiv03,
                                minfDiv.strDiv04
                                objGrid.Rows(iRow).DefaultCellStyle.BackColor = Color.White
                            Case minfDiv.strDiv05,
                                minfDiv.strDiv06
                                objGrid.Rows(iRow).DefaultCellStyle.BackColor = Color.LightBlue
                            Case minfDiv.strDiv07
                                objGrid.Rows(iRow).DefaultCellStyle.BackColor = Color.LightGray
                            Case Else
                        End Select
                        ' Cells 0, 5 and 4 carry their own style background, which overrides the
                        ' row default in a DataGridView, so the row colour is copied to them
                        ' explicitly.
                        objGrid(0, iRow).Style.BackColor = objGrid.Rows(iRow).DefaultCellStyle.BackColor
                        objGrid(5, iRow).Style.BackColor = objGrid.Rows(iRow).DefaultCellStyle.BackColor
                        objGrid(4, iRow).Style.BackColor = objGrid.Rows(iRow).DefaultCellStyle.BackColor
                        objGrid.Rows(iRow).DefaultCellStyle.ForeColor = Color.Black
                    End If
                Else
                    ' The format shows a two-digit year, month, day, hours and minutes.
                    objGrid(COL_FILEOPEN, iRow).Value = Format(DateUpdate, "yy/MM/dd HH:mm")
                End If

            Next

        Catch ex As Exception

            '例外処理(Exception)
            strMSG = "MDBUpdateFileStatus.で処理エラーがありました."
            strMSG = strMSG & vbCrLf & " " & ex.Message
            strMSG = strMSG & vbCrLf & "のエラーがありました."

            MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        End Try

        ' This reset runs on both the normal path and the error path.
        mbolGridEventsOn = False

        objProgressBar.Visible = False

        lblMessageStatus.Visible = True

        Call pControlRedrawOn(objGrid)

        Return objRET

    End Function

    ''' <summary>
    ''' Sets FILE_READONLY_CHANGE to 1 for one file and stamps up_date, up_computer and
    ''' up_loginuser. The function returns ok only if the statement ran without an exception.
    ''' </summary>
    Private Function MDBUpdateFileReadOnlyflg(strFileId As String) As eRetCode

        Dim objRET As eRetCode = eRetCode.failed

        Dim strSQL As String = ""              'SQL ｽﾄﾘﾝｸﾞ

        Using obj_OleCmd As New OleDbCommand

            Dim strMSG = ""

            Dim iRow As Integer = 0

            Try

                obj_OleCmd.Connection = pDBConn

                strSQL = " UpDate T_FILEINFO "
                strSQL = strSQL & " SET "
                strSQL = strSQL & " FILE_READONLY_CHANGE = 1 "
                ' pCDATE wraps the formatted current time on both sides to form a date literal,
                ' the same way as in the other updates.
                strSQL = strSQL & " ,up_date       =  " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                strSQL = strSQL & " ,up_computer   = '" & Replace(pCompuerName, "'", "''") & "' "
                strSQL = strSQL & " ,up_loginuser  = '" & Replace(pCompuerLogInUserName, "'", "''") & "' "

                ' OleDb binds ? placeholders by position, not by name. The "@folder_id" label
                ' given below therefore does not matter; only the order in which parameters are
                ' added does.
                strSQL = strSQL & " Where file_id = ?"

                obj_OleCmd.CommandText = strSQL
                obj_OleCmd.Parameters.Clear()
                obj_OleCmd.Parameters.AddWithValue("@folder_id", strFileId)
                obj_OleCmd.ExecuteNonQuery()

                objRET = eRetCode.ok
            Catch ex As OleDbException
                '例外処理(OleDbException)
                strMSG = "MDBUpdateFileReadOnlyflg.で処理エラーがありました."
                strMSG = strMSG & vbCrLf & " " & ex.Message
                strMSG = strMSG & vbCrLf & "のエラーがありました."

                MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            Catch ex As Exception
                '例外処理(Exception)
                strMSG = "MDBUpdateFileReadOnlyflg.で処理エラーがありました."
                strMSG = strMSG & vbCrLf & " " & ex.Message
                strMSG = strMSG & vbCrLf & "のエラーがありました."

                MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try

        End Using


        Return objRET

    End Function

    ''' <summary>
    ''' コメントテーブルをインサートするよーん
    ''' </summary>
    ''' <returns>復帰情報：eRet Enum参照</returns>
    ''' <remarks></remarks>
    Private Function MDBInSertComment() As eRetCode

        Dim objRET As eRetCode = eRetCode.failed

        Dim strMSG As String = ""

        ' The transaction is declared outside the Using blocks so that Commit or Rollback can
        ' still reach it after both commands are disposed.
        Dim obj_OleTran As OleDbTransaction = Nothing

        ' The trimmed folder id is bound as the parameter of all three folder-scoped statements
        ' below.
        Dim strFolderId = txtFolderID.Text.Trim

        ' bolError starts as True and becomes False only when the whole Try body completes. Any
        ' exception therefore leads to Rollback.
        Dim bolError As Boolean = True

        Dim strSQL As String = ""

        Using obj_OleCmd As New OleDbCommand
            ' Two commands are needed. obj_OleCmd keeps its reader open over the joined comments
            ' while obj_OleCmdI runs the inserts and the flag update.
            Using obj_OleCmdI As New OleDbCommand

                Dim strColC As String = "comment"
                Dim i As Integer = 0

                Dim obj_OleReader As OleDbDataReader = Nothing

                Dim strComment As String = ""

                Dim bolUpdate As Boolean = False

                Try

                    ' OleDb requires every command on a connection with a pending local
                    ' transaction to have that transaction assigned, which is why both commands
                    ' get it below.
                    obj_OleTran = pDBConn.BeginTransaction()        'トランザクション開始

                    obj_OleCmd.Connection = pDBConn
                    obj_OleCmd.Transaction = obj_OleTran

                    obj_OleCmdI.Connection = pDBConn
                    obj_OleCmdI.Transaction = obj_OleTran

                    'すでに処理されているか
                    strSQL = "SELECT "
                    strSQL = strSQL & " コメント移行フラグ "
                    strSQL = strSQL & " FROM M_FOLDER"
                    strSQL = strSQL & " WHERE  folder_id   =  ?"
                    obj_OleCmd.CommandText = strSQL
                    obj_OleCmd.Parameters.Clear()
                    obj_OleCmd.Parameters.AddWithValue("@folder_id", strFolderId)
                    obj_OleReader = obj_OleCmd.ExecuteReader

                    ' Migration runs only when the M_FOLDER row exists and its flag is 0. A
                    ' missing folder row or a nonzero flag inserts nothing, and the empty
                    ' transaction is still committed.
                    If obj_OleReader.HasRows = False Then
                        bolUpdate = False
                    Else
                        obj_OleReader.Read()
                        '移行ずみ、または移行が必要ないもの
                        If pIn2Number(obj_OleReader("コメント移行フラグ")) = 0 Then
                            bolUpdate = True
                        Else
                            bolUpdate = False
                        End If
                    End If
                    obj_OleReader.Close()

                    If bolUpdate = False Then
                    Else
                        '選択SQL

                        strSQL = "Select "
                        strSQL = strSQL & " c.*"
                        strSQL = strSQL & " FROM T_FILEINFO as i"
                        strSQL = strSQL & "   INNER JOIN T_FILECOMMENT as c"
                        strSQL = strSQL & "    ON i.file_id = c.file_id"
                        ' The join picks up the comment rows of every file registered in the
                        ' folder.
                        strSQL = strSQL & " WHERE i.folder_id = ?"             'フォルダID

                        obj_OleCmd.CommandText = strSQL
                        obj_OleCmd.Parameters.Clear()
                        obj_OleCmd.Parameters.AddWithValue("@folder_id", strFolderId)
                        obj_OleReader = obj_OleCmd.ExecuteReader

                        If obj_OleReader.HasRows = False Then
                        Else
                            While obj_OleReader.Read()
                                'コメント分割
                                For i = 1 To COL_CHECKPOINT
                                    strComment = pIn2String(obj_OleReader(strColC & i.ToString("00")))
                                    If strComment.Length = 0 Then
                                        Continue For
                                    End If

                                    'インサート
                                    strSQL = " InSert Into T_FILECOMMNET_EXT ( "
                                    strSQL = strSQL & "  file_id"
                                    strSQL = strSQL & " ,comment1"
                                    strSQL = strSQL & " ,comment2"
                                    strSQL = strSQL & " ,status"
                                    strSQL = strSQL & " ,invalid_flg"
                                    strSQL = strSQL & " ,mk_date"
                                    strSQL = strSQL & " ,up_date"
                                    strSQL = strSQL & " ,mk_loginuser"
                                    strSQL = strSQL & " ,up_loginuser"
                                    strSQL = strSQL & " ,mk_computer"
                                    strSQL = strSQL & " ,up_computer"
                                    strSQL = strSQL & " ) Values ("
                                    ' Each new row gets the file id unquoted, the column text in
                                    ' comment1, an empty comment2, status '----', invalid_flg from
                                    ' pINT_INVALID_OFF, and the same user and computer for both
                                    ' the make and update stamps.
                                    strSQL = strSQL & "  " & pIn2Number(obj_OleReader("file_id"))
                                    strSQL = strSQL & " ,'" & Replace(strComment, "'", "''") & "'"
                                    strSQL = strSQL & " ,''"
                                    strSQL = strSQL & " ,'----'"
                                    strSQL = strSQL & " , " & pINT_INVALID_OFF.ToString
                                    strSQL = strSQL & " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                                    strSQL = strSQL & " , " & pCDATE & Now.ToString(pFORMAT_DATE_YMDTIME) & pCDATE
                                    strSQL = strSQL & " ,'" & Replace(pCompuerLogInUserName, "'", "''") & "' "
                                    strSQL = strSQL & " ,'" & Replace(pCompuerLogInUserName, "'", "''") & "' "
                                    strSQL = strSQL & " ,'" & Replace(pCompuerName, "'", "''") & "' "
                                    strSQL = strSQL & " ,'" & Replace(pCompuerName, "'", "''") & "' "
                                    strSQL = strSQL & " ) "
                                    obj_OleCmdI.CommandText = strSQL
                                    obj_OleCmdI.ExecuteNonQuery()

                                Next
                            End While
                        End If
                        obj_OleReader.Close()

                        'コメント移行ずみフラグセット
                        strSQL = "Update M_FOLDER"
                        strSQL = strSQL & " SET "
                        strSQL = strSQL & " コメント移行フラグ = 1 "
                        strSQL = strSQL & " WHERE  folder_id   =  ?"
                        obj_OleCmdI.CommandText = strSQL
                        obj_OleCmdI.Parameters.Clear()
                        obj_OleCmdI.Parameters.AddWithValue("@folder_id", strFolderId)
                        obj_OleCmdI.ExecuteNonQuery()

                    End If
                    bolError = False

                Catch ex As Exception

                    '例外処理(Exception)
                    strMSG = "MDBInSertComment.で処理エラーがありました."
                    strMSG = strMSG & vbCrLf & " " & ex.Message
                    strMSG = strMSG & vbCrLf & "のエラーがありました."

                    MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                    ' Setting the flag here routes the final step to Rollback, discarding any rows
                    ' already inserted.
                    bolError = True

                End Try

            End Using
        End Using

        '処理復帰
        If bolError = False Then
            'トランザクション確定
            obj_OleTran.Commit()
        Else
            'トランザクション中止
            obj_OleTran.Rollback()
        End If

        Return objRET

    End Function
#End Region

    ''' <summary>
    ''' コメントコードリストからコードとコメントをコードリストに入れるよーん
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub MDBSetcmbCommentStatus()

        ' Fills cmbCommentStatus with the folder's valid status names in sort_no order. A fixed
        ' default list is used when the folder gives none.
        Using obj_OleCmd As New OleDbCommand

            Dim obj_OleReader As OleDbDataReader = Nothing

            Dim strSQL As String = ""
            Dim strMSG As String = ""

            Dim strFolderId = txtFolderID.Text.Trim

            Dim strComment As String = ""

            ' The combo is cleared first, and sorting is turned off so the sort_no order from the
            ' query is kept.
            cmbCommentStatus.Items.Clear()
            cmbCommentStatus.Sorted = False
            Try

                obj_OleCmd.Connection = pDBConn


                'まずフォルダ別の設定にプラス
                strSQL = "Select "                                   'SELECT文
                strSQL = strSQL & " m.* "
                strSQL = strSQL & " From M_COMMENT_STATUS as m"
                strSQL = strSQL & " Where m.folder_id = ?"                     'フォルダID
                strSQL = strSQL & " And m.invalid_flg = 0"
                strSQL = strSQL & " Order by m.sort_no"

                obj_OleCmd.CommandText = strSQL
                obj_OleCmd.Parameters.Clear()
                obj_OleCmd.Parameters.AddWithValue("@folder_id", strFolderId)
                obj_OleReader = obj_OleCmd.ExecuteReader

                If obj_OleReader.HasRows = False Then
                Else
                    While obj_OleReader.Read()

                        ' Rows with an empty status_name add nothing and do not count toward the
                        ' fallback check below.
                        strComment = pIn2String(obj_OleReader("status_name"))
                        If strComment.Length = 0 Then
                            Continue While
                        Else
                            pAddComboBoxItem(strComment, cmbCommentStatus)
                        End If

                    End While
                End If
                obj_OleReader.Close()

                'データがあるなら終了
                If cmbCommentStatus.Items.Count > 0 Then
                    ' This exit is reached only when at least one non-empty name was added.
                    ' Leaving here still disposes the command, and the reader is already closed.
                    Exit Sub
                End If
                'デフォルトの状態名を設定
                cmbCommentStatus.Items.Add("------")
                ' The eight defaults, starting with "------", are used whenever the folder gave no
                ' non-empty name, including when M_COMMENT_STATUS has no rows for it.
                cmbCommentStatus.Items.Add("追　加")
                cmbCommentStatus.Items.Add("完　了")
                cmbCommentStatus.Items.Add("確　認")
                cmbCommentStatus.Items.Add("要修正")
                cmbCommentStatus.Items.Add("再確認")
                cmbCommentStatus.Items.Add("変　更")
                cmbCommentStatus.Items.Add("削　除")


            Catch ex As Exception

                '例外処理(Exception)
                strMSG = "MDBSetcmbCommentStatus.で処理エラーがありました."
                strMSG = strMSG & vbCrLf & " " & ex.Message
                strMSG = strMSG & vbCrLf & "のエラーがありました."

                ' On an error the combo keeps whatever items were added before the exception.
                MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try

        End Using

    End Sub

    ''' <summary>
    ''' Writes the form's output-file settings into the M_FOLDER row for strFolderId.
    ''' </summary>
    Private Function MDBUpdateMFolder(strFolderId As String) As eRetCode

        Dim objRET As eRetCode = eRetCode.failed

        Dim strSQL As String = ""              'SQL ｽﾄﾘﾝｸﾞ

        Dim UpdateFileSettingPut = txtFileSettingPut.Text.Trim
        Dim intFileNameYMD As Integer = 0
        Dim intDelete As Integer = 0

        ' Invalid characters are replaced after trimming and before the text is quoted into the
        ' statement.
        UpdateFileSettingPut = pReplaceInvalidCharA(UpdateFileSettingPut)

        ' Each checkbox is stored as 1 when checked and 0 otherwise.
        If chkFileNameYMD.Checked = False Then
            intFileNameYMD = 0
        Else
            intFileNameYMD = 1
        End If
        If chkDelColumn.Checked = False Then
            intDelete = 0
        Else
            intDelete = 1
        End If

        Using obj_OleCmd As New OleDbCommand

            Dim strMSG = ""

            Try

                obj_OleCmd.Connection = pDBConn

                strSQL = " UPDATE M_FOLDER"
                strSQL = strSQL & " SET "
                strSQL = strSQL & "  出力ファイル名  = '" & Replace(UpdateFileSettingPut, "'", "''") & "' "
                strSQL = strSQL & " ,出力ファイル年月日付与フラグ = " & intFileNameYMD.ToString
                strSQL = strSQL & " ,確認列削除フラグ = " & intDelete.ToString
                strSQL = strSQL & " WHERE folder_id = ?"             'マスターシーケンス

                obj_OleCmd.CommandText = strSQL
                obj_OleCmd.Parameters.Clear()
                obj_OleCmd.Parameters.AddWithValue("@folder_id", strFolderId)
                ' A folder id that matches no row is not an error here: the statement affects zero
                ' rows and the function still returns ok.
                obj_OleCmd.ExecuteNonQuery()

                objRET = eRetCode.ok
            Catch ex As Exception

                '例外処理(Exception)
                strMSG = "MDBUpdateMFolder.で処理エラーがありました."
                strMSG = strMSG & vbCrLf & " " & ex.Message
                strMSG = strMSG & vbCrLf & "のエラーがありました."

                MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End Try

        End Using

        Return objRET

    End Function

    ''' <summary>
    ''' TFILEINFO
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MDBUpdateTFILEINFO(Optional intRowNoCurr As Integer = -1) As eRetCode

        ' objRET is overwritten for each row by the result of pDSOSetFilePropertySpace. The
        ' function therefore returns the result of the last row handled, or failed if no row was
        ' reached.
        Dim objRET As eRetCode = eRetCode.failed

        Dim iRow As Integer = 0
        Dim intRowS As Integer = 0
        ' As in MDBUpdateFileStatus, the default range is the whole grid, and a row index narrows
        ' it to that single row.
        Dim intRowE As Integer = objGrid.RowCount - 1
        Dim intRow As Integer = 0

        Dim strMSG As String = ""
        Dim strCode As String = ""
        Dim strName As String = ""

        Dim strFileId As String = ""
        Dim strRFID As String = ""

        Dim infFile As New pinfFile
        Dim infDso As New pinfDSOFile

        Dim FileName As String = ""

        '書き込みデータ
        Dim DSO_TITLE As String = ""
        Dim DSO_SUBJECT As String = ""
        Dim DSO_CATEGORY As String = ""
        Dim DSO_COMMENT As String = ""

        'ファイル読み取り専用
        Dim bolReadOnly As Boolean = False
        Dim strReadOnly As String = ""

        ' bolError is set only in the catch. It suppresses the completion and stop messages,
        ' because the error has already been shown.
        Dim bolError As Boolean = False 'エラー

        ' This flag becomes True as soon as either read-only radio button is checked, and stays
        ' True for the rest of the loop. Only then is file_readonly written to the database.
        Dim bolSetReadOnlyInfo As Boolean = False

        Dim strSQL As String = ""              'SQL ｽﾄﾘﾝｸﾞ

        Dim intCount As Integer = 0

        Using obj_OleCmdUP As New OleDbCommand

            '開始点、終点が指定されている？
            If intRowNoCurr = -1 Then
            Else
                intRowS = intRowNoCurr
                intRowE = intRowNoCurr
            End If

            Try

                mbolGridEventsOn = True '全てのイベント利用OFF
                Call pControlRedrawOff(objGrid)

                obj_OleCmdUP.Connection = pDBConn

                lblMessageStatus.Visible = True
                objStatus.Refresh()
                ' Events are pumped once so that the status label and progress bar appear before
                ' the loop starts.
                pDoevents()
                objProgressBar.Visible = True
                objProgressBar.Minimum = 0
                ' Here every row in range moves the bar, so the value reaches the maximum unless
                ' the run is stopped or fails.
                objProgressBar.Maximum = (intRowE - intRowS) + 1
                objProgressBar.Value = 0

                For iRow = intRowS To intRowE

                    intCount += 1
                    objProgressBar.Value = intCount

                    ' The status label shows the COL_FILE_NM value of the row being processed.
                    strRFID = pIn2String(objGrid(COL_FILE_NM, iRow).Value)
                    strFileId = pIn2String(objGrid(COL_FILE_ID, iRow).Value)
                    FileName = pIn2String(objGrid(COL_FILEFULL, iRow).Value)
                    lblMessageStatus.Text = strRFID

                    '読み取り専用チェック
                    strReadOnly = pIn2String(objGrid(COL_ファイル読取専用, iRow).Value)
                    If strReadOnly.Length = 0 Then
                        bolReadOnly = False
                        strReadOnly = ""
                    Else
                        bolReadOnly = True
                        strReadOnly = "○"
                        '読み取り専用なら、読み取り専用をはずす(後で元に戻す)
                        pRetVal = pFile2SetNotReadOnly(FileName)
                    End If
                    ' The radio buttons override the grid. On makes the file read-only after
                    ' writing, and Off leaves it writable. With neither checked, the grid's own
                    ' state is kept and file_readonly is not touched.
                    If rdoReadOnlyOn.Checked = True Then
                        bolReadOnly = True
                        bolSetReadOnlyInfo = True
                        strReadOnly = "○"
                    Else
                        If rdoReadOnlyOff.Checked = True Then
                            bolReadOnly = False
                            bolSetReadOnlyInfo = True
                            strReadOnly = ""
                        End If
                    End If

                    '前ファイル情報保持
                    infFile = pGetFileInfo(FileName, False)

                    infDso.bolSetSpace = True

                    'プロパティーの値を取得
                    DSO_TITLE = objGrid(16, iRow).Value
                    DSO_SUBJECT = objGrid(COL_ファイル属性件名, iRow).Value
                    DSO_CATEGORY = objGrid(COL_ファイル属性項目分類, iRow).Value
                    DSO_COMMENT = objGrid(COL_ファイル属性コメント, iRow).Value

                    '指定があればコメントを置き換える
                    If cmbTitle.Text.Length = 0 Then
                    Else
                        DSO_TITLE = cmbTitle.Text.Trim
                    End If
                    If cmbSubject.Text.Length = 0 Then
                    Else
                        DSO_SUBJECT = cmbSubject.Text.Trim
                    End If
                    If cmbDiv.Text.Length = 0 Then
                    Else
                        DSO_CATEGORY = cmbDiv.Text.Trim
                    End If
                    If cmbComment.Text.Length = 0 Then
                    Else
                        DSO_COMMENT = cmbComment.Text.Trim
                    End If

                    ' When the subject holds the mMSG_FILE_ID marker, it is replaced by the value
                    ' that pCreateFileInfoToFileID builds from the row's file id and 差換回数.
                    If DSO_SUBJECT = mMSG_FILE_ID Then
                        DSO_SUBJECT = pCreateFileInfoToFileID(pIn2String(objGrid(COL_FILE_ID, iRow).Value),
                                                          pIn2Number(objGrid(COL_差換回数, iRow).Value))
                    End If
                    ' The mMSG_SPACE marker means blank. Each of the four properties holding it is
                    ' written as an empty string.
                    If DSO_TITLE = mMSG_SPACE Then
                        DSO_TITLE = ""
                    End If
                    If DSO_SUBJECT = mMSG_SPACE Then
                        DSO_SUBJECT = ""
                    End If
                    If DSO_CATEGORY = mMSG_SPACE Then
                        DSO_CATEGORY = ""
                    End If
                    If DSO_COMMENT = mMSG_SPACE Then
                        DSO_COMMENT = ""
                    End If

                    infDso.bolSetSpace = True
                    infDso.strTitle = DSO_TITLE
                    infDso.strSubject = DSO_SUBJECT
                    infDso.strCategory = DSO_CATEGORY
                    infDso.strComments = DSO_COMMENT
                    infDso.strAuthor = objGrid(COL_ファイル属性作成者, iRow).Value
                    infDso.strCompany = objGrid(COL_ファイル属性会社名, iRow).Value

                    ' The result of the property write decides which branch runs.
                    objRET = pDSOSetFilePropertySpace(FileName, infDso)
                    ' On failure, neither the database nor the grid is updated.
                    If objRET = eRetCode.failed Then
                        ' The file was made writable above; it is put back as it was.
                        If pIn2String(objGrid(COL_ファイル読取専用, iRow).Value).Length > 0 Then
                            ' The original grid column is checked here because strReadOnly may
                            ' have been changed by the radio buttons.
                            pRetVal = pFile2SetReadOnly(FileName, False)
                        End If
                    Else

                        'ファイル情報の復旧
                        pRetVal = pSetFile2FileDateTimeInfo(FileName, infFile)

                        '読み取り専用なら元に戻す
                        If bolReadOnly = True Then
                            ' bolReadOnly holds the final state from the grid or the radio
                            ' buttons. A file that was writable becomes read-only when
                            ' rdoReadOnlyOn is checked.
                            pRetVal = pFile2SetReadOnly(FileName, False)
                        End If

                        '更新SQL
                        strSQL = "Update T_FILEINFO"
                        strSQL = strSQL & " SET "
                        strSQL = strSQL & " DSO_タイトル = '" & Replace(DSO_TITLE, "'", "''") & "'"
                        strSQL = strSQL & ",DSO_件名 = '" & Replace(DSO_SUBJECT, "'", "''") & "'"
                        strSQL = strSQL & ",DSO_項目分類 = '" & Replace(DSO_CATEGORY, "'", "''") & "'"
                        strSQL = strSQL & ",DSO_コメント = '" & Replace(DSO_COMMENT, "'", "''") & "'"
                        ' file_readonly is written only when a radio button chose the state.
                        If (bolSetReadOnlyInfo = True) Then
                            If bolReadOnly = True Then
                                strSQL = strSQL & ",file_readonly = 1"
                            Else
                                strSQL = strSQL & ",file_readonly = 0"
                            End If
                        End If
                        ' file_id is concatenated without quotes, as in the other updates.
                        strSQL = strSQL & " Where file_id = " & strFileId.ToString

                        obj_OleCmdUP.CommandText = strSQL
                        obj_OleCmdUP.ExecuteNonQuery()

                        '画面値セット
                        objGrid(COL_ファイル読取専用, iRow).Value = strReadOnly           'ファイル読み取り専用
                        ' The grid is updated only after the database write, so a throw from
                        ' ExecuteNonQuery leaves this row's display unchanged.
                        objGrid(16, iRow).Value = DSO_TITLE
                        objGrid(COL_ファイル属性件名, iRow).Value = DSO_SUBJECT
                        objGrid(COL_ファイル属性項目分類, iRow).Value = DSO_CATEGORY
                        objGrid(COL_ファイル属性コメント, iRow).Value = DSO_COMMENT
                    End If

                    ' Pumping events every COL_CHECKPOINT-th row, counted by the 1-based intCount,
                    ' keeps the form responsive and lets mbolStop be set during the run.
                    If intCount Mod COL_CHECKPOINT = 0 Then
                        pDoevents()     '制御
                    End If
                    ' mbolStop is checked after each row. Rows finished before the stop stay
                    ' written, and the flag is not reset here.
                    If mbolStop = True Then       '処理中止
                        Exit For
                    End If

                Next

            Catch ex As Exception

                '例外処理(Exception)
                strMSG = "MDBUpdateTFILEINFO.で処理エラーがありました."
                strMSG = strMSG & vbCrLf & " " & ex.Message
                strMSG = strMSG & vbCrLf & "のエラーがありました."

                MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                bolError = True

            End Try

        End Using

        ' After a stop, an information message is shown. The completion message appears only for a
        ' full-grid run, so single-row calls finish silently.
        If (bolError = False) Then
            If (mbolStop = True) Then       '処理中止

                strMSG = "処理を中止しました."

                MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Else
                If intRowNoCurr = -1 Then
                    strMSG = "更新が終了しました."

                    MessageBox.Show(Me, strMSG, "確認", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If

        ' The cleanup below runs on every path: the events flag is reset, the progress bar and
        ' label are hidden, and grid redraw resumes.
        mbolGridEventsOn = False

        objProgressBar.Visible = False

        lblMessageStatus.Visible = False

        Call pControlRedrawOn(objGrid)

        Return objRET

    End Function
#End Region

#Region "インサート処理"
#End Region

End Class
