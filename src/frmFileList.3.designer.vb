Partial Class frmFileList
    Inherits System.Windows.Forms.Form

    Friend WithEvents objMenuFolderOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbName3 As System.Windows.Forms.ComboBox
    Friend WithEvents txtFileNm As System.Windows.Forms.TextBox
    Friend WithEvents cmdListAdd01 As System.Windows.Forms.Button
    Friend WithEvents PanCommentList As System.Windows.Forms.Panel
    Friend WithEvents cmdSet As System.Windows.Forms.Button
    Friend WithEvents LstCommentList As System.Windows.Forms.ListBox
    Friend WithEvents cmdCloseList As System.Windows.Forms.Button
    Friend WithEvents cmdFindComment As System.Windows.Forms.Button
    Friend WithEvents objMenuInfo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents lblMessageUpdate As System.Windows.Forms.Label
    Friend WithEvents cmdExcel As System.Windows.Forms.Button
    Friend WithEvents cmdSerchGrid As System.Windows.Forms.Button
    Friend WithEvents lblStat As System.Windows.Forms.Label
    Friend WithEvents ChkToday As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents objMenuSerch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmdFolderMemo As System.Windows.Forms.Button

    Friend WithEvents ChkStatus01 As CheckBox
    Friend WithEvents ChkStatus02 As CheckBox
    Friend WithEvents ChkStatus03 As CheckBox
    Friend WithEvents ChkStatus04 As CheckBox
    Friend WithEvents ChkStatus05 As CheckBox
    Friend WithEvents ChkStatus06 As CheckBox
    Friend WithEvents ChkStatus07 As CheckBox
    Friend WithEvents ChkFileDelete As CheckBox
    Friend WithEvents cmdStatusClear As Button
    Friend WithEvents ChkCheck00 As CheckBox
    Friend WithEvents cmdStop As Button
    Friend WithEvents objMenuOpenHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtFolderSashi As TextBox
    Friend WithEvents ChkFileSashi As CheckBox
    Friend WithEvents Chk3Day As CheckBox
    Friend WithEvents txtSerchYMDLast As TextBox
    Friend WithEvents ChkNewFile As CheckBox
    Friend WithEvents panWhere As System.Windows.Forms.Panel
    Friend WithEvents LstCommentCurr As ListBox
    Friend WithEvents cmbFontSize As ComboBox
    Friend WithEvents objMenuFileProperties As ToolStripMenuItem
    Friend WithEvents objTreeA As TreeView
    Friend WithEvents ChkTree As CheckBox
    Friend WithEvents cmdWhereClearName As Button
    Friend WithEvents lstFolder As ListBox
    Friend WithEvents cmbExtend As ComboBox
    Friend WithEvents TxtFileIDWhere As TextBox
    Friend WithEvents cmbFolderWhere As ComboBox
    Friend WithEvents TxtFolderRootClick As TextBox
    Friend WithEvents lblComment As Label
    Friend WithEvents cmbWhereComment2 As ComboBox
    Friend WithEvents cmbWhereComment1 As ComboBox
End Class
