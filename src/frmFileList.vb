' Declares the controls and constants for a file list form built around a DataGridView. Each
' control is a Friend WithEvents field, so event handlers in other parts of this partial class can
' attach to it with Handles clauses. The constants supply fixed status labels, search-match
' labels, font size text and the zero-based column positions used to read grid cells instead of
' literal indexes. The OleDb import brings that data provider's types into scope here.
Imports System.Data.OleDb
''' <summary>
''' ファイル一覧グリッド画面
''' </summary>
''' <remarks></remarks>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmFileList
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Buttons, text boxes and labels are declared without initializers, so each stays Nothing
    ''' until the designer setup code creates it.
    ''' </summary>
    Friend WithEvents cmdRefFileOpen As Button
    Friend WithEvents txtFileRefFolderTemplate As TextBox
    Friend WithEvents cmdRefTemplateFolderOpen As Button
    Friend WithEvents cmdSettingFolder As Button
    Friend WithEvents txtCell00data As TextBox
    Friend WithEvents txtCell00 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtCell02data As TextBox
    Friend WithEvents txtCell01data As TextBox
    Friend WithEvents txtCell02 As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents txtCell01 As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents txtFileTemplate As TextBox
    Friend WithEvents txtSheetNm As TextBox
    Friend WithEvents cmdRefFolderOpen As Button
    Friend WithEvents cmdRefresh As Button
    Friend WithEvents cmdDivStatus As Button
    Friend WithEvents cmdGridWidth As Button
    Friend WithEvents lblReadOnly As Label
    Friend WithEvents cmdGridMulti As Button
    Friend WithEvents cmdRefrashTree As Button
    Friend WithEvents lblTextEditor As Label
    Friend WithEvents panFileType As Panel
    Friend WithEvents cmdCloseFileType As Button
    ''' <summary>
    ''' Only DataGridView declared on the form; the COL_ constants below are positions into a grid's
    ''' columns.
    ''' </summary>
    Friend WithEvents objGridF As DataGridView
    Friend WithEvents cmdOpenFileType As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents cmdFolderView As Button
    Friend WithEvents objMenuOpenRefDoc As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents txtRefFileFull As TextBox
    Friend WithEvents txtRefFolderRoot As TextBox
    Friend WithEvents cmdFileRefOpen As Button
    Friend WithEvents chkBatOpenSakura As CheckBox
    Friend WithEvents txtSakura As TextBox
    Friend WithEvents cmbBookMark As ComboBox
    Friend WithEvents panBookMark As Panel
    Friend WithEvents cmdClearBookMark As Button
    Friend WithEvents cmdOpenBookMark As Button
    Friend WithEvents cmdCloseBookMark As Button
    Friend WithEvents cmdBookMarkCheck As Button
    Friend WithEvents txtShiori As TextBox
    Friend WithEvents txtBookMarkCurr As TextBox
    Friend WithEvents txtShioriCurr As TextBox
    Friend WithEvents cmbWhereBookMark As ComboBox
    ''' <summary>
    ''' Ten numbered buttons cmd00 to cmd09; mMSG_00 further down uses the same "00" prefix in its
    ''' text.
    ''' </summary>
    Friend WithEvents cmd00 As Button
    Friend WithEvents cmd09 As Button
    Friend WithEvents cmd08 As Button
    Friend WithEvents cmd07 As Button
    Friend WithEvents cmd06 As Button
    Friend WithEvents cmd05 As Button
    Friend WithEvents cmd04 As Button
    Friend WithEvents cmd03 As Button
    Friend WithEvents cmd02 As Button
    Friend WithEvents cmd01 As Button

#Region " 宣言 "

    ''' <summary>フォーム最小幅</summary>
    Private Const mMIN_WIDTH As Integer = 1081
    ''' <summary>フォーム最小高さ</summary>
    Private Const mMIN_HEIGHT As Integer = 600
    ''' <summary>状態変更メッセージ</summary>
    Private Const mMSG_NONE As String = ""
    ''' <summary>
    ''' Same word as the COL_変更 column name, the first grid column at index 0.
    ''' </summary>
    Private Const mMSG_変更 As String = "変更"
    ''' <summary>
    ''' Same one-character text as mMSG_MARK_COMMENT on the next line, so a comparison against
    ''' either constant matches the same value.
    ''' </summary>
    Private Const mMSG_COPY As String = "*"
    Private Const mMSG_MARK_COMMENT As String = "*"
    ''' <summary>
    ''' Begins with a backslash, the separator used in Windows folder paths.
    ''' </summary>
    Private Const mMSG_TOP As String = "\(root)"
    Private Const mMSG_TAG_SEACH As String = "TAG_SERCH"
    Private Const mMSG_00 As String = "00.クリア"

    ' --- 区分定数文字列 ---
    Private Const mMSG_未処理 As String = "未処理"
    ''' <summary>
    ''' Status filter labels: in progress, everything but excluded, done without excluded, and done
    ''' including all.
    ''' </summary>
    Private Const mMSG_確認中 As String = "確認中"
    Private Const mMSG_対象外以外 As String = "対象外以外"
    Private Const mMSG_済対象外除く As String = "済(対象外除く)"
    Private Const mMSG_済全て As String = "済(全て)"

    ''' <summary>
    ''' Wrapped in @ marks, the same form as mMSG_SPACE below.
    ''' </summary>
    Private Const mMSG_FILE_ID As String = "@FILE_ID@"

    Private Const mMSG_SPACE As String = "@空白@"

    ''' <summary>
    ''' Labels for the three match modes: exact match, starts with, and contains.
    ''' </summary>
    Private Const mWHERE_MATCH As String = "一致"
    Private Const mWHERE_LIKESTART As String = "始まる"
    Private Const mWHERE_LIKEALL As String = "含む"
    ''' <summary>フォントサイズ</summary>
    Private Const mFONT_SIZE_09 As String = "09"
    ''' <summary>
    ''' Sizes are two-character text, so the zero pad on "09" keeps ordinal text order equal to
    ''' numeric order; unpadded "9" would compare greater than "12".
    ''' </summary>
    Private Const mFONT_SIZE_10 As String = "10"
    Private Const mFONT_SIZE_11 As String = "11"
    Private Const mFONT_SIZE_12 As String = "12"

    '★グリッドのデータの取り出し位置は定数で取得します。
    Private Const COL_変更 As Integer = 0
    ''' <summary>
    ''' Zero-based and consecutive, so COL_FILE_NM = 6 is the seventh column; inserting a column
    ''' mid-list means shifting every later constant by one to keep each index pointing at its cell.
    ''' </summary>
    Private Const COL_FILE_ID As Integer = 1
    Private Const COL_COPY As Integer = 2
    Private Const COL_関連F As Integer = 3
    Private Const COL_確認日 As Integer = 4
    Private Const COL_確認状態 As Integer = 5
    Private Const COL_FILE_NM As Integer = 6
    Private Const COL_FILE_TYPE As Integer = 7
    Private Const COL_COMMENT As Integer = 8
    Private Const COL_COMMENT_PUT As Integer = 9
    Private Const COL_CHECKPOINT As Integer = 10
    Private Const COL_FILEOPEN As Integer = 11
    Private Const COL_重複件数 As Integer = 12
    Private Const COL_差換回数 As Integer = 13
    Private Const COL_拡張子 As Integer = 14
    Private Const COL_ファイル読取専用 As Integer = 15
    Private Const COL_ファイル属性タイトル As Integer = 16
    Private Const COL_ファイル属性件名 As Integer = 17
    Private Const COL_ファイル属性項目分類 As Integer = 18
    Private Const COL_ファイル属性コメント As Integer = 19
    Private Const COL_ファイル属性作成者 As Integer = 20
    Private Const COL_ファイル属性会社名 As Integer = 21
    Private Const COL_FOLDER_ROOT As Integer = 22
    Private Const COL_FOLDER As Integer = 23
    Private Const COL_FOLDER_SHORT As Integer = 24
    Private Const COL_FILEFULL_SHORT As Integer = 25
    Private Const COL_リスト追加日 As Integer = 26
    Private Const COL_ファイル変更日 As Integer = 27
    Private Const COL_FILEFULL As Integer = 28
    Private Const COL_FILE_EDIT As Integer = 29
    Private Const COL_FILE_DELETE As Integer = 30
    Private Const COL_FILE_VERSION As Integer = 31
    Private Const COL_FILE_COMP As Integer = 32
    Private Const COL_FILE_著作権 As Integer = 33
    Private Const COL_FILE_商標 As Integer = 34
    Private Const COL_FILE_製品名 As Integer = 35
    Private Const COL_SINGLE_FLG As Integer = 36
    Private Const COL_FOLDER_ID As Integer = 37
    Private Const COL_確認日PREV As Integer = 38
    Private Const COL_状態PREV As Integer = 39
    Private Const COL_BOOKMARK As Integer = 40
    Private Const COL_しおり As Integer = 41

    ''' <summary>
    ''' Numbering continues from COL_しおり at 41 with no gap, up to COL_REF_FILE_FULL at 48.
    ''' </summary>
    Private Const COL_確認状態番号 As Integer = 42
    Private Const COL_背景色 As Integer = 43
    Private Const COL_文字色 As Integer = 44
    Private Const COL_行背景 As Integer = 45
    Private Const COL_確認状態背景 As Integer = 46
    Private Const COL_ファイル読取専用変更 As Integer = 47
    Private Const COL_REF_FILE_FULL As Integer = 48

    Private Const COL_MAX As Integer = 47

    'ファイル種別
    Private Const COL_F_FILE_TYPE_NM As Integer = 0
    ''' <summary>
    ''' Index space restarts at 0, so these two positions apply to a different column set than the
    ''' COL_ constants above.
    ''' </summary>
    Private Const COL_F_FILE_TYPE_NO As Integer = 1
#End Region

#Region " モジュールレベルのデータ型宣言 "

    '参照ファイル格納用

#End Region

End Class
