Option Strict On
Imports System.Threading


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.label37 = New System.Windows.Forms.Label()
        Me.txtVocRecTime = New System.Windows.Forms.TextBox()
        Me.btnVocStop = New System.Windows.Forms.Button()
        Me.chkVocNotWave = New System.Windows.Forms.CheckBox()
        Me.label36 = New System.Windows.Forms.Label()
        Me.txtVocRecFile = New System.Windows.Forms.TextBox()
        Me.btnVocRecFile = New System.Windows.Forms.Button()
        Me.cmbVocRecDial = New System.Windows.Forms.ComboBox()
        Me.label32 = New System.Windows.Forms.Label()
        Me.txtDtmfTime_0 = New System.Windows.Forms.TextBox()
        Me.pageVoice = New System.Windows.Forms.TabPage()
        Me.groupBox22 = New System.Windows.Forms.GroupBox()
        Me.label35 = New System.Windows.Forms.Label()
        Me.btnVocRec = New System.Windows.Forms.Button()
        Me.groupBox21 = New System.Windows.Forms.GroupBox()
        Me.btnVocPlayLevelGet = New System.Windows.Forms.Button()
        Me.btnVocPlayLevel = New System.Windows.Forms.Button()
        Me.txtVocPlayLevel = New System.Windows.Forms.TextBox()
        Me.label34 = New System.Windows.Forms.Label()
        Me.txtVocPlayFile = New System.Windows.Forms.TextBox()
        Me.btnVocPlayFile = New System.Windows.Forms.Button()
        Me.label33 = New System.Windows.Forms.Label()
        Me.btnVocPlay = New System.Windows.Forms.Button()
        Me.btnInsRewrite_1 = New System.Windows.Forms.Button()
        Me.btnInsRewrite_0 = New System.Windows.Forms.Button()
        Me.pageInsInfo = New System.Windows.Forms.TabPage()
        Me.txtInsRewrite = New System.Windows.Forms.TextBox()
        Me.label38 = New System.Windows.Forms.Label()
        Me.groupBox23 = New System.Windows.Forms.GroupBox()
        Me.rdoInsCalled_7 = New System.Windows.Forms.RadioButton()
        Me.rdoInsCalled_6 = New System.Windows.Forms.RadioButton()
        Me.rdoInsCalled_5 = New System.Windows.Forms.RadioButton()
        Me.rdoInsCalled_4 = New System.Windows.Forms.RadioButton()
        Me.rdoInsCalled_3 = New System.Windows.Forms.RadioButton()
        Me.rdoInsCalled_2 = New System.Windows.Forms.RadioButton()
        Me.rdoInsCalled_1 = New System.Windows.Forms.RadioButton()
        Me.rdoInsCalled_0 = New System.Windows.Forms.RadioButton()
        Me.txtDtmfTime_1 = New System.Windows.Forms.TextBox()
        Me.txtFreeTime_3 = New System.Windows.Forms.TextBox()
        Me.txtFreeTime_2 = New System.Windows.Forms.TextBox()
        Me.txtFreeTime_1 = New System.Windows.Forms.TextBox()
        Me.groupBox20 = New System.Windows.Forms.GroupBox()
        Me.label31 = New System.Windows.Forms.Label()
        Me.txtDtmfNum = New System.Windows.Forms.TextBox()
        Me.label30 = New System.Windows.Forms.Label()
        Me.btnDtmfOutStop = New System.Windows.Forms.Button()
        Me.btnDtmfOutStart = New System.Windows.Forms.Button()
        Me.label28 = New System.Windows.Forms.Label()
        Me.txtFreeTime_0 = New System.Windows.Forms.TextBox()
        Me.txtDialTime_1 = New System.Windows.Forms.TextBox()
        Me.label27 = New System.Windows.Forms.Label()
        Me.btnDialClear = New System.Windows.Forms.Button()
        Me.chkFreeMod = New System.Windows.Forms.CheckBox()
        Me.btnDialCancel = New System.Windows.Forms.Button()
        Me.pageDialInp = New System.Windows.Forms.TabPage()
        Me.groupBox16 = New System.Windows.Forms.GroupBox()
        Me.label25 = New System.Windows.Forms.Label()
        Me.txtDialTime_0 = New System.Windows.Forms.TextBox()
        Me.label24 = New System.Windows.Forms.Label()
        Me.txtDialLen = New System.Windows.Forms.TextBox()
        Me.label23 = New System.Windows.Forms.Label()
        Me.chkDialFlag_3 = New System.Windows.Forms.CheckBox()
        Me.chkDialFlag_2 = New System.Windows.Forms.CheckBox()
        Me.chkDialFlag_1 = New System.Windows.Forms.CheckBox()
        Me.chkDialFlag_0 = New System.Windows.Forms.CheckBox()
        Me.chkDialInit = New System.Windows.Forms.CheckBox()
        Me.btnDialInit = New System.Windows.Forms.Button()
        Me.txtFreeFrq = New System.Windows.Forms.TextBox()
        Me.label26 = New System.Windows.Forms.Label()
        Me.pageDtmfOut = New System.Windows.Forms.TabPage()
        Me.chkSysWDogFlag_0 = New System.Windows.Forms.CheckBox()
        Me.label42 = New System.Windows.Forms.Label()
        Me.label12 = New System.Windows.Forms.Label()
        Me.chkSysWDogFlag_1 = New System.Windows.Forms.CheckBox()
        Me.txtMixChlList = New System.Windows.Forms.TextBox()
        Me.label41 = New System.Windows.Forms.Label()
        Me.chkMixDigital = New System.Windows.Forms.CheckBox()
        Me.label40 = New System.Windows.Forms.Label()
        Me.txtMixGroupNum = New System.Windows.Forms.TextBox()
        Me.tmrDevice = New System.Windows.Forms.Timer(Me.components)
        Me.groupBox7 = New System.Windows.Forms.GroupBox()
        Me.chkSysAutoRelease = New System.Windows.Forms.CheckBox()
        Me.groupBox8 = New System.Windows.Forms.GroupBox()
        Me.groupBox25 = New System.Windows.Forms.GroupBox()
        Me.btnMixMonSet = New System.Windows.Forms.Button()
        Me.chkMixMonKind_1 = New System.Windows.Forms.CheckBox()
        Me.chkMixMonKind_0 = New System.Windows.Forms.CheckBox()
        Me.txtMixMonChl = New System.Windows.Forms.TextBox()
        Me.label44 = New System.Windows.Forms.Label()
        Me.txtMixTelChl = New System.Windows.Forms.TextBox()
        Me.label43 = New System.Windows.Forms.Label()
        Me.pageMix = New System.Windows.Forms.TabPage()
        Me.btnMixChlGet = New System.Windows.Forms.Button()
        Me.btnMixGroupGet = New System.Windows.Forms.Button()
        Me.btnMixRelease = New System.Windows.Forms.Button()
        Me.btnMixCombine = New System.Windows.Forms.Button()
        Me.groupBox24 = New System.Windows.Forms.GroupBox()
        Me.label39 = New System.Windows.Forms.Label()
        Me.pageSystem = New System.Windows.Forms.TabPage()
        Me.btnToneFixed = New System.Windows.Forms.Button()
        Me.rdoToneFixed_0 = New System.Windows.Forms.RadioButton()
        Me.rdoToneFixed_1 = New System.Windows.Forms.RadioButton()
        Me.label11 = New System.Windows.Forms.Label()
        Me.label6 = New System.Windows.Forms.Label()
        Me.txtCallTime = New System.Windows.Forms.TextBox()
        Me.label5 = New System.Windows.Forms.Label()
        Me.rdoCallFlag_2 = New System.Windows.Forms.RadioButton()
        Me.txtCallReject = New System.Windows.Forms.TextBox()
        Me.label10 = New System.Windows.Forms.Label()
        Me.btnCallStop = New System.Windows.Forms.Button()
        Me.txtCallNum = New System.Windows.Forms.TextBox()
        Me.groupBox5 = New System.Windows.Forms.GroupBox()
        Me.rdoCallFlag_1 = New System.Windows.Forms.RadioButton()
        Me.rdoCallFlag_0 = New System.Windows.Forms.RadioButton()
        Me.chkCallFlag_1 = New System.Windows.Forms.CheckBox()
        Me.chkCallFlag_0 = New System.Windows.Forms.CheckBox()
        Me.btnCallStart = New System.Windows.Forms.Button()
        Me.label9 = New System.Windows.Forms.Label()
        Me.txtCallRewrite = New System.Windows.Forms.TextBox()
        Me.label8 = New System.Windows.Forms.Label()
        Me.txtExtCallName = New System.Windows.Forms.TextBox()
        Me.txtExtCallTime = New System.Windows.Forms.TextBox()
        Me.label15 = New System.Windows.Forms.Label()
        Me.cmbExtCallCall = New System.Windows.Forms.ComboBox()
        Me.label17 = New System.Windows.Forms.Label()
        Me.label14 = New System.Windows.Forms.Label()
        Me.label16 = New System.Windows.Forms.Label()
        Me.btnExtCallStart = New System.Windows.Forms.Button()
        Me.txtExtCallDialin = New System.Windows.Forms.TextBox()
        Me.pageExtCall = New System.Windows.Forms.TabPage()
        Me.groupBox11 = New System.Windows.Forms.GroupBox()
        Me.rdoExtCallPara_2 = New System.Windows.Forms.RadioButton()
        Me.rdoExtCallPara_1 = New System.Windows.Forms.RadioButton()
        Me.rdoExtCallPara_0 = New System.Windows.Forms.RadioButton()
        Me.groupBox10 = New System.Windows.Forms.GroupBox()
        Me.chkExtCallFlag_2 = New System.Windows.Forms.CheckBox()
        Me.chkExtCallFlag_1 = New System.Windows.Forms.CheckBox()
        Me.chkExtCallFlag_0 = New System.Windows.Forms.CheckBox()
        Me.groupBox9 = New System.Windows.Forms.GroupBox()
        Me.txtExtCallChl = New System.Windows.Forms.TextBox()
        Me.label13 = New System.Windows.Forms.Label()
        Me.rdoExtCallChl_3 = New System.Windows.Forms.RadioButton()
        Me.rdoExtCallChl_2 = New System.Windows.Forms.RadioButton()
        Me.rdoExtCallChl_1 = New System.Windows.Forms.RadioButton()
        Me.rdoExtCallChl_0 = New System.Windows.Forms.RadioButton()
        Me.chkCallCharge = New System.Windows.Forms.CheckBox()
        Me.btnCallNewNum = New System.Windows.Forms.Button()
        Me.groupBox4 = New System.Windows.Forms.GroupBox()
        Me.btnCalledSet_2 = New System.Windows.Forms.Button()
        Me.btnCalledSet_1 = New System.Windows.Forms.Button()
        Me.btnCalledSet_0 = New System.Windows.Forms.Button()
        Me.pageCalledLine = New System.Windows.Forms.TabPage()
        Me.groupBox3 = New System.Windows.Forms.GroupBox()
        Me.label4 = New System.Windows.Forms.Label()
        Me.txtCalledChangeTime = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.btnCalledPreset_3 = New System.Windows.Forms.Button()
        Me.btnCalledPreset_2 = New System.Windows.Forms.Button()
        Me.btnCalledPreset_1 = New System.Windows.Forms.Button()
        Me.btnCalledPreset_0 = New System.Windows.Forms.Button()
        Me.tabChlCtrl = New System.Windows.Forms.TabControl()
        Me.pageCallLine = New System.Windows.Forms.TabPage()
        Me.groupBox6 = New System.Windows.Forms.GroupBox()
        Me.chkCallReject = New System.Windows.Forms.CheckBox()
        Me.chkCallRewrite = New System.Windows.Forms.CheckBox()
        Me.label7 = New System.Windows.Forms.Label()
        Me.pageExtCallLine = New System.Windows.Forms.TabPage()
        Me.btnExtLineHold_1 = New System.Windows.Forms.Button()
        Me.btnExtLineHold_0 = New System.Windows.Forms.Button()
        Me.btnExtLineStop = New System.Windows.Forms.Button()
        Me.btnExtLineStart = New System.Windows.Forms.Button()
        Me.groupBox14 = New System.Windows.Forms.GroupBox()
        Me.txtExtLineWaitTime = New System.Windows.Forms.TextBox()
        Me.label21 = New System.Windows.Forms.Label()
        Me.txtExtLineDialinNum = New System.Windows.Forms.TextBox()
        Me.label20 = New System.Windows.Forms.Label()
        Me.txtExtLineCallNum = New System.Windows.Forms.TextBox()
        Me.label19 = New System.Windows.Forms.Label()
        Me.groupBox13 = New System.Windows.Forms.GroupBox()
        Me.chkExtLineFlag_3 = New System.Windows.Forms.CheckBox()
        Me.chkExtLineFlag_2 = New System.Windows.Forms.CheckBox()
        Me.chkExtLineFlag_1 = New System.Windows.Forms.CheckBox()
        Me.chkExtLineFlag_0 = New System.Windows.Forms.CheckBox()
        Me.groupBox12 = New System.Windows.Forms.GroupBox()
        Me.txtExtLineChl = New System.Windows.Forms.TextBox()
        Me.label18 = New System.Windows.Forms.Label()
        Me.cmbExtLineChl = New System.Windows.Forms.ComboBox()
        Me.rdoExtLineChl_2 = New System.Windows.Forms.RadioButton()
        Me.rdoExtLineChl_1 = New System.Windows.Forms.RadioButton()
        Me.rdoExtLineChl_0 = New System.Windows.Forms.RadioButton()
        Me.pageTerm = New System.Windows.Forms.TabPage()
        Me.groupBox15 = New System.Windows.Forms.GroupBox()
        Me.btnConnChgConn = New System.Windows.Forms.Button()
        Me.txtConnChgTime = New System.Windows.Forms.TextBox()
        Me.label22 = New System.Windows.Forms.Label()
        Me.chkConnChgKind = New System.Windows.Forms.CheckBox()
        Me.btnConnChgTerm = New System.Windows.Forms.Button()
        Me.pageSignalOut = New System.Windows.Forms.TabPage()
        Me.txtToneLevel = New System.Windows.Forms.TextBox()
        Me.label29 = New System.Windows.Forms.Label()
        Me.btnToneStop = New System.Windows.Forms.Button()
        Me.groupBox19 = New System.Windows.Forms.GroupBox()
        Me.btnToneExt = New System.Windows.Forms.Button()
        Me.btnToneMelody = New System.Windows.Forms.Button()
        Me.groupBox18 = New System.Windows.Forms.GroupBox()
        Me.btnToneFree = New System.Windows.Forms.Button()
        Me.groupBox17 = New System.Windows.Forms.GroupBox()
        Me.rdoToneFixed_3 = New System.Windows.Forms.RadioButton()
        Me.rdoToneFixed_2 = New System.Windows.Forms.RadioButton()
        Me.pageChlMon = New System.Windows.Forms.TabPage()
        Me.lblLstChlMon4 = New System.Windows.Forms.Label()
        Me.lblLstChlMon3 = New System.Windows.Forms.Label()
        Me.lblLstChlMon2 = New System.Windows.Forms.Label()
        Me.lblChkChlNum4 = New System.Windows.Forms.Label()
        Me.lblChkChlNum3 = New System.Windows.Forms.Label()
        Me.lblChkChlNum2 = New System.Windows.Forms.Label()
        Me.lstChlMon1 = New System.Windows.Forms.ListView()
        Me.headChlMon = New System.Windows.Forms.ColumnHeader()
        Me.mnuChlMon = New System.Windows.Forms.ContextMenu()
        Me.mnuItemCopy = New System.Windows.Forms.MenuItem()
        Me.mnuItemClear = New System.Windows.Forms.MenuItem()
        Me.menuItem1 = New System.Windows.Forms.MenuItem()
        Me.mnuItemClearAll = New System.Windows.Forms.MenuItem()
        Me.chkChlNum1 = New System.Windows.Forms.CheckBox()
        Me.tabChlMon = New System.Windows.Forms.TabControl()
        Me.btnLineRel = New System.Windows.Forms.Button()
        Me.btnSoftReset = New System.Windows.Forms.Button()
        Me.lstSysMon = New System.Windows.Forms.ListView()
        Me.headSysMon = New System.Windows.Forms.ColumnHeader()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.txtChlNum = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.txtChlStat = New System.Windows.Forms.TextBox()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.tipCtrl = New System.Windows.Forms.ToolTip(Me.components)
        Me.pageVoice.SuspendLayout()
        Me.groupBox22.SuspendLayout()
        Me.groupBox21.SuspendLayout()
        Me.pageInsInfo.SuspendLayout()
        Me.groupBox23.SuspendLayout()
        Me.groupBox20.SuspendLayout()
        Me.pageDialInp.SuspendLayout()
        Me.groupBox16.SuspendLayout()
        Me.pageDtmfOut.SuspendLayout()
        Me.groupBox7.SuspendLayout()
        Me.groupBox8.SuspendLayout()
        Me.groupBox25.SuspendLayout()
        Me.pageMix.SuspendLayout()
        Me.groupBox24.SuspendLayout()
        Me.pageSystem.SuspendLayout()
        Me.groupBox5.SuspendLayout()
        Me.pageExtCall.SuspendLayout()
        Me.groupBox11.SuspendLayout()
        Me.groupBox10.SuspendLayout()
        Me.groupBox9.SuspendLayout()
        Me.groupBox4.SuspendLayout()
        Me.pageCalledLine.SuspendLayout()
        Me.groupBox3.SuspendLayout()
        Me.tabChlCtrl.SuspendLayout()
        Me.pageCallLine.SuspendLayout()
        Me.groupBox6.SuspendLayout()
        Me.pageExtCallLine.SuspendLayout()
        Me.groupBox14.SuspendLayout()
        Me.groupBox13.SuspendLayout()
        Me.groupBox12.SuspendLayout()
        Me.pageTerm.SuspendLayout()
        Me.groupBox15.SuspendLayout()
        Me.pageSignalOut.SuspendLayout()
        Me.groupBox19.SuspendLayout()
        Me.groupBox18.SuspendLayout()
        Me.groupBox17.SuspendLayout()
        Me.pageChlMon.SuspendLayout()
        Me.tabChlMon.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'label37
        '
        Me.label37.Location = New System.Drawing.Point(8, 120)
        Me.label37.Name = "label37"
        Me.label37.Size = New System.Drawing.Size(70, 20)
        Me.label37.TabIndex = 6
        Me.label37.Text = "停止ダイヤル"
        Me.label37.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVocRecTime
        '
        Me.txtVocRecTime.Location = New System.Drawing.Point(88, 96)
        Me.txtVocRecTime.Name = "txtVocRecTime"
        Me.txtVocRecTime.Size = New System.Drawing.Size(64, 19)
        Me.txtVocRecTime.TabIndex = 5
        Me.txtVocRecTime.Text = "10"
        '
        'btnVocStop
        '
        Me.btnVocStop.Location = New System.Drawing.Point(8, 296)
        Me.btnVocStop.Name = "btnVocStop"
        Me.btnVocStop.Size = New System.Drawing.Size(104, 24)
        Me.btnVocStop.TabIndex = 2
        Me.btnVocStop.Text = "停止"
        '
        'chkVocNotWave
        '
        Me.chkVocNotWave.Location = New System.Drawing.Point(144, 296)
        Me.chkVocNotWave.Name = "chkVocNotWave"
        Me.chkVocNotWave.Size = New System.Drawing.Size(121, 24)
        Me.chkVocNotWave.TabIndex = 3
        Me.chkVocNotWave.Text = "非WAVE形式ﾌｧｲﾙ"
        '
        'label36
        '
        Me.label36.Location = New System.Drawing.Point(8, 96)
        Me.label36.Name = "label36"
        Me.label36.Size = New System.Drawing.Size(75, 19)
        Me.label36.TabIndex = 4
        Me.label36.Text = "録音時間[秒]"
        Me.label36.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVocRecFile
        '
        Me.txtVocRecFile.Location = New System.Drawing.Point(8, 67)
        Me.txtVocRecFile.Name = "txtVocRecFile"
        Me.txtVocRecFile.Size = New System.Drawing.Size(248, 19)
        Me.txtVocRecFile.TabIndex = 3
        '
        'btnVocRecFile
        '
        Me.btnVocRecFile.Location = New System.Drawing.Point(216, 40)
        Me.btnVocRecFile.Name = "btnVocRecFile"
        Me.btnVocRecFile.Size = New System.Drawing.Size(40, 24)
        Me.btnVocRecFile.TabIndex = 2
        Me.btnVocRecFile.Text = "参照"
        '
        'cmbVocRecDial
        '
        Me.cmbVocRecDial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbVocRecDial.Items.AddRange(New Object() {"無", "1", "2", "3", "4", "5", "6", "7", "8", "9", "0", "*", "#"})
        Me.cmbVocRecDial.Location = New System.Drawing.Point(88, 120)
        Me.cmbVocRecDial.Name = "cmbVocRecDial"
        Me.cmbVocRecDial.Size = New System.Drawing.Size(64, 20)
        Me.cmbVocRecDial.TabIndex = 7
        '
        'label32
        '
        Me.label32.Location = New System.Drawing.Point(8, 120)
        Me.label32.Name = "label32"
        Me.label32.Size = New System.Drawing.Size(81, 19)
        Me.label32.TabIndex = 6
        Me.label32.Text = "OFF時間[1ms]"
        Me.label32.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDtmfTime_0
        '
        Me.txtDtmfTime_0.Location = New System.Drawing.Point(96, 96)
        Me.txtDtmfTime_0.Name = "txtDtmfTime_0"
        Me.txtDtmfTime_0.Size = New System.Drawing.Size(64, 19)
        Me.txtDtmfTime_0.TabIndex = 5
        Me.txtDtmfTime_0.Text = "100"
        '
        'pageVoice
        '
        Me.pageVoice.BackColor = System.Drawing.SystemColors.Control
        Me.pageVoice.Controls.Add(Me.chkVocNotWave)
        Me.pageVoice.Controls.Add(Me.btnVocStop)
        Me.pageVoice.Controls.Add(Me.groupBox22)
        Me.pageVoice.Controls.Add(Me.groupBox21)
        Me.pageVoice.Location = New System.Drawing.Point(4, 76)
        Me.pageVoice.Name = "pageVoice"
        Me.pageVoice.Size = New System.Drawing.Size(272, 328)
        Me.pageVoice.TabIndex = 8
        Me.pageVoice.Text = "音声再生/録音"
        Me.pageVoice.ToolTipText = "音声の再生、録音"
        '
        'groupBox22
        '
        Me.groupBox22.Controls.Add(Me.cmbVocRecDial)
        Me.groupBox22.Controls.Add(Me.label37)
        Me.groupBox22.Controls.Add(Me.txtVocRecTime)
        Me.groupBox22.Controls.Add(Me.label36)
        Me.groupBox22.Controls.Add(Me.txtVocRecFile)
        Me.groupBox22.Controls.Add(Me.btnVocRecFile)
        Me.groupBox22.Controls.Add(Me.label35)
        Me.groupBox22.Controls.Add(Me.btnVocRec)
        Me.groupBox22.Location = New System.Drawing.Point(4, 138)
        Me.groupBox22.Name = "groupBox22"
        Me.groupBox22.Size = New System.Drawing.Size(264, 150)
        Me.groupBox22.TabIndex = 1
        Me.groupBox22.TabStop = False
        '
        'label35
        '
        Me.label35.Location = New System.Drawing.Point(8, 46)
        Me.label35.Name = "label35"
        Me.label35.Size = New System.Drawing.Size(192, 18)
        Me.label35.TabIndex = 1
        Me.label35.Text = "録音ファイル名"
        Me.label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnVocRec
        '
        Me.btnVocRec.Location = New System.Drawing.Point(8, 16)
        Me.btnVocRec.Name = "btnVocRec"
        Me.btnVocRec.Size = New System.Drawing.Size(104, 24)
        Me.btnVocRec.TabIndex = 0
        Me.btnVocRec.Text = "録音開始"
        '
        'groupBox21
        '
        Me.groupBox21.Controls.Add(Me.btnVocPlayLevelGet)
        Me.groupBox21.Controls.Add(Me.btnVocPlayLevel)
        Me.groupBox21.Controls.Add(Me.txtVocPlayLevel)
        Me.groupBox21.Controls.Add(Me.label34)
        Me.groupBox21.Controls.Add(Me.txtVocPlayFile)
        Me.groupBox21.Controls.Add(Me.btnVocPlayFile)
        Me.groupBox21.Controls.Add(Me.label33)
        Me.groupBox21.Controls.Add(Me.btnVocPlay)
        Me.groupBox21.Location = New System.Drawing.Point(4, 8)
        Me.groupBox21.Name = "groupBox21"
        Me.groupBox21.Size = New System.Drawing.Size(264, 128)
        Me.groupBox21.TabIndex = 0
        Me.groupBox21.TabStop = False
        '
        'btnVocPlayLevelGet
        '
        Me.btnVocPlayLevelGet.Location = New System.Drawing.Point(216, 94)
        Me.btnVocPlayLevelGet.Name = "btnVocPlayLevelGet"
        Me.btnVocPlayLevelGet.Size = New System.Drawing.Size(40, 24)
        Me.btnVocPlayLevelGet.TabIndex = 7
        Me.btnVocPlayLevelGet.Text = "取得"
        '
        'btnVocPlayLevel
        '
        Me.btnVocPlayLevel.Location = New System.Drawing.Point(168, 94)
        Me.btnVocPlayLevel.Name = "btnVocPlayLevel"
        Me.btnVocPlayLevel.Size = New System.Drawing.Size(40, 24)
        Me.btnVocPlayLevel.TabIndex = 6
        Me.btnVocPlayLevel.Text = "設定"
        '
        'txtVocPlayLevel
        '
        Me.txtVocPlayLevel.Location = New System.Drawing.Point(88, 96)
        Me.txtVocPlayLevel.Name = "txtVocPlayLevel"
        Me.txtVocPlayLevel.Size = New System.Drawing.Size(64, 19)
        Me.txtVocPlayLevel.TabIndex = 5
        Me.txtVocPlayLevel.Text = "42"
        '
        'label34
        '
        Me.label34.Location = New System.Drawing.Point(8, 96)
        Me.label34.Name = "label34"
        Me.label34.Size = New System.Drawing.Size(NORMAL_CHL_MAX, 19)
        Me.label34.TabIndex = 4
        Me.label34.Text = "再生レベル"
        Me.label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVocPlayFile
        '
        Me.txtVocPlayFile.Location = New System.Drawing.Point(8, 67)
        Me.txtVocPlayFile.Name = "txtVocPlayFile"
        Me.txtVocPlayFile.Size = New System.Drawing.Size(248, 19)
        Me.txtVocPlayFile.TabIndex = 3
        '
        'btnVocPlayFile
        '
        Me.btnVocPlayFile.Location = New System.Drawing.Point(216, 40)
        Me.btnVocPlayFile.Name = "btnVocPlayFile"
        Me.btnVocPlayFile.Size = New System.Drawing.Size(40, 24)
        Me.btnVocPlayFile.TabIndex = 2
        Me.btnVocPlayFile.Text = "参照"
        '
        'label33
        '
        Me.label33.Location = New System.Drawing.Point(8, 46)
        Me.label33.Name = "label33"
        Me.label33.Size = New System.Drawing.Size(192, 18)
        Me.label33.TabIndex = 1
        Me.label33.Text = "再生ファイル名／固定音声データ番号"
        Me.label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnVocPlay
        '
        Me.btnVocPlay.Location = New System.Drawing.Point(8, 16)
        Me.btnVocPlay.Name = "btnVocPlay"
        Me.btnVocPlay.Size = New System.Drawing.Size(104, 24)
        Me.btnVocPlay.TabIndex = 0
        Me.btnVocPlay.Text = "再生開始"
        '
        'btnInsRewrite_1
        '
        Me.btnInsRewrite_1.Location = New System.Drawing.Point(104, 248)
        Me.btnInsRewrite_1.Name = "btnInsRewrite_1"
        Me.btnInsRewrite_1.Size = New System.Drawing.Size(88, 24)
        Me.btnInsRewrite_1.TabIndex = 4
        Me.btnInsRewrite_1.Text = "削除(&D)"
        '
        'btnInsRewrite_0
        '
        Me.btnInsRewrite_0.Location = New System.Drawing.Point(8, 248)
        Me.btnInsRewrite_0.Name = "btnInsRewrite_0"
        Me.btnInsRewrite_0.Size = New System.Drawing.Size(88, 24)
        Me.btnInsRewrite_0.TabIndex = 3
        Me.btnInsRewrite_0.Text = "書換(&W)"
        '
        'pageInsInfo
        '
        Me.pageInsInfo.BackColor = System.Drawing.SystemColors.Control
        Me.pageInsInfo.Controls.Add(Me.btnInsRewrite_1)
        Me.pageInsInfo.Controls.Add(Me.btnInsRewrite_0)
        Me.pageInsInfo.Controls.Add(Me.txtInsRewrite)
        Me.pageInsInfo.Controls.Add(Me.label38)
        Me.pageInsInfo.Controls.Add(Me.groupBox23)
        Me.pageInsInfo.Location = New System.Drawing.Point(4, 76)
        Me.pageInsInfo.Name = "pageInsInfo"
        Me.pageInsInfo.Size = New System.Drawing.Size(272, 328)
        Me.pageInsInfo.TabIndex = 9
        Me.pageInsInfo.Text = "Ins情報書換"
        Me.pageInsInfo.ToolTipText = "着信時のINS情報を書換"
        '
        'txtInsRewrite
        '
        Me.txtInsRewrite.Location = New System.Drawing.Point(80, 212)
        Me.txtInsRewrite.Name = "txtInsRewrite"
        Me.txtInsRewrite.Size = New System.Drawing.Size(188, 19)
        Me.txtInsRewrite.TabIndex = 2
        '
        'label38
        '
        Me.label38.Location = New System.Drawing.Point(4, 212)
        Me.label38.Name = "label38"
        Me.label38.Size = New System.Drawing.Size(72, 19)
        Me.label38.TabIndex = 1
        Me.label38.Text = "書換内容(&T)"
        Me.label38.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'groupBox23
        '
        Me.groupBox23.Controls.Add(Me.rdoInsCalled_7)
        Me.groupBox23.Controls.Add(Me.rdoInsCalled_6)
        Me.groupBox23.Controls.Add(Me.rdoInsCalled_5)
        Me.groupBox23.Controls.Add(Me.rdoInsCalled_4)
        Me.groupBox23.Controls.Add(Me.rdoInsCalled_3)
        Me.groupBox23.Controls.Add(Me.rdoInsCalled_2)
        Me.groupBox23.Controls.Add(Me.rdoInsCalled_1)
        Me.groupBox23.Controls.Add(Me.rdoInsCalled_0)
        Me.groupBox23.Location = New System.Drawing.Point(4, 8)
        Me.groupBox23.Name = "groupBox23"
        Me.groupBox23.Size = New System.Drawing.Size(264, 192)
        Me.groupBox23.TabIndex = 0
        Me.groupBox23.TabStop = False
        Me.groupBox23.Text = "着信情報種別(&I)"
        '
        'rdoInsCalled_7
        '
        Me.rdoInsCalled_7.Location = New System.Drawing.Point(8, 167)
        Me.rdoInsCalled_7.Name = "rdoInsCalled_7"
        Me.rdoInsCalled_7.Size = New System.Drawing.Size(136, 16)
        Me.rdoInsCalled_7.TabIndex = 7
        Me.rdoInsCalled_7.Text = "ｉナンバー情報 ※1～3"
        '
        'rdoInsCalled_6
        '
        Me.rdoInsCalled_6.Location = New System.Drawing.Point(8, 146)
        Me.rdoInsCalled_6.Name = "rdoInsCalled_6"
        Me.rdoInsCalled_6.Size = New System.Drawing.Size(120, 16)
        Me.rdoInsCalled_6.TabIndex = 6
        Me.rdoInsCalled_6.Text = "ユーザ・ユーザ情報"
        '
        'rdoInsCalled_5
        '
        Me.rdoInsCalled_5.Location = New System.Drawing.Point(8, 125)
        Me.rdoInsCalled_5.Name = "rdoInsCalled_5"
        Me.rdoInsCalled_5.Size = New System.Drawing.Size(96, 16)
        Me.rdoInsCalled_5.TabIndex = 5
        Me.rdoInsCalled_5.Text = "発サブアドレス"
        '
        'rdoInsCalled_4
        '
        Me.rdoInsCalled_4.Location = New System.Drawing.Point(8, 104)
        Me.rdoInsCalled_4.Name = "rdoInsCalled_4"
        Me.rdoInsCalled_4.Size = New System.Drawing.Size(96, 16)
        Me.rdoInsCalled_4.TabIndex = 4
        Me.rdoInsCalled_4.Text = "着サブアドレス"
        '
        'rdoInsCalled_3
        '
        Me.rdoInsCalled_3.Location = New System.Drawing.Point(8, 83)
        Me.rdoInsCalled_3.Name = "rdoInsCalled_3"
        Me.rdoInsCalled_3.Size = New System.Drawing.Size(88, 16)
        Me.rdoInsCalled_3.TabIndex = 3
        Me.rdoInsCalled_3.Text = "転送元番号"
        '
        'rdoInsCalled_2
        '
        Me.rdoInsCalled_2.Location = New System.Drawing.Point(8, 62)
        Me.rdoInsCalled_2.Name = "rdoInsCalled_2"
        Me.rdoInsCalled_2.Size = New System.Drawing.Size(104, 16)
        Me.rdoInsCalled_2.TabIndex = 2
        Me.rdoInsCalled_2.Text = "ダイヤルイン番号"
        '
        'rdoInsCalled_1
        '
        Me.rdoInsCalled_1.Location = New System.Drawing.Point(8, 41)
        Me.rdoInsCalled_1.Name = "rdoInsCalled_1"
        Me.rdoInsCalled_1.Size = New System.Drawing.Size(232, 16)
        Me.rdoInsCalled_1.TabIndex = 1
        Me.rdoInsCalled_1.Text = "発信元企業名(名前) ※全角10文字以内"
        '
        'rdoInsCalled_0
        '
        Me.rdoInsCalled_0.Checked = True
        Me.rdoInsCalled_0.Location = New System.Drawing.Point(8, 20)
        Me.rdoInsCalled_0.Name = "rdoInsCalled_0"
        Me.rdoInsCalled_0.Size = New System.Drawing.Size(112, 16)
        Me.rdoInsCalled_0.TabIndex = 0
        Me.rdoInsCalled_0.TabStop = True
        Me.rdoInsCalled_0.Text = "発信者番号通知"
        '
        'txtDtmfTime_1
        '
        Me.txtDtmfTime_1.Location = New System.Drawing.Point(96, 120)
        Me.txtDtmfTime_1.Name = "txtDtmfTime_1"
        Me.txtDtmfTime_1.Size = New System.Drawing.Size(64, 19)
        Me.txtDtmfTime_1.TabIndex = 7
        Me.txtDtmfTime_1.Text = "100"
        '
        'txtFreeTime_3
        '
        Me.txtFreeTime_3.Location = New System.Drawing.Point(195, 100)
        Me.txtFreeTime_3.Name = "txtFreeTime_3"
        Me.txtFreeTime_3.Size = New System.Drawing.Size(63, 19)
        Me.txtFreeTime_3.TabIndex = 9
        Me.txtFreeTime_3.Text = "0"
        '
        'txtFreeTime_2
        '
        Me.txtFreeTime_2.Location = New System.Drawing.Point(128, 100)
        Me.txtFreeTime_2.Name = "txtFreeTime_2"
        Me.txtFreeTime_2.Size = New System.Drawing.Size(63, 19)
        Me.txtFreeTime_2.TabIndex = 8
        Me.txtFreeTime_2.Text = "0"
        '
        'txtFreeTime_1
        '
        Me.txtFreeTime_1.Location = New System.Drawing.Point(195, 75)
        Me.txtFreeTime_1.Name = "txtFreeTime_1"
        Me.txtFreeTime_1.Size = New System.Drawing.Size(63, 19)
        Me.txtFreeTime_1.TabIndex = 6
        Me.txtFreeTime_1.Text = "0"
        '
        'groupBox20
        '
        Me.groupBox20.Controls.Add(Me.txtDtmfTime_1)
        Me.groupBox20.Controls.Add(Me.label32)
        Me.groupBox20.Controls.Add(Me.txtDtmfTime_0)
        Me.groupBox20.Controls.Add(Me.label31)
        Me.groupBox20.Controls.Add(Me.txtDtmfNum)
        Me.groupBox20.Controls.Add(Me.label30)
        Me.groupBox20.Controls.Add(Me.btnDtmfOutStop)
        Me.groupBox20.Controls.Add(Me.btnDtmfOutStart)
        Me.groupBox20.Location = New System.Drawing.Point(4, 8)
        Me.groupBox20.Name = "groupBox20"
        Me.groupBox20.Size = New System.Drawing.Size(264, 152)
        Me.groupBox20.TabIndex = 0
        Me.groupBox20.TabStop = False
        Me.groupBox20.Text = "DTMF送出"
        '
        'label31
        '
        Me.label31.Location = New System.Drawing.Point(8, 96)
        Me.label31.Name = "label31"
        Me.label31.Size = New System.Drawing.Size(81, 19)
        Me.label31.TabIndex = 4
        Me.label31.Text = "ON時間[1ms]"
        Me.label31.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDtmfNum
        '
        Me.txtDtmfNum.Location = New System.Drawing.Point(72, 64)
        Me.txtDtmfNum.Name = "txtDtmfNum"
        Me.txtDtmfNum.Size = New System.Drawing.Size(184, 19)
        Me.txtDtmfNum.TabIndex = 3
        '
        'label30
        '
        Me.label30.Location = New System.Drawing.Point(8, 64)
        Me.label30.Name = "label30"
        Me.label30.Size = New System.Drawing.Size(64, 19)
        Me.label30.TabIndex = 2
        Me.label30.Text = "DTMF番号"
        Me.label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDtmfOutStop
        '
        Me.btnDtmfOutStop.Location = New System.Drawing.Point(120, 24)
        Me.btnDtmfOutStop.Name = "btnDtmfOutStop"
        Me.btnDtmfOutStop.Size = New System.Drawing.Size(96, 24)
        Me.btnDtmfOutStop.TabIndex = 1
        Me.btnDtmfOutStop.Text = "送出停止"
        '
        'btnDtmfOutStart
        '
        Me.btnDtmfOutStart.Location = New System.Drawing.Point(8, 24)
        Me.btnDtmfOutStart.Name = "btnDtmfOutStart"
        Me.btnDtmfOutStart.Size = New System.Drawing.Size(96, 24)
        Me.btnDtmfOutStart.TabIndex = 0
        Me.btnDtmfOutStart.Text = "送出開始"
        '
        'label28
        '
        Me.label28.Location = New System.Drawing.Point(8, 100)
        Me.label28.Name = "label28"
        Me.label28.Size = New System.Drawing.Size(119, 19)
        Me.label28.TabIndex = 7
        Me.label28.Text = "ON,OFF時間#2[10ms]"
        Me.label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFreeTime_0
        '
        Me.txtFreeTime_0.Location = New System.Drawing.Point(128, 75)
        Me.txtFreeTime_0.Name = "txtFreeTime_0"
        Me.txtFreeTime_0.Size = New System.Drawing.Size(63, 19)
        Me.txtFreeTime_0.TabIndex = 5
        Me.txtFreeTime_0.Text = "0"
        '
        'txtDialTime_1
        '
        Me.txtDialTime_1.Location = New System.Drawing.Point(144, 144)
        Me.txtDialTime_1.Name = "txtDialTime_1"
        Me.txtDialTime_1.Size = New System.Drawing.Size(72, 19)
        Me.txtDialTime_1.TabIndex = 11
        Me.txtDialTime_1.Text = "500"
        '
        'label27
        '
        Me.label27.Location = New System.Drawing.Point(8, 75)
        Me.label27.Name = "label27"
        Me.label27.Size = New System.Drawing.Size(119, 19)
        Me.label27.TabIndex = 4
        Me.label27.Text = "ON,OFF時間#1[10ms]"
        Me.label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnDialClear
        '
        Me.btnDialClear.Location = New System.Drawing.Point(8, 232)
        Me.btnDialClear.Name = "btnDialClear"
        Me.btnDialClear.Size = New System.Drawing.Size(160, 24)
        Me.btnDialClear.TabIndex = 2
        Me.btnDialClear.Text = "ダイヤル入力バッファ・クリア"
        '
        'chkFreeMod
        '
        Me.chkFreeMod.Location = New System.Drawing.Point(183, 50)
        Me.chkFreeMod.Name = "chkFreeMod"
        Me.chkFreeMod.Size = New System.Drawing.Size(74, 19)
        Me.chkFreeMod.TabIndex = 3
        Me.chkFreeMod.Text = "16Hz変調"
        '
        'btnDialCancel
        '
        Me.btnDialCancel.Location = New System.Drawing.Point(8, 192)
        Me.btnDialCancel.Name = "btnDialCancel"
        Me.btnDialCancel.Size = New System.Drawing.Size(128, 24)
        Me.btnDialCancel.TabIndex = 1
        Me.btnDialCancel.Text = "ダイヤル入力監視解除"
        '
        'pageDialInp
        '
        Me.pageDialInp.BackColor = System.Drawing.SystemColors.Control
        Me.pageDialInp.Controls.Add(Me.btnDialClear)
        Me.pageDialInp.Controls.Add(Me.btnDialCancel)
        Me.pageDialInp.Controls.Add(Me.groupBox16)
        Me.pageDialInp.Location = New System.Drawing.Point(4, 76)
        Me.pageDialInp.Name = "pageDialInp"
        Me.pageDialInp.Size = New System.Drawing.Size(272, 328)
        Me.pageDialInp.TabIndex = 5
        Me.pageDialInp.Text = "ﾀﾞｲﾔﾙ入力監視"
        Me.pageDialInp.ToolTipText = "ダイヤル入力 (番号検出)"
        '
        'groupBox16
        '
        Me.groupBox16.Controls.Add(Me.txtDialTime_1)
        Me.groupBox16.Controls.Add(Me.label25)
        Me.groupBox16.Controls.Add(Me.txtDialTime_0)
        Me.groupBox16.Controls.Add(Me.label24)
        Me.groupBox16.Controls.Add(Me.txtDialLen)
        Me.groupBox16.Controls.Add(Me.label23)
        Me.groupBox16.Controls.Add(Me.chkDialFlag_3)
        Me.groupBox16.Controls.Add(Me.chkDialFlag_2)
        Me.groupBox16.Controls.Add(Me.chkDialFlag_1)
        Me.groupBox16.Controls.Add(Me.chkDialFlag_0)
        Me.groupBox16.Controls.Add(Me.chkDialInit)
        Me.groupBox16.Controls.Add(Me.btnDialInit)
        Me.groupBox16.Location = New System.Drawing.Point(4, 8)
        Me.groupBox16.Name = "groupBox16"
        Me.groupBox16.Size = New System.Drawing.Size(264, 176)
        Me.groupBox16.TabIndex = 0
        Me.groupBox16.TabStop = False
        '
        'label25
        '
        Me.label25.Location = New System.Drawing.Point(8, 144)
        Me.label25.Name = "label25"
        Me.label25.Size = New System.Drawing.Size(135, 19)
        Me.label25.TabIndex = DETACH_TIME
        Me.label25.Text = "２桁以降待機時間[10ms]"
        Me.label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDialTime_0
        '
        Me.txtDialTime_0.Location = New System.Drawing.Point(144, 120)
        Me.txtDialTime_0.Name = "txtDialTime_0"
        Me.txtDialTime_0.Size = New System.Drawing.Size(72, 19)
        Me.txtDialTime_0.TabIndex = 9
        Me.txtDialTime_0.Text = "1000"
        '
        'label24
        '
        Me.label24.Location = New System.Drawing.Point(8, 120)
        Me.label24.Name = "label24"
        Me.label24.Size = New System.Drawing.Size(135, 19)
        Me.label24.TabIndex = 8
        Me.label24.Text = "１桁目待機時間[10ms]"
        Me.label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDialLen
        '
        Me.txtDialLen.Location = New System.Drawing.Point(144, 96)
        Me.txtDialLen.Name = "txtDialLen"
        Me.txtDialLen.Size = New System.Drawing.Size(72, 19)
        Me.txtDialLen.TabIndex = 7
        Me.txtDialLen.Text = "4"
        '
        'label23
        '
        Me.label23.Location = New System.Drawing.Point(8, 96)
        Me.label23.Name = "label23"
        Me.label23.Size = New System.Drawing.Size(135, 19)
        Me.label23.TabIndex = 6
        Me.label23.Text = "監視桁数"
        Me.label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkDialFlag_3
        '
        Me.chkDialFlag_3.Location = New System.Drawing.Point(8, 72)
        Me.chkDialFlag_3.Name = "chkDialFlag_3"
        Me.chkDialFlag_3.Size = New System.Drawing.Size(SYSTEM_CHL_NUM, 16)
        Me.chkDialFlag_3.TabIndex = 5
        Me.chkDialFlag_3.Text = "＃終了"
        '
        'chkDialFlag_2
        '
        Me.chkDialFlag_2.Location = New System.Drawing.Point(168, 50)
        Me.chkDialFlag_2.Name = "chkDialFlag_2"
        Me.chkDialFlag_2.Size = New System.Drawing.Size(SYSTEM_CHL_NUM, 16)
        Me.chkDialFlag_2.TabIndex = 4
        Me.chkDialFlag_2.Text = "信号音"
        '
        'chkDialFlag_1
        '
        Me.chkDialFlag_1.Location = New System.Drawing.Point(88, 50)
        Me.chkDialFlag_1.Name = "chkDialFlag_1"
        Me.chkDialFlag_1.Size = New System.Drawing.Size(73, 16)
        Me.chkDialFlag_1.TabIndex = 3
        Me.chkDialFlag_1.Text = "再生停止"
        '
        'chkDialFlag_0
        '
        Me.chkDialFlag_0.Location = New System.Drawing.Point(8, 50)
        Me.chkDialFlag_0.Name = "chkDialFlag_0"
        Me.chkDialFlag_0.Size = New System.Drawing.Size(73, 16)
        Me.chkDialFlag_0.TabIndex = 2
        Me.chkDialFlag_0.Text = "入力継続"
        '
        'chkDialInit
        '
        Me.chkDialInit.Checked = True
        Me.chkDialInit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDialInit.Location = New System.Drawing.Point(168, 16)
        Me.chkDialInit.Name = "chkDialInit"
        Me.chkDialInit.Size = New System.Drawing.Size(SYSTEM_CHL_NUM, 24)
        Me.chkDialInit.TabIndex = 1
        Me.chkDialInit.Text = "初期化"
        '
        'btnDialInit
        '
        Me.btnDialInit.Location = New System.Drawing.Point(8, 16)
        Me.btnDialInit.Name = "btnDialInit"
        Me.btnDialInit.Size = New System.Drawing.Size(120, 24)
        Me.btnDialInit.TabIndex = 0
        Me.btnDialInit.Text = "ダイヤル入力監視"
        '
        'txtFreeFrq
        '
        Me.txtFreeFrq.Location = New System.Drawing.Point(128, 50)
        Me.txtFreeFrq.Name = "txtFreeFrq"
        Me.txtFreeFrq.Size = New System.Drawing.Size(48, 19)
        Me.txtFreeFrq.TabIndex = 2
        Me.txtFreeFrq.Text = "400"
        '
        'label26
        '
        Me.label26.Location = New System.Drawing.Point(8, 50)
        Me.label26.Name = "label26"
        Me.label26.Size = New System.Drawing.Size(101, 19)
        Me.label26.TabIndex = 1
        Me.label26.Text = "周波数[Hz]/DTMF"
        Me.label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pageDtmfOut
        '
        Me.pageDtmfOut.BackColor = System.Drawing.SystemColors.Control
        Me.pageDtmfOut.Controls.Add(Me.groupBox20)
        Me.pageDtmfOut.Location = New System.Drawing.Point(4, 76)
        Me.pageDtmfOut.Name = "pageDtmfOut"
        Me.pageDtmfOut.Size = New System.Drawing.Size(272, 328)
        Me.pageDtmfOut.TabIndex = 7
        Me.pageDtmfOut.Text = "DTMF送出"
        Me.pageDtmfOut.ToolTipText = "DTMF音送出"
        '
        'chkSysWDogFlag_0
        '
        Me.chkSysWDogFlag_0.Location = New System.Drawing.Point(8, 24)
        Me.chkSysWDogFlag_0.Name = "chkSysWDogFlag_0"
        Me.chkSysWDogFlag_0.Size = New System.Drawing.Size(128, 16)
        Me.chkSysWDogFlag_0.TabIndex = 0
        Me.chkSysWDogFlag_0.Text = "ウォッチドグ応答有効"
        '
        'label42
        '
        Me.label42.Location = New System.Drawing.Point(8, 72)
        Me.label42.Name = "label42"
        Me.label42.Size = New System.Drawing.Size(248, 48)
        Me.label42.TabIndex = 6
        Me.label42.Text = "※チャネル番号は、半角空白挿入によって複数チャネル指定可                                         チャネル番号が正数の場合は双方向接続、負数の場合は片方向接続となります"
        '
        'label12
        '
        Me.label12.Location = New System.Drawing.Point(8, 80)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(250, 24)
        Me.label12.TabIndex = 2
        Me.label12.Text = "※設定内容は、選択されているチャネルに対してのみ、リアルタイムに反映されます。"
        '
        'chkSysWDogFlag_1
        '
        Me.chkSysWDogFlag_1.Location = New System.Drawing.Point(8, 48)
        Me.chkSysWDogFlag_1.Name = "chkSysWDogFlag_1"
        Me.chkSysWDogFlag_1.Size = New System.Drawing.Size(232, 16)
        Me.chkSysWDogFlag_1.TabIndex = 1
        Me.chkSysWDogFlag_1.Text = "ウォッチドグ応答エラー時ソフトリセット実行"
        '
        'txtMixChlList
        '
        Me.txtMixChlList.Location = New System.Drawing.Point(96, 40)
        Me.txtMixChlList.Name = "txtMixChlList"
        Me.txtMixChlList.Size = New System.Drawing.Size(160, 19)
        Me.txtMixChlList.TabIndex = 5
        '
        'label41
        '
        Me.label41.Location = New System.Drawing.Point(8, 40)
        Me.label41.Name = "label41"
        Me.label41.Size = New System.Drawing.Size(84, 19)
        Me.label41.TabIndex = 4
        Me.label41.Text = "チャネル番号(&L)"
        Me.label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkMixDigital
        '
        Me.chkMixDigital.Location = New System.Drawing.Point(200, 16)
        Me.chkMixDigital.Name = "chkMixDigital"
        Me.chkMixDigital.Size = New System.Drawing.Size(59, 19)
        Me.chkMixDigital.TabIndex = 3
        Me.chkMixDigital.Text = "ﾃﾞｼﾞﾀﾙ"
        '
        'label40
        '
        Me.label40.Location = New System.Drawing.Point(144, 16)
        Me.label40.Name = "label40"
        Me.label40.Size = New System.Drawing.Size(43, 19)
        Me.label40.TabIndex = 2
        Me.label40.Text = "(1～60)"
        Me.label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMixGroupNum
        '
        Me.txtMixGroupNum.Location = New System.Drawing.Point(96, 16)
        Me.txtMixGroupNum.Name = "txtMixGroupNum"
        Me.txtMixGroupNum.Size = New System.Drawing.Size(48, 19)
        Me.txtMixGroupNum.TabIndex = 1
        '
        'tmrDevice
        '
        Me.tmrDevice.Interval = DETACH_TIME
        '
        'groupBox7
        '
        Me.groupBox7.Controls.Add(Me.label12)
        Me.groupBox7.Controls.Add(Me.chkSysWDogFlag_1)
        Me.groupBox7.Controls.Add(Me.chkSysWDogFlag_0)
        Me.groupBox7.Location = New System.Drawing.Point(4, 8)
        Me.groupBox7.Name = "groupBox7"
        Me.groupBox7.Size = New System.Drawing.Size(264, 112)
        Me.groupBox7.TabIndex = 0
        Me.groupBox7.TabStop = False
        Me.groupBox7.Text = "ウォッチドグ監視"
        '
        'chkSysAutoRelease
        '
        Me.chkSysAutoRelease.Location = New System.Drawing.Point(8, 24)
        Me.chkSysAutoRelease.Name = "chkSysAutoRelease"
        Me.chkSysAutoRelease.Size = New System.Drawing.Size(232, 16)
        Me.chkSysAutoRelease.TabIndex = 0
        Me.chkSysAutoRelease.Text = "回線切断が通知されたとき、回線開放する"
        '
        'groupBox8
        '
        Me.groupBox8.Controls.Add(Me.chkSysAutoRelease)
        Me.groupBox8.Location = New System.Drawing.Point(4, 128)
        Me.groupBox8.Name = "groupBox8"
        Me.groupBox8.Size = New System.Drawing.Size(264, 56)
        Me.groupBox8.TabIndex = 1
        Me.groupBox8.TabStop = False
        Me.groupBox8.Text = "全チャネル共通設定"
        '
        'groupBox25
        '
        Me.groupBox25.Controls.Add(Me.btnMixMonSet)
        Me.groupBox25.Controls.Add(Me.chkMixMonKind_1)
        Me.groupBox25.Controls.Add(Me.chkMixMonKind_0)
        Me.groupBox25.Controls.Add(Me.txtMixMonChl)
        Me.groupBox25.Controls.Add(Me.label44)
        Me.groupBox25.Controls.Add(Me.txtMixTelChl)
        Me.groupBox25.Controls.Add(Me.label43)
        Me.groupBox25.Location = New System.Drawing.Point(4, 224)
        Me.groupBox25.Name = "groupBox25"
        Me.groupBox25.Size = New System.Drawing.Size(264, 72)
        Me.groupBox25.TabIndex = 5
        Me.groupBox25.TabStop = False
        Me.groupBox25.Text = "内線通話モニター"
        '
        'btnMixMonSet
        '
        Me.btnMixMonSet.Location = New System.Drawing.Point(184, 40)
        Me.btnMixMonSet.Name = "btnMixMonSet"
        Me.btnMixMonSet.Size = New System.Drawing.Size(72, 24)
        Me.btnMixMonSet.TabIndex = 6
        Me.btnMixMonSet.Text = "モニタ接続"
        '
        'chkMixMonKind_1
        '
        Me.chkMixMonKind_1.Location = New System.Drawing.Point(96, 40)
        Me.chkMixMonKind_1.Name = "chkMixMonKind_1"
        Me.chkMixMonKind_1.Size = New System.Drawing.Size(85, 24)
        Me.chkMixMonKind_1.TabIndex = 5
        Me.chkMixMonKind_1.Text = "局線側送話"
        '
        'chkMixMonKind_0
        '
        Me.chkMixMonKind_0.Location = New System.Drawing.Point(8, 40)
        Me.chkMixMonKind_0.Name = "chkMixMonKind_0"
        Me.chkMixMonKind_0.Size = New System.Drawing.Size(85, 24)
        Me.chkMixMonKind_0.TabIndex = 4
        Me.chkMixMonKind_0.Text = "端末側送話"
        '
        'txtMixMonChl
        '
        Me.txtMixMonChl.Location = New System.Drawing.Point(224, 16)
        Me.txtMixMonChl.Name = "txtMixMonChl"
        Me.txtMixMonChl.Size = New System.Drawing.Size(32, 19)
        Me.txtMixMonChl.TabIndex = 3
        '
        'label44
        '
        Me.label44.Location = New System.Drawing.Point(132, 16)
        Me.label44.Name = "label44"
        Me.label44.Size = New System.Drawing.Size(93, 19)
        Me.label44.TabIndex = 2
        Me.label44.Text = "ﾓﾆﾀ先ﾁｬﾈﾙ番号"
        Me.label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMixTelChl
        '
        Me.txtMixTelChl.Location = New System.Drawing.Point(92, 16)
        Me.txtMixTelChl.Name = "txtMixTelChl"
        Me.txtMixTelChl.Size = New System.Drawing.Size(32, 19)
        Me.txtMixTelChl.TabIndex = 1
        '
        'label43
        '
        Me.label43.Location = New System.Drawing.Point(8, 16)
        Me.label43.Name = "label43"
        Me.label43.Size = New System.Drawing.Size(84, 19)
        Me.label43.TabIndex = 0
        Me.label43.Text = "内線ﾁｬﾈﾙ番号"
        Me.label43.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pageMix
        '
        Me.pageMix.BackColor = System.Drawing.SystemColors.Control
        Me.pageMix.Controls.Add(Me.groupBox25)
        Me.pageMix.Controls.Add(Me.btnMixChlGet)
        Me.pageMix.Controls.Add(Me.btnMixGroupGet)
        Me.pageMix.Controls.Add(Me.btnMixRelease)
        Me.pageMix.Controls.Add(Me.btnMixCombine)
        Me.pageMix.Controls.Add(Me.groupBox24)
        Me.pageMix.Location = New System.Drawing.Point(4, 76)
        Me.pageMix.Name = "pageMix"
        Me.pageMix.Size = New System.Drawing.Size(272, 328)
        Me.pageMix.TabIndex = DETACH_TIME
        Me.pageMix.Text = "チャネル結合"
        Me.pageMix.ToolTipText = "チャネル結合 / 内線通話モニター"
        '
        'btnMixChlGet
        '
        Me.btnMixChlGet.Location = New System.Drawing.Point(140, 176)
        Me.btnMixChlGet.Name = "btnMixChlGet"
        Me.btnMixChlGet.Size = New System.Drawing.Size(128, 24)
        Me.btnMixChlGet.TabIndex = 4
        Me.btnMixChlGet.Text = "チャネル別取得(&N)"
        '
        'btnMixGroupGet
        '
        Me.btnMixGroupGet.Location = New System.Drawing.Point(4, 176)
        Me.btnMixGroupGet.Name = "btnMixGroupGet"
        Me.btnMixGroupGet.Size = New System.Drawing.Size(128, 24)
        Me.btnMixGroupGet.TabIndex = 3
        Me.btnMixGroupGet.Text = "グループ別取得(&G)"
        '
        'btnMixRelease
        '
        Me.btnMixRelease.Location = New System.Drawing.Point(140, 144)
        Me.btnMixRelease.Name = "btnMixRelease"
        Me.btnMixRelease.Size = New System.Drawing.Size(128, 24)
        Me.btnMixRelease.TabIndex = 2
        Me.btnMixRelease.Text = "チャネル結合解除(&R)"
        '
        'btnMixCombine
        '
        Me.btnMixCombine.Location = New System.Drawing.Point(4, 144)
        Me.btnMixCombine.Name = "btnMixCombine"
        Me.btnMixCombine.Size = New System.Drawing.Size(128, 24)
        Me.btnMixCombine.TabIndex = 1
        Me.btnMixCombine.Text = "チャネル結合設定(&C)"
        '
        'groupBox24
        '
        Me.groupBox24.Controls.Add(Me.label42)
        Me.groupBox24.Controls.Add(Me.txtMixChlList)
        Me.groupBox24.Controls.Add(Me.label41)
        Me.groupBox24.Controls.Add(Me.chkMixDigital)
        Me.groupBox24.Controls.Add(Me.label40)
        Me.groupBox24.Controls.Add(Me.txtMixGroupNum)
        Me.groupBox24.Controls.Add(Me.label39)
        Me.groupBox24.Location = New System.Drawing.Point(4, 8)
        Me.groupBox24.Name = "groupBox24"
        Me.groupBox24.Size = New System.Drawing.Size(264, 128)
        Me.groupBox24.TabIndex = 0
        Me.groupBox24.TabStop = False
        Me.groupBox24.Text = "チャネル設定"
        '
        'label39
        '
        Me.label39.Location = New System.Drawing.Point(8, 16)
        Me.label39.Name = "label39"
        Me.label39.Size = New System.Drawing.Size(84, 19)
        Me.label39.TabIndex = 0
        Me.label39.Text = "グループ番号(&G)"
        Me.label39.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pageSystem
        '
        Me.pageSystem.BackColor = System.Drawing.SystemColors.Control
        Me.pageSystem.Controls.Add(Me.groupBox8)
        Me.pageSystem.Controls.Add(Me.groupBox7)
        Me.pageSystem.Location = New System.Drawing.Point(4, 76)
        Me.pageSystem.Name = "pageSystem"
        Me.pageSystem.Size = New System.Drawing.Size(272, 328)
        Me.pageSystem.TabIndex = 11
        Me.pageSystem.Text = "システム"
        Me.pageSystem.ToolTipText = "システム"
        '
        'btnToneFixed
        '
        Me.btnToneFixed.Location = New System.Drawing.Point(8, 16)
        Me.btnToneFixed.Name = "btnToneFixed"
        Me.btnToneFixed.Size = New System.Drawing.Size(112, 24)
        Me.btnToneFixed.TabIndex = 0
        Me.btnToneFixed.Text = "固定トーン送出"
        '
        'rdoToneFixed_0
        '
        Me.rdoToneFixed_0.Checked = True
        Me.rdoToneFixed_0.Location = New System.Drawing.Point(8, 50)
        Me.rdoToneFixed_0.Name = "rdoToneFixed_0"
        Me.rdoToneFixed_0.Size = New System.Drawing.Size(115, 16)
        Me.rdoToneFixed_0.TabIndex = 1
        Me.rdoToneFixed_0.TabStop = True
        Me.rdoToneFixed_0.Text = "ダイヤルトーン"
        '
        'rdoToneFixed_1
        '
        Me.rdoToneFixed_1.Location = New System.Drawing.Point(136, 50)
        Me.rdoToneFixed_1.Name = "rdoToneFixed_1"
        Me.rdoToneFixed_1.Size = New System.Drawing.Size(115, 16)
        Me.rdoToneFixed_1.TabIndex = 2
        Me.rdoToneFixed_1.Text = "ビジートーン"
        '
        'label11
        '
        Me.label11.Location = New System.Drawing.Point(143, 70)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(119, 24)
        Me.label11.TabIndex = 7
        Me.label11.Text = " 1～31=固定音声番号80～95=固定ﾄｰﾝ種別"
        '
        'label6
        '
        Me.label6.Location = New System.Drawing.Point(8, 112)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(66, 19)
        Me.label6.TabIndex = 8
        Me.label6.Text = "発信先番号"
        Me.label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCallTime
        '
        Me.txtCallTime.Location = New System.Drawing.Point(152, 80)
        Me.txtCallTime.Name = "txtCallTime"
        Me.txtCallTime.Size = New System.Drawing.Size(56, 19)
        Me.txtCallTime.TabIndex = 7
        Me.txtCallTime.Text = "3000"
        '
        'label5
        '
        Me.label5.Location = New System.Drawing.Point(8, 80)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(139, 19)
        Me.label5.TabIndex = 6
        Me.label5.Text = "相手応答待機時間[10ms]"
        Me.label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoCallFlag_2
        '
        Me.rdoCallFlag_2.AutoCheck = False
        Me.rdoCallFlag_2.Location = New System.Drawing.Point(208, 56)
        Me.rdoCallFlag_2.Name = "rdoCallFlag_2"
        Me.rdoCallFlag_2.Size = New System.Drawing.Size(50, 16)
        Me.rdoCallFlag_2.TabIndex = 5
        Me.rdoCallFlag_2.Tag = ""
        Me.rdoCallFlag_2.Text = "ﾋﾞﾃﾞｵ"
        '
        'txtCallReject
        '
        Me.txtCallReject.Location = New System.Drawing.Point(80, 72)
        Me.txtCallReject.Name = "txtCallReject"
        Me.txtCallReject.Size = New System.Drawing.Size(56, 19)
        Me.txtCallReject.TabIndex = 6
        Me.txtCallReject.Text = "81"
        '
        'label10
        '
        Me.label10.Location = New System.Drawing.Point(8, 72)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(66, 19)
        Me.label10.TabIndex = 5
        Me.label10.Text = "発信拒否音"
        Me.label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCallStop
        '
        Me.btnCallStop.Location = New System.Drawing.Point(8, 160)
        Me.btnCallStop.Name = "btnCallStop"
        Me.btnCallStop.Size = New System.Drawing.Size(80, 24)
        Me.btnCallStop.TabIndex = 1
        Me.btnCallStop.Text = "発信中断"
        '
        'txtCallNum
        '
        Me.txtCallNum.Location = New System.Drawing.Point(80, 112)
        Me.txtCallNum.Name = "txtCallNum"
        Me.txtCallNum.Size = New System.Drawing.Size(168, 19)
        Me.txtCallNum.TabIndex = 9
        '
        'groupBox5
        '
        Me.groupBox5.Controls.Add(Me.txtCallNum)
        Me.groupBox5.Controls.Add(Me.label6)
        Me.groupBox5.Controls.Add(Me.txtCallTime)
        Me.groupBox5.Controls.Add(Me.label5)
        Me.groupBox5.Controls.Add(Me.rdoCallFlag_2)
        Me.groupBox5.Controls.Add(Me.rdoCallFlag_1)
        Me.groupBox5.Controls.Add(Me.rdoCallFlag_0)
        Me.groupBox5.Controls.Add(Me.chkCallFlag_1)
        Me.groupBox5.Controls.Add(Me.chkCallFlag_0)
        Me.groupBox5.Controls.Add(Me.btnCallStart)
        Me.groupBox5.Location = New System.Drawing.Point(4, 8)
        Me.groupBox5.Name = "groupBox5"
        Me.groupBox5.Size = New System.Drawing.Size(264, 144)
        Me.groupBox5.TabIndex = 0
        Me.groupBox5.TabStop = False
        Me.groupBox5.Text = "自動発信"
        '
        'rdoCallFlag_1
        '
        Me.rdoCallFlag_1.AutoCheck = False
        Me.rdoCallFlag_1.Location = New System.Drawing.Point(112, 56)
        Me.rdoCallFlag_1.Name = "rdoCallFlag_1"
        Me.rdoCallFlag_1.Size = New System.Drawing.Size(95, 16)
        Me.rdoCallFlag_1.TabIndex = 4
        Me.rdoCallFlag_1.Tag = ""
        Me.rdoCallFlag_1.Text = "非制限ﾃﾞｼﾞﾀﾙ"
        '
        'rdoCallFlag_0
        '
        Me.rdoCallFlag_0.AutoCheck = False
        Me.rdoCallFlag_0.Location = New System.Drawing.Point(8, 56)
        Me.rdoCallFlag_0.Name = "rdoCallFlag_0"
        Me.rdoCallFlag_0.Size = New System.Drawing.Size(105, 16)
        Me.rdoCallFlag_0.TabIndex = 3
        Me.rdoCallFlag_0.TabStop = True
        Me.rdoCallFlag_0.Tag = ""
        Me.rdoCallFlag_0.Text = "ﾀﾞｲﾔﾙ発呼動作"
        '
        'chkCallFlag_1
        '
        Me.chkCallFlag_1.Location = New System.Drawing.Point(160, 24)
        Me.chkCallFlag_1.Name = "chkCallFlag_1"
        Me.chkCallFlag_1.Size = New System.Drawing.Size(73, 24)
        Me.chkCallFlag_1.TabIndex = 2
        Me.chkCallFlag_1.Tag = ""
        Me.chkCallFlag_1.Text = "人声検出"
        '
        'chkCallFlag_0
        '
        Me.chkCallFlag_0.Location = New System.Drawing.Point(96, 24)
        Me.chkCallFlag_0.Name = "chkCallFlag_0"
        Me.chkCallFlag_0.Size = New System.Drawing.Size(57, 24)
        Me.chkCallFlag_0.TabIndex = 1
        Me.chkCallFlag_0.Tag = ""
        Me.chkCallFlag_0.Text = "０発信"
        '
        'btnCallStart
        '
        Me.btnCallStart.Location = New System.Drawing.Point(8, 24)
        Me.btnCallStart.Name = "btnCallStart"
        Me.btnCallStart.Size = New System.Drawing.Size(80, 24)
        Me.btnCallStart.TabIndex = 0
        Me.btnCallStart.Text = "発信開始"
        '
        'label9
        '
        Me.label9.Location = New System.Drawing.Point(208, 48)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(53, 19)
        Me.label9.TabIndex = 4
        Me.label9.Text = """-""=ｽﾙｰ"
        Me.label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCallRewrite
        '
        Me.txtCallRewrite.Location = New System.Drawing.Point(80, 48)
        Me.txtCallRewrite.Name = "txtCallRewrite"
        Me.txtCallRewrite.Size = New System.Drawing.Size(125, 19)
        Me.txtCallRewrite.TabIndex = 3
        '
        'label8
        '
        Me.label8.Location = New System.Drawing.Point(8, 48)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(66, 19)
        Me.label8.TabIndex = 2
        Me.label8.Text = "発信先番号"
        Me.label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExtCallName
        '
        Me.txtExtCallName.Enabled = False
        Me.txtExtCallName.Location = New System.Drawing.Point(120, 76)
        Me.txtExtCallName.Name = "txtExtCallName"
        Me.txtExtCallName.Size = New System.Drawing.Size(136, 19)
        Me.txtExtCallName.TabIndex = 6
        '
        'txtExtCallTime
        '
        Me.txtExtCallTime.Location = New System.Drawing.Point(216, 306)
        Me.txtExtCallTime.Name = "txtExtCallTime"
        Me.txtExtCallTime.Size = New System.Drawing.Size(48, 19)
        Me.txtExtCallTime.TabIndex = 5
        Me.txtExtCallTime.Text = "3000"
        '
        'label15
        '
        Me.label15.Location = New System.Drawing.Point(8, 76)
        Me.label15.Name = "label15"
        Me.label15.Size = New System.Drawing.Size(111, 19)
        Me.label15.TabIndex = 5
        Me.label15.Text = "発信元企業名(名前)"
        Me.label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbExtCallCall
        '
        Me.cmbExtCallCall.Enabled = False
        Me.cmbExtCallCall.Items.AddRange(New Object() {"P <ユーザ拒否>", "O <サービス不可>", "C <公衆電話>", "S <サービス競合>"})
        Me.cmbExtCallCall.Location = New System.Drawing.Point(120, 52)
        Me.cmbExtCallCall.Name = "cmbExtCallCall"
        Me.cmbExtCallCall.Size = New System.Drawing.Size(136, 20)
        Me.cmbExtCallCall.TabIndex = 4
        '
        'label17
        '
        Me.label17.Location = New System.Drawing.Point(96, 306)
        Me.label17.Name = "label17"
        Me.label17.Size = New System.Drawing.Size(114, 19)
        Me.label17.TabIndex = 4
        Me.label17.Text = "応答待機時間[10ms]"
        Me.label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label14
        '
        Me.label14.Location = New System.Drawing.Point(8, 52)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(72, 20)
        Me.label14.TabIndex = 3
        Me.label14.Text = "発信者番号"
        Me.label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'label16
        '
        Me.label16.Location = New System.Drawing.Point(8, 100)
        Me.label16.Name = "label16"
        Me.label16.Size = New System.Drawing.Size(88, 19)
        Me.label16.TabIndex = 7
        Me.label16.Text = "ダイヤルイン番号"
        Me.label16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnExtCallStart
        '
        Me.btnExtCallStart.Location = New System.Drawing.Point(8, 304)
        Me.btnExtCallStart.Name = "btnExtCallStart"
        Me.btnExtCallStart.Size = New System.Drawing.Size(72, 24)
        Me.btnExtCallStart.TabIndex = 3
        Me.btnExtCallStart.Text = "開始(&S)"
        '
        'txtExtCallDialin
        '
        Me.txtExtCallDialin.Enabled = False
        Me.txtExtCallDialin.Location = New System.Drawing.Point(120, 100)
        Me.txtExtCallDialin.Name = "txtExtCallDialin"
        Me.txtExtCallDialin.Size = New System.Drawing.Size(136, 19)
        Me.txtExtCallDialin.TabIndex = 8
        '
        'pageExtCall
        '
        Me.pageExtCall.BackColor = System.Drawing.SystemColors.Control
        Me.pageExtCall.Controls.Add(Me.txtExtCallTime)
        Me.pageExtCall.Controls.Add(Me.label17)
        Me.pageExtCall.Controls.Add(Me.btnExtCallStart)
        Me.pageExtCall.Controls.Add(Me.groupBox11)
        Me.pageExtCall.Controls.Add(Me.groupBox10)
        Me.pageExtCall.Controls.Add(Me.groupBox9)
        Me.pageExtCall.Location = New System.Drawing.Point(4, 76)
        Me.pageExtCall.Name = "pageExtCall"
        Me.pageExtCall.Size = New System.Drawing.Size(272, 328)
        Me.pageExtCall.TabIndex = 2
        Me.pageExtCall.Text = "内線呼出"
        Me.pageExtCall.ToolTipText = "局線チャネルから内線チャネルを呼び出す、あるいは内線チャネル自身を呼び出す"
        '
        'groupBox11
        '
        Me.groupBox11.Controls.Add(Me.txtExtCallDialin)
        Me.groupBox11.Controls.Add(Me.label16)
        Me.groupBox11.Controls.Add(Me.txtExtCallName)
        Me.groupBox11.Controls.Add(Me.label15)
        Me.groupBox11.Controls.Add(Me.cmbExtCallCall)
        Me.groupBox11.Controls.Add(Me.label14)
        Me.groupBox11.Controls.Add(Me.rdoExtCallPara_2)
        Me.groupBox11.Controls.Add(Me.rdoExtCallPara_1)
        Me.groupBox11.Controls.Add(Me.rdoExtCallPara_0)
        Me.groupBox11.Location = New System.Drawing.Point(4, 168)
        Me.groupBox11.Name = "groupBox11"
        Me.groupBox11.Size = New System.Drawing.Size(264, 128)
        Me.groupBox11.TabIndex = 2
        Me.groupBox11.TabStop = False
        Me.groupBox11.Text = "付加サービス(&P)"
        '
        'rdoExtCallPara_2
        '
        Me.rdoExtCallPara_2.Location = New System.Drawing.Point(8, 32)
        Me.rdoExtCallPara_2.Name = "rdoExtCallPara_2"
        Me.rdoExtCallPara_2.Size = New System.Drawing.Size(96, 16)
        Me.rdoExtCallPara_2.TabIndex = 2
        Me.rdoExtCallPara_2.Text = "手動(PC設定)"
        '
        'rdoExtCallPara_1
        '
        Me.rdoExtCallPara_1.Location = New System.Drawing.Point(120, 16)
        Me.rdoExtCallPara_1.Name = "rdoExtCallPara_1"
        Me.rdoExtCallPara_1.Size = New System.Drawing.Size(128, 16)
        Me.rdoExtCallPara_1.TabIndex = 1
        Me.rdoExtCallPara_1.Text = "自動(パラメータ設定)"
        '
        'rdoExtCallPara_0
        '
        Me.rdoExtCallPara_0.Checked = True
        Me.rdoExtCallPara_0.Location = New System.Drawing.Point(8, 16)
        Me.rdoExtCallPara_0.Name = "rdoExtCallPara_0"
        Me.rdoExtCallPara_0.Size = New System.Drawing.Size(72, 16)
        Me.rdoExtCallPara_0.TabIndex = 0
        Me.rdoExtCallPara_0.TabStop = True
        Me.rdoExtCallPara_0.Text = "設定無し"
        '
        'groupBox10
        '
        Me.groupBox10.Controls.Add(Me.chkExtCallFlag_2)
        Me.groupBox10.Controls.Add(Me.chkExtCallFlag_1)
        Me.groupBox10.Controls.Add(Me.chkExtCallFlag_0)
        Me.groupBox10.Location = New System.Drawing.Point(4, 96)
        Me.groupBox10.Name = "groupBox10"
        Me.groupBox10.Size = New System.Drawing.Size(264, 64)
        Me.groupBox10.TabIndex = 1
        Me.groupBox10.TabStop = False
        Me.groupBox10.Text = "動作フラグ(&F)"
        '
        'chkExtCallFlag_2
        '
        Me.chkExtCallFlag_2.Location = New System.Drawing.Point(160, 16)
        Me.chkExtCallFlag_2.Name = "chkExtCallFlag_2"
        Me.chkExtCallFlag_2.Size = New System.Drawing.Size(93, 40)
        Me.chkExtCallFlag_2.TabIndex = 2
        Me.chkExtCallFlag_2.Text = "内線開放時、局線開放     (交換機ﾓｰﾄﾞ)"
        '
        'chkExtCallFlag_1
        '
        Me.chkExtCallFlag_1.Location = New System.Drawing.Point(8, 40)
        Me.chkExtCallFlag_1.Name = "chkExtCallFlag_1"
        Me.chkExtCallFlag_1.Size = New System.Drawing.Size(140, 16)
        Me.chkExtCallFlag_1.TabIndex = 1
        Me.chkExtCallFlag_1.Text = "内線応答後ﾁｬﾈﾙ結合"
        '
        'chkExtCallFlag_0
        '
        Me.chkExtCallFlag_0.Location = New System.Drawing.Point(8, 16)
        Me.chkExtCallFlag_0.Name = "chkExtCallFlag_0"
        Me.chkExtCallFlag_0.Size = New System.Drawing.Size(140, 16)
        Me.chkExtCallFlag_0.TabIndex = 0
        Me.chkExtCallFlag_0.Text = "局線ﾘﾝｸﾞﾊﾞｯｸﾄｰﾝ送出"
        '
        'groupBox9
        '
        Me.groupBox9.Controls.Add(Me.txtExtCallChl)
        Me.groupBox9.Controls.Add(Me.label13)
        Me.groupBox9.Controls.Add(Me.rdoExtCallChl_3)
        Me.groupBox9.Controls.Add(Me.rdoExtCallChl_2)
        Me.groupBox9.Controls.Add(Me.rdoExtCallChl_1)
        Me.groupBox9.Controls.Add(Me.rdoExtCallChl_0)
        Me.groupBox9.Location = New System.Drawing.Point(4, 8)
        Me.groupBox9.Name = "groupBox9"
        Me.groupBox9.Size = New System.Drawing.Size(264, 80)
        Me.groupBox9.TabIndex = 0
        Me.groupBox9.TabStop = False
        Me.groupBox9.Text = "内線チャネル(&E)"
        '
        'txtExtCallChl
        '
        Me.txtExtCallChl.Enabled = False
        Me.txtExtCallChl.Location = New System.Drawing.Point(160, 52)
        Me.txtExtCallChl.Name = "txtExtCallChl"
        Me.txtExtCallChl.Size = New System.Drawing.Size(48, 19)
        Me.txtExtCallChl.TabIndex = 5
        '
        'label13
        '
        Me.label13.Location = New System.Drawing.Point(8, 52)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(144, 19)
        Me.label13.TabIndex = 4
        Me.label13.Text = "内線チャネル／グループ番号"
        Me.label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'rdoExtCallChl_3
        '
        Me.rdoExtCallChl_3.Location = New System.Drawing.Point(128, 32)
        Me.rdoExtCallChl_3.Name = "rdoExtCallChl_3"
        Me.rdoExtCallChl_3.Size = New System.Drawing.Size(112, 16)
        Me.rdoExtCallChl_3.TabIndex = 3
        Me.rdoExtCallChl_3.Text = "内線グループ番号"
        '
        'rdoExtCallChl_2
        '
        Me.rdoExtCallChl_2.Location = New System.Drawing.Point(8, 32)
        Me.rdoExtCallChl_2.Name = "rdoExtCallChl_2"
        Me.rdoExtCallChl_2.Size = New System.Drawing.Size(112, 16)
        Me.rdoExtCallChl_2.TabIndex = 2
        Me.rdoExtCallChl_2.Text = "内線チャネル番号"
        '
        'rdoExtCallChl_1
        '
        Me.rdoExtCallChl_1.Location = New System.Drawing.Point(128, 16)
        Me.rdoExtCallChl_1.Name = "rdoExtCallChl_1"
        Me.rdoExtCallChl_1.Size = New System.Drawing.Size(112, 16)
        Me.rdoExtCallChl_1.TabIndex = 1
        Me.rdoExtCallChl_1.Text = "自動設定"
        '
        'rdoExtCallChl_0
        '
        Me.rdoExtCallChl_0.Checked = True
        Me.rdoExtCallChl_0.Location = New System.Drawing.Point(8, 16)
        Me.rdoExtCallChl_0.Name = "rdoExtCallChl_0"
        Me.rdoExtCallChl_0.Size = New System.Drawing.Size(112, 16)
        Me.rdoExtCallChl_0.TabIndex = 0
        Me.rdoExtCallChl_0.TabStop = True
        Me.rdoExtCallChl_0.Text = "実行チャネル同一"
        '
        'chkCallCharge
        '
        Me.chkCallCharge.Location = New System.Drawing.Point(112, 160)
        Me.chkCallCharge.Name = "chkCallCharge"
        Me.chkCallCharge.Size = New System.Drawing.Size(144, 24)
        Me.chkCallCharge.TabIndex = 2
        Me.chkCallCharge.Text = "通話終了時、料金取得"
        '
        'btnCallNewNum
        '
        Me.btnCallNewNum.Location = New System.Drawing.Point(8, 192)
        Me.btnCallNewNum.Name = "btnCallNewNum"
        Me.btnCallNewNum.Size = New System.Drawing.Size(100, 24)
        Me.btnCallNewNum.TabIndex = 3
        Me.btnCallNewNum.Text = "移転先番号取得"
        '
        'groupBox4
        '
        Me.groupBox4.Controls.Add(Me.btnCalledSet_2)
        Me.groupBox4.Controls.Add(Me.btnCalledSet_1)
        Me.groupBox4.Controls.Add(Me.btnCalledSet_0)
        Me.groupBox4.Location = New System.Drawing.Point(4, 144)
        Me.groupBox4.Name = "groupBox4"
        Me.groupBox4.Size = New System.Drawing.Size(264, 64)
        Me.groupBox4.TabIndex = 1
        Me.groupBox4.TabStop = False
        Me.groupBox4.Text = "２次応答動作指示"
        '
        'btnCalledSet_2
        '
        Me.btnCalledSet_2.Location = New System.Drawing.Point(176, 24)
        Me.btnCalledSet_2.Name = "btnCalledSet_2"
        Me.btnCalledSet_2.Size = New System.Drawing.Size(80, 24)
        Me.btnCalledSet_2.TabIndex = 2
        Me.btnCalledSet_2.Tag = ""
        Me.btnCalledSet_2.Text = "通話応答"
        Me.tipCtrl.SetToolTip(Me.btnCalledSet_2, "着信受理")
        '
        'btnCalledSet_1
        '
        Me.btnCalledSet_1.Location = New System.Drawing.Point(92, 24)
        Me.btnCalledSet_1.Name = "btnCalledSet_1"
        Me.btnCalledSet_1.Size = New System.Drawing.Size(80, 24)
        Me.btnCalledSet_1.TabIndex = 1
        Me.btnCalledSet_1.Tag = ""
        Me.btnCalledSet_1.Text = "着側ビジー"
        Me.tipCtrl.SetToolTip(Me.btnCalledSet_1, "着信拒否（話中）")
        '
        'btnCalledSet_0
        '
        Me.btnCalledSet_0.Location = New System.Drawing.Point(8, 24)
        Me.btnCalledSet_0.Name = "btnCalledSet_0"
        Me.btnCalledSet_0.Size = New System.Drawing.Size(80, 24)
        Me.btnCalledSet_0.TabIndex = 0
        Me.btnCalledSet_0.Tag = ""
        Me.btnCalledSet_0.Text = "後位端末"
        Me.tipCtrl.SetToolTip(Me.btnCalledSet_0, "着信信号を後位端末にスルー")
        '
        'pageCalledLine
        '
        Me.pageCalledLine.BackColor = System.Drawing.SystemColors.Control
        Me.pageCalledLine.Controls.Add(Me.groupBox4)
        Me.pageCalledLine.Controls.Add(Me.groupBox3)
        Me.pageCalledLine.Location = New System.Drawing.Point(4, 76)
        Me.pageCalledLine.Name = "pageCalledLine"
        Me.pageCalledLine.Size = New System.Drawing.Size(272, 328)
        Me.pageCalledLine.TabIndex = 0
        Me.pageCalledLine.Text = "着信"
        Me.pageCalledLine.ToolTipText = "着信制御"
        '
        'groupBox3
        '
        Me.groupBox3.Controls.Add(Me.label4)
        Me.groupBox3.Controls.Add(Me.txtCalledChangeTime)
        Me.groupBox3.Controls.Add(Me.label3)
        Me.groupBox3.Controls.Add(Me.btnCalledPreset_3)
        Me.groupBox3.Controls.Add(Me.btnCalledPreset_2)
        Me.groupBox3.Controls.Add(Me.btnCalledPreset_1)
        Me.groupBox3.Controls.Add(Me.btnCalledPreset_0)
        Me.groupBox3.Location = New System.Drawing.Point(4, 8)
        Me.groupBox3.Name = "groupBox3"
        Me.groupBox3.Size = New System.Drawing.Size(264, 128)
        Me.groupBox3.TabIndex = 0
        Me.groupBox3.TabStop = False
        Me.groupBox3.Text = "プリセット"
        '
        'label4
        '
        Me.label4.Location = New System.Drawing.Point(184, 96)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(43, 19)
        Me.label4.TabIndex = 6
        Me.label4.Text = "(0～15)"
        Me.label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCalledChangeTime
        '
        Me.txtCalledChangeTime.Location = New System.Drawing.Point(136, 96)
        Me.txtCalledChangeTime.Name = "txtCalledChangeTime"
        Me.txtCalledChangeTime.Size = New System.Drawing.Size(48, 19)
        Me.txtCalledChangeTime.TabIndex = 5
        Me.txtCalledChangeTime.Text = "0"
        '
        'label3
        '
        Me.label3.Location = New System.Drawing.Point(8, 96)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(124, 19)
        Me.label3.TabIndex = 4
        Me.label3.Text = "代行応答待機時間[秒]"
        Me.label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnCalledPreset_3
        '
        Me.btnCalledPreset_3.Location = New System.Drawing.Point(112, 56)
        Me.btnCalledPreset_3.Name = "btnCalledPreset_3"
        Me.btnCalledPreset_3.Size = New System.Drawing.Size(96, 24)
        Me.btnCalledPreset_3.TabIndex = 3
        Me.btnCalledPreset_3.Tag = ""
        Me.btnCalledPreset_3.Text = "代行応答OFF"
        Me.tipCtrl.SetToolTip(Me.btnCalledPreset_3, "後位端末の非着信応答時、デバイスは代行応答しない")
        '
        'btnCalledPreset_2
        '
        Me.btnCalledPreset_2.Location = New System.Drawing.Point(8, 56)
        Me.btnCalledPreset_2.Name = "btnCalledPreset_2"
        Me.btnCalledPreset_2.Size = New System.Drawing.Size(96, 24)
        Me.btnCalledPreset_2.TabIndex = 2
        Me.btnCalledPreset_2.Tag = ""
        Me.btnCalledPreset_2.Text = "代行応答ON"
        Me.tipCtrl.SetToolTip(Me.btnCalledPreset_2, "後位端末の非着信応答時、デバイスが代行応答する")
        '
        'btnCalledPreset_1
        '
        Me.btnCalledPreset_1.Location = New System.Drawing.Point(112, 24)
        Me.btnCalledPreset_1.Name = "btnCalledPreset_1"
        Me.btnCalledPreset_1.Size = New System.Drawing.Size(96, 24)
        Me.btnCalledPreset_1.TabIndex = 1
        Me.btnCalledPreset_1.Tag = ""
        Me.btnCalledPreset_1.Text = "着信監視OFF"
        Me.tipCtrl.SetToolTip(Me.btnCalledPreset_1, "着信制御を不可とする")
        '
        'btnCalledPreset_0
        '
        Me.btnCalledPreset_0.Location = New System.Drawing.Point(8, 24)
        Me.btnCalledPreset_0.Name = "btnCalledPreset_0"
        Me.btnCalledPreset_0.Size = New System.Drawing.Size(96, 24)
        Me.btnCalledPreset_0.TabIndex = 0
        Me.btnCalledPreset_0.Tag = ""
        Me.btnCalledPreset_0.Text = "着信監視ON"
        Me.tipCtrl.SetToolTip(Me.btnCalledPreset_0, "着信制御を可能とする")
        '
        'tabChlCtrl
        '
        Me.tabChlCtrl.Controls.Add(Me.pageCalledLine)
        Me.tabChlCtrl.Controls.Add(Me.pageCallLine)
        Me.tabChlCtrl.Controls.Add(Me.pageExtCall)
        Me.tabChlCtrl.Controls.Add(Me.pageExtCallLine)
        Me.tabChlCtrl.Controls.Add(Me.pageTerm)
        Me.tabChlCtrl.Controls.Add(Me.pageSignalOut)
        Me.tabChlCtrl.Controls.Add(Me.pageDialInp)
        Me.tabChlCtrl.Controls.Add(Me.pageDtmfOut)
        Me.tabChlCtrl.Controls.Add(Me.pageVoice)
        Me.tabChlCtrl.Controls.Add(Me.pageInsInfo)
        Me.tabChlCtrl.Controls.Add(Me.pageMix)
        Me.tabChlCtrl.Controls.Add(Me.pageSystem)
        Me.tabChlCtrl.Location = New System.Drawing.Point(4, 86)
        Me.tabChlCtrl.Multiline = True
        Me.tabChlCtrl.Name = "tabChlCtrl"
        Me.tabChlCtrl.SelectedIndex = 0
        Me.tabChlCtrl.ShowToolTips = True
        Me.tabChlCtrl.Size = New System.Drawing.Size(280, 408)
        Me.tabChlCtrl.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabChlCtrl.TabIndex = 1
        '
        'pageCallLine
        '
        Me.pageCallLine.BackColor = System.Drawing.SystemColors.Control
        Me.pageCallLine.Controls.Add(Me.groupBox6)
        Me.pageCallLine.Controls.Add(Me.label7)
        Me.pageCallLine.Controls.Add(Me.btnCallNewNum)
        Me.pageCallLine.Controls.Add(Me.chkCallCharge)
        Me.pageCallLine.Controls.Add(Me.btnCallStop)
        Me.pageCallLine.Controls.Add(Me.groupBox5)
        Me.pageCallLine.Location = New System.Drawing.Point(4, 76)
        Me.pageCallLine.Name = "pageCallLine"
        Me.pageCallLine.Size = New System.Drawing.Size(272, 328)
        Me.pageCallLine.TabIndex = 1
        Me.pageCallLine.Text = "発信"
        Me.pageCallLine.ToolTipText = "発信制御"
        '
        'groupBox6
        '
        Me.groupBox6.Controls.Add(Me.label11)
        Me.groupBox6.Controls.Add(Me.txtCallReject)
        Me.groupBox6.Controls.Add(Me.label10)
        Me.groupBox6.Controls.Add(Me.label9)
        Me.groupBox6.Controls.Add(Me.txtCallRewrite)
        Me.groupBox6.Controls.Add(Me.label8)
        Me.groupBox6.Controls.Add(Me.chkCallReject)
        Me.groupBox6.Controls.Add(Me.chkCallRewrite)
        Me.groupBox6.Location = New System.Drawing.Point(4, 230)
        Me.groupBox6.Name = "groupBox6"
        Me.groupBox6.Size = New System.Drawing.Size(264, 98)
        Me.groupBox6.TabIndex = 5
        Me.groupBox6.TabStop = False
        Me.groupBox6.Text = "発信制御（外線番号が通知されたとき実行）"
        '
        'chkCallReject
        '
        Me.chkCallReject.Location = New System.Drawing.Point(152, 24)
        Me.chkCallReject.Name = "chkCallReject"
        Me.chkCallReject.Size = New System.Drawing.Size(80, 16)
        Me.chkCallReject.TabIndex = 1
        Me.chkCallReject.Tag = ""
        Me.chkCallReject.Text = "発信拒否"
        '
        'chkCallRewrite
        '
        Me.chkCallRewrite.Location = New System.Drawing.Point(8, 24)
        Me.chkCallRewrite.Name = "chkCallRewrite"
        Me.chkCallRewrite.Size = New System.Drawing.Size(128, 16)
        Me.chkCallRewrite.TabIndex = 0
        Me.chkCallRewrite.Tag = ""
        Me.chkCallRewrite.Text = "外線発信制御を行う"
        '
        'label7
        '
        Me.label7.Location = New System.Drawing.Point(112, 184)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(154, 35)
        Me.label7.TabIndex = 4
        Me.label7.Text = "※通話料金、および移転先番号の取得は、INS回線で、網から通知されているときのみ可"
        '
        'pageExtCallLine
        '
        Me.pageExtCallLine.BackColor = System.Drawing.SystemColors.Control
        Me.pageExtCallLine.Controls.Add(Me.btnExtLineHold_1)
        Me.pageExtCallLine.Controls.Add(Me.btnExtLineHold_0)
        Me.pageExtCallLine.Controls.Add(Me.btnExtLineStop)
        Me.pageExtCallLine.Controls.Add(Me.btnExtLineStart)
        Me.pageExtCallLine.Controls.Add(Me.groupBox14)
        Me.pageExtCallLine.Controls.Add(Me.groupBox13)
        Me.pageExtCallLine.Controls.Add(Me.groupBox12)
        Me.pageExtCallLine.Location = New System.Drawing.Point(4, 76)
        Me.pageExtCallLine.Name = "pageExtCallLine"
        Me.pageExtCallLine.Size = New System.Drawing.Size(272, 328)
        Me.pageExtCallLine.TabIndex = 3
        Me.pageExtCallLine.Text = "内線発信"
        Me.pageExtCallLine.ToolTipText = "内線チャネルから外線発信、あるいは別の内線チャネルを呼び出す"
        '
        'btnExtLineHold_1
        '
        Me.btnExtLineHold_1.Location = New System.Drawing.Point(208, 297)
        Me.btnExtLineHold_1.Name = "btnExtLineHold_1"
        Me.btnExtLineHold_1.Size = New System.Drawing.Size(NORMAL_CHL_MAX, 22)
        Me.btnExtLineHold_1.TabIndex = 6
        Me.btnExtLineHold_1.Text = "保留OFF"
        '
        'btnExtLineHold_0
        '
        Me.btnExtLineHold_0.Location = New System.Drawing.Point(149, 297)
        Me.btnExtLineHold_0.Name = "btnExtLineHold_0"
        Me.btnExtLineHold_0.Size = New System.Drawing.Size(56, 22)
        Me.btnExtLineHold_0.TabIndex = 5
        Me.btnExtLineHold_0.Text = "保留ON"
        '
        'btnExtLineStop
        '
        Me.btnExtLineStop.Location = New System.Drawing.Point(74, 296)
        Me.btnExtLineStop.Name = "btnExtLineStop"
        Me.btnExtLineStop.Size = New System.Drawing.Size(66, 24)
        Me.btnExtLineStop.TabIndex = 4
        Me.btnExtLineStop.Text = "発信中断"
        '
        'btnExtLineStart
        '
        Me.btnExtLineStart.Location = New System.Drawing.Point(4, 296)
        Me.btnExtLineStart.Name = "btnExtLineStart"
        Me.btnExtLineStart.Size = New System.Drawing.Size(66, 24)
        Me.btnExtLineStart.TabIndex = 3
        Me.btnExtLineStart.Text = "発信開始"
        '
        'groupBox14
        '
        Me.groupBox14.Controls.Add(Me.txtExtLineWaitTime)
        Me.groupBox14.Controls.Add(Me.label21)
        Me.groupBox14.Controls.Add(Me.txtExtLineDialinNum)
        Me.groupBox14.Controls.Add(Me.label20)
        Me.groupBox14.Controls.Add(Me.txtExtLineCallNum)
        Me.groupBox14.Controls.Add(Me.label19)
        Me.groupBox14.Location = New System.Drawing.Point(4, 200)
        Me.groupBox14.Name = "groupBox14"
        Me.groupBox14.Size = New System.Drawing.Size(264, 90)
        Me.groupBox14.TabIndex = 2
        Me.groupBox14.TabStop = False
        Me.groupBox14.Text = "発信情報(&I)"
        '
        'txtExtLineWaitTime
        '
        Me.txtExtLineWaitTime.Location = New System.Drawing.Point(128, 64)
        Me.txtExtLineWaitTime.Name = "txtExtLineWaitTime"
        Me.txtExtLineWaitTime.Size = New System.Drawing.Size(48, 19)
        Me.txtExtLineWaitTime.TabIndex = 5
        Me.txtExtLineWaitTime.Text = "3000"
        '
        'label21
        '
        Me.label21.Location = New System.Drawing.Point(8, 64)
        Me.label21.Name = "label21"
        Me.label21.Size = New System.Drawing.Size(114, 19)
        Me.label21.TabIndex = 4
        Me.label21.Text = "応答待機時間[10ms]"
        Me.label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExtLineDialinNum
        '
        Me.txtExtLineDialinNum.Location = New System.Drawing.Point(96, 40)
        Me.txtExtLineDialinNum.Name = "txtExtLineDialinNum"
        Me.txtExtLineDialinNum.Size = New System.Drawing.Size(160, 19)
        Me.txtExtLineDialinNum.TabIndex = 3
        '
        'label20
        '
        Me.label20.Location = New System.Drawing.Point(8, 40)
        Me.label20.Name = "label20"
        Me.label20.Size = New System.Drawing.Size(86, 19)
        Me.label20.TabIndex = 2
        Me.label20.Text = "ダイヤルイン番号"
        Me.label20.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExtLineCallNum
        '
        Me.txtExtLineCallNum.Location = New System.Drawing.Point(96, 16)
        Me.txtExtLineCallNum.Name = "txtExtLineCallNum"
        Me.txtExtLineCallNum.Size = New System.Drawing.Size(160, 19)
        Me.txtExtLineCallNum.TabIndex = 1
        '
        'label19
        '
        Me.label19.Location = New System.Drawing.Point(8, 16)
        Me.label19.Name = "label19"
        Me.label19.Size = New System.Drawing.Size(86, 19)
        Me.label19.TabIndex = 0
        Me.label19.Text = "発信先番号"
        Me.label19.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'groupBox13
        '
        Me.groupBox13.Controls.Add(Me.chkExtLineFlag_3)
        Me.groupBox13.Controls.Add(Me.chkExtLineFlag_2)
        Me.groupBox13.Controls.Add(Me.chkExtLineFlag_1)
        Me.groupBox13.Controls.Add(Me.chkExtLineFlag_0)
        Me.groupBox13.Location = New System.Drawing.Point(4, 112)
        Me.groupBox13.Name = "groupBox13"
        Me.groupBox13.Size = New System.Drawing.Size(264, 80)
        Me.groupBox13.TabIndex = 1
        Me.groupBox13.TabStop = False
        Me.groupBox13.Text = "動作フラグ(&F)"
        '
        'chkExtLineFlag_3
        '
        Me.chkExtLineFlag_3.Location = New System.Drawing.Point(8, 56)
        Me.chkExtLineFlag_3.Name = "chkExtLineFlag_3"
        Me.chkExtLineFlag_3.Size = New System.Drawing.Size(208, 16)
        Me.chkExtLineFlag_3.TabIndex = 3
        Me.chkExtLineFlag_3.Text = "発信先応答時、内線呼出（呼戻し）"
        '
        'chkExtLineFlag_2
        '
        Me.chkExtLineFlag_2.Location = New System.Drawing.Point(8, 36)
        Me.chkExtLineFlag_2.Name = "chkExtLineFlag_2"
        Me.chkExtLineFlag_2.Size = New System.Drawing.Size(208, 16)
        Me.chkExtLineFlag_2.TabIndex = 2
        Me.chkExtLineFlag_2.Text = "発信先呼出時、内線呼出（呼戻し）"
        '
        'chkExtLineFlag_1
        '
        Me.chkExtLineFlag_1.Location = New System.Drawing.Point(88, 16)
        Me.chkExtLineFlag_1.Name = "chkExtLineFlag_1"
        Me.chkExtLineFlag_1.Size = New System.Drawing.Size(80, 16)
        Me.chkExtLineFlag_1.TabIndex = 1
        Me.chkExtLineFlag_1.Text = "人声検出"
        '
        'chkExtLineFlag_0
        '
        Me.chkExtLineFlag_0.Location = New System.Drawing.Point(8, 16)
        Me.chkExtLineFlag_0.Name = "chkExtLineFlag_0"
        Me.chkExtLineFlag_0.Size = New System.Drawing.Size(64, 16)
        Me.chkExtLineFlag_0.TabIndex = 0
        Me.chkExtLineFlag_0.Text = "０発信"
        '
        'groupBox12
        '
        Me.groupBox12.Controls.Add(Me.txtExtLineChl)
        Me.groupBox12.Controls.Add(Me.label18)
        Me.groupBox12.Controls.Add(Me.cmbExtLineChl)
        Me.groupBox12.Controls.Add(Me.rdoExtLineChl_2)
        Me.groupBox12.Controls.Add(Me.rdoExtLineChl_1)
        Me.groupBox12.Controls.Add(Me.rdoExtLineChl_0)
        Me.groupBox12.Location = New System.Drawing.Point(4, 8)
        Me.groupBox12.Name = "groupBox12"
        Me.groupBox12.Size = New System.Drawing.Size(264, 96)
        Me.groupBox12.TabIndex = 0
        Me.groupBox12.TabStop = False
        Me.groupBox12.Text = "発信チャネル(&E)"
        '
        'txtExtLineChl
        '
        Me.txtExtLineChl.Enabled = False
        Me.txtExtLineChl.Location = New System.Drawing.Point(160, 68)
        Me.txtExtLineChl.Name = "txtExtLineChl"
        Me.txtExtLineChl.Size = New System.Drawing.Size(48, 19)
        Me.txtExtLineChl.TabIndex = 5
        '
        'label18
        '
        Me.label18.Location = New System.Drawing.Point(8, 68)
        Me.label18.Name = "label18"
        Me.label18.Size = New System.Drawing.Size(144, 19)
        Me.label18.TabIndex = 4
        Me.label18.Text = "局線チャネル／グループ番号"
        Me.label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmbExtLineChl
        '
        Me.cmbExtLineChl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbExtLineChl.Items.AddRange(New Object() {"発信先番号は内線チャネル番号", "発信先番号は内線端末番号"})
        Me.cmbExtLineChl.Location = New System.Drawing.Point(80, 16)
        Me.cmbExtLineChl.Name = "cmbExtLineChl"
        Me.cmbExtLineChl.Size = New System.Drawing.Size(180, 20)
        Me.cmbExtLineChl.TabIndex = 3
        '
        'rdoExtLineChl_2
        '
        Me.rdoExtLineChl_2.Location = New System.Drawing.Point(96, 46)
        Me.rdoExtLineChl_2.Name = "rdoExtLineChl_2"
        Me.rdoExtLineChl_2.Size = New System.Drawing.Size(88, 16)
        Me.rdoExtLineChl_2.TabIndex = 2
        Me.rdoExtLineChl_2.Text = "局線グループ"
        '
        'rdoExtLineChl_1
        '
        Me.rdoExtLineChl_1.Location = New System.Drawing.Point(8, 46)
        Me.rdoExtLineChl_1.Name = "rdoExtLineChl_1"
        Me.rdoExtLineChl_1.Size = New System.Drawing.Size(88, 16)
        Me.rdoExtLineChl_1.TabIndex = 1
        Me.rdoExtLineChl_1.Text = "局線チャネル"
        '
        'rdoExtLineChl_0
        '
        Me.rdoExtLineChl_0.Checked = True
        Me.rdoExtLineChl_0.Location = New System.Drawing.Point(8, 16)
        Me.rdoExtLineChl_0.Name = "rdoExtLineChl_0"
        Me.rdoExtLineChl_0.Size = New System.Drawing.Size(72, 20)
        Me.rdoExtLineChl_0.TabIndex = 0
        Me.rdoExtLineChl_0.TabStop = True
        Me.rdoExtLineChl_0.Text = "内線指定"
        '
        'pageTerm
        '
        Me.pageTerm.BackColor = System.Drawing.SystemColors.Control
        Me.pageTerm.Controls.Add(Me.groupBox15)
        Me.pageTerm.Location = New System.Drawing.Point(4, 76)
        Me.pageTerm.Name = "pageTerm"
        Me.pageTerm.Size = New System.Drawing.Size(272, 328)
        Me.pageTerm.TabIndex = 4
        Me.pageTerm.Text = "後位端末"
        Me.pageTerm.ToolTipText = "後位端末 (通話切替)"
        '
        'groupBox15
        '
        Me.groupBox15.Controls.Add(Me.btnConnChgConn)
        Me.groupBox15.Controls.Add(Me.txtConnChgTime)
        Me.groupBox15.Controls.Add(Me.label22)
        Me.groupBox15.Controls.Add(Me.chkConnChgKind)
        Me.groupBox15.Controls.Add(Me.btnConnChgTerm)
        Me.groupBox15.Location = New System.Drawing.Point(4, 8)
        Me.groupBox15.Name = "groupBox15"
        Me.groupBox15.Size = New System.Drawing.Size(264, 144)
        Me.groupBox15.TabIndex = 0
        Me.groupBox15.TabStop = False
        Me.groupBox15.Text = "通話端末切替"
        '
        'btnConnChgConn
        '
        Me.btnConnChgConn.Location = New System.Drawing.Point(8, 104)
        Me.btnConnChgConn.Name = "btnConnChgConn"
        Me.btnConnChgConn.Size = New System.Drawing.Size(136, 24)
        Me.btnConnChgConn.TabIndex = 4
        Me.btnConnChgConn.Text = "後位端末 → 自動応答"
        '
        'txtConnChgTime
        '
        Me.txtConnChgTime.Location = New System.Drawing.Point(192, 74)
        Me.txtConnChgTime.Name = "txtConnChgTime"
        Me.txtConnChgTime.Size = New System.Drawing.Size(48, 19)
        Me.txtConnChgTime.TabIndex = 3
        Me.txtConnChgTime.Text = "1000"
        '
        'label22
        '
        Me.label22.Location = New System.Drawing.Point(8, 74)
        Me.label22.Name = "label22"
        Me.label22.Size = New System.Drawing.Size(182, 19)
        Me.label22.TabIndex = 2
        Me.label22.Text = "後位端末オフフック待機時間[10ms] "
        Me.label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkConnChgKind
        '
        Me.chkConnChgKind.Location = New System.Drawing.Point(8, 56)
        Me.chkConnChgKind.Name = "chkConnChgKind"
        Me.chkConnChgKind.Size = New System.Drawing.Size(144, 16)
        Me.chkConnChgKind.TabIndex = 1
        Me.chkConnChgKind.Text = "後位端末オフフック待機"
        '
        'btnConnChgTerm
        '
        Me.btnConnChgTerm.Location = New System.Drawing.Point(8, 24)
        Me.btnConnChgTerm.Name = "btnConnChgTerm"
        Me.btnConnChgTerm.Size = New System.Drawing.Size(136, 24)
        Me.btnConnChgTerm.TabIndex = 0
        Me.btnConnChgTerm.Text = "自動応答 → 後位端末"
        '
        'pageSignalOut
        '
        Me.pageSignalOut.BackColor = System.Drawing.SystemColors.Control
        Me.pageSignalOut.Controls.Add(Me.txtToneLevel)
        Me.pageSignalOut.Controls.Add(Me.label29)
        Me.pageSignalOut.Controls.Add(Me.btnToneStop)
        Me.pageSignalOut.Controls.Add(Me.groupBox19)
        Me.pageSignalOut.Controls.Add(Me.groupBox18)
        Me.pageSignalOut.Controls.Add(Me.groupBox17)
        Me.pageSignalOut.Location = New System.Drawing.Point(4, 76)
        Me.pageSignalOut.Name = "pageSignalOut"
        Me.pageSignalOut.Size = New System.Drawing.Size(272, 328)
        Me.pageSignalOut.TabIndex = 6
        Me.pageSignalOut.Text = "信号音送出"
        Me.pageSignalOut.ToolTipText = "信号音送出"
        '
        'txtToneLevel
        '
        Me.txtToneLevel.Location = New System.Drawing.Point(227, 294)
        Me.txtToneLevel.Name = "txtToneLevel"
        Me.txtToneLevel.Size = New System.Drawing.Size(40, 19)
        Me.txtToneLevel.TabIndex = 5
        Me.txtToneLevel.Text = "51"
        '
        'label29
        '
        Me.label29.Location = New System.Drawing.Point(104, 294)
        Me.label29.Name = "label29"
        Me.label29.Size = New System.Drawing.Size(124, 19)
        Me.label29.TabIndex = 4
        Me.label29.Text = "出力ﾚﾍﾞﾙ(外部音以外)"
        Me.label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnToneStop
        '
        Me.btnToneStop.Location = New System.Drawing.Point(8, 290)
        Me.btnToneStop.Name = "btnToneStop"
        Me.btnToneStop.Size = New System.Drawing.Size(88, 24)
        Me.btnToneStop.TabIndex = 3
        Me.btnToneStop.Text = "送出停止"
        '
        'groupBox19
        '
        Me.groupBox19.Controls.Add(Me.btnToneExt)
        Me.groupBox19.Controls.Add(Me.btnToneMelody)
        Me.groupBox19.Location = New System.Drawing.Point(4, 232)
        Me.groupBox19.Name = "groupBox19"
        Me.groupBox19.Size = New System.Drawing.Size(264, 48)
        Me.groupBox19.TabIndex = 2
        Me.groupBox19.TabStop = False
        '
        'btnToneExt
        '
        Me.btnToneExt.Location = New System.Drawing.Point(136, 16)
        Me.btnToneExt.Name = "btnToneExt"
        Me.btnToneExt.Size = New System.Drawing.Size(120, 24)
        Me.btnToneExt.TabIndex = 1
        Me.btnToneExt.Text = "外部音(AUXIN)送出"
        '
        'btnToneMelody
        '
        Me.btnToneMelody.Location = New System.Drawing.Point(8, 16)
        Me.btnToneMelody.Name = "btnToneMelody"
        Me.btnToneMelody.Size = New System.Drawing.Size(120, 24)
        Me.btnToneMelody.TabIndex = 0
        Me.btnToneMelody.Text = "保留音送出"
        '
        'groupBox18
        '
        Me.groupBox18.Controls.Add(Me.txtFreeTime_3)
        Me.groupBox18.Controls.Add(Me.txtFreeTime_2)
        Me.groupBox18.Controls.Add(Me.label28)
        Me.groupBox18.Controls.Add(Me.txtFreeTime_1)
        Me.groupBox18.Controls.Add(Me.txtFreeTime_0)
        Me.groupBox18.Controls.Add(Me.label27)
        Me.groupBox18.Controls.Add(Me.chkFreeMod)
        Me.groupBox18.Controls.Add(Me.txtFreeFrq)
        Me.groupBox18.Controls.Add(Me.label26)
        Me.groupBox18.Controls.Add(Me.btnToneFree)
        Me.groupBox18.Location = New System.Drawing.Point(4, 104)
        Me.groupBox18.Name = "groupBox18"
        Me.groupBox18.Size = New System.Drawing.Size(264, 128)
        Me.groupBox18.TabIndex = 1
        Me.groupBox18.TabStop = False
        '
        'btnToneFree
        '
        Me.btnToneFree.Location = New System.Drawing.Point(8, 16)
        Me.btnToneFree.Name = "btnToneFree"
        Me.btnToneFree.Size = New System.Drawing.Size(112, 24)
        Me.btnToneFree.TabIndex = 0
        Me.btnToneFree.Text = "任意トーン送出"
        '
        'groupBox17
        '
        Me.groupBox17.Controls.Add(Me.rdoToneFixed_3)
        Me.groupBox17.Controls.Add(Me.rdoToneFixed_2)
        Me.groupBox17.Controls.Add(Me.rdoToneFixed_1)
        Me.groupBox17.Controls.Add(Me.rdoToneFixed_0)
        Me.groupBox17.Controls.Add(Me.btnToneFixed)
        Me.groupBox17.Location = New System.Drawing.Point(4, 8)
        Me.groupBox17.Name = "groupBox17"
        Me.groupBox17.Size = New System.Drawing.Size(264, 96)
        Me.groupBox17.TabIndex = 0
        Me.groupBox17.TabStop = False
        '
        'rdoToneFixed_3
        '
        Me.rdoToneFixed_3.Location = New System.Drawing.Point(136, 72)
        Me.rdoToneFixed_3.Name = "rdoToneFixed_3"
        Me.rdoToneFixed_3.Size = New System.Drawing.Size(115, 16)
        Me.rdoToneFixed_3.TabIndex = 4
        Me.rdoToneFixed_3.Text = "米国ダイヤルトーン"
        '
        'rdoToneFixed_2
        '
        Me.rdoToneFixed_2.Location = New System.Drawing.Point(8, 72)
        Me.rdoToneFixed_2.Name = "rdoToneFixed_2"
        Me.rdoToneFixed_2.Size = New System.Drawing.Size(115, 16)
        Me.rdoToneFixed_2.TabIndex = 3
        Me.rdoToneFixed_2.Text = "リングバックトーン"
        '
        'pageChlMon
        '
        Me.pageChlMon.Controls.Add(Me.lblLstChlMon4)
        Me.pageChlMon.Controls.Add(Me.lblLstChlMon3)
        Me.pageChlMon.Controls.Add(Me.lblLstChlMon2)
        Me.pageChlMon.Controls.Add(Me.lblChkChlNum4)
        Me.pageChlMon.Controls.Add(Me.lblChkChlNum3)
        Me.pageChlMon.Controls.Add(Me.lblChkChlNum2)
        Me.pageChlMon.Controls.Add(Me.lstChlMon1)
        Me.pageChlMon.Controls.Add(Me.chkChlNum1)
        Me.pageChlMon.Location = New System.Drawing.Point(4, 22)
        Me.pageChlMon.Name = "pageChlMon"
        Me.pageChlMon.Size = New System.Drawing.Size(704, 662)
        Me.pageChlMon.TabIndex = 0
        Me.pageChlMon.Text = "レイアウト用タブページ"
        '
        'lblLstChlMon4
        '
        Me.lblLstChlMon4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLstChlMon4.Location = New System.Drawing.Point(355, 376)
        Me.lblLstChlMon4.Name = "lblLstChlMon4"
        Me.lblLstChlMon4.Size = New System.Drawing.Size(340, 280)
        Me.lblLstChlMon4.TabIndex = 7
        Me.lblLstChlMon4.Text = "Chl4"
        Me.lblLstChlMon4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLstChlMon3
        '
        Me.lblLstChlMon3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLstChlMon3.Location = New System.Drawing.Point(8, 376)
        Me.lblLstChlMon3.Name = "lblLstChlMon3"
        Me.lblLstChlMon3.Size = New System.Drawing.Size(340, 280)
        Me.lblLstChlMon3.TabIndex = 5
        Me.lblLstChlMon3.Text = "Chl3"
        Me.lblLstChlMon3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLstChlMon2
        '
        Me.lblLstChlMon2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLstChlMon2.Location = New System.Drawing.Point(355, 48)
        Me.lblLstChlMon2.Name = "lblLstChlMon2"
        Me.lblLstChlMon2.Size = New System.Drawing.Size(340, 280)
        Me.lblLstChlMon2.TabIndex = 3
        Me.lblLstChlMon2.Text = "Chl2"
        Me.lblLstChlMon2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChkChlNum4
        '
        Me.lblChkChlNum4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChkChlNum4.Location = New System.Drawing.Point(355, 344)
        Me.lblChkChlNum4.Name = "lblChkChlNum4"
        Me.lblChkChlNum4.Size = New System.Drawing.Size(32, 24)
        Me.lblChkChlNum4.TabIndex = 6
        Me.lblChkChlNum4.Text = "Chl4"
        Me.lblChkChlNum4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChkChlNum3
        '
        Me.lblChkChlNum3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChkChlNum3.Location = New System.Drawing.Point(8, 344)
        Me.lblChkChlNum3.Name = "lblChkChlNum3"
        Me.lblChkChlNum3.Size = New System.Drawing.Size(32, 24)
        Me.lblChkChlNum3.TabIndex = 4
        Me.lblChkChlNum3.Text = "Chl3"
        Me.lblChkChlNum3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblChkChlNum2
        '
        Me.lblChkChlNum2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChkChlNum2.Location = New System.Drawing.Point(355, 16)
        Me.lblChkChlNum2.Name = "lblChkChlNum2"
        Me.lblChkChlNum2.Size = New System.Drawing.Size(32, 24)
        Me.lblChkChlNum2.TabIndex = 2
        Me.lblChkChlNum2.Text = "Chl2"
        Me.lblChkChlNum2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstChlMon1
        '
        Me.lstChlMon1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.headChlMon})
        Me.lstChlMon1.ContextMenu = Me.mnuChlMon
        Me.lstChlMon1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstChlMon1.FullRowSelect = True
        Me.lstChlMon1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstChlMon1.HideSelection = False
        Me.lstChlMon1.Location = New System.Drawing.Point(8, 48)
        Me.lstChlMon1.Name = "lstChlMon1"
        Me.lstChlMon1.Size = New System.Drawing.Size(340, 280)
        Me.lstChlMon1.TabIndex = 1
        Me.lstChlMon1.UseCompatibleStateImageBehavior = False
        Me.lstChlMon1.View = System.Windows.Forms.View.Details
        '
        'headChlMon
        '
        Me.headChlMon.Text = ""
        Me.headChlMon.Width = 319
        '
        'mnuChlMon
        '
        Me.mnuChlMon.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuItemCopy, Me.mnuItemClear, Me.menuItem1, Me.mnuItemClearAll})
        '
        'mnuItemCopy
        '
        Me.mnuItemCopy.Index = 0
        Me.mnuItemCopy.Text = "このチャネルの表示内容をクリップボードにコピー"
        '
        'mnuItemClear
        '
        Me.mnuItemClear.Index = 1
        Me.mnuItemClear.Text = "このチャネルの表示内容をクリア"
        '
        'menuItem1
        '
        Me.menuItem1.Index = 2
        Me.menuItem1.Text = "-"
        '
        'mnuItemClearAll
        '
        Me.mnuItemClearAll.Index = 3
        Me.mnuItemClearAll.Text = "全チャネル回線の表示内容をクリア"
        '
        'chkChlNum1
        '
        Me.chkChlNum1.Appearance = System.Windows.Forms.Appearance.Button
        Me.chkChlNum1.Location = New System.Drawing.Point(8, 16)
        Me.chkChlNum1.Name = "chkChlNum1"
        Me.chkChlNum1.Size = New System.Drawing.Size(32, 24)
        Me.chkChlNum1.TabIndex = 0
        Me.chkChlNum1.Text = "1"
        Me.chkChlNum1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabChlMon
        '
        Me.tabChlMon.Controls.Add(Me.pageChlMon)
        Me.tabChlMon.Location = New System.Drawing.Point(292, 14)
        Me.tabChlMon.Name = "tabChlMon"
        Me.tabChlMon.SelectedIndex = 0
        Me.tabChlMon.Size = New System.Drawing.Size(712, 688)
        Me.tabChlMon.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.tabChlMon.TabIndex = 5
        '
        'btnLineRel
        '
        Me.btnLineRel.Location = New System.Drawing.Point(4, 502)
        Me.btnLineRel.Name = "btnLineRel"
        Me.btnLineRel.Size = New System.Drawing.Size(80, 24)
        Me.btnLineRel.TabIndex = 2
        Me.btnLineRel.Text = "回線開放"
        '
        'btnSoftReset
        '
        Me.btnSoftReset.Location = New System.Drawing.Point(95, 502)
        Me.btnSoftReset.Name = "btnSoftReset"
        Me.btnSoftReset.Size = New System.Drawing.Size(80, 24)
        Me.btnSoftReset.TabIndex = 3
        Me.btnSoftReset.Text = "ソフトリセット"
        '
        'lstSysMon
        '
        Me.lstSysMon.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.headSysMon})
        Me.lstSysMon.ContextMenu = Me.mnuChlMon
        Me.lstSysMon.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSysMon.FullRowSelect = True
        Me.lstSysMon.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstSysMon.HideSelection = False
        Me.lstSysMon.Location = New System.Drawing.Point(8, 16)
        Me.lstSysMon.Name = "lstSysMon"
        Me.lstSysMon.Size = New System.Drawing.Size(264, 136)
        Me.lstSysMon.TabIndex = 0
        Me.lstSysMon.Tag = ""
        Me.lstSysMon.UseCompatibleStateImageBehavior = False
        Me.lstSysMon.View = System.Windows.Forms.View.Details
        '
        'headSysMon
        '
        Me.headSysMon.Text = ""
        Me.headSysMon.Width = 243
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.lstSysMon)
        Me.groupBox2.Location = New System.Drawing.Point(4, 542)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(280, 160)
        Me.groupBox2.TabIndex = 4
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "システム・チャネル情報"
        '
        'label1
        '
        Me.label1.Location = New System.Drawing.Point(8, 16)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(72, 19)
        Me.label1.TabIndex = 0
        Me.label1.Text = "チャネル番号"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtChlNum
        '
        Me.txtChlNum.BackColor = System.Drawing.SystemColors.Highlight
        Me.txtChlNum.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.txtChlNum.Location = New System.Drawing.Point(88, 16)
        Me.txtChlNum.Name = "txtChlNum"
        Me.txtChlNum.ReadOnly = True
        Me.txtChlNum.Size = New System.Drawing.Size(40, 19)
        Me.txtChlNum.TabIndex = 1
        '
        'label2
        '
        Me.label2.Location = New System.Drawing.Point(8, 40)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(72, 19)
        Me.label2.TabIndex = 2
        Me.label2.Text = "チャネル状態"
        Me.label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtChlStat
        '
        Me.txtChlStat.BackColor = System.Drawing.SystemColors.Highlight
        Me.txtChlStat.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.txtChlStat.Location = New System.Drawing.Point(88, 40)
        Me.txtChlStat.Name = "txtChlStat"
        Me.txtChlStat.ReadOnly = True
        Me.txtChlStat.Size = New System.Drawing.Size(184, 19)
        Me.txtChlStat.TabIndex = 3
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.txtChlStat)
        Me.groupBox1.Controls.Add(Me.label2)
        Me.groupBox1.Controls.Add(Me.txtChlNum)
        Me.groupBox1.Controls.Add(Me.label1)
        Me.groupBox1.Location = New System.Drawing.Point(4, 6)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(280, 72)
        Me.groupBox1.TabIndex = 0
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "試験チャネル"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 708)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.groupBox2)
        Me.Controls.Add(Me.btnSoftReset)
        Me.Controls.Add(Me.btnLineRel)
        Me.Controls.Add(Me.tabChlMon)
        Me.Controls.Add(Me.tabChlCtrl)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "電話回線試験 - VB2005"
        Me.pageVoice.ResumeLayout(False)
        Me.groupBox22.ResumeLayout(False)
        Me.groupBox22.PerformLayout()
        Me.groupBox21.ResumeLayout(False)
        Me.groupBox21.PerformLayout()
        Me.pageInsInfo.ResumeLayout(False)
        Me.pageInsInfo.PerformLayout()
        Me.groupBox23.ResumeLayout(False)
        Me.groupBox20.ResumeLayout(False)
        Me.groupBox20.PerformLayout()
        Me.pageDialInp.ResumeLayout(False)
        Me.groupBox16.ResumeLayout(False)
        Me.groupBox16.PerformLayout()
        Me.pageDtmfOut.ResumeLayout(False)
        Me.groupBox7.ResumeLayout(False)
        Me.groupBox8.ResumeLayout(False)
        Me.groupBox25.ResumeLayout(False)
        Me.groupBox25.PerformLayout()
        Me.pageMix.ResumeLayout(False)
        Me.groupBox24.ResumeLayout(False)
        Me.groupBox24.PerformLayout()
        Me.pageSystem.ResumeLayout(False)
        Me.groupBox5.ResumeLayout(False)
        Me.groupBox5.PerformLayout()
        Me.pageExtCall.ResumeLayout(False)
        Me.pageExtCall.PerformLayout()
        Me.groupBox11.ResumeLayout(False)
        Me.groupBox11.PerformLayout()
        Me.groupBox10.ResumeLayout(False)
        Me.groupBox9.ResumeLayout(False)
        Me.groupBox9.PerformLayout()
        Me.groupBox4.ResumeLayout(False)
        Me.pageCalledLine.ResumeLayout(False)
        Me.groupBox3.ResumeLayout(False)
        Me.groupBox3.PerformLayout()
        Me.tabChlCtrl.ResumeLayout(False)
        Me.pageCallLine.ResumeLayout(False)
        Me.groupBox6.ResumeLayout(False)
        Me.groupBox6.PerformLayout()
        Me.pageExtCallLine.ResumeLayout(False)
        Me.groupBox14.ResumeLayout(False)
        Me.groupBox14.PerformLayout()
        Me.groupBox13.ResumeLayout(False)
        Me.groupBox12.ResumeLayout(False)
        Me.groupBox12.PerformLayout()
        Me.pageTerm.ResumeLayout(False)
        Me.groupBox15.ResumeLayout(False)
        Me.groupBox15.PerformLayout()
        Me.pageSignalOut.ResumeLayout(False)
        Me.pageSignalOut.PerformLayout()
        Me.groupBox19.ResumeLayout(False)
        Me.groupBox18.ResumeLayout(False)
        Me.groupBox18.PerformLayout()
        Me.groupBox17.ResumeLayout(False)
        Me.pageChlMon.ResumeLayout(False)
        Me.tabChlMon.ResumeLayout(False)
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox1.ResumeLayout(False)
        Me.groupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
