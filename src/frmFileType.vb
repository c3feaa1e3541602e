''' <summary>
''' Maintains the M_FILE_TYPE table through a read-only grid and an edit panel. On the first Shown
''' event, GridIni rebuilds the grid and MDBGetM_FILE_TYPE fills it from the table, then adds five
''' blank rows. Entering a row copies it into the edit controls and into the hidden *Read controls,
''' which keep the values as loaded. Save runs ChkForm for the name rules and uniqueness.
''' MDBWriteM_FILETYPE then inserts or updates by the key in txtFileTypeNoRead, writes the panel
''' back into a grid row and clears the panel. The column constants, the Read snapshot and the mbol
''' flags are the state these methods share.
''' </summary>
Public Class frmFileType
    ' ======================================================================================================
    '   フォーム:   frmFileType
    '   処理説明:   ファイルタイプ設定処理
    '   備考:       OS：Windows10 
    ' ======================================================================================================
    '   共　通　変　数・オブジェクト
    ' ------------------------------------------------------------------------------------------------------
    '   表示位置用
    Public pintLeft As Integer = 0
    Public pintTop As Integer = 0
    ' ======================================================================================================
    '   ローカル定数
    ' ------------------------------------------------------------------------------------------------------
    Private Const mMSG_追加 = "追加"
    ''' <summary>
    ''' Captions for cmdSave: ClearTextBox sets 追加 for a new entry and setSelectGridRow sets 更新 once
    ''' an existing row is loaded. The caption only shows the mode; MDBWriteM_FILETYPE decides
    ''' between insert and update by looking the key up in the database.
    ''' </summary>
    Private Const mMSG_更新 = "更新"

    ' DataGridColumn Define
    Private Const COL_FILE_TYPE_NM As Integer = 0       'ファイルタイプ名
    ''' <summary>
    ''' GridIni adds the columns in exactly the order of these constants, so each constant equals
    ''' its column's index, and every objGrid.Item(column, row) call in this class depends on that
    ''' match. Reordering the Add calls without changing these values would put data in the wrong
    ''' columns.
    ''' </summary>
    Private Const COL_DISP_NUM As Integer = 1           '表示順 
    Private Const COL_背景色 As Integer = 2           '背景色
    Private Const COL_文字色 As Integer = 3             '文字色
    Private Const COL_削除 As Integer = 4               '削除
    Private Const COL_FILE_TYPE_NO As Integer = 5       'ファイルタイプ番号
    ' ======================================================================================================
    '   画面固有変数・オブジェクト
    ' ------------------------------------------------------------------------------------------------------
    Private mbolShown As Boolean = False
    ''' <summary>
    ''' Set by cmdSave_Click for the length of a save, so a second Click that arrives before the
    ''' first has finished returns at once.
    ''' </summary>
    Private mbolEvents As Boolean = False             'Event重複処理防止

    ' グリッドService用
    Private mbolGridEventsIni As Boolean = False        'GridEvent 処理中判断
    ''' <summary>
    ''' True while objGrid_RowEnter is loading a row into the panel, so RowEnter events raised
    ''' during that work are ignored.
    ''' </summary>
    Private mbolGridEventsRowEnter As Boolean = False   'GridEvent 処理中判断
    Private mbolGridEventsOn As Boolean = False         'GridEvent 処理中判断

    ' ======================================================================================================
    '   Local Procedures / Functions並び順は関数名の順。
    ' ------------------------------------------------------------------------------------------------------

    Private Sub frmFileType_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' ======================================================================================================
        '   機能       :    フォームのフォームクロースイベント
        '   処理説明   :    なし
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :    Byval sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs
        '                   Byval :      sender :   イベント発生オブジェクト
        '                   Byval :      e :        イベント引数
        '   Return     :     なし
        ' ------------------------------------------------------------------------------------------------------
    End Sub

    ''' <summary>
    ''' Runs before the form is visible. It positions the form, hides the message and progress
    ''' controls, shows the Read snapshot controls only in debug mode and resets the edit panel; the
    ''' grid is filled later, in Shown.
    ''' </summary>
    Private Sub frmFileType_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' ======================================================================================================
        '   機能       :    フォームのロードイベント
        '   処理説明   :    フォームの初期表示
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :    Byval sender As System.Object, ByVal e As System.EventArgs
        '                   Byval :      sender :   イベント発生オブジェクト
        '                   Byval :      e :        イベント引数
        '   Return     :     なし
        ' ------------------------------------------------------------------------------------------------------

        Me.Left = pintLeft
        Me.Top = pintTop

        ' 状態メッセージラベル非表示
        lblMessage.Visible = False
        lblMessageStatus.Visible = False

        ' 状態プログレスバー非表示
        objProgressBar.Visible = False

        ' The *Read controls hold the row's values as loaded plus its FILE_TYPE_NO key. ChkForm
        ' and MDBWriteM_FILETYPE read the key and compare against the snapshot, so these controls
        ' must keep their text even while hidden.
        txtFileTypeNmRead.Visible = pbolDebugMode
        txtFileTypeNoRead.Visible = pbolDebugMode
        chkInvalidflgRead.Visible = pbolDebugMode
        txtDispNumRead.Visible = pbolDebugMode
        lblColorRead.Visible = pbolDebugMode

        ' テキストボックス初期化
        ClearTextBox()

    End Sub

    ''' <summary>
    ''' Querying here, not in Load, means the form is already on screen while the 準備中 message and
    ''' the disabled buttons are displayed. mbolShown limits the grid load to the first Shown.
    ''' </summary>
    Private Sub frmFileType_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' ======================================================================================================
        '   機能       :    フォームのShownイベント
        '   処理説明   :    フォームの初期表示
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :    Byval sender As System.Object, ByVal e As System.EventArgs
        '                   Byval :      sender :   イベント発生オブジェクト
        '                   Byval :      e :        イベント引数
        '   Return     :     なし
        ' ------------------------------------------------------------------------------------------------------
        ' 表示済
        If mbolShown Then GoTo EnableCommand

        ' 表示済フラグを立てる
        mbolShown = True

        ' ボタンコントロールの使用可・不可制御
        Call pEnabledCommandBoutton(Me, False, False, True)

        ' メッセージラベル表示
        Call pShowMessageLabel(Me, lblMessage, True, "準備中です...", 3)

        ' M_FILE_TYPEの初期表示
        Call MDBGetM_FILE_TYPE()

' Both the first-show path and any later Shown arrive here, which re-enables the buttons and hides
' the message.
EnableCommand:
        ' ボタンコントロールの使用可・不可制御
        Call pEnabledCommandBoutton(Me, True, False, True)

        ' メッセージラベル非表示
        Call pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)

        ' Resets the grid cursor to the form's cursor once the loading work is finished.
        objGrid.Cursor = Me.Cursor

    End Sub

    Private Sub cmdClose_Click(sender As Object, e As EventArgs) Handles cmdClose.Click
        ' ======================================================================================================
        '   機能       :   閉じるボタンClickイベント
        '   処理説明   :   
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :    Byval sender As System.Object, ByVal e As System.EventArgs
        '                   Byval :      sender :   イベント発生オブジェクト
        '                   Byval :      e :        イベント引数
        '   Return     :     なし
        ' ------------------------------------------------------------------------------------------------------
        Me.Close()
    End Sub

    ''' <summary>
    ''' Save sequence: block re-entry, disable the buttons, validate with ChkForm, and write with
    ''' MDBWriteM_FILETYPE only when the check returns ok. Both paths meet at EndProc, which
    ''' restores the buttons and clears mbolEvents.
    ''' </summary>
    Private Sub cmdSave_Click(sender As Object, e As EventArgs) Handles cmdSave.Click
        ' ======================================================================================================
        '   機能       :   保存ボタンClickイベント
        '   処理説明   :   
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :    Byval sender As System.Object, ByVal e As System.EventArgs
        '                   Byval :      sender :   イベント発生オブジェクト
        '                   Byval :      e :        イベント引数
        '   Return     :     なし
        ' ------------------------------------------------------------------------------------------------------

        ' Event重複処理防止
        If mbolEvents Then Exit Sub
        mbolEvents = True

        ' ボタンコントロールの使用可・不可制御
        Call pEnabledCommandBoutton(Me, False, False, True)

        ' メッセージラベル表示
        Call pShowMessageLabel(Me, lblMessage, True, "チェック中です...", 3)

        ' 入力チェック
        pRetVal = ChkForm()
        ' A failed check skips the write; ChkForm has already shown the reason in a message box.
        If pRetVal = eRetCode.failed Then GoTo EndProc

        ' メッセージラベル表示
        Call pShowMessageLabel(Me, lblMessage, True, "保存中です...", 3)

        ' M_FILE_TYPEの登録
        pRetVal = MDBWriteM_FILETYPE()

' Validation failure and a finished write both pass here, so the buttons come back and the
' re-entry flag is released in either case.
EndProc:
        ' ボタンコントロールの使用可・不可制御
        Call pEnabledCommandBoutton(Me, True, False, True)

        ' メッセージラベル非表示
        Call pShowMessageLabel(Me, lblMessage, False, "準備中です...", 3)

        objGrid.Cursor = Me.Cursor

        ' Cleared last, so a new Save is accepted only after the form has been restored.
        mbolEvents = False

    End Sub

    ''' <summary>
    ''' Discards whatever is in the panel and returns it to add mode; nothing is written to the
    ''' table.
    ''' </summary>
    Private Sub cmdClear_Click(sender As Object, e As EventArgs) Handles cmdClear.Click
        ' ======================================================================================================
        '   機能       :   クリアボタンClickイベント
        '   処理説明   :   
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :    Byval sender As System.Object, ByVal e As System.EventArgs
        '                   Byval :      sender :   イベント発生オブジェクト
        '                   Byval :      e :        イベント引数
        '   Return     :     なし
        ' ------------------------------------------------------------------------------------------------------

        ' テキストボックスクリア
        Call ClearTextBox()

    End Sub

    ''' <summary>
    ''' Only colours the checkbox so that an entry marked invalid stands out. MDBWriteM_FILETYPE
    ''' reads the flag from Checked, not from this colour.
    ''' </summary>
    Private Sub chkInvalidflg_CheckedChanged(sender As Object, e As EventArgs) Handles chkInvalidflg.CheckedChanged
        ' ======================================================================================================
        '   機能       :   無効チェックボックスイベント
        '   処理説明   :   
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :    Byval sender As System.Object, ByVal e As System.EventArgs
        '                   Byval :      sender :   イベント発生オブジェクト
        '                   Byval :      e :        イベント引数
        '   Return     :     なし
        ' ------------------------------------------------------------------------------------------------------

        ' 使用する
        If chkInvalidflg.Checked = False Then
            ' 背景色を元に戻す
            chkInvalidflg.BackColor = Me.BackColor
        Else
            ' 背景色を薄緑にする
            chkInvalidflg.BackColor = Color.LightGreen
        End If

    End Sub

    ''' <summary>
    ''' The label's current colours reach frmColor both through the shared pColorBack/pColorFont and
    ''' through the dialog's lblActive. Afterwards the label takes whatever pColorBack and
    ''' pColorFont hold, so if the dialog leaves them unchanged the colours stay as they were.
    ''' </summary>
    Private Sub lblColor_DoubleClick(sender As Object, e As EventArgs) Handles lblColor.DoubleClick
        ' ======================================================================================================
        '   機能       :   色ラベルダブルクリックイベント
        '   処理説明   :   
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :    Byval sender As System.Object, ByVal e As System.EventArgs
        '                   Byval :      sender :   イベント発生オブジェクト
        '                   Byval :      e :        イベント引数
        '   Return     :     なし
        ' ------------------------------------------------------------------------------------------------------

        Dim objLbl As Label

        ' sender is the label that was double-clicked; this handler is wired only to lblColor.
        objLbl = sender
        pColorBack = objLbl.BackColor
        pColorFont = objLbl.ForeColor

        ' Opened modally at this form's top-left position and disposed as soon as ShowDialog
        ' returns.
        Dim frm As New frmColor
        ' 表示位置設定
        frm.pintLeft = Me.Left
        frm.pintTop = Me.Top

        frm.lblActive.BackColor = objLbl.BackColor
        frm.lblActive.ForeColor = objLbl.ForeColor
        frm.ShowDialog()
        frm.Dispose()

        ' The chosen colours are only staged in the panel here. They reach the table on Save,
        ' where MDBWriteM_FILETYPE stores them as ToWin32 integers in text form.
        objLbl.BackColor = pColorBack
        objLbl.ForeColor = pColorFont

    End Sub

    ''' <summary>
    ''' Loads the entered row into the edit panel. An empty grid, the data-loading flag, re-entry
    ''' and multi-select each jump straight to EndProc; otherwise setSelectGridRow fills the panel
    ''' from the row index in e.
    ''' </summary>
    Private Sub objGrid_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles objGrid.RowEnter
        ' ======================================================================================================
        '   機能       :   空白行にカーソル移動
        '   処理説明   :   データセット中の場合は、以下の詳細対象行を表示する
        '                      データセット後にデータが無い場合には、編集パネルをクリアする
        '                  データセット中ではない場合は、キー項目が設定されている場合、
        '                   編集パネルの更新を行う
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :   sender : Object
        '               :   e :      System.Windows.Forms.DataGridViewCellEventArgs
        '   Return     :   なし
        ' ------------------------------------------------------------------------------------------------------

        ' データセットなされていない場合
        If objGrid.Rows.Count = 0 Then
            ' なにもしない。
            GoTo EndProc
        End If

        ' データセット中の場合
        If mbolGridEventsOn = True Then
            GoTo EndProc
        End If

        ' カーソル移動中なら処理しない
        If mbolGridEventsRowEnter = True Then
            GoTo EndProc
        End If

        ' GridIni sets MultiSelect to False, so with the grid as configured this jump is not taken
        ' and the row is loaded.
        If objGrid.MultiSelect = True Then
            GoTo EndProc
        Else

            ' カーソル移動中
            mbolGridEventsRowEnter = True

            ' キー項目クリア
            Call setSelectGridRow(e.RowIndex)

        End If

' Every exit passes through here, including the early jumps above, so the flag is released after
' each RowEnter.
EndProc:
        ' カーソル移動完了
        mbolGridEventsRowEnter = False

    End Sub

    ''' <summary>
    ''' Returns ok only when all of these hold for the trimmed, upper-cased name: it is non-empty,
    ''' contains neither ':' nor an apostrophe, is not exactly '-', and no other M_FILE_TYPE row has
    ''' the same name. The first failing rule sets pMsg and jumps to EndProc, which shows the
    ''' message and returns failed. A database exception shows its own box and sets bolExit, so
    ''' EndProc returns failed without a second box.
    ''' </summary>
    Private Function ChkForm() As eRetCode
        ' ======================================================================================================
        '   機能       :   M_FILE_TYPEの編集項目入力チェック(ItemCheck)
        '   処理説明   :   
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :   
        '   Return     :   ChkForm      ： 成功終了 eRetCode.ok or 失敗終了 eRetCode.failed
        ' ------------------------------------------------------------------------------------------------------
        ' ローカル変数定義
        Dim pMsg As String                  ' 汎用Msgエリア
        Dim bolExit As Boolean = False      ' True:Exit処理 False:継続
        Dim strFileTypeNm As String
        Dim lngFileTypeNo As Long
        Dim iCnt As Integer

        Dim cmdLocal As OleDb.OleDbCommand = New OleDb.OleDbCommand   ' SQLコマンドオブジェクト
        Dim drLocal As OleDb.OleDbDataReader = Nothing              ' DataReader
        Dim strSQL As String = "" ' SQL文

        ' 初期設定
        ChkForm = eRetCode.ok
        pMsg = ""

        ' Trimming and upper-casing apply to the character checks and to the duplicate query
        ' below. MDBWriteM_FILETYPE reads the name for saving from the textbox separately.
        strFileTypeNm = txtFileTypeNm.Text.Trim.ToUpper
        ' Key of the row being edited; for a new entry ClearTextBox has left this box empty.
        lngFileTypeNo = pIn2Number(txtFileTypeNoRead.Text)
        iCnt = 0

        ' A key of 0 becomes -1 before it is placed in the <> clause. Example: editing row 7 named
        ' PDF counts rows named PDF with FILE_TYPE_NO <> 7, so the row's own name is not a
        ' duplicate. A new PDF entry counts PDF rows with a number other than -1.
        If lngFileTypeNo = 0 Then lngFileTypeNo = -1

        Try
            With cmdLocal
                .Connection = pDBConn
                'M_FILE_TYPE存在チェック

                ' Itemチェック Start --------------------------------------------------------------
                ' ファイルタイプ名チェック
                If strFileTypeNm.Length = 0 Then
                    pMsg = "ファイルタイプ名が未設定です."
                    ' Jumping to EndProc from inside Try still runs Finally, so the command is
                    ' disposed on each early exit as well.
                    GoTo EndProc
                End If
                ' :コロンチェック
                If strFileTypeNm.IndexOf(":") > -1 Then
                    pMsg = "「" & ":" & "」は禁則文字です."
                    GoTo EndProc
                End If
                ' 「'」不可
                If strFileTypeNm.IndexOf("'") > -1 Then
                    pMsg = "「" & "'" & "」は禁則文字です."
                    GoTo EndProc
                End If

                ' 「-」不可
                If strFileTypeNm = "-" Then
                    ' Only the single character '-' is refused; longer names that contain a hyphen
                    ' pass this rule.
                    pMsg = "「" & "-" & "」のみは登録できません."
                    GoTo EndProc
                End If
                ' Itemチェック End --------------------------------------------------------------

                ' SQLの設定
                strSQL = "SELECT "
                strSQL &= " COUNT(FILE_TYPE_NO) as 件数"
                strSQL &= " FROM M_FILE_TYPE "
                ' The name is sent as a positional parameter. OleDbCommand binds ? marks by their
                ' order, not by the @ name given to AddWithValue.
                strSQL &= " WHERE FILE_TYPE_NM = ? "
                strSQL &= " AND   FILE_TYPE_NO <> " & lngFileTypeNo.ToString

                ' SQLの設定
                .CommandText = strSQL
                .Parameters.AddWithValue("@FILE_TYPE_NM", strFileTypeNm)

                ' SQLの発行
                drLocal = .ExecuteReader

                ' COUNT yields one row. The guard only skips the read when nothing comes back, in
                ' which case iCnt stays 0 and the name is accepted.
                If drLocal.HasRows Then
                    drLocal.Read()
                    iCnt = pIn2Number(drLocal("件数"))
                End If
                drLocal.Close()

                ' Any count above zero means another row already carries this name, so the check
                ' fails.
                If iCnt <> 0 Then
                    pMsg = "ファイルタイプ名は、既に登録されています."
                End If
            End With
        Catch ex As Exception
            ' エラー処理
            pMsg = "ChkForm.で処理エラーがありました."
            pMsg = pMsg & vbNewLine & " " & ex.Message
            pMsg = pMsg & vbNewLine & "のエラーがありました."

            MessageBox.Show(Me, pMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)

            ' Records that the error box has already been shown, so that EndProc returns failed
            ' without showing pMsg again.
            bolExit = True

        Finally
            cmdLocal.Dispose()
            cmdLocal = Nothing
        End Try

EndProc:
        ' An empty pMsg means every rule passed and the duplicate query found no other row.
        If pMsg.Length = 0 Then
            ChkForm = eRetCode.ok
        Else
            If bolExit Then
                ChkForm = eRetCode.failed
            Else
                MessageBox.Show(Me, pMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ChkForm = eRetCode.failed
            End If
        End If

        ' 処理終了
        Exit Function

    End Function

    ''' <summary>
    ''' Puts the panel into add mode: empty name, display order 0, black on white, invalid flag
    ''' unchecked and disabled, and empty row number and key. The empty lblRowNo makes
    ''' MDBWriteM_FILETYPE place the entry in a blank grid row. The empty key is what it looks up
    ''' before deciding to insert.
    ''' </summary>
    Private Sub ClearTextBox()
        ' ======================================================================================================
        '   機能       :   テキストボックスのクリア
        '   処理説明   :   
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :   なし
        '   Return     :   なし
        ' ------------------------------------------------------------------------------------------------------

        ' 初期表示

        txtFileTypeNm.Text = ""
        txtDispNum.Text = "0"

        lblColor.BackColor = Color.White
        lblColor.ForeColor = Color.Black
        chkInvalidflg.Checked = False
        ' The invalid flag can be changed only after an existing row is loaded, because
        ' setSelectGridRow re-enables it. A new entry is therefore saved with INVALID_FLG 0.
        chkInvalidflg.Enabled = False

        lblRowNo.Text = ""

        cmdSave.Text = mMSG_追加

        ' Resets the before-edit snapshot as well, so values from a previously entered row are not
        ' compared on the next save.
        txtFileTypeNmRead.Text = ""
        txtFileTypeNoRead.Text = ""
        txtDispNumRead.Text = "0"
        lblColorRead.BackColor = lblColorRead.BackColor
        lblColorRead.ForeColor = lblColorRead.ForeColor
        chkInvalidflgRead.Checked = False

        ' フォーカス移動
        txtFileTypeNm.Focus()

    End Sub

    ''' <summary>
    ''' Rebuilds the six columns from scratch on each call. It removes all rows and columns, makes
    ''' every cell read-only and unsortable with fixed heights and widths, and freezes the name
    ''' column. MDBGetM_FILE_TYPE is its only caller here, so each reload discards the rows shown
    ''' before.
    ''' </summary>
    Private Sub GridIni()
        ' ======================================================================================================
        '   機能       :   Grid初期設定
        '   処理説明   :
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :   なし
        '   Return     :   なし
        ' ------------------------------------------------------------------------------------------------------
        ' 変数定義
        Dim Appending As String = ""                  ' Captionの付帯情報
        Dim gr As Graphics
        Dim comboCol1 As New DataGridViewComboBoxColumn
        Dim intFontSize As Integer = 10
        Dim bolColAdd As Boolean = False
        Dim strStyle As String = ""
        Dim sngColSize As Single = Nothing

        gr = CreateGraphics()
        gr.Dispose()

        'イベント発生中の場合、処理中断
        If mbolGridEventsIni = True Then Exit Sub

        ' 初期表示処理中
        mbolGridEventsIni = True

        pDoevents()

        ' 初期化
        objGrid.Rows.Clear()
        objGrid.Columns.Clear()

        '**************************************************************
        ' グリッドの見た目の設定
        '
        ' データグリッドの詳細行追加なし　True:有り、False:無し
        objGrid.AllowUserToAddRows = False

        ' グリッドデータクリア
        objGrid.Rows.Clear()
        ' グリッド項目クリア
        objGrid.Columns.Clear()

        ' セルの編集方法設定
        ' 編集モード　EditOnKeystrokeOrF2(キー入力かF2)
        '             EditOnEnter(Enter入力で可)
        objGrid.EditMode = DataGridViewEditMode.EditOnEnter

        ' グリッドの行の高さ設定
        objGrid.RowTemplate.Height = 25
        ' グリッドの行の最小高さ設定
        objGrid.RowTemplate.MinimumHeight = 25

        ' グリッドのヘッダの幅設定
        objGrid.RowHeadersWidth = 20

        ' カラム見出しの高さ設定
        objGrid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        objGrid.ColumnHeadersHeight = 50

        objGrid.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        objGrid.RowCount = 0

        ' 複数セル選択選択制御　True:複数選択可、False:複数選択不可
        objGrid.MultiSelect = False

        ' Single cells are selected, and with MultiSelect False objGrid_RowEnter goes on to load
        ' the entered row.
        objGrid.SelectionMode = DataGridViewSelectionMode.CellSelect

        ' グリッドに表示されるデータのフォントの設定
        objGrid.DefaultCellStyle.Font = New System.Drawing.Font(Me.Font.FontFamily, intFontSize, System.Drawing.FontStyle.Regular)

        ' 列ヘッダーのスタイル
        objGrid.EnableHeadersVisualStyles = False

        ' 色テスト戻し
        objGrid.ColumnHeadersDefaultCellStyle.BackColor = Me.BackColor
        objGrid.RowHeadersDefaultCellStyle.BackColor = Me.BackColor

        ' ヘッダー列追加
        objGrid.Columns.Add("COL_" & COL_FILE_TYPE_NM.ToString, "FILE TYPE NAME")     ' 0
        objGrid.Columns.Add("COL_" & COL_DISP_NUM.ToString, "表示順")     ' 1
        objGrid.Columns.Add("COL_" & COL_背景色.ToString, "背景色")      ' 2
        objGrid.Columns.Add("COL_" & COL_文字色.ToString, "文字色")      ' 3
        objGrid.Columns.Add("COL_" & COL_削除.ToString, "削除")      ' 4
        objGrid.Columns.Add("COL_" & COL_FILE_TYPE_NO.ToString, "TypeNo")       ' 5

        ' Gridコントロールの設定
        For Each col As DataGridViewColumn In objGrid.Columns
            ' カラムごとのセットアップ
            ' 読み取り専用設定
            objGrid.Columns(col.Index).ReadOnly = True

            ' Sort不可
            col.SortMode = DataGridViewColumnSortMode.NotSortable

            ' Each column gets its own width and alignment. The key column is visible only in
            ' debug mode, matching the hidden *Read controls.
            Select Case col.Index
                Case COL_FILE_TYPE_NM    ' 0
                    sngColSize = 200
                    ' 左揃え
                    objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case COL_DISP_NUM         ' 1
                    sngColSize = 30
                    ' 中央揃え
                    objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                Case COL_背景色          ' 2
                    sngColSize = 100
                    ' 左揃え
                    objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case COL_文字色          ' 3
                    sngColSize = 100
                    ' 左揃え
                    objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

                Case COL_削除            ' 4
                    sngColSize = 50
                    ' 中央揃え
                    objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                Case COL_FILE_TYPE_NO    ' 5
                    objGrid.Columns(col.Index).Visible = pbolDebugMode
                    sngColSize = 50
                    ' 中央揃え
                    objGrid.Columns(col.Index).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter


            End Select

            ' カラム幅設定
            objGrid.Columns(col.Index).Width = sngColSize

        Next

        ' FILE TYPEカラム固定
        objGrid.Columns(COL_FILE_TYPE_NM).Frozen = True

        pDoevents()

        ' 初期表示処理中
        mbolGridEventsIni = False

        Exit Sub
    End Sub

    ''' <summary>
    ''' Rebuilds the grid via GridIni, reads every M_FILE_TYPE row into it and then appends five
    ''' blank rows for new entries. Returns ok once that finishes. On an exception it shows a
    ''' message and returns failed, keeping any rows added before the error.
    ''' </summary>
    Private Function MDBGetM_FILE_TYPE() As eRetCode
        ' ======================================================================================================
        '   機能       :    M_FILE_TYPE一覧取得処理(MDBGetM_FILE_TYPE)
        '   処理説明   :    M_FILE_TYPEを検索し、取得する
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :    なし
        '   Return     :    MDBGetM_FILE_TYPE    ： 成功終了 eRetCode.ok or 失敗終了 eRetCode.failed
        ' ------------------------------------------------------------------------------------------------------
        ' ローカル変数定義
        Dim pRetVal As eRetCode             ' 汎用戻り値
        Dim pMsg As String                  ' 汎用Msgエリア
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim cmdLocal As OleDb.OleDbCommand = New OleDb.OleDbCommand   ' SQLコマンドオブジェクト
        Dim drLocal As OleDb.OleDbDataReader = Nothing              ' DataReader
        Dim strSQL As String = "" ' SQL文

        ' 初期設定
        pRetVal = eRetCode.failed

        pMsg = ""

        ' グリッドの初期設定
        Call GridIni()

        Try

            'OLEのかっこはシングルコート
            With cmdLocal
                .Connection = pDBConn

                'SQL文の設定
                strSQL = "SELECT "
                strSQL &= " * "
                strSQL &= " FROM  M_FILE_TYPE"
                ' The grid shows rows in this order; rows with equal DISP_NUM are sorted by name.
                strSQL &= " ORDER BY DISP_NUM,FILE_TYPE_NM"

                'Selectを発行
                .CommandText = strSQL

                ' SQLの発行
                drLocal = .ExecuteReader

                ' データセットの成否に応じて分岐
                If drLocal.HasRows = False Then
                    ' An empty table still gets the blank rows, because the jump lands at
                    ' EnableProc, past the read loop.
                    GoTo EnableProc
                End If

                lblMessage.Text = "出力中です..."
                pDoevents()

                '**************************************************
                ' 読込処理
                '**************************************************
                Do Until drLocal.Read = False
                    ' Rows.Add places this text in column 0, the name column, and the next lines
                    ' overwrite it, so it never remains visible. i then becomes the index of the
                    ' row just added.
                    objGrid.Rows.Add("ROW_" & Format(i, pFORMAT_NUM5))
                    ' 行数
                    i = objGrid.RowCount - 1
                    ' ファイルタイプ名
                    objGrid.Item(COL_FILE_TYPE_NM, i).Value = pIn2String(drLocal("FILE_TYPE_NM"), False, "", False)
                    ' 表示順
                    objGrid.Item(COL_DISP_NUM, i).Value = pIn2String(drLocal("DISP_NUM"), False, "", False)
                    ' 背景色
                    objGrid.Item(COL_背景色, i).Value = pIn2String(drLocal("COLOR_BACK"), False, "", False)
                    ' 文字色
                    objGrid.Item(COL_文字色, i).Value = pIn2String(drLocal("COLOR_FONT"), False, "", False)
                    ' 背景色・文字色セット
                    objGrid.Item(COL_FILE_TYPE_NM, i).Style.BackColor = ColorTranslator.FromWin32(pIn2Number(objGrid.Item(COL_背景色, i).Value))
                    ' Colours are stored as ColorTranslator.ToWin32 integers in text form and
                    ' applied to the name cell only. For example, a back value of "16777215" and a
                    ' font value of "0" give black text on white.
                    objGrid.Item(COL_FILE_TYPE_NM, i).Style.ForeColor = ColorTranslator.FromWin32(pIn2Number(objGrid.Item(COL_文字色, i).Value))
                    ' 削除
                    If pIn2Number(drLocal("INVALID_FLG")) = 1 Then
                        ' INVALID_FLG 1 writes pMSG_MARK_ON and greys the whole row; any other
                        ' value writes pMSG_MARK_OFF on white. setSelectGridRow reads this cell
                        ' back: empty text means unchecked, and any text means checked.
                        objGrid.Item(COL_削除, i).Value = pMSG_MARK_ON
                        objGrid.Rows(i).DefaultCellStyle.BackColor = Color.LightGray
                    Else
                        objGrid.Item(COL_削除, i).Value = pMSG_MARK_OFF
                        objGrid.Rows(i).DefaultCellStyle.BackColor = Color.White
                    End If

                    ' ファイルタイプ番号
                    objGrid.Item(COL_FILE_TYPE_NO, i).Value = pIn2String(drLocal("FILE_TYPE_NO"), False, "", False)

                Loop
' Five blank rows follow, because j runs 0 to 4 before the Loop While test fails at 5. Their empty
' name and key make setSelectGridRow clear the panel when one is entered, and MDBWriteM_FILETYPE
' picks the first of them for a new entry.
EnableProc:
                j = 0
                Do
                    objGrid.Rows.Add("ROW_" & Format(i, pFORMAT_NUM5))
                    ' 行数
                    i = objGrid.RowCount - 1
                    ' ファイルタイプ名
                    objGrid.Item(COL_FILE_TYPE_NM, i).Value = ""

                    j += 1
                Loop While j <= 4

                pRetVal = eRetCode.ok
            End With
        Catch ex As Exception
            ' エラー処理
            pMsg = "MDBGetM_FILE_TYPE.で処理エラーがありました."
            pMsg = pMsg & vbNewLine & " " & ex.Message
            pMsg = pMsg & vbNewLine & "のエラーがありました."

            MessageBox.Show(Me, pMsg, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' The reader is closed whether or not the loop finished, and the command is disposed
            ' alongside it.
            If drLocal IsNot Nothing Then drLocal.Close()
            cmdLocal.Dispose()

        End Try

EndProc:
        '   戻り値設定
        MDBGetM_FILE_TYPE = pRetVal

        '   処理終了
        Exit Function

    End Function

    ''' <summary>
    ''' Saves the edit panel. It looks up the FILE_TYPE_NO from txtFileTypeNoRead: when no row
    ''' matches it INSERTs; otherwise it UPDATEs, but only if some field differs from the *Read
    ''' snapshot. After an insert it reads the new number back by name; it then writes the panel
    ''' into a grid row and clears the panel. Returns ok after a write or when nothing changed, and
    ''' failed after showing an exception.
    ''' </summary>
    Private Function MDBWriteM_FILETYPE() As eRetCode
        ' ======================================================================================================
        '   機能       :    M_FILE_TYPE書込み処理(MDBWriteM_FILETYPE)
        '   処理説明   :    M_FILE_TYPEを書込む
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :    なし
        '   Return     :    MDBWriteM_FILETYPE ： 成功終了 eRetCode.ok or 失敗終了 eRetCode.failed
        ' ------------------------------------------------------------------------------------------------------
        ' ローカル変数定義
        Dim pRetVal As eRetCode             ' 汎用戻り値
        Dim strMessage As String                  ' 汎用Msgエリア

        Dim bolInsert As Boolean = False
        Dim bolChange As Boolean = False
        Dim strRowNo As String = ""
        ' A single timestamp is used for both MK_DATE and UP_DATE, so an inserted row gets
        ' identical values in the two columns.
        Dim dteNow As DateTime = Now

        Dim strFileTypeNm As String
        Dim intDispNum As Integer
        Dim lngFileTypeNo As Long
        Dim intInvalidFlg As Integer = 0
        Dim strColorBack As String
        Dim strColorFont As String
        Dim intRowNo As Integer
        Dim bolChkRowNo As Boolean = False
        Dim strFileTypeNmRead As String
        Dim intDispNumRead As Integer
        Dim intInvalidFlgRead As Integer = 0
        Dim strColorBackRead As String
        Dim strColorFontRead As String

        Dim cmdLocal As OleDb.OleDbCommand = New OleDb.OleDbCommand   ' SQLコマンドオブジェクト
        Dim drLocal As OleDb.OleDbDataReader = Nothing              ' DataReader
        Dim strSQL As String = "" ' SQL文


        ' 画面値バッファリング
        strFileTypeNm = pIn2String(txtFileTypeNm.Text, False, "", False)                 ' ファイルタイプ名
        intDispNum = pIn2Number(txtDispNum.Text)                       ' 表示順
        lngFileTypeNo = pIn2Number(txtFileTypeNoRead.Text)              ' ファイルタイプ番号
        If chkInvalidflg.Checked = True Then
            intInvalidFlg = 1                                       ' 無効フラグ(メンテナンス時)
        Else
            intInvalidFlg = 0                                       ' 無効フラグ(メンテナンス時)
        End If
        ' Colours are kept as ToWin32 integers in text form, the same form MDBGetM_FILE_TYPE reads
        ' and the grid holds. Comparing these strings with the Read ones is how a colour change is
        ' detected.
        strColorBack = ColorTranslator.ToWin32(lblColor.BackColor).ToString       ' 背景色
        strColorFont = ColorTranslator.ToWin32(lblColor.ForeColor).ToString       ' 文字色
        intRowNo = pIn2Number(lblRowNo.Text)                            ' 行数

        ' An empty lblRowNo means the panel was filled by ClearTextBox rather than from a grid
        ' row, so a grid position has to be found after the write.
        If pIn2String(lblRowNo.Text, False, "", False).Length = 0 Then             ' 行番号Check用作業変数に値を設定
            bolChkRowNo = True
        Else
            bolChkRowNo = False
        End If

        ' 更新前の値
        strFileTypeNmRead = pIn2String(txtFileTypeNmRead.Text, False, "", False)
        ' These are the values setSelectGridRow captured when the row was entered. For a new
        ' entry, ClearTextBox left them empty, 0 and unchecked.
        intDispNumRead = pIn2Number(txtDispNumRead.Text)
        If chkInvalidflgRead.Checked Then
            intInvalidFlgRead = 1
        Else
            intInvalidFlgRead = 0
        End If
        strColorBackRead = ColorTranslator.ToWin32(lblColorRead.BackColor).ToString       ' 背景色
        strColorFontRead = ColorTranslator.ToWin32(lblColorRead.ForeColor).ToString       ' 文字色

        ' 初期設定
        pRetVal = eRetCode.failed

        strMessage = ""

        Try

            With cmdLocal
                .Connection = pDBConn

                'SQLの設定
                strSQL = "SELECT "
                strSQL &= " * "
                strSQL &= " FROM  M_FILE_TYPE"
                ' Whether this key already has a row decides insert versus update; the caption on
                ' cmdSave plays no part.
                strSQL &= " WHERE FILE_TYPE_NO = " & lngFileTypeNo.ToString

                'SQLの設定
                .CommandText = strSQL

                ' SQLの発行
                drLocal = .ExecuteReader

                '*************************************************************
                '   存在チェック　→  データ無し ：   insert
                '*************************************************************
                If drLocal.HasRows = False Then
                    ' データ無し
                    bolInsert = True

                Else
                    ' データ有り
                End If
                ' The reader is closed before the same command object is reused for the write.
                drLocal.Close()
                If bolInsert Then
                    '*************************************************************
                    ' insert処理
                    '*************************************************************
                    ' SQL文の設定
                    strSQL = " InSert Into M_FILE_TYPE ( "
                    strSQL &= "  FILE_TYPE_NM"
                    strSQL &= " ,DISP_NUM "
                    strSQL &= " ,COLOR_BACK"
                    strSQL &= " ,COLOR_FONT"
                    strSQL &= " ,INVALID_FLG"
                    strSQL &= " ,MK_DATE"
                    strSQL &= " ,UP_DATE"
                    strSQL &= " ,MK_LOGINUSER"
                    strSQL &= " ,UP_LOGINUSER"
                    strSQL &= " ,MK_COMPUTER"
                    strSQL &= " ,UP_COMPUTER"
                    strSQL &= " ) Values ("
                    ' Only the name and the user and computer values are ? parameters. OleDb binds
                    ' them by position, so the five AddWithValue calls below must keep the same
                    ' order as these marks.
                    strSQL &= "  ?"     ' ファイルタイプ名
                    strSQL &= " , " & intDispNum.ToString  '表示順
                    strSQL &= " ,'" & strColorBack & "'"       ' 背景色
                    strSQL &= " ,'" & strColorFont & "'"       ' 文字色
                    strSQL &= " , " & intInvalidFlg.ToString    ' 無効フラグ
                    strSQL &= " ,'" & Format(dteNow, "yyyy/MM/dd HH:mm:ss") & "'"   ' 作成日時
                    strSQL &= " ,'" & Format(dteNow, "yyyy/MM/dd HH:mm:ss") & "'"   ' 更新日時
                    strSQL &= " ,? "                  ' 作成ログインユーザー
                    strSQL &= " ,? "                  ' 更新ログインユーザー
                    strSQL &= " ,? "                  ' 作成コンピュータ名
                    strSQL &= " ,? "                  ' 更新コンピュータ名
                    strSQL &= " ) "

                    ' Removes any earlier parameters before adding the new set, since cmdLocal is
                    ' reused for each statement.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FILE_TYPE_NM", strFileTypeNm)
                    .Parameters.AddWithValue("@MK_LOGINUSER", pCompuerLogInUserName & "")
                    .Parameters.AddWithValue("@UP_LOGINUSER", pCompuerLogInUserName & "")
                    .Parameters.AddWithValue("@MK_COMPUTER", pCompuerName & "")
                    .Parameters.AddWithValue("@UP_COMPUTER", pCompuerName & "")

                Else
                    ' Table登録項目チェック
                    If strFileTypeNm <> strFileTypeNmRead Then bolChange = True
                    ' Each edited field is compared with its snapshot, and any single difference
                    ' sets bolChange. Example: if only the background colour was changed, the two
                    ' ToWin32 strings differ and the UPDATE runs.
                    If intDispNum <> intDispNumRead Then bolChange = True
                    If intInvalidFlg <> intInvalidFlgRead Then bolChange = True
                    If strColorBack <> strColorBackRead Then bolChange = True
                    If strColorFont <> strColorFontRead Then bolChange = True

                    ' SQL文の設定
                    strSQL = " UpDate M_FILE_TYPE"
                    strSQL &= " Set "
                    strSQL &= "  FILE_TYPE_NM = ? "       ' ファイルタイプ名 
                    strSQL &= " ,DISP_NUM     =  " & intDispNum.ToString     ' 表示順
                    strSQL &= " ,COLOR_BACK   = '" & strColorBack & "' "     ' 背景色
                    strSQL &= " ,COLOR_FONT   = '" & strColorFont & "' "     ' 文字色
                    strSQL &= " ,INVALID_FLG  =  " & intInvalidFlg.ToString   ' 無効フラグ
                    strSQL &= " ,UP_DATE      = '" & Format(dteNow, "yyyy/MM/dd HH:mm:ss") & "' " ' 更新日時
                    strSQL &= " ,UP_LOGINUSER = ? "                   ' 更新ログインユーザー
                    strSQL &= " ,UP_COMPUTER  = ? "                            ' 更新コンピュータ名
                    strSQL &= " Where FILE_TYPE_NO = " & lngFileTypeNo.ToString            ' キー

                    ' Three ? marks follow, bound in this order: name, UP_LOGINUSER, UP_COMPUTER.
                    ' The MK_ columns keep their values from the insert.
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FILE_TYPE_NM", strFileTypeNm)
                    .Parameters.AddWithValue("@UP_LOGINUSER", pCompuerLogInUserName & "")
                    .Parameters.AddWithValue("@UP_COMPUTER", pCompuerName & "")

                End If

                ' An unchanged existing row skips both the statement and the grid refresh. On this
                ' path the panel is not cleared, and ok is returned.
                If bolInsert = False And bolChange = False Then
                    '   登録・更新処理が無い場合
                    GoTo SkipProc

                End If

                .CommandText = strSQL
                .ExecuteNonQuery()

                ' 新規追加の場合
                If bolInsert Then
                    ' SQL文の設定
                    strSQL = "SELECT "
                    ' Looks the new row up by name to learn the FILE_TYPE_NO the database
                    ' assigned; the first row read supplies the number.
                    strSQL &= " FILE_TYPE_NO "
                    strSQL &= " FROM  M_FILE_TYPE"
                    strSQL &= " WHERE FILE_TYPE_NM = ?"

                    'SQLの設定
                    .CommandText = strSQL
                    .Parameters.Clear()
                    .Parameters.AddWithValue("@FILE_TYPE_NM", strFileTypeNm)

                    ' SQLの発行
                    drLocal = .ExecuteReader

                    '*************************************************************
                    '   存在チェック　→  データ無し ：   insert
                    '*************************************************************
                    If drLocal.HasRows = False Then
                        ' データ無し
                        bolInsert = True

                    Else
                        ' データ有り
                        drLocal.Read()
                        lngFileTypeNo = pIn2Number(drLocal("FILE_TYPE_NO"))
                    End If
                    drLocal.Close()
                    ' Writing the number into the hidden key box lets SetTextBoxToGrid copy it
                    ' into the grid's key column.
                    txtFileTypeNoRead.Text = lngFileTypeNo.ToString

                End If

                ' 行番号がない場合
                If bolChkRowNo Then
                    ' A new entry goes into the first grid row whose name cell is empty, normally
                    ' one of the blank rows added by MDBGetM_FILE_TYPE.
                    intRowNo = -1
                    For i As Integer = 0 To objGrid.Rows.Count - 1
                        strRowNo = pIn2String(objGrid.Item(COL_FILE_TYPE_NM, i).Value, False, "", False)
                        If strRowNo.Length = 0 Then
                            intRowNo = i
                            Exit For
                        End If
                    Next

                    ' 行番号がない場合
                    If intRowNo = -1 Then
                        ' When no blank row is left, five more are added and intRowNo ends as the
                        ' index of the last one. Example: with 10 filled rows, rows 10 to 14 are
                        ' added and the entry is written into row 14.
                        intRowNo = objGrid.Rows.Count + 1
                        For i As Integer = 0 To 4
                            objGrid.Rows.Add("ROW_" & Format(intRowNo, pFORMAT_NUM5))
                            ' 行数
                            intRowNo = objGrid.RowCount - 1
                            ' ファイルタイプ名
                            objGrid.Item(COL_FILE_TYPE_NM, intRowNo).Value = ""
                        Next
                    End If
                End If

                If intRowNo = -1 Then GoTo SkipProc

                ' 画面へ戻す
                Call SetTextBoxToGrid(intRowNo)

                ' クリア
                Call ClearTextBox()

' Reached after a write or when nothing changed; both cases return ok.
SkipProc:
                pRetVal = eRetCode.ok
            End With

        Catch ex As Exception
            ' エラー処理
            strMessage = "MDBWriteM_FILETYPE.で処理エラーがありました."
            strMessage = strMessage & vbNewLine & " " & ex.Message
            strMessage = strMessage & vbNewLine & "のエラーがありました."

            MessageBox.Show(Me, strMessage, "確認", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            cmdLocal.Dispose()
        End Try

        '   戻り値設定
EndProc:
        MDBWriteM_FILETYPE = pRetVal

        '   処理終了
        Exit Function
    End Function

    ''' <summary>
    ''' Copies a grid row into the edit panel and into the *Read snapshot, sets lblRowNo to the row
    ''' index and switches the save caption to update mode. A row whose key converts to 0, such as a
    ''' blank row, clears the panel instead. Errors go to lblMessageStatus rather than to a message
    ''' box.
    ''' </summary>
    Private Sub setSelectGridRow(intRowNo As Integer)
        ' ======================================================================================================
        '   機能       :   詳細パネルキー項目クリア(setSelectGridRow)
        '   処理説明   :   
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :   なし
        '   Return     :   なし
        ' ------------------------------------------------------------------------------------------------------
        ' ローカル変数定義
        Dim strErrorMsg As String = ""
        Dim lngFileTypeNo As Long

        Try

            ' The key cell may be empty or hold text, so it passes through pIn2String and then
            ' pIn2Number before the 0 test.
            lngFileTypeNo = pIn2Number(pIn2String(objGrid.Item(COL_FILE_TYPE_NO, intRowNo).Value, False, "", False))

            ' ファイルタイプ番号
            If lngFileTypeNo = 0 Then
                ' テキストボックスクリア
                Call ClearTextBox()
            Else

                ' 行番号
                lblRowNo.Text = intRowNo.ToString

                ' ファイルタイプ番号
                txtFileTypeNoRead.Text = lngFileTypeNo.ToString.Trim
                ' 表示順
                txtDispNum.Text = pIn2Number(objGrid.Item(COL_DISP_NUM, intRowNo).Value).ToString
                ' ファイルタイプ名
                txtFileTypeNm.Text = pIn2String(objGrid.Item(COL_FILE_TYPE_NM, intRowNo).Value, False, "", False)
                ' 色
                lblColor.BackColor = ColorTranslator.FromWin32(pIn2Number(objGrid.Item(COL_背景色, intRowNo).Value))
                ' The colours are read back from the ToWin32 text written by MDBGetM_FILE_TYPE or
                ' SetTextBoxToGrid.
                lblColor.ForeColor = ColorTranslator.FromWin32(pIn2Number(objGrid.Item(COL_文字色, intRowNo).Value))


                ' 無効フラグ
                If pIn2String(objGrid.Item(COL_削除, intRowNo).Value, False, "", False).Length = 0 Then
                    chkInvalidflg.Checked = False
                Else
                    chkInvalidflg.Checked = True
                End If
                ' 更新の場合、使用可能（保護解除）
                chkInvalidflg.Enabled = True

                ' 初期表示(更新前の値として、Hidden項目にセット)

                txtFileTypeNmRead.Text = txtFileTypeNm.Text                 ' ファイルタイプ名
                ' The snapshot is copied from the panel after the panel is filled, so the save
                ' compares against exactly what was shown on entry; display order, for instance,
                ' has already passed through pIn2Number.
                txtDispNumRead.Text = txtDispNum.Text                       ' 表示順
                lblColorRead.BackColor = lblColor.BackColor       ' 背景色
                lblColorRead.ForeColor = lblColor.ForeColor       ' 文字色
                chkInvalidflgRead.Checked = chkInvalidflg.Checked
                cmdSave.Text = mMSG_更新
            End If

            ' フォーカス移動
            txtFileTypeNm.Focus()


        Catch ex As Exception
            ' エラー処理
            strErrorMsg = " " & ex.Message
            lblMessageStatus.Text = strErrorMsg
        End Try
    End Sub

    ''' <summary>
    ''' Writes the saved panel into grid row intRowNo: name, display order, both colours as ToWin32
    ''' text, the invalid mark with its row shading, and the key from txtFileTypeNoRead.
    ''' MDBWriteM_FILETYPE calls it after a successful write, so the grid matches the table without
    ''' a reload.
    ''' </summary>
    Private Sub SetTextBoxToGrid(intRowNo As Integer)
        ' ======================================================================================================
        '   機能       :   SetTextBoxToGrid処理(SetTextBoxToGrid)
        '   処理説明   :   ユーザの入力した値をグリッドにセット
        '   備考       :   
        '
        ' ======================================================================================================
        '   Ars        :   intRowNo ： グリッド行番号
        '   Return     :   なし
        ' ------------------------------------------------------------------------------------------------------
        ' ローカル変数定義
        Dim strErrorMsg As String = ""

        ' エラー時処理に飛ばす時に必要
        lblMessageStatus.Visible = False

        Try
            ' ファイルタイプ名
            objGrid.Item(COL_FILE_TYPE_NM, intRowNo).Value = pIn2String(txtFileTypeNm.Text, False, "", False)
            ' 表示順
            objGrid.Item(COL_DISP_NUM, intRowNo).Value = pIn2String(txtDispNum.Text, False, "", False)
            ' 背景色
            objGrid.Item(COL_背景色, intRowNo).Value = ColorTranslator.ToWin32(lblColor.BackColor).ToString
            ' 文字色
            objGrid.Item(COL_文字色, intRowNo).Value = ColorTranslator.ToWin32(lblColor.ForeColor).ToString

            '' 文字色背景色を変える設定
            objGrid.Item(COL_FILE_TYPE_NM, intRowNo).Style.BackColor = ColorTranslator.FromWin32(pIn2Number(objGrid.Item(COL_背景色, intRowNo).Value))
            ' The name cell's colours are rebuilt from the text just stored, the same way
            ' MDBGetM_FILE_TYPE sets them when loading.
            objGrid.Item(COL_FILE_TYPE_NM, intRowNo).Style.ForeColor = ColorTranslator.FromWin32(pIn2Number(objGrid.Item(COL_文字色, intRowNo).Value))
            ' 無効
            If chkInvalidflg.Checked = False Then
                ' Uses the same marks and shading as the load, so an edited row looks the same as
                ' it would after a reload.
                objGrid.Item(COL_削除, intRowNo).Value = pMSG_MARK_OFF
                objGrid.Rows(intRowNo).DefaultCellStyle.BackColor = Color.White
            Else
                ' 背景色を設定する
                objGrid.Item(COL_削除, intRowNo).Value = pMSG_MARK_ON
                ' 規定使用不可行背景色を変える設定
                objGrid.Rows(intRowNo).DefaultCellStyle.BackColor = Color.LightGray
            End If


            ' ファイルタイプ番号
            objGrid.Item(COL_FILE_TYPE_NO, intRowNo).Value = pIn2Number(txtFileTypeNoRead.Text).ToString

            ' セル選択（プルダウン表示時はセル選択が無効のため）
            objGrid.Item(COL_DISP_NUM, intRowNo).Selected = True

        Catch ex As Exception
            ' エラー処理
            strErrorMsg = " " & ex.Message
            ' Unlike setSelectGridRow, this method also makes the error label visible.
            lblMessageStatus.Text = strErrorMsg
            lblMessageStatus.Visible = True
        End Try

    End Sub

End Class
