Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "フィールド"
    ''' <summary>
    ''' WithEvents lets frmMain methods attach to these controls with Handles clauses. Assigning a
    ''' new control to a field moves those handlers to the new instance, so renaming a field means
    ''' renaming every Handles clause that names it. Private still lets the other Partial parts of
    ''' frmMain use the fields.
    ''' </summary>
    Private WithEvents label37 As System.Windows.Forms.Label
    Private WithEvents txtVocRecTime As System.Windows.Forms.TextBox
    Private WithEvents btnVocStop As System.Windows.Forms.Button
    Private WithEvents chkVocNotWave As System.Windows.Forms.CheckBox
    Private WithEvents label36 As System.Windows.Forms.Label
    Private WithEvents txtVocRecFile As System.Windows.Forms.TextBox
    Private WithEvents btnVocRecFile As System.Windows.Forms.Button
    Private WithEvents cmbVocRecDial As System.Windows.Forms.ComboBox
    Private WithEvents label32 As System.Windows.Forms.Label
    Private WithEvents txtDtmfTime_0 As System.Windows.Forms.TextBox
    Private WithEvents pageVoice As System.Windows.Forms.TabPage
    Private WithEvents groupBox22 As System.Windows.Forms.GroupBox
    Private WithEvents label35 As System.Windows.Forms.Label
    Private WithEvents btnVocRec As System.Windows.Forms.Button
    Private WithEvents groupBox21 As System.Windows.Forms.GroupBox
    Private WithEvents btnVocPlayLevelGet As System.Windows.Forms.Button
    Private WithEvents btnVocPlayLevel As System.Windows.Forms.Button
    Private WithEvents txtVocPlayLevel As System.Windows.Forms.TextBox
    Private WithEvents label34 As System.Windows.Forms.Label
    Private WithEvents txtVocPlayFile As System.Windows.Forms.TextBox
    Private WithEvents btnVocPlayFile As System.Windows.Forms.Button
    Private WithEvents label33 As System.Windows.Forms.Label
    Private WithEvents btnVocPlay As System.Windows.Forms.Button
    Private WithEvents btnInsRewrite_1 As System.Windows.Forms.Button
    Private WithEvents btnInsRewrite_0 As System.Windows.Forms.Button
    Private WithEvents pageInsInfo As System.Windows.Forms.TabPage
    Private WithEvents txtInsRewrite As System.Windows.Forms.TextBox
    Private WithEvents label38 As System.Windows.Forms.Label
    Private WithEvents groupBox23 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The _0 to _7 suffixes number eight radio buttons. A RadioButton clears its siblings only
    ''' within the same parent container, so where these are placed decides whether picking one
    ''' unchecks the rest.
    ''' </summary>
    Private WithEvents rdoInsCalled_7 As System.Windows.Forms.RadioButton
    Private WithEvents rdoInsCalled_6 As System.Windows.Forms.RadioButton
    Private WithEvents rdoInsCalled_5 As System.Windows.Forms.RadioButton
    Private WithEvents rdoInsCalled_4 As System.Windows.Forms.RadioButton
    Private WithEvents rdoInsCalled_3 As System.Windows.Forms.RadioButton
    Private WithEvents rdoInsCalled_2 As System.Windows.Forms.RadioButton
    Private WithEvents rdoInsCalled_1 As System.Windows.Forms.RadioButton
    Private WithEvents rdoInsCalled_0 As System.Windows.Forms.RadioButton
    Private WithEvents txtDtmfTime_1 As System.Windows.Forms.TextBox
    Private WithEvents txtFreeTime_3 As System.Windows.Forms.TextBox
    Private WithEvents txtFreeTime_2 As System.Windows.Forms.TextBox
    Private WithEvents txtFreeTime_1 As System.Windows.Forms.TextBox
    Private WithEvents groupBox20 As System.Windows.Forms.GroupBox
    Private WithEvents label31 As System.Windows.Forms.Label
    Private WithEvents txtDtmfNum As System.Windows.Forms.TextBox
    Private WithEvents label30 As System.Windows.Forms.Label
    Private WithEvents btnDtmfOutStop As System.Windows.Forms.Button
    Private WithEvents btnDtmfOutStart As System.Windows.Forms.Button
    Private WithEvents label28 As System.Windows.Forms.Label
    Private WithEvents txtFreeTime_0 As System.Windows.Forms.TextBox
    Private WithEvents txtDialTime_1 As System.Windows.Forms.TextBox
    Private WithEvents label27 As System.Windows.Forms.Label
    Private WithEvents btnDialClear As System.Windows.Forms.Button
    Private WithEvents chkFreeMod As System.Windows.Forms.CheckBox
    Private WithEvents btnDialCancel As System.Windows.Forms.Button
    Private WithEvents pageDialInp As System.Windows.Forms.TabPage
    Private WithEvents groupBox16 As System.Windows.Forms.GroupBox
    Private WithEvents label25 As System.Windows.Forms.Label
    Private WithEvents txtDialTime_0 As System.Windows.Forms.TextBox
    Private WithEvents label24 As System.Windows.Forms.Label
    Private WithEvents txtDialLen As System.Windows.Forms.TextBox
    Private WithEvents label23 As System.Windows.Forms.Label
    ''' <summary>
    ''' These are check boxes, so unlike the radio buttons any combination of the four can be set at
    ''' once.
    ''' </summary>
    Private WithEvents chkDialFlag_3 As System.Windows.Forms.CheckBox
    Private WithEvents chkDialFlag_2 As System.Windows.Forms.CheckBox
    Private WithEvents chkDialFlag_1 As System.Windows.Forms.CheckBox
    Private WithEvents chkDialFlag_0 As System.Windows.Forms.CheckBox
    Private WithEvents chkDialInit As System.Windows.Forms.CheckBox
    Private WithEvents btnDialInit As System.Windows.Forms.Button
    Private WithEvents txtFreeFrq As System.Windows.Forms.TextBox
#End Region

End Class
