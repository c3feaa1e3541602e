' Sets up the two DataGridViews of frmFileList and fills several list and combo boxes from the
' OleDb connection pDBConn. GridIni rebuilds objGrid's columns in a fixed index order. Each
' column's width is the one stored in a per-folder ini file, which GetSaveGridIDFormWidth reads
' and GetColNoWidth looks up by index. When no width is stored or a reset is asked for, the width
' is the measured header text times a per-column factor. GridIniFileType does a smaller fixed
' setup of objGridF, and both builders share the mbolGridEventsIni flag, so a call made while it
' is set returns at once. The MDBGet functions query the database, report any exception in a
' message box and return eRetCode.ok only when at least one row was read.
Option Strict Off
Option Explicit On

Imports System.Collections.Generic
Partial Public Class frmFileList
	Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' グリッド初期化
    ''' </summary>
    ''' <remarks></remarks>
	Private Sub GridIni(ByVal bolReset As Boolean)
		
		Dim strWork As String = ""
		Dim objGraphics As System.Drawing.Graphics
		
		Dim objDt As System.Data.DataTable = New System.Data.DataTable("WeekTable")
		Dim objColumnC As New System.Windows.Forms.DataGridViewComboBoxColumn()
			
		Dim intFontSize As Integer = pIn2Number(cmbFontSize.Text)

		Dim bolADD As Boolean = False
		Dim strTitle As String = ""
		
		Dim sgnW As Single = 0
        Dim gridColumnWidthAry As New List(Of Single)

        ' A size of 0 becomes 9 points, because the Font constructors further down reject a size
        ' of 0.
        If intFontSize = 0 Then
			intFontSize = 9
		End If
		
		objGraphics = CreateGraphics
		
		' Re-entry guard shared with GridIniFileType: while a build is in progress the grid is
		' left untouched, and the flag is cleared only at the end of a build that reaches its last
		' lines.
		If mbolGridEventsIni = True Then
			Exit Sub
		End If
		mbolGridEventsIni = True
		
		pDoevents()

        ' Stored widths are read before the columns are cleared. The list stays empty when the ini
        ' file is missing or unreadable, and an empty list makes every column fall back to its
        ' measured default.
        GetSaveGridIDFormWidth(eGetSave.eGet, gridColumnWidthAry)
		
        objGrid.Rows.Clear()
        objGrid.Columns.Clear()
        ' lstHidden is filled only while it is empty, so the column list is built once and kept
        ' across later rebuilds. Sorting is off so that item i is added in the same loop pass as
        ' column i and stays aligned with it.
        If lstHidden.Items.Count = 0 Then
			lstHidden.Sorted = False
			bolADD = True
		Else
			bolADD = False
		End If
		
		' "Display" is what the combo shows and "Value" is what it stores, and every row below
		' puts the same text in both.
		objDt.Columns.Add("Display", GetType(String))
		objDt.Columns.Add("Value", GetType(String))
		
		
		' The first row is blank so that a cell can hold no state; the next seven come from
		' minfDiv.strDiv01 to strDiv07.
		objDt.Rows.Add("", "")
		'オプション情報無
		objDt.Rows.Add(minfDiv.strDiv01, minfDiv.strDiv01)
		'オプション情報１
		objDt.Rows.Add(minfDiv.strDiv02, minfDiv.strDiv02)
		'オプション情報２
		objDt.Rows.Add(minfDiv.strDiv03, minfDiv.strDiv03)
		'オプション情報３
		objDt.Rows.Add(minfDiv.strDiv04, minfDiv.strDiv04)
		'オプション情報４
		objDt.Rows.Add(minfDiv.strDiv05, minfDiv.strDiv05)
		'オプション情報５
		objDt.Rows.Add(minfDiv.strDiv06, minfDiv.strDiv06)
		'オプション情報６
		objDt.Rows.Add(minfDiv.strDiv07, minfDiv.strDiv07)
		
		objColumnC.DataPropertyName = "COL_" & COL_確認状態
		objColumnC.Name = "COL_" & COL_確認状態
		objColumnC.HeaderText = "状態"
		
		'データソースを設定する
		objColumnC.DataSource = objDt
		objColumnC.ValueMember = "Value"
		objColumnC.DisplayMember = "Display"
		
		objColumnC.DisplayStyleForCurrentCellOnly = True
		
		'自動追加行を表示するかどうか
		objGrid.AllowUserToAddRows = False
		' Auto-sizing is off so the widths chosen in the loop below are kept as set.
		objGrid.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
		objGrid.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
		objGrid.Rows.Clear()
		objGrid.Columns.Clear()
		objGrid.EditMode = DataGridViewEditMode.EditOnEnter
		' Row height, minimum row height and row-header width all take the numeric value of
		' COL_ファイル属性作成者, and the header height takes that of COL_BOOKMARK.
		objGrid.RowTemplate.Height = COL_ファイル属性作成者
		objGrid.RowTemplate.MinimumHeight = COL_ファイル属性作成者
		objGrid.RowHeadersWidth = COL_ファイル属性作成者
		objGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		objGrid.ColumnHeadersHeight = COL_BOOKMARK
		objGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
		objGrid.RowCount = 0
		objGrid.MultiSelect = False
		
		
		' Cells use LstCommentCurr's font family at the chosen size, but header widths below are
		' measured with Me.Font, so a larger cell font does not widen the default columns.
		objGrid.DefaultCellStyle.Font = New System.Drawing.Font(LstCommentCurr.Font.FontFamily, intFontSize, System.Drawing.FontStyle.Regular)
		' Header visual styles must be off for the header BackColor settings on the next lines to
		' show.
		objGrid.EnableHeadersVisualStyles = False
		
		objGrid.ColumnHeadersDefaultCellStyle.BackColor = Me.BackColor
		objGrid.RowHeadersDefaultCellStyle.BackColor = Me.BackColor
		
		objTreeA.Font = New System.Drawing.Font(objTreeA.Font.FontFamily, intFontSize, System.Drawing.FontStyle.Regular)
		
		lstFolder.Font = New System.Drawing.Font(lstFolder.Font.FontFamily, intFontSize, System.Drawing.FontStyle.Regular)
		' Integer times 1.2 gives a Double, which Option Strict Off narrows back to Integer; for
		' example 9 gives 10.8, which becomes 11.
		lstFolder.ItemHeight = intFontSize * 1.2
		
		'新規列追加
		objGrid.Columns.Add("COL_" & COL_変更.ToString, mMSG_変更)
		objGrid.Columns.Add("COL_" & COL_FILE_ID.ToString, "FILE_ID")
		objGrid.Columns.Add("COL_" & COL_COPY.ToString, "*")
        objGrid.Columns.Add("COL_" & COL_関連F.ToString, "関")
        objGrid.Columns.Add("COL_" & COL_確認日.ToString, "確認日")
		objGrid.Columns.Add("COL_" & COL_確認状態.ToString, "確認状態")
		objGrid.Columns.Add("COL_" & COL_FILE_NM.ToString, "ファイル名")
		objGrid.Columns.Add("COL_" & COL_FILE_TYPE.ToString, "TYPE")
		' vbCrLf splits a header over two lines; lstHidden later shows the same text with the
		' break replaced by ".".
		objGrid.Columns.Add("COL_" & COL_COMMENT.ToString, "コメ" & vbCrLf & "ント")
		objGrid.Columns.Add("COL_" & COL_COMMENT_PUT.ToString, "コメント" & vbCrLf & "文字")
		objGrid.Columns.Add("COL_" & COL_CHECKPOINT.ToString, "確認")
        objGrid.Columns.Add("COL_" & COL_FILEOPEN.ToString, "Open" & vbCrLf & "File")
        objGrid.Columns.Add("COL_" & COL_重複件数.ToString, "重複" & vbCrLf & "件数")
        objGrid.Columns.Add("COL_" & COL_差換回数.ToString, "差換" & vbCrLf & "回数")
        objGrid.Columns.Add("COL_" & COL_拡張子.ToString, "拡張子")
        objGrid.Columns.Add("COL_" & COL_ファイル読取専用.ToString, "読取" & vbCrLf & "専用")
		objGrid.Columns.Add("COL_" & COL_ファイル属性タイトル.ToString, "タイトル" & vbCrLf & "DSO")
		objGrid.Columns.Add("COL_" & COL_ファイル属性件名.ToString, "件名" & vbCrLf & "DSO")
		objGrid.Columns.Add("COL_" & COL_ファイル属性項目分類.ToString, "項目分類" & vbCrLf & "DSO")
		objGrid.Columns.Add("COL_" & COL_ファイル属性コメント.ToString, "コメント" & vbCrLf & "DSO")
		objGrid.Columns.Add("COL_" & COL_ファイル属性作成者.ToString, "作成者" & vbCrLf & "DSO")
		objGrid.Columns.Add("COL_" & COL_ファイル属性会社名.ToString, "会社名" & vbCrLf & "DSO")
		objGrid.Columns.Add("COL_" & COL_FOLDER_ROOT.ToString, "ルートフォルダ")
		objGrid.Columns.Add("COL_" & COL_FOLDER.ToString, "フォルダ名")
		objGrid.Columns.Add("COL_" & COL_FOLDER_SHORT.ToString, "フォルダ名(ルート除く)")
		objGrid.Columns.Add("COL_" & COL_FILEFULL_SHORT.ToString, "ファイル名(フル)")
		objGrid.Columns.Add("COL_" & COL_リスト追加日.ToString, "リスト" & vbCrLf & "追加日")
		objGrid.Columns.Add("COL_" & COL_ファイル変更日.ToString, "変更日")
		objGrid.Columns.Add("COL_" & COL_FILEFULL.ToString, "FileFull")
		objGrid.Columns.Add("COL_" & COL_FILE_EDIT.ToString, "FileEdit")
		objGrid.Columns.Add("COL_" & COL_FILE_DELETE.ToString, "削除")
		objGrid.Columns.Add("COL_" & COL_FILE_VERSION.ToString, "FileVersion")
		objGrid.Columns.Add("COL_" & COL_FILE_COMP.ToString, "会社名")
		objGrid.Columns.Add("COL_" & COL_FILE_著作権.ToString, "著作権")
		objGrid.Columns.Add("COL_" & COL_FILE_商標.ToString, "商標")
		objGrid.Columns.Add("COL_" & COL_FILE_製品名.ToString, "製品名")
		objGrid.Columns.Add("COL_" & COL_SINGLE_FLG.ToString, "SINGLE_CHAR")
		objGrid.Columns.Add("COL_" & COL_FOLDER_ID.ToString, "FOLDER_ID")
		objGrid.Columns.Add("COL_" & COL_確認日PREV.ToString, "前回確認日")
		objGrid.Columns.Add("COL_" & COL_状態PREV.ToString, "前回状態")
		objGrid.Columns.Add("COL_" & COL_BOOKMARK.ToString, "BookMark")
		objGrid.Columns.Add("COL_" & COL_しおり.ToString, "しおり")
		objGrid.Columns.Add("COL_" & COL_確認状態番号.ToString, "確認状態" & vbCrLf & "番号")
		objGrid.Columns.Add("COL_" & COL_背景色.ToString, "背景色")
		objGrid.Columns.Add("COL_" & COL_文字色.ToString, "文字色")
		objGrid.Columns.Add("COL_" & COL_行背景.ToString, "行背景")
		objGrid.Columns.Add("COL_" & COL_確認状態背景.ToString, "状態背景")
		objGrid.Columns.Add("COL_" & COL_ファイル読取専用変更.ToString, "読取専用" & vbCrLf & "変更")
		objGrid.Columns.Add("COL_" & COL_REF_FILE_FULL.ToString, "関連ファイル")

        Dim para As DataGridViewColumn

        ' Each pass makes the column read-only and then chooses its width, alignment and
        ' visibility, and while lstHidden is being built it also adds one checked entry for the
        ' column.
        For Each para In objGrid.Columns

            objGrid.Columns(para.Index).ReadOnly = True
            para.AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet

            ' sgnW = 0 means "no stored width". It is 0 when no file was read or bolReset is True;
            ' otherwise it is the stored width at this index, which GetColNoWidth also returns as
            ' 0 when the index is past the list.
            If gridColumnWidthAry.Count = 0 Then
                sgnW = 0
            Else
                If bolReset = True Then
                    sgnW = 0
                Else
                    sgnW = GetColNoWidth(para.Index, gridColumnWidthAry)
                End If
            End If

            para.SortMode = DataGridViewColumnSortMode.Automatic
            ' The measured string is the header plus one extra character. For a two-line header
            ' such as "重複" & vbCrLf & "件数", MeasureString returns the wider line, here "件数あ".
            strWork = objGrid.Columns(para.Index).HeaderCell.Value & "あ"

            ' This first width is only provisional; the Math.Max assignment at the end of the pass
            ' replaces it.
            para.Width = objGraphics.MeasureString(strWork, Me.Font).Width

            objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            ' A default width is computed only when sgnW is still 0. For example, COL_FILE_NM gets
            ' 5 times the width of "ファイル名あ", while COL_拡張子 and the DSO attribute columns measure
            ' the fixed text "項目分類" times 0.75 or 2 instead of their own headers.
            Select Case para.Index
                Case COL_FILE_ID
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 1)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case COL_確認日
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 1.6)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_確認状態
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 1.3)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_CHECKPOINT
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 2)
                    para.AutoSizeMode = DataGridViewAutoSizeColumnMode.None
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_FILEOPEN
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 2.5)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_COPY
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 1)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case COL_関連F
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 1)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case COL_FILE_NM
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 5)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_FILE_TYPE
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 2)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_COMMENT
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 1)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case COL_拡張子
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString("項目分類", Me.Font).Width * 0.75)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_ファイル属性タイトル
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString("項目分類", Me.Font).Width * 2)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_ファイル属性件名, COL_ファイル属性作成者, COL_ファイル属性会社名
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString("項目分類", Me.Font).Width * 2)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_ファイル属性項目分類
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString("項目分類", Me.Font).Width * 2)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_ファイル属性コメント
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString("項目分類", Me.Font).Width * 2)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_重複件数, COL_差換回数, COL_ファイル読取専用
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 1)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
                Case COL_FILE_VERSION, COL_FILE_COMP
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 2)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_FILE_著作権, COL_FILE_商標, COL_FILE_製品名
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 2)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_BOOKMARK, COL_しおり
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 2)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                ' These columns are hidden and get no default width, so sgnW stays at the stored
                ' width or at 0; a 0 then becomes MinimumWidth through the Math.Max below.
                Case COL_COMMENT_PUT, COL_FOLDER, COL_FOLDER_SHORT,
                     COL_FILEFULL_SHORT, COL_FILEFULL, COL_FILE_EDIT, COL_FILE_DELETE,
                     COL_SINGLE_FLG, COL_FOLDER_ID, COL_確認日PREV, COL_状態PREV
                    para.Visible = False
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_FOLDER_ROOT
                    para.Visible = False
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_背景色,
                     COL_文字色,
                     COL_行背景,
                     COL_確認状態背景, COL_ファイル読取専用変更
                    ' The colour and state helper columns are visible only when pbolDebugMode is
                    ' True, but they still get a default width so they are readable when shown.
                    If pbolDebugMode = True Then
                        para.Visible = True
                    Else
                        para.Visible = False
                    End If
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width * 2)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case Else
                    If sgnW = 0 Then sgnW = (objGraphics.MeasureString(strWork, Me.Font).Width)
                    objGrid.Columns(para.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            End Select

            ' Windows Forms raises a width below MinimumWidth to it (hidden columns get 0); Mono throws.
            para.Width = Math.Max(sgnW, para.MinimumWidth)

            ' Only when lstHidden was empty at the start is an entry added, with line breaks
            ' turned into "."; for example "読取" & vbCrLf & "専用" becomes "読取.専用". Every new entry
            ' starts checked, including those for hidden columns.
            If bolADD = False Then
            Else

                strTitle = para.HeaderText.Replace(vbCrLf, ".")

                lstHidden.Items.Add(strTitle)

                lstHidden.SetItemChecked(lstHidden.Items.Count - 1, True)

            End If

        Next para

        ' Freezing COL_FILE_NM keeps it and every column to its left in place during horizontal
        ' scrolling.
        objGrid.Columns(COL_FILE_NM).Frozen = True

        pDoevents()

        ' Clearing the flag lets the next GridIni or GridIniFileType call run.
        mbolGridEventsIni = False
		
		Return
	End Sub
    ''' <summary>
    ''' グリッド初期化 ファイルタイプ
    ''' </summary>
    ''' <remarks></remarks>
	Private Sub GridIniFileType()
		
		Dim strWork As String = ""
		Dim objGraphics As System.Drawing.Graphics
		
		Dim objColumnC As New System.Windows.Forms.DataGridViewComboBoxColumn()
			
		' This grid's font size is the numeric value of COL_CHECKPOINT, not the size chosen in
		' cmbFontSize.
		Dim intFontSize As Integer = COL_CHECKPOINT
		
		Dim bolADD As Boolean = False
		Dim strTitle As String = ""
		
		Dim sgnW As Single = 0
		
		objGraphics = CreateGraphics
		
		' This uses the same guard flag as GridIni, so only one of the two builders can run at a
		' time.
		If mbolGridEventsIni = True Then
			Exit Sub
		End If
		mbolGridEventsIni = True
		
		pDoevents()
		
		objGridF.Rows.Clear()
        objGridF.Columns.Clear()

        objGridF.AllowUserToAddRows = False
		objGridF.Rows.Clear()
		objGridF.Columns.Clear()
		objGridF.EditMode = DataGridViewEditMode.EditOnEnter
		objGridF.RowTemplate.Height = COL_FILEFULL_SHORT
		objGridF.RowTemplate.MinimumHeight = COL_FILEFULL_SHORT
		objGridF.RowHeadersWidth = COL_ファイル属性作成者
		objGridF.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        objGridF.ColumnHeadersHeight = 50
		objGridF.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
		objGridF.RowCount = 0
		objGridF.MultiSelect = False
		' CellSelect with MultiSelect off means at most one cell is selected at a time.
		objGridF.SelectionMode = DataGridViewSelectionMode.CellSelect
		
		
		objGridF.DefaultCellStyle.Font = New System.Drawing.Font(Me.Font.FontFamily, intFontSize, System.Drawing.FontStyle.Regular)
		objGridF.EnableHeadersVisualStyles = False
		
		objGridF.ColumnHeadersDefaultCellStyle.BackColor = Me.BackColor
		objGridF.RowHeadersDefaultCellStyle.BackColor = Me.BackColor
		
		'新規列追加
		objGridF.Columns.Add("COL_" & COL_F_FILE_TYPE_NM.ToString, "FILE TYPE")
		objGridF.Columns.Add("COL_" & COL_F_FILE_TYPE_NO.ToString, "No.")

        Dim para As DataGridViewColumn

        ' Both columns are read-only and not sortable, so rows keep the order in which they are
        ' loaded.
        For Each para In objGridF.Columns

            para.ReadOnly = True
            para.SortMode = DataGridViewColumnSortMode.NotSortable

            ' Both columns get 200 pixels. The number column is hidden but stays in the grid with
            ' its cell values.
            Select Case para.Index
                Case COL_F_FILE_TYPE_NM
                    sgnW = 200
                    para.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case COL_F_FILE_TYPE_NO
                    para.Visible = False
                    sgnW = 200
                    para.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                Case Else
            End Select
            para.Width = sgnW

        Next para

        ' The type-name column is frozen so it stays in view during horizontal scrolling.
        objGridF.Columns(COL_F_FILE_TYPE_NM).Frozen = True

        pDoevents()

        mbolGridEventsIni = False

		Return
	End Sub
	
	'指定タイトル
	Private Function GetColNoWidth(ByVal intIndexNo As Integer, sgnWidths As List(Of Single)) As Single
		
		' The default of 0 is what GridIni treats as "no stored width".
		GetColNoWidth = 0

        '異常時もFalse
        Try

            If sgnWidths.Count = 0 Then
            Else
                ' With 5 stored widths, index 3 returns sgnWidths(3) and index 6 fails the check
                ' and returns 0. Index 5 passes the check, so the indexing throws and the empty
                ' Catch leaves the result at 0.
                If (sgnWidths.Count < intIndexNo) Then
                Else
                    GetColNoWidth = sgnWidths(intIndexNo) '配列は０オリジン
                End If
            End If

        Catch ex As Exception
        End Try

	End Function
	
	'GET
    Private Sub GetSaveGridIDFormWidth(ByVal bolGet As eGetSave, ByVal rWidth As List(Of Single))

        Dim strWork As String = ""
        Dim lngCol As Integer = 0
        Dim sgnVal As Single = 0
        ' The path is built from the application settings folder, a subfolder named by txtFolderID
        ' and "<form name>_grid.ini", so each folder ID keeps its own widths; for this form the
        ' file is frmFileList_grid.ini.
        Dim strWFolderPath As String = pAdd_PathFile(pGetPathAppPathSetting(), txtFolderID.Text)

        Dim strWFileName As String = ""
        strWFileName = pAdd_PathFileNet(strWFolderPath, Me.Name & "_grid.ini")

        Dim objStreamR As System.IO.StreamReader = Nothing
        Dim objStreamW As System.IO.StreamWriter = Nothing
        Dim strLine As String = Nothing

        Try


            If bolGet = eGetSave.eGet Then

                ' If pChk_File reports failure, the method leaves the Try at once and rWidth stays
                ' empty.
                pRetVal = pChk_File(strWFileName)
                If pRetVal = eRetCode.failed Then Exit Try

                objStreamR = New System.IO.StreamReader(strWFileName, System.Text.Encoding.GetEncoding("Shift-JIS"))

                ' One width is read per line in file order, so list position becomes the column
                ' index. A blank line is skipped, which shifts every later width down one index,
                ' and ReadLine returning Nothing at end of file ends the loop.
                Do

                    strLine = objStreamR.ReadLine()

                    If IsNothing(strLine) = True Then
                    Else
                        If strLine = "" Then
                        Else

                            sgnVal = pIn2Number(strLine)

                            rWidth.Add(sgnVal)

                        End If
                    End If

                Loop While Not strLine Is Nothing

                objStreamR.Close()

            Else
                ' Save mode overwrites the file (append is False) and writes one width per line in
                ' column index order, in the same Shift-JIS encoding that the read path uses.
                objStreamW = New System.IO.StreamWriter(strWFileName, False, System.Text.Encoding.GetEncoding("Shift-JIS"))
                With objStreamW

                    For lngCol = 0 To objGrid.ColumnCount - 1
                        .WriteLine(objGrid.Columns(lngCol).Width)   '配列は０オリジン
                    Next

                End With
                objStreamW.Close()

            End If


        Catch ex As Exception
            strWork = "GetSaveGridIDFormWidth" & "." & "で処理エラーがありました."
            strWork = strWork & vbCrLf & " " & ex.Message
            strWork = strWork & vbCrLf & "のエラーがありました."

            ' On a read error, any widths parsed before the failure stay in rWidth.
            MessageBox.Show(Me, strWork, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

    End Sub
    ''' <summary>
    ''' MDBGetCommentListtoListBox
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MDBGetCommentListtoListBox() As eRetCode

        Dim bolRtn As eRetCode = eRetCode.failed

        Dim strSQL As String = ""

        Dim cmdSQL As New Data.OleDb.OleDbCommand
        Dim drRecord As Data.OleDb.OleDbDataReader = Nothing

        Dim strWork As String = ""
		
		Dim lngIDX As Integer = 0
		

        ' Sorting is off while the items are filled and is turned on after the Try; turning it on
        ' sorts the items already loaded, even after an error.
        LstCommentList.Items.Clear()
        LstCommentList.Sorted = False
		Try
			

			cmdSQL.Connection = pDBConn

			strSQL = "Select "
			strSQL = strSQL & " m.comment "
			strSQL = strSQL & " From M_COMMENT as m"
			strSQL = strSQL & " Order by m.comment"
			
			cmdSQL.CommandText = strSQL

			drRecord = cmdSQL.ExecuteReader

			' An empty M_COMMENT table returns eRetCode.failed with no message, the same code an
			' exception returns after showing its message.
			If drRecord.HasRows = False Then
			Else
				While drRecord.Read
					LstCommentList.Items.Add(pIn2String(drRecord("comment"), False, "", False))
				End While
				bolRtn = eRetCode.ok
			End If
			drRecord.Close()
		
        Catch ex As Exception
            strWork = "MDBGetCommentListtoListBox" & "." & "で処理エラーがありました."
            strWork = strWork & vbCrLf & " " & ex.Message
            strWork = strWork & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strWork, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cmdSQL.Dispose()
        End Try
		
		LstCommentList.Sorted = True

        Return bolRtn

    End Function
    ''' <summary>
    ''' MDBGetExtendListtoListBox
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MDBGetExtendListtoListBox() As eRetCode

        Dim bolRtn As eRetCode = eRetCode.failed

        Dim strSQL As String = ""

        Dim cmdSQL As New Data.OleDb.OleDbCommand
        Dim drRecord As Data.OleDb.OleDbDataReader = Nothing

        Dim strWork As String = ""
		
		Dim lngIDX As Integer = 0
		

        ' The blank item added next is always first, even when the query fails or returns no rows.
        cmbExtend.Items.Clear()

        cmbExtend.Items.Add("")

        Try
			

			cmdSQL.Connection = pDBConn

			strSQL = "Select "
			strSQL = strSQL & " t.file_extend "
			strSQL = strSQL & " From T_EXTEND as t"
			' OleDb binds "?" placeholders by position, not by name, so the single AddWithValue
			' call fills this one placeholder; txtFolderID's text is converted by pIn2Number.
			strSQL = strSQL & " WHERE t.folder_id = ?"
			strSQL = strSQL & " Order by t.file_extend"
			
			cmdSQL.CommandText = strSQL
			cmdSQL.Parameters.AddWithValue("folder_id", pIn2Number(txtFolderID.Text))

			drRecord = cmdSQL.ExecuteReader

			If drRecord.HasRows = False Then
			Else
				While drRecord.Read
					cmbExtend.Items.Add(pIn2String(drRecord("file_extend"), False, "", False))
				End While
				bolRtn = eRetCode.ok
			End If
			drRecord.Close()
		
        Catch ex As Exception
            strWork = "MDBGetExtendListtoListBox" & "." & "で処理エラーがありました."
            strWork = strWork & vbCrLf & " " & ex.Message
            strWork = strWork & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strWork, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cmdSQL.Dispose()
        End Try

        Return bolRtn

    End Function
	
	
	
	''' <summary>
    ''' MDBGetCompanyListtoListBox
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MDBGetCompanyListtoListBox() As eRetCode

        Dim bolRtn As eRetCode = eRetCode.failed

        Dim strSQL As String = ""

        Dim cmdSQL As New Data.OleDb.OleDbCommand
        Dim drRecord As Data.OleDb.OleDbDataReader = Nothing

        Dim strWork As String = ""
		Dim strBook As String = ""
		
		Dim lngIDX As Integer = 0
		

        lstCompany.Items.Clear()

        cmbExtend.Items.Add("")

        Try
			
			cmdSQL.Connection = pDBConn

			' GROUP BY gives one row per distinct non-null company name for this folder, counting
			' only rows whose file_find_flg equals pINT_有効. That value is written into the SQL
			' text, while folder_id goes through the parameter.
			strSQL = "SELECT "
			strSQL = strSQL & " t.DSO_会社名 "
			strSQL = strSQL & " FROM T_FILEINFO as t"
			strSQL = strSQL & " WHERE t.folder_id = ?"
			strSQL = strSQL & " AND   t.DSO_会社名 Is Not Null"
			strSQL = strSQL & " AND   t.file_find_flg  = " & pINT_有効.ToString
			strSQL = strSQL & " GROUP BY t.DSO_会社名"
			strSQL = strSQL & " ORDER BY t.DSO_会社名"
			
			cmdSQL.CommandText = strSQL
			cmdSQL.Parameters.AddWithValue("folder_id", pIn2Number(txtFolderID.Text))

			drRecord = cmdSQL.ExecuteReader

			If drRecord.HasRows = False Then
			Else
				While drRecord.Read
                    strBook = pIn2String(drRecord("DSO_会社名"), False, "", False)
                    ' An empty name passes the SQL "Is Not Null" test but is skipped here, so it
                    ' never appears in lstCompany.
                    If strBook.Length = 0 Then
                    Else
                        lstCompany.Items.Add(strBook)
                    End If
				End While
				bolRtn = eRetCode.ok
			End If
			drRecord.Close()
		
        Catch ex As Exception
            strWork = "MDBGetCompanyListtoListBox" & "." & "で処理エラーがありました."
            strWork = strWork & vbCrLf & " " & ex.Message
            strWork = strWork & vbCrLf & "のエラーがありました."
            MessageBox.Show(Me, strWork, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Finally
            cmdSQL.Dispose()
        End Try

        Return bolRtn

    End Function

    ''' <summary>
    ''' MDBGetMFolderInfo
    ''' </summary>
    ''' <param name="strFolderId"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function MDBGetMFolderInfo(strFolderId As String) As eRetCode
		
		Dim bolRtn As eRetCode = eRetCode.failed
		
		Dim strSQL As String = ""
		
		Dim cmdSQL As New Data.OleDb.OleDbCommand
		Dim drRecord As Data.OleDb.OleDbDataReader = Nothing
		
		Dim strWork As String = ""
		
		' mbolReadData stays True from here to the last step, including when the query fails,
		' because it is reset only after the Try block.
		mbolReadData = True
		
		' The file name and date checkbox are reset first, so a folder with no M_FOLDER row leaves
		' them empty and unchecked; chkDelColumn is not reset and keeps its previous state in that
		' case.
		txtFileSettingPut.Text = ""
		chkFileNameYMD.Checked = False
			
		Try
			
			cmdSQL.Connection = pDBConn
			
			strSQL = "Select "
			strSQL = strSQL & " m.出力ファイル名"
			strSQL = strSQL & " ,m.出力ファイル年月日付与フラグ"
			strSQL = strSQL & " ,m.確認列削除フラグ"
			strSQL = strSQL & " FROM M_FOLDER as m"
			strSQL = strSQL & " WHERE m.folder_id = ?"
			
			cmdSQL.CommandText = strSQL
			cmdSQL.Parameters.AddWithValue("folder_id", pIn2Number(strFolderId))
			
			drRecord = cmdSQL.ExecuteReader
			
			If drRecord.HasRows = False Then
			Else
				' Only the first matching row is read.
				drRecord.Read()
					
				txtFileSettingPut.Text = pIn2String(drRecord("出力ファイル名"), False, "", False)
				
				' Each flag is read as a number: 0 leaves the box unchecked and any other value
				' checks it.
				If pIn2Number(drRecord("出力ファイル年月日付与フラグ")) = 0 Then
					chkFileNameYMD.Checked = False
				Else
					chkFileNameYMD.Checked = True
				End If
				If pIn2Number(drRecord("確認列削除フラグ")) = 0 Then
					chkDelColumn.Checked = False
				Else
					chkDelColumn.Checked = True
				End If
				bolRtn = eRetCode.ok
			End If
			drRecord.Close()
			
		Catch ex As Exception
			strWork = "MDBGetMFolderInfo" & "." & "で処理エラーがありました."
			strWork = strWork & vbCrLf & " " & ex.Message
			strWork = strWork & vbCrLf & "のエラーがありました."
			MessageBox.Show(Me, strWork, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
		Finally
			cmdSQL.Dispose()
		End Try
		
		' The back colours follow the checked state and are applied even after an error, so a
		' checked box always shows LightGreen and an unchecked one the panel colour.
		If chkFileNameYMD.Checked = False Then
			chkFileNameYMD.BackColor = panFileSetting.BackColor
		Else
			chkFileNameYMD.BackColor = System.Drawing.Color.LightGreen
		End If
		If chkDelColumn.Checked = False Then
			chkDelColumn.BackColor = panFileSetting.BackColor
		Else
			chkDelColumn.BackColor = System.Drawing.Color.LightGreen
		End If
		
		'重複チェック用にいったん作成されたフラグをオフ
		mbolReadData = False
		
		Return bolRtn
		
	End Function
End Class
