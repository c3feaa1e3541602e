''' <summary>
''' Shows the replacement history of one file and the files in its replacement folder that belong to
''' it. The file ID, current file path and folder path are read from txtFileID, txtFileFull and
''' txtFolderSashi when the form is first shown, so they must be filled before that. Load restores
''' saved form settings and builds the grid. The first Shown event shows the current file's
''' attributes, fills the grid from T_FILE_CHANGE, lists the matching folder files and then lays out
''' the controls once. After that, Resize keeps the layout in step with the window, and selecting a
''' list entry shows that file's attributes next to the current file's.
''' </summary>
Public Class frmHistory
    ''' <summary>
    ''' Set only by the first Shown event; until then Resize and list selection events do nothing,
    ''' and later Shown events exit at once.
    ''' </summary>
    Dim mbolShown As Boolean = False
    ''' <summary>
    ''' Re-entry guard for GridIni, which pumps messages with DoEvents while it rebuilds the grid.
    ''' </summary>
    Private mbolGridEventsOn As Boolean = False

    '''''''''''''''''''''''''
    ' grid column position 
    '
    Const COL_履歴NO As Integer = 0
    ''' <summary>
    ''' Column indexes must match the order in which GridIni adds the columns, because MDBGetHistory
    ''' and Resize address cells and columns by these numbers.
    ''' </summary>
    Const COL_処理日 As Integer = 1
    Const COL_FILE_FROM As Integer = 2
    Const COL_FILE_TO As Integer = 3
    Const COL_MAX As Integer = 3

    ''' <summary>
    ''' Placeholder list entries: this one when the folder scan fails but still returns a file
    ''' array, the next one when it returns no array.
    ''' </summary>
    Private Const mMSG_FILE_ERROR As String = "#取得失敗"
    Private Const mMSG_FILE_NON As String = "#ファイルなし"

    ''' <summary>
    ''' Checked against ClientSize but applied to the outer Width/Height, so the client area is
    ''' re-read after enforcing them.
    ''' </summary>
    Private Const mMIN_WIDTH As Integer = 550
    Private Const mMIN_HEIGHT As Integer = 520

    ''' <summary>
    ''' Saves the form settings with the same flag pattern as Load, except that the first flag is
    ''' False.
    ''' </summary>
    Private Sub frmHistory_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing

        basCommForm.pGetSaveFormSetting(basComm.eGetSave.eSave,
            Me, False, False, True, False, False, False, False, False)

    End Sub

    Private Sub frmHistory_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        ' Settings are restored before the grid is built, so GridIni measures column widths with
        ' the restored form font.
        basCommForm.pGetSaveFormSetting(basComm.eGetSave.eGet, Me,
                    True, False, True, False, False, False, False, False)

        '''''''''''''''''''''''''''''''
        ' form非表示 以外の前処理 
        '
        txtFileID.Visible = False
        objProgressBar.Visible = False
        lblMessageStatus.Visible = False

        ' txtFileID and txtFileFull are hidden holders for the input that Shown reads.
        txtFileFull.Visible = False


        ' The columns must exist before the first Resize, which looks them up by index.
        Call GridIni()

    End Sub

    Private Sub frmHistory_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        '''''''''''''''''''''''''''''''''
        '一度だけ通過
        '
        If mbolShown = True Then Exit Sub
        ' Set before any loading, so that calling Resize below is no longer skipped.
        mbolShown = True

        ''''''''''''''''
        '  表示 処理
        '
        Application.DoEvents()

        ' The message label stays up while the three loads below run; the current file's
        ' attributes go into the Curr boxes first.
        Call basCommForm.pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)

        ' 差換えカレントファイルの情報を表示
        Call SetDispFileInfo(txtFileFull.Text, True)

        '''''''''''''''''
        ' データベース共通の項目を設定
        '
        Call MDBGetHistory(txtFileID.Text)
        ' Runs after the history load; GetSashiFoldertoFileList filters the folder by the same
        ' txtFileID value.
        Call GetSashiFoldertoFileList(txtFolderSashi.Text)

        ' Resize is then called directly, because every Resize event raised before mbolShown was
        ' set was ignored.
        Call basCommForm.pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' グリッドや 位置 を一度だけ設定 (resize)
        '
        Call frmHistory_Resize(sender, e)

        Me.Activate()

    End Sub

    Private Sub frmHistory_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Dim intLeft As Integer
        Dim intWidth As Integer
        Dim intTopBegin As Integer
        Dim intHeight As Integer

        Dim objCol As DataGridViewColumn


        Dim intWidthPermanent As Integer

        Dim objColFrom As DataGridViewColumn = Nothing
        Dim objColTo As DataGridViewColumn = Nothing

        If mbolShown = False Then Exit Sub


        '''''''''''''''''''''''''''''''''''''''''''''''''
        '  form minimum size 
        '
        intWidth = Me.ClientSize.Width
        intHeight = Me.ClientSize.Height

        ' If the window was restored smaller than the minimum, it is enlarged here, and the new
        ' size raises Resize again.
        If intWidth < mMIN_WIDTH Then
            '''''''''''''''''''''''''''''''''
            '  form minimum width 
            '
            Me.Width = mMIN_WIDTH
            intWidth = Me.ClientSize.Width
        End If
        If intHeight < mMIN_HEIGHT Then
            '''''''''''''''''''''''''''''''''
            '  form minimum height 
            '
            Me.Height = mMIN_HEIGHT
            intHeight = Me.ClientSize.Height
        End If

        '''''''''''''''''''''''''''''''''''''''''''''
        ' 位置 の 算出と 変更
        '
        intLeft = objGrid.Left
        ' The grid gets the same margin on its right as on its left.
        intWidth = Me.ClientSize.Width - (intLeft * 2)
        objGrid.Width = intWidth

        '''''''''''''''''''''''''''''''''''''''
        ' グリッド の 幅 を 調整
        '
        intWidthPermanent = 0

        ' The history No and date columns keep the widths GridIni measured; only the two file
        ' columns stretch.
        For Each objCol In objGrid.Columns
            With objCol
                Select Case .Index
                    Case COL_履歴NO
                        intWidthPermanent += .Width
                    Case COL_処理日
                        intWidthPermanent += .Width
                    Case COL_FILE_FROM
                        objColFrom = objCol
                    Case COL_FILE_TO
                        objColTo = objCol
                End Select
            End With
        Next

        ' The remaining width is split evenly and 15 is subtracted from each half. For example, a
        ' grid width of 600 with 151 fixed gives 449 / 2 - 15 = 209.5, which is rounded to 210 on
        ' assignment. objColFrom and objColTo are found because GridIni always adds all four
        ' columns.
        objColFrom.Width = ((objGrid.Width - intWidthPermanent) / 2) - 15
        objColTo.Width = ((objGrid.Width - intWidthPermanent) / 2) - 15

        ''''''''''''''''''''''''''''''''''
        '  リスト位置 の 決定 と 変更
        '
        intTopBegin = txtFolderSashi.Top + txtFolderSashi.Height + intLeft

        ' The list's top is not moved. Only its height is set, so that it ends above the status
        ' bar, starting one grid margin below the folder text box.
        LstFile.Height = intHeight - intTopBegin - objStatus.Height

    End Sub
    Private Sub CmdClose_Click(sender As System.Object, e As System.EventArgs) Handles CmdClose.Click

        Me.Close()

    End Sub

    Private Sub CmdOpen_Click(sender As System.Object, e As System.EventArgs) Handles CmdOpen.Click

        ' With no folder path there is nothing to open.
        If txtFolderSashi.Text.Length = 0 Then
            Exit Sub
        End If

        Call basFile.pOpenExplorer(txtFolderSashi.Text.Trim)

    End Sub

    Private Sub LstFile_DoubleClick(sender As System.Object, e As System.EventArgs) Handles LstFile.DoubleClick

        Dim strFileFull As String

        ' A double-click with nothing selected builds no path.
        If LstFile.SelectedIndex = -1 Then Exit Sub

        strFileFull = weldaVex.basFile.pAdd_PathFileNet(
            txtFolderSashi.Text, LstFile.Text)

        Call basFile.pOpenExplorer(strFileFull)

    End Sub

    Private Sub LstFile_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles LstFile.SelectedIndexChanged
        Dim strTmp As String
        Dim strFileFull As String

        ' Ignored until Shown has run, and while GetSashiFoldertoFileList clears or fills the
        ' list.
        If mbolShown = False Then Exit Sub

        If LstFile.Items.Count = 0 Then Exit Sub

        If LstFile.SelectedIndex = -1 Then Exit Sub


        strTmp = LstFile.Text
        ' A selected placeholder entry produces a path that does not exist, so SetDispFileInfo
        ' keeps the previous Select values.
        strFileFull = weldaVex.basFile.pAdd_PathFileNet(txtFolderSashi.Text.Trim, strTmp)

        ' ファイル の 属性
        Call SetDispFileInfo(strFileFull, False)


    End Sub

    Private Sub GridIni()

        Dim strWork As String = ""
        ' The Graphics object is created before the guard, so it is disposed on both exit paths.
        Dim grph As Graphics = Me.CreateGraphics

        ' A nested call made during DoEvents leaves the grid as the running call builds it.
        If mbolGridEventsOn = True Then
            grph.Dispose()
            Exit Sub
        End If
        mbolGridEventsOn = True

        Application.DoEvents()

        ''''''''''''''''''''
        '  header
        '
        objGrid.Rows.Clear()
        ' With AllowUserToAddRows off there is no trailing new-row, so RowCount equals the number
        ' of data rows.
        objGrid.Columns.Clear()

        objGrid.AllowUserToAddRows = False
        objGrid.Rows.Clear()
        objGrid.Columns.Clear()

        objGrid.EditMode = DataGridViewEditMode.EditOnEnter
        objGrid.RowTemplate.Height = 25  ' 変更
        objGrid.RowTemplate.MinimumHeight = 25  ' 変更
        objGrid.RowHeadersWidth = 20            ' 追加
        objGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        objGrid.ColumnHeadersHeight = 50

        objGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        objGrid.RowCount = 0
        objGrid.MultiSelect = True

        objGrid.DefaultCellStyle.Font = New Font(objGrid.DefaultCellStyle.Font.FontFamily, 9.0, FontStyle.Regular)

        ''''''''''''''''''''''
        '  GRID ヘッダー を 作成
        '
        objGrid.Columns.Add("COL_" & COL_履歴NO.ToString, "履歴" & vbNewLine & "No")
        objGrid.Columns.Add("COL_" & COL_処理日.ToString, "変 更 日")
        objGrid.Columns.Add("COL_" & COL_FILE_FROM.ToString, "変更前")
        objGrid.Columns.Add("COL_" & COL_FILE_TO.ToString, "変更後")


        For Each objCol As DataGridViewColumn In objGrid.Columns
            With objCol

                ' Every column is read-only and user-sortable, and is given a fixed width here;
                ' Resize later overrides the two file columns.
                objGrid.Columns(.Index).ReadOnly = True
                .SortMode = DataGridViewColumnSortMode.Automatic
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.None

                strWork = objGrid.Columns(.Index).HeaderCell.Value & "あ"
                ' The base width is the measured header text plus one extra full-width character.
                ' The multipliers below scale it: if it measures 40, the No column gets 40, the
                ' date column 60 and each file column 160.
                .Width = grph.MeasureString(strWork, Me.Font).Width
                objGrid.Columns(.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Select Case .Index
                    Case COL_履歴NO
                        .Width = grph.MeasureString(strWork, Me.Font).Width * 1
                        objGrid.Columns(.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                    Case COL_処理日
                        .Width = grph.MeasureString(strWork, Me.Font).Width * 1.5
                        objGrid.Columns(.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case COL_FILE_FROM, COL_FILE_TO
                        .Width = grph.MeasureString(strWork, Me.Font).Width * 4
                        objGrid.Columns(.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    Case Else
                        .Visible = False
                        objGrid.Columns(.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                End Select
            End With
        Next

        ' 枠を固定する .
        objGrid.Columns(COL_処理日).Frozen = True

        ' Before this, the date column was frozen, which also freezes the No column to its left
        ' during horizontal scrolling.
        Application.DoEvents()

        mbolGridEventsOn = False

        grph.Dispose()

    End Sub

    Private Function MDBGetHistory(strFileId As String) As basComm.eRetCode

        Dim tmpRetVal As basComm.eRetCode = basComm.eRetCode.failed
        Dim strSQL As String = ""
        Dim objCmd As New OleDb.OleDbCommand
        Dim objDR As OleDb.OleDbDataReader = Nothing
        Dim strErrMsg As String = ""

        Dim intRowCount As Integer = 0


        '''''''''''''''''''''''''''''''''''''''
        ' GRID INI
        '
        Call GridIni()

        Try
            objCmd.Connection = basFileCheck.pDBConn

            ''''''''''''''''''''
            '  sql
            '
            strSQL = "Select "
            strSQL &= " * "
            strSQL &= " From T_FILE_CHANGE"
            ' OleDb binds parameters by position, so the single placeholder takes the value added
            ' below whatever its name is.
            strSQL &= " Where file_id = ?"
            ' Rows come back in ascending replacement count, which is the order they appear in the
            ' grid.
            strSQL &= " Order by 差換え回数 "

            objCmd.CommandText = strSQL
            ' CLng throws for a non-numeric ID. This happens inside Try, so it ends in the warning
            ' dialog with an empty grid and failed returned.
            objCmd.Parameters.AddWithValue("@file_id", CLng(strFileId))
            objDR = objCmd.ExecuteReader

            If objDR.HasRows = True Then

                ' execute the reader and process the results
                Do While objDR.Read()

                    strFileId = basComm.pIn2String(objDR("file_id"), False, "00000", False)

                    ''''''''''''''''''''''''
                    ' grid set
                    '
                    intRowCount = objGrid.RowCount
                    objGrid.Rows.Add("ROW_" & Format(intRowCount, "0000"))

                    objGrid.Item(COL_履歴NO, intRowCount).Value = basComm.pIn2Number(objDR("差換え回数"))
                    ' mk_date is shown to the minute.
                    objGrid.Item(COL_処理日, intRowCount).Value = basComm.pIn2String(objDR("mk_date"), False, "yyyy/MM/dd HH:mm", False)
                    objGrid.Item(COL_FILE_FROM, intRowCount).Value = basComm.pIn2String(objDR("file_from"), False, "", False)
                    objGrid.Item(COL_FILE_TO, intRowCount).Value = basComm.pIn2String(objDR("file_to"), False, "", False)

                Loop
            End If
            ' Also reached when no rows match, so ok means only that the query ran.
            tmpRetVal = basComm.eRetCode.ok

        Catch ex As Exception

            ' error 
            strErrMsg = "MDBGetHistory.で処理エラーがありました."
            strErrMsg &= vbNewLine & " " & ex.Message
            strErrMsg &= vbNewLine & "のエラーがありました."

            MessageBox.Show(Me, strErrMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Finally
            ' Only the reader and command are released here; the connection from
            ' basFileCheck.pDBConn is left as it is.
            If objDR IsNot Nothing Then objDR.Close()
            objCmd.Dispose()
        End Try

        Return tmpRetVal

    End Function

    Private Function GetSashiFoldertoFileList(strFolder As String) As basComm.eRetCode

        Dim intCount As Integer
        Dim tmpRetVal As basComm.eRetCode = basComm.eRetCode.failed
        Dim objinfFile() As basFile.pinfFile = Nothing
        Dim dblTotalSize As Double = 0D
        Dim intAryBegin As Integer = 0

        ''''''''''''''''''''''''''
        ' list ini
        '
        LstFile.Items.Clear()
        ' Sorting is off while items are added and turned on once at the end, so the list is
        ' sorted once. An empty folder path returns before that.
        LstFile.Sorted = False


        If strFolder.Length = 0 Then
            ' error
            Return tmpRetVal
        End If


        ' The result goes through the shared basComm.pRetVal, and lblMessage is passed in for the
        ' scan to report on.
        basComm.pRetVal = basFile.pGetPath2FileListNet(strFolder, objinfFile, dblTotalSize, False, "", False, True, lblMessage, DateTime.MinValue, "")

        ''''''''''''''''''''''''''
        ' chk 
        '
        If basComm.pRetVal = basComm.eRetCode.failed Then
            ' ERROR
            If IsNothing(objinfFile) Then
                ' The list then holds just this entry, which the user can select.
                LstFile.Items.Add(mMSG_FILE_NON)
            Else
                LstFile.Items.Add(mMSG_FILE_ERROR)
            End If
        Else
            intAryBegin = 0

            For intCount = 0 To objinfFile.Count - 1

                ' Only names that begin with the file ID are kept. If txtFileID is empty, IndexOf
                ' returns 0 for every name, so all files are listed.
                If objinfFile(intCount).Name.IndexOf(txtFileID.Text) = 0 Then
                    LstFile.Items.Add(objinfFile(intCount).Name)
                End If
            Next
        End If

        LstFile.Sorted = True

        Return tmpRetVal

    End Function

    Private Sub SetDispFileInfo(strFileFull As String, bolCurr As Boolean)

        basComm.pRetVal = basFile.pChk_File(strFileFull)

        ' A missing file leaves the target boxes showing their earlier values.
        If basComm.pRetVal = basComm.eRetCode.failed Then
            Exit Sub
        End If

        Dim cFile As basFile.pinfFile = basFile.pGetFileInfo(strFileFull, False, True)

        ' True fills the current-file boxes from Shown; False fills the selected-file boxes from
        ' the list selection.
        If bolCurr Then
            txtDateMakeCurr.Text = cFile.DateCreate.ToString("yyyy/MM/dd")
            txtDateUpdateCurr.Text = cFile.DateWrite.ToString("yyyy/MM/dd")
            ' The size is shown in megabytes to two decimals with thousands separators: 3,145,728
            ' bytes shows as 3.00, and 1,258,291,200 bytes as 1,200.00.
            txtFileSizeCurr.Text = (cFile.Size / 1024 ^ 2).ToString("#,0.00")
        Else
            txtDateMakeSelect.Text = cFile.DateCreate.ToString("yyyy/MM/dd")
            txtDateUpdateSelect.Text = cFile.DateWrite.ToString("yyyy/MM/dd")
            txtFileSizeSelect.Text = (cFile.Size / 1024 ^ 2).ToString("#,0.00")
        End If

    End Sub

End Class
