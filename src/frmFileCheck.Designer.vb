<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFileCheck
    Inherits System.Windows.Forms.Form

    Private Const mFORM_W As Integer = 670
    Private Const mFORM_H As Integer = 550
    Private Const mPANEL_BODY_W As Integer = 642
    Private Const mPANEL_BODY_H As Integer = 254
    Private Const mFONT_SIZE_10 As String = "10"
    Private Const mFONT_SIZE_11 As String = "11"
    Private Const mFONT_SIZE_12 As String = "12"
    Private minfSetting As basFileCheck.pinfSettingFileCheck

#Region " Windows フォーム デザイナで生成されたコード "

    Private components As System.ComponentModel.IContainer

    Friend WithEvents LstFolder As System.Windows.Forms.ListBox
    Friend WithEvents panBody As System.Windows.Forms.Panel
    Friend WithEvents objStatus As System.Windows.Forms.StatusStrip
    Friend WithEvents objProgressBar As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents lblMessageStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents CmdSerch As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents lblExtendClear As System.Windows.Forms.Label
    Friend WithEvents txtFileExtend As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSerchYMD As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtFolderChange As System.Windows.Forms.TextBox
    Friend WithEvents CmdOpenFolder As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCountAll As System.Windows.Forms.TextBox
    Friend WithEvents CmdSave As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtFolderID As System.Windows.Forms.TextBox
    Friend WithEvents TxtFolderRoot As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCountUpdate As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtCountInsert As System.Windows.Forms.TextBox
    Friend WithEvents objToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents txtSerchYMDprev As System.Windows.Forms.TextBox
    Friend WithEvents txtCountAllprev As System.Windows.Forms.TextBox
    Friend WithEvents txtMinute As System.Windows.Forms.TextBox
    Friend WithEvents txtMinuteprev As System.Windows.Forms.TextBox
    Friend WithEvents CmdFileList As System.Windows.Forms.Button
    Friend WithEvents objMenuFolder As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenuFolderOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents objMenuFolderDel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ChkInvalid As System.Windows.Forms.CheckBox
    Friend WithEvents CmdFind As System.Windows.Forms.Button
    Friend WithEvents CmdCreateFolder As System.Windows.Forms.Button
    Friend WithEvents CmdRef As System.Windows.Forms.Button
    Friend WithEvents CmdFolderMemo As System.Windows.Forms.Button
    Friend WithEvents CmdExploer As System.Windows.Forms.Button
    Friend WithEvents ChkSubFolder As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CmdRefSashi As System.Windows.Forms.Button
    Friend WithEvents CmdCreateFolderSashi As System.Windows.Forms.Button
    Friend WithEvents CmdOpenFolderSashi As System.Windows.Forms.Button
    Friend WithEvents txtFolderSashi As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents CmdFileSashi As System.Windows.Forms.Button
    Friend WithEvents ChkInvalidEdit As System.Windows.Forms.CheckBox
    Friend WithEvents TxtSerchCount As System.Windows.Forms.TextBox
    Friend WithEvents ChkFileID As System.Windows.Forms.CheckBox
    Friend WithEvents CmdSettingSystem As System.Windows.Forms.Button
    Friend WithEvents CmdChangeRootFolder As System.Windows.Forms.Button
    Friend WithEvents CmdOpenFolderSashiClear As System.Windows.Forms.Button
    Friend WithEvents CmdOpenFolderClear As System.Windows.Forms.Button
    Friend WithEvents ChkRenameBat As System.Windows.Forms.CheckBox
    Friend WithEvents CmdWhereComment As System.Windows.Forms.Button
    Friend WithEvents CmdSerchText As System.Windows.Forms.Button
    Friend WithEvents CmdFileListCSV As System.Windows.Forms.Button
    Friend WithEvents CmdStop As System.Windows.Forms.Button
    Friend WithEvents cmdSettingFolderTitle As System.Windows.Forms.Button
    Friend WithEvents CmbFontSize As System.Windows.Forms.ComboBox
    Friend WithEvents cmdExtendList As System.Windows.Forms.Button
    Friend WithEvents panExtendList As System.Windows.Forms.Panel
    Friend WithEvents cmdCloseExtend As System.Windows.Forms.Button
    Friend WithEvents txtExtendAdd As System.Windows.Forms.TextBox
    Friend WithEvents lstExtension As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdExtendAdd As System.Windows.Forms.Button
    Friend WithEvents cmdExtendUnSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdExtendSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdExtendAddOffice As System.Windows.Forms.Button
    Friend WithEvents cmdExtendSort As System.Windows.Forms.Button
    Friend WithEvents lstSort As System.Windows.Forms.ListBox
    Friend WithEvents cmdDAOExtention As System.Windows.Forms.Button
    Friend WithEvents txtEndTime As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCountDelete As System.Windows.Forms.TextBox
    Friend WithEvents lblStop As System.Windows.Forms.Label
    Friend WithEvents cmdLog As System.Windows.Forms.Button
    Friend WithEvents cmdFolderExclusion As System.Windows.Forms.Button
    Friend WithEvents panFolderExclusion As System.Windows.Forms.Panel
    Friend WithEvents cmdCloseFolderExculusion As System.Windows.Forms.Button
    Friend WithEvents lstFolderExclusion As System.Windows.Forms.ListBox
    Friend WithEvents objMenuFolderOn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents objMenuFolderExclusion As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents objMenuFolderOpenExclustion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents objMenuFolderDelExclusion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdExploerFolderExclusion As System.Windows.Forms.Button
    Friend WithEvents cmdBackUpMDB As System.Windows.Forms.Button
    Friend WithEvents panLog As Panel
    Friend WithEvents cmdCloseLog As Button
    Friend WithEvents lstLog As ListBox
    Friend WithEvents cmdClearExt As Button
    Friend WithEvents chkModeReadOnly As CheckBox
    Friend WithEvents cmdHelp As System.Windows.Forms.Button
    Friend WithEvents chkDSONoSerach As CheckBox
    Friend WithEvents chkAllSeach As CheckBox
    Friend WithEvents chkTextEdtior As CheckBox
    Friend WithEvents panSashi As Panel
    Friend WithEvents cmdCloseSashi As Button
    Friend WithEvents CmdFileSashiSetting As Button
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents cmdFolderAdd As Button
    Friend WithEvents txtFolderAdd As TextBox
    Friend WithEvents cmdSettingFolder As Button
    Friend WithEvents Label14 As Label
    Friend WithEvents txtFileExclusionExtend As TextBox
    Friend WithEvents lblExclusionExtend As Label
    Friend WithEvents chkExclusionExtend As CheckBox
    Friend WithEvents cmdAccess As Button
    Friend WithEvents cmdEditExclusionExtend As Button
    Friend WithEvents panTime As Panel
    Friend WithEvents txtFolderApp As TextBox
    Friend WithEvents txtFolderSelectPrev As TextBox
#End Region
End Class
