Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Private WithEvents chkConnChgKind As System.Windows.Forms.CheckBox
    Private WithEvents btnConnChgTerm As System.Windows.Forms.Button
    Private WithEvents pageSignalOut As System.Windows.Forms.TabPage
    Private WithEvents txtToneLevel As System.Windows.Forms.TextBox
    Private WithEvents label29 As System.Windows.Forms.Label
    Private WithEvents btnToneStop As System.Windows.Forms.Button
    Private WithEvents groupBox19 As System.Windows.Forms.GroupBox
    Private WithEvents btnToneExt As System.Windows.Forms.Button
    Private WithEvents btnToneMelody As System.Windows.Forms.Button
    Private WithEvents groupBox18 As System.Windows.Forms.GroupBox
    Private WithEvents btnToneFree As System.Windows.Forms.Button
    Private WithEvents groupBox17 As System.Windows.Forms.GroupBox
    Private WithEvents rdoToneFixed_3 As System.Windows.Forms.RadioButton
    Private WithEvents rdoToneFixed_2 As System.Windows.Forms.RadioButton
    Private WithEvents pageChlMon As System.Windows.Forms.TabPage
    Private WithEvents lblLstChlMon4 As System.Windows.Forms.Label
    Private WithEvents lblLstChlMon3 As System.Windows.Forms.Label
    Private WithEvents lblLstChlMon2 As System.Windows.Forms.Label
    Private WithEvents lblChkChlNum4 As System.Windows.Forms.Label
    Private WithEvents lblChkChlNum3 As System.Windows.Forms.Label
    Private WithEvents lblChkChlNum2 As System.Windows.Forms.Label
    Private WithEvents lstChlMon1 As System.Windows.Forms.ListView
    Private WithEvents headChlMon As System.Windows.Forms.ColumnHeader
    Private WithEvents mnuChlMon As System.Windows.Forms.ContextMenu
    Private WithEvents mnuItemCopy As System.Windows.Forms.MenuItem
    Private WithEvents mnuItemClear As System.Windows.Forms.MenuItem
    Private WithEvents menuItem1 As System.Windows.Forms.MenuItem
    Private WithEvents mnuItemClearAll As System.Windows.Forms.MenuItem
    Private WithEvents chkChlNum1 As System.Windows.Forms.CheckBox
    Private WithEvents tabChlMon As System.Windows.Forms.TabControl
    Private WithEvents btnLineRel As System.Windows.Forms.Button
    Private WithEvents btnSoftReset As System.Windows.Forms.Button
    Private WithEvents lstSysMon As System.Windows.Forms.ListView
    Private WithEvents headSysMon As System.Windows.Forms.ColumnHeader
    Private WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents txtChlNum As System.Windows.Forms.TextBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents txtChlStat As System.Windows.Forms.TextBox
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tipCtrl As System.Windows.Forms.ToolTip
#End Region
End Class
