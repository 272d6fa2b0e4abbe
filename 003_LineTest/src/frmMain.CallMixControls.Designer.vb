Option Strict Off
Option Explicit On

Imports WtMx6Lib.LibWtMx
Imports WtMx6Lib.LibWtMxAnnounce
Imports WtMx6Lib.LibWtMxConference
Imports WtMx6Lib.LibWtMxCtBus
Imports WtMx6Lib.LibWtMxMediaConvert
Imports WtMx6Lib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Forms variable"
    ''' <summary>
    ''' WithEvents lets methods in this class bind to these controls through Handles clauses.
    ''' Assigning a different control to one of these fields moves those handlers from the old
    ''' control to the new one.
    ''' </summary>
    Private WithEvents label26 As System.Windows.Forms.Label
    Private WithEvents pageDtmfOut As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The _0 and _1 suffixes name separate fields, not a control array, so code that picks a
    ''' control by number has to map each number to its field itself.
    ''' </summary>
    Private WithEvents chkSysWDogFlag_0 As System.Windows.Forms.CheckBox
    Private WithEvents label42 As System.Windows.Forms.Label
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents chkSysWDogFlag_1 As System.Windows.Forms.CheckBox
    Private WithEvents txtMixChlList As System.Windows.Forms.TextBox
    Private WithEvents label41 As System.Windows.Forms.Label
    Private WithEvents chkMixDigital As System.Windows.Forms.CheckBox
    Private WithEvents label40 As System.Windows.Forms.Label
    Private WithEvents txtMixGroupNum As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread. Its handler can therefore touch these
    ''' controls directly, but any long work there freezes the form until the handler returns.
    ''' </summary>
    Private WithEvents tmrDevice As System.Windows.Forms.Timer
    Private WithEvents groupBox7 As System.Windows.Forms.GroupBox
    Private WithEvents chkSysAutoRelease As System.Windows.Forms.CheckBox
    Private WithEvents groupBox8 As System.Windows.Forms.GroupBox
    Private WithEvents groupBox25 As System.Windows.Forms.GroupBox
    Private WithEvents btnMixMonSet As System.Windows.Forms.Button
    Private WithEvents chkMixMonKind_1 As System.Windows.Forms.CheckBox
    Private WithEvents chkMixMonKind_0 As System.Windows.Forms.CheckBox
    Private WithEvents txtMixMonChl As System.Windows.Forms.TextBox
    Private WithEvents label44 As System.Windows.Forms.Label
    Private WithEvents txtMixTelChl As System.Windows.Forms.TextBox
    Private WithEvents label43 As System.Windows.Forms.Label
    Private WithEvents pageMix As System.Windows.Forms.TabPage
    Private WithEvents btnMixChlGet As System.Windows.Forms.Button
    Private WithEvents btnMixGroupGet As System.Windows.Forms.Button
    Private WithEvents btnMixRelease As System.Windows.Forms.Button
    Private WithEvents btnMixCombine As System.Windows.Forms.Button
    Private WithEvents groupBox24 As System.Windows.Forms.GroupBox
    Private WithEvents label39 As System.Windows.Forms.Label
    Private WithEvents pageSystem As System.Windows.Forms.TabPage
    Private WithEvents btnToneFixed As System.Windows.Forms.Button
    ''' <summary>
    ''' Radio buttons uncheck each other only within the same parent container. Moving one of them
    ''' to another container lets it be checked alongside the others.
    ''' </summary>
    Private WithEvents rdoToneFixed_0 As System.Windows.Forms.RadioButton
    Private WithEvents rdoToneFixed_1 As System.Windows.Forms.RadioButton
    Private WithEvents label11 As System.Windows.Forms.Label
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents txtCallTime As System.Windows.Forms.TextBox
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents rdoCallFlag_2 As System.Windows.Forms.RadioButton
    Private WithEvents txtCallReject As System.Windows.Forms.TextBox
    Private WithEvents label10 As System.Windows.Forms.Label
    Private WithEvents btnCallStop As System.Windows.Forms.Button
    Private WithEvents txtCallNum As System.Windows.Forms.TextBox
    Private WithEvents groupBox5 As System.Windows.Forms.GroupBox
    Private WithEvents rdoCallFlag_1 As System.Windows.Forms.RadioButton
    Private WithEvents rdoCallFlag_0 As System.Windows.Forms.RadioButton
    Private WithEvents chkCallFlag_1 As System.Windows.Forms.CheckBox
    Private WithEvents chkCallFlag_0 As System.Windows.Forms.CheckBox
    Private WithEvents btnCallStart As System.Windows.Forms.Button
    Private WithEvents label9 As System.Windows.Forms.Label
    Private WithEvents txtCallRewrite As System.Windows.Forms.TextBox
    Private WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents txtExtCallName As System.Windows.Forms.TextBox
    Private WithEvents txtExtCallTime As System.Windows.Forms.TextBox
    Private WithEvents label15 As System.Windows.Forms.Label
    Private WithEvents cmbExtCallCall As System.Windows.Forms.ComboBox
    Private WithEvents label17 As System.Windows.Forms.Label
    Private WithEvents label14 As System.Windows.Forms.Label
    Private WithEvents label16 As System.Windows.Forms.Label
    Private WithEvents btnExtCallStart As System.Windows.Forms.Button
    Private WithEvents txtExtCallDialin As System.Windows.Forms.TextBox
    Private WithEvents pageExtCall As System.Windows.Forms.TabPage
    Private WithEvents groupBox11 As System.Windows.Forms.GroupBox
    Private WithEvents rdoExtCallPara_2 As System.Windows.Forms.RadioButton
    Private WithEvents rdoExtCallPara_1 As System.Windows.Forms.RadioButton
    Private WithEvents rdoExtCallPara_0 As System.Windows.Forms.RadioButton
#End Region ' Forms variable

End Class
