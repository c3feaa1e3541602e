Option Explicit On 

Imports System.Data.OleDb
Imports System.Management
Imports weldaVex.basFileCheck

Partial Public Class frmFileList
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Every flag starts False, so each guarded condition counts as off until some code sets it.
	''' </summary>
	Private mbolEvents As Boolean = False
	Private mbolShown As Boolean = False
	Private mbolGridEventsOn As Boolean = False
	Private mbolGridEventsIni As Boolean = False
	Private mbolGridEventsSort As Boolean = False
	Private mbolGridEventsDoubleClick As Boolean = False
	Private mbolGridEventsRowEnter As Boolean = False
	Private mbolSerchEvents As Boolean = False
	Private mChangeData As Boolean = False
	Private mbolKeyReturn As Boolean = False
	Private mbolCellValueChanging As Boolean = False
	Private mbolMultiSelect As Boolean = False
	Private mbolStop As Boolean = False
	Private mbolEventsTreeNode As Boolean = False
	Private mbolFolderNameMatch As Boolean = False
	Private mMDBGetFolderListtoComboBox As Boolean = False
	Private mbolEventsLstFolderMatch As Boolean = False
	Private mbolEventsLstFolderSelectChange As Boolean = False
	Private mbolReadData As Boolean = False
	Private mbolSetSelectGridRow As Boolean = False
	Private mintCountEvents As Integer = 0
	''' <summary>
	''' Space(200) builds a string of 200 space characters once, when the form is created.
	''' </summary>
	Private mSPACE200 As String = Space(200)
	''' <summary>
	''' Starts at -1, which is below any zero-based row index.
	''' </summary>
	Private mlngSashiRowNo As Integer = -1

    ''' <summary>
    ''' These public fields default to False, zero and empty strings.
    ''' </summary>
    Public pbolModeSerchForm As Boolean = False
    Public pbolModeSashi As Boolean = False
	Public pintSerchCount As Integer = 0
	Public pstrFileId As String = ""
	Public pstrFileIdWhere As String = ""

	Private minfDiv As pinfStatusDiv = New pinfStatusDiv

	Private objTextComment As TextBox

	Private mlstNode As New ArrayList
	Private mstrExtens As New List(Of String)

	''' <summary>
	''' Each form instance begins with its own empty list.
	''' </summary>
	Private minfRefFiles As New List(Of minfFiles)

	Public Sub New()
		InitializeComponent()
		' This must follow InitializeComponent, because TxtFileComment01 is created there;
		' assigning it earlier would store Nothing.
		objTextComment = TxtFileComment01
	End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose call, when disposing is True,
            ' and only if any were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally makes the base Dispose run even if releasing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。

End Class
