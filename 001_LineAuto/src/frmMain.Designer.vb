<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form はコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.tabChlCtrl = New System.Windows.Forms.TabControl()
        Me.pageCtlLine = New System.Windows.Forms.TabPage()
        Me.btnLineRelease = New System.Windows.Forms.Button()
        Me.groupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnCallStop = New System.Windows.Forms.Button()
        Me.btnCallStart = New System.Windows.Forms.Button()
        Me.txtCallNum = New System.Windows.Forms.TextBox()
        Me.label3 = New System.Windows.Forms.Label()
        Me.txtCallTime = New System.Windows.Forms.TextBox()
        Me.label2 = New System.Windows.Forms.Label()
        Me.lblChlStat = New System.Windows.Forms.Label()
        Me.txtChlNum = New System.Windows.Forms.TextBox()
        Me.label1 = New System.Windows.Forms.Label()
        Me.pageCtlVoice = New System.Windows.Forms.TabPage()
        Me.groupBox3 = New System.Windows.Forms.GroupBox()
        Me.txtPlayFile4 = New System.Windows.Forms.TextBox()
        Me.btnPlayFile4 = New System.Windows.Forms.Button()
        Me.label8 = New System.Windows.Forms.Label()
        Me.txtPlayFile3 = New System.Windows.Forms.TextBox()
        Me.btnPlayFile3 = New System.Windows.Forms.Button()
        Me.label7 = New System.Windows.Forms.Label()
        Me.txtPlayFile2 = New System.Windows.Forms.TextBox()
        Me.btnPlayFile2 = New System.Windows.Forms.Button()
        Me.label6 = New System.Windows.Forms.Label()
        Me.txtPlayFile1 = New System.Windows.Forms.TextBox()
        Me.btnPlayFile1 = New System.Windows.Forms.Button()
        Me.label5 = New System.Windows.Forms.Label()
        Me.txtPlayFile0 = New System.Windows.Forms.TextBox()
        Me.btnPlayFile0 = New System.Windows.Forms.Button()
        Me.label4 = New System.Windows.Forms.Label()
        Me.pageCtlDial = New System.Windows.Forms.TabPage()
        Me.groupBox5 = New System.Windows.Forms.GroupBox()
        Me.txtDialPlayNum4 = New System.Windows.Forms.TextBox()
        Me.label14 = New System.Windows.Forms.Label()
        Me.txtDialPlayNum3 = New System.Windows.Forms.TextBox()
        Me.label13 = New System.Windows.Forms.Label()
        Me.txtDialPlayNum2 = New System.Windows.Forms.TextBox()
        Me.label12 = New System.Windows.Forms.Label()
        Me.txtDialPlayNum1 = New System.Windows.Forms.TextBox()
        Me.label11 = New System.Windows.Forms.Label()
        Me.groupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkDialSound = New System.Windows.Forms.CheckBox()
        Me.txtDialTime = New System.Windows.Forms.TextBox()
        Me.label10 = New System.Windows.Forms.Label()
        Me.txtDialLen = New System.Windows.Forms.TextBox()
        Me.label9 = New System.Windows.Forms.Label()
        Me.groupBox1 = New System.Windows.Forms.GroupBox()
        Me.lstSysMon = New System.Windows.Forms.ListView()
        Me.hdrSYsMon = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.btnChlNum1 = New System.Windows.Forms.Button()
        Me.lblLstChlMon4 = New System.Windows.Forms.Label()
        Me.hdrChlMon1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblLstChlMon3 = New System.Windows.Forms.Label()
        Me.lblLstChlMon2 = New System.Windows.Forms.Label()
        Me.tabChlMon = New System.Windows.Forms.TabControl()
        Me.pageChlMon = New System.Windows.Forms.TabPage()
        Me.lblBtnChlNum4 = New System.Windows.Forms.Label()
        Me.lblBtnChlNum3 = New System.Windows.Forms.Label()
        Me.lblBtnChlNum2 = New System.Windows.Forms.Label()
        Me.lstChlMon1 = New System.Windows.Forms.ListView()
        Me.tmrDevice = New System.Windows.Forms.Timer(Me.components)
        Me.tabChlCtrl.SuspendLayout()
        Me.pageCtlLine.SuspendLayout()
        Me.groupBox2.SuspendLayout()
        Me.pageCtlVoice.SuspendLayout()
        Me.groupBox3.SuspendLayout()
        Me.pageCtlDial.SuspendLayout()
        Me.groupBox5.SuspendLayout()
        Me.groupBox4.SuspendLayout()
        Me.groupBox1.SuspendLayout()
        Me.tabChlMon.SuspendLayout()
        Me.pageChlMon.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabChlCtrl
        '
        Me.tabChlCtrl.Controls.Add(Me.pageCtlLine)
        Me.tabChlCtrl.Controls.Add(Me.pageCtlVoice)
        Me.tabChlCtrl.Controls.Add(Me.pageCtlDial)
        Me.tabChlCtrl.Location = New System.Drawing.Point(7, 10)
        Me.tabChlCtrl.Name = "tabChlCtrl"
        Me.tabChlCtrl.SelectedIndex = 0
        Me.tabChlCtrl.Size = New System.Drawing.Size(277, 415)
        Me.tabChlCtrl.TabIndex = 0
        '
        'pageCtlLine
        '
        Me.pageCtlLine.BackColor = System.Drawing.SystemColors.Control
        Me.pageCtlLine.Controls.Add(Me.btnLineRelease)
        Me.pageCtlLine.Controls.Add(Me.groupBox2)
        Me.pageCtlLine.Controls.Add(Me.lblChlStat)
        Me.pageCtlLine.Controls.Add(Me.txtChlNum)
        Me.pageCtlLine.Controls.Add(Me.label1)
        Me.pageCtlLine.Location = New System.Drawing.Point(4, 22)
        Me.pageCtlLine.Name = "pageCtlLine"
        Me.pageCtlLine.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCtlLine.Size = New System.Drawing.Size(269, 389)
        Me.pageCtlLine.TabIndex = 0
        Me.pageCtlLine.Text = "回線制御"
        '
        'btnLineRelease
        '
        Me.btnLineRelease.Location = New System.Drawing.Point(13, 340)
        Me.btnLineRelease.Name = "btnLineRelease"
        Me.btnLineRelease.Size = New System.Drawing.Size(80, 25)
        Me.btnLineRelease.TabIndex = 4
        Me.btnLineRelease.Text = "回線開放"
        Me.btnLineRelease.UseVisualStyleBackColor = True
        '
        'groupBox2
        '
        Me.groupBox2.Controls.Add(Me.btnCallStop)
        Me.groupBox2.Controls.Add(Me.btnCallStart)
        Me.groupBox2.Controls.Add(Me.txtCallNum)
        Me.groupBox2.Controls.Add(Me.label3)
        Me.groupBox2.Controls.Add(Me.txtCallTime)
        Me.groupBox2.Controls.Add(Me.label2)
        Me.groupBox2.Location = New System.Drawing.Point(5, 40)
        Me.groupBox2.Name = "groupBox2"
        Me.groupBox2.Size = New System.Drawing.Size(259, 123)
        Me.groupBox2.TabIndex = 3
        Me.groupBox2.TabStop = False
        Me.groupBox2.Text = "自動発信"
        '
        'btnCallStop
        '
        Me.btnCallStop.Location = New System.Drawing.Point(100, 85)
        Me.btnCallStop.Name = "btnCallStop"
        Me.btnCallStop.Size = New System.Drawing.Size(80, 25)
        Me.btnCallStop.TabIndex = 5
        Me.btnCallStop.Text = "発信停止"
        Me.btnCallStop.UseVisualStyleBackColor = True
        '
        'btnCallStart
        '
        Me.btnCallStart.Location = New System.Drawing.Point(8, 85)
        Me.btnCallStart.Name = "btnCallStart"
        Me.btnCallStart.Size = New System.Drawing.Size(80, 25)
        Me.btnCallStart.TabIndex = 4
        Me.btnCallStart.Text = "発信開始"
        Me.btnCallStart.UseVisualStyleBackColor = True
        '
        'txtCallNum
        '
        Me.txtCallNum.Location = New System.Drawing.Point(75, 47)
        Me.txtCallNum.Name = "txtCallNum"
        Me.txtCallNum.Size = New System.Drawing.Size(175, 19)
        Me.txtCallNum.TabIndex = 3
        '
        'label3
        '
        Me.label3.AutoSize = True
        Me.label3.Location = New System.Drawing.Point(8, 50)
        Me.label3.Name = "label3"
        Me.label3.Size = New System.Drawing.Size(65, 12)
        Me.label3.TabIndex = 2
        Me.label3.Text = "発信先番号"
        '
        'txtCallTime
        '
        Me.txtCallTime.Location = New System.Drawing.Point(146, 18)
        Me.txtCallTime.Name = "txtCallTime"
        Me.txtCallTime.Size = New System.Drawing.Size(65, 19)
        Me.txtCallTime.TabIndex = 1
        Me.txtCallTime.Text = "3000"
        '
        'label2
        '
        Me.label2.AutoSize = True
        Me.label2.Location = New System.Drawing.Point(8, 22)
        Me.label2.Name = "label2"
        Me.label2.Size = New System.Drawing.Size(136, 12)
        Me.label2.TabIndex = 0
        Me.label2.Text = "相手応答待機時間[10ms]"
        '
        'lblChlStat
        '
        Me.lblChlStat.AutoSize = True
        Me.lblChlStat.Location = New System.Drawing.Point(160, 13)
        Me.lblChlStat.Name = "lblChlStat"
        Me.lblChlStat.Size = New System.Drawing.Size(55, 12)
        Me.lblChlStat.TabIndex = 2
        Me.lblChlStat.Text = "lblChlStat"
        '
        'txtChlNum
        '
        Me.txtChlNum.Location = New System.Drawing.Point(100, 10)
        Me.txtChlNum.Name = "txtChlNum"
        Me.txtChlNum.Size = New System.Drawing.Size(55, 19)
        Me.txtChlNum.TabIndex = 1
        Me.txtChlNum.Text = "1"
        Me.tipMain.SetToolTip(Me.txtChlNum, "回線制御するチャネル番号（チャネル情報表示ウィンドウをクリックすることでも設定可）")
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Location = New System.Drawing.Point(3, 13)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(90, 12)
        Me.label1.TabIndex = 0
        Me.label1.Text = "制御チャネル番号"
        '
        'pageCtlVoice
        '
        Me.pageCtlVoice.BackColor = System.Drawing.SystemColors.Control
        Me.pageCtlVoice.Controls.Add(Me.groupBox3)
        Me.pageCtlVoice.Location = New System.Drawing.Point(4, 22)
        Me.pageCtlVoice.Name = "pageCtlVoice"
        Me.pageCtlVoice.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCtlVoice.Size = New System.Drawing.Size(269, 389)
        Me.pageCtlVoice.TabIndex = 1
        Me.pageCtlVoice.Text = "音声ファイル"
        '
        'groupBox3
        '
        Me.groupBox3.Controls.Add(Me.txtPlayFile4)
        Me.groupBox3.Controls.Add(Me.btnPlayFile4)
        Me.groupBox3.Controls.Add(Me.label8)
        Me.groupBox3.Controls.Add(Me.txtPlayFile3)
        Me.groupBox3.Controls.Add(Me.btnPlayFile3)
        Me.groupBox3.Controls.Add(Me.label7)
        Me.groupBox3.Controls.Add(Me.txtPlayFile2)
        Me.groupBox3.Controls.Add(Me.btnPlayFile2)
        Me.groupBox3.Controls.Add(Me.label6)
        Me.groupBox3.Controls.Add(Me.txtPlayFile1)
        Me.groupBox3.Controls.Add(Me.btnPlayFile1)
        Me.groupBox3.Controls.Add(Me.label5)
        Me.groupBox3.Controls.Add(Me.txtPlayFile0)
        Me.groupBox3.Controls.Add(Me.btnPlayFile0)
        Me.groupBox3.Controls.Add(Me.label4)
        Me.groupBox3.Location = New System.Drawing.Point(5, 10)
        Me.groupBox3.Name = "groupBox3"
        Me.groupBox3.Size = New System.Drawing.Size(259, 293)
        Me.groupBox3.TabIndex = 0
        Me.groupBox3.TabStop = False
        Me.groupBox3.Text = "音声再生"
        '
        'txtPlayFile4
        '
        Me.txtPlayFile4.Location = New System.Drawing.Point(8, 261)
        Me.txtPlayFile4.Name = "txtPlayFile4"
        Me.txtPlayFile4.Size = New System.Drawing.Size(245, 19)
        Me.txtPlayFile4.TabIndex = 14
        Me.txtPlayFile4.Tag = "4"
        '
        'btnPlayFile4
        '
        Me.btnPlayFile4.Location = New System.Drawing.Point(207, 234)
        Me.btnPlayFile4.Name = "btnPlayFile4"
        Me.btnPlayFile4.Size = New System.Drawing.Size(45, 23)
        Me.btnPlayFile4.TabIndex = 13
        Me.btnPlayFile4.Tag = "4"
        Me.btnPlayFile4.Text = "参照"
        Me.btnPlayFile4.UseVisualStyleBackColor = True
        '
        'label8
        '
        Me.label8.AutoSize = True
        Me.label8.Location = New System.Drawing.Point(8, 240)
        Me.label8.Name = "label8"
        Me.label8.Size = New System.Drawing.Size(176, 12)
        Me.label8.TabIndex = 12
        Me.label8.Text = "音声ファイル#4 (ダイヤル入力エラー)"
        '
        'txtPlayFile3
        '
        Me.txtPlayFile3.Location = New System.Drawing.Point(8, 205)
        Me.txtPlayFile3.Name = "txtPlayFile3"
        Me.txtPlayFile3.Size = New System.Drawing.Size(245, 19)
        Me.txtPlayFile3.TabIndex = 11
        Me.txtPlayFile3.Tag = "3"
        '
        'btnPlayFile3
        '
        Me.btnPlayFile3.Location = New System.Drawing.Point(207, 178)
        Me.btnPlayFile3.Name = "btnPlayFile3"
        Me.btnPlayFile3.Size = New System.Drawing.Size(45, 23)
        Me.btnPlayFile3.TabIndex = 10
        Me.btnPlayFile3.Tag = "3"
        Me.btnPlayFile3.Text = "参照"
        Me.btnPlayFile3.UseVisualStyleBackColor = True
        '
        'label7
        '
        Me.label7.AutoSize = True
        Me.label7.Location = New System.Drawing.Point(8, 184)
        Me.label7.Name = "label7"
        Me.label7.Size = New System.Drawing.Size(149, 12)
        Me.label7.TabIndex = 9
        Me.label7.Text = "音声ファイル#3 (ダイヤル入力)"
        '
        'txtPlayFile2
        '
        Me.txtPlayFile2.Location = New System.Drawing.Point(8, 151)
        Me.txtPlayFile2.Name = "txtPlayFile2"
        Me.txtPlayFile2.Size = New System.Drawing.Size(245, 19)
        Me.txtPlayFile2.TabIndex = 8
        Me.txtPlayFile2.Tag = "2"
        '
        'btnPlayFile2
        '
        Me.btnPlayFile2.Location = New System.Drawing.Point(207, 124)
        Me.btnPlayFile2.Name = "btnPlayFile2"
        Me.btnPlayFile2.Size = New System.Drawing.Size(45, 23)
        Me.btnPlayFile2.TabIndex = 7
        Me.btnPlayFile2.Tag = "2"
        Me.btnPlayFile2.Text = "参照"
        Me.btnPlayFile2.UseVisualStyleBackColor = True
        '
        'label6
        '
        Me.label6.AutoSize = True
        Me.label6.Location = New System.Drawing.Point(8, 130)
        Me.label6.Name = "label6"
        Me.label6.Size = New System.Drawing.Size(149, 12)
        Me.label6.TabIndex = 6
        Me.label6.Text = "音声ファイル#2 (ダイヤル入力)"
        '
        'txtPlayFile1
        '
        Me.txtPlayFile1.Location = New System.Drawing.Point(8, 97)
        Me.txtPlayFile1.Name = "txtPlayFile1"
        Me.txtPlayFile1.Size = New System.Drawing.Size(245, 19)
        Me.txtPlayFile1.TabIndex = 5
        Me.txtPlayFile1.Tag = "1"
        '
        'btnPlayFile1
        '
        Me.btnPlayFile1.Location = New System.Drawing.Point(207, 70)
        Me.btnPlayFile1.Name = "btnPlayFile1"
        Me.btnPlayFile1.Size = New System.Drawing.Size(45, 23)
        Me.btnPlayFile1.TabIndex = 4
        Me.btnPlayFile1.Tag = "1"
        Me.btnPlayFile1.Text = "参照"
        Me.btnPlayFile1.UseVisualStyleBackColor = True
        '
        'label5
        '
        Me.label5.AutoSize = True
        Me.label5.Location = New System.Drawing.Point(8, 76)
        Me.label5.Name = "label5"
        Me.label5.Size = New System.Drawing.Size(149, 12)
        Me.label5.TabIndex = 3
        Me.label5.Text = "音声ファイル#1 (ダイヤル入力)"
        '
        'txtPlayFile0
        '
        Me.txtPlayFile0.Location = New System.Drawing.Point(8, 43)
        Me.txtPlayFile0.Name = "txtPlayFile0"
        Me.txtPlayFile0.Size = New System.Drawing.Size(245, 19)
        Me.txtPlayFile0.TabIndex = 2
        Me.txtPlayFile0.Tag = "0"
        '
        'btnPlayFile0
        '
        Me.btnPlayFile0.Location = New System.Drawing.Point(207, 16)
        Me.btnPlayFile0.Name = "btnPlayFile0"
        Me.btnPlayFile0.Size = New System.Drawing.Size(45, 23)
        Me.btnPlayFile0.TabIndex = 1
        Me.btnPlayFile0.Tag = "0"
        Me.btnPlayFile0.Text = "参照"
        Me.btnPlayFile0.UseVisualStyleBackColor = True
        '
        'label4
        '
        Me.label4.AutoSize = True
        Me.label4.Location = New System.Drawing.Point(8, 22)
        Me.label4.Name = "label4"
        Me.label4.Size = New System.Drawing.Size(157, 12)
        Me.label4.TabIndex = 0
        Me.label4.Text = "音声ファイル#0 (冒頭ガイダンス)"
        '
        'pageCtlDial
        '
        Me.pageCtlDial.BackColor = System.Drawing.SystemColors.Control
        Me.pageCtlDial.Controls.Add(Me.groupBox5)
        Me.pageCtlDial.Controls.Add(Me.groupBox4)
        Me.pageCtlDial.Location = New System.Drawing.Point(4, 22)
        Me.pageCtlDial.Name = "pageCtlDial"
        Me.pageCtlDial.Padding = New System.Windows.Forms.Padding(3)
        Me.pageCtlDial.Size = New System.Drawing.Size(269, 389)
        Me.pageCtlDial.TabIndex = 2
        Me.pageCtlDial.Text = "ダイヤル入力"
        '
        'groupBox5
        '
        Me.groupBox5.Controls.Add(Me.txtDialPlayNum4)
        Me.groupBox5.Controls.Add(Me.label14)
        Me.groupBox5.Controls.Add(Me.txtDialPlayNum3)
        Me.groupBox5.Controls.Add(Me.label13)
        Me.groupBox5.Controls.Add(Me.txtDialPlayNum2)
        Me.groupBox5.Controls.Add(Me.label12)
        Me.groupBox5.Controls.Add(Me.txtDialPlayNum1)
        Me.groupBox5.Controls.Add(Me.label11)
        Me.groupBox5.Location = New System.Drawing.Point(5, 125)
        Me.groupBox5.Name = "groupBox5"
        Me.groupBox5.Size = New System.Drawing.Size(259, 127)
        Me.groupBox5.TabIndex = 1
        Me.groupBox5.TabStop = False
        Me.groupBox5.Text = "再生ダイヤル番号"
        '
        'txtDialPlayNum4
        '
        Me.txtDialPlayNum4.Location = New System.Drawing.Point(85, 96)
        Me.txtDialPlayNum4.Name = "txtDialPlayNum4"
        Me.txtDialPlayNum4.ReadOnly = True
        Me.txtDialPlayNum4.Size = New System.Drawing.Size(165, 19)
        Me.txtDialPlayNum4.TabIndex = 7
        Me.txtDialPlayNum4.Tag = "4"
        Me.txtDialPlayNum4.Text = "上記以外"
        '
        'label14
        '
        Me.label14.AutoSize = True
        Me.label14.Location = New System.Drawing.Point(8, 100)
        Me.label14.Name = "label14"
        Me.label14.Size = New System.Drawing.Size(75, 12)
        Me.label14.TabIndex = 6
        Me.label14.Text = "音声ファイル#4"
        '
        'txtDialPlayNum3
        '
        Me.txtDialPlayNum3.Location = New System.Drawing.Point(85, 66)
        Me.txtDialPlayNum3.Name = "txtDialPlayNum3"
        Me.txtDialPlayNum3.Size = New System.Drawing.Size(165, 19)
        Me.txtDialPlayNum3.TabIndex = 5
        Me.txtDialPlayNum3.Tag = "3"
        Me.txtDialPlayNum3.Text = "03"
        '
        'label13
        '
        Me.label13.AutoSize = True
        Me.label13.Location = New System.Drawing.Point(8, 70)
        Me.label13.Name = "label13"
        Me.label13.Size = New System.Drawing.Size(75, 12)
        Me.label13.TabIndex = 4
        Me.label13.Text = "音声ファイル#3"
        '
        'txtDialPlayNum2
        '
        Me.txtDialPlayNum2.Location = New System.Drawing.Point(85, 42)
        Me.txtDialPlayNum2.Name = "txtDialPlayNum2"
        Me.txtDialPlayNum2.Size = New System.Drawing.Size(165, 19)
        Me.txtDialPlayNum2.TabIndex = 3
        Me.txtDialPlayNum2.Tag = "2"
        Me.txtDialPlayNum2.Text = "02"
        '
        'label12
        '
        Me.label12.AutoSize = True
        Me.label12.Location = New System.Drawing.Point(8, 46)
        Me.label12.Name = "label12"
        Me.label12.Size = New System.Drawing.Size(75, 12)
        Me.label12.TabIndex = 2
        Me.label12.Text = "音声ファイル#2"
        '
        'txtDialPlayNum1
        '
        Me.txtDialPlayNum1.Location = New System.Drawing.Point(85, 18)
        Me.txtDialPlayNum1.Name = "txtDialPlayNum1"
        Me.txtDialPlayNum1.Size = New System.Drawing.Size(165, 19)
        Me.txtDialPlayNum1.TabIndex = 1
        Me.txtDialPlayNum1.Tag = "1"
        Me.txtDialPlayNum1.Text = "01"
        '
        'label11
        '
        Me.label11.AutoSize = True
        Me.label11.Location = New System.Drawing.Point(8, 22)
        Me.label11.Name = "label11"
        Me.label11.Size = New System.Drawing.Size(75, 12)
        Me.label11.TabIndex = 0
        Me.label11.Text = "音声ファイル#1"
        '
        'groupBox4
        '
        Me.groupBox4.Controls.Add(Me.chkDialSound)
        Me.groupBox4.Controls.Add(Me.txtDialTime)
        Me.groupBox4.Controls.Add(Me.label10)
        Me.groupBox4.Controls.Add(Me.txtDialLen)
        Me.groupBox4.Controls.Add(Me.label9)
        Me.groupBox4.Location = New System.Drawing.Point(5, 10)
        Me.groupBox4.Name = "groupBox4"
        Me.groupBox4.Size = New System.Drawing.Size(259, 107)
        Me.groupBox4.TabIndex = 0
        Me.groupBox4.TabStop = False
        Me.groupBox4.Text = "入力オプション"
        '
        'chkDialSound
        '
        Me.chkDialSound.AutoSize = True
        Me.chkDialSound.Checked = True
        Me.chkDialSound.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDialSound.Location = New System.Drawing.Point(8, 80)
        Me.chkDialSound.Name = "chkDialSound"
        Me.chkDialSound.Size = New System.Drawing.Size(60, 16)
        Me.chkDialSound.TabIndex = 4
        Me.chkDialSound.Text = "信号音"
        Me.chkDialSound.UseVisualStyleBackColor = True
        '
        'txtDialTime
        '
        Me.txtDialTime.Location = New System.Drawing.Point(100, 41)
        Me.txtDialTime.Name = "txtDialTime"
        Me.txtDialTime.Size = New System.Drawing.Size(60, 19)
        Me.txtDialTime.TabIndex = 3
        Me.txtDialTime.Text = "1000"
        '
        'label10
        '
        Me.label10.AutoSize = True
        Me.label10.Location = New System.Drawing.Point(8, 45)
        Me.label10.Name = "label10"
        Me.label10.Size = New System.Drawing.Size(88, 12)
        Me.label10.TabIndex = 2
        Me.label10.Text = "待機時間[10ms]"
        '
        'txtDialLen
        '
        Me.txtDialLen.Location = New System.Drawing.Point(100, 18)
        Me.txtDialLen.Name = "txtDialLen"
        Me.txtDialLen.Size = New System.Drawing.Size(60, 19)
        Me.txtDialLen.TabIndex = 1
        Me.txtDialLen.Text = "2"
        '
        'label9
        '
        Me.label9.AutoSize = True
        Me.label9.Location = New System.Drawing.Point(8, 22)
        Me.label9.Name = "label9"
        Me.label9.Size = New System.Drawing.Size(53, 12)
        Me.label9.TabIndex = 0
        Me.label9.Text = "監視桁数"
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.lstSysMon)
        Me.groupBox1.Location = New System.Drawing.Point(7, 450)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(277, 251)
        Me.groupBox1.TabIndex = 1
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "システム・チャネル情報"
        '
        'lstSysMon
        '
        Me.lstSysMon.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.hdrSYsMon})
        Me.lstSysMon.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSysMon.FullRowSelect = True
        Me.lstSysMon.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstSysMon.HideSelection = False
        Me.lstSysMon.Location = New System.Drawing.Point(8, 21)
        Me.lstSysMon.Name = "lstSysMon"
        Me.lstSysMon.Size = New System.Drawing.Size(260, 221)
        Me.lstSysMon.TabIndex = 2
        Me.lstSysMon.Tag = ""
        Me.lstSysMon.UseCompatibleStateImageBehavior = False
        Me.lstSysMon.View = System.Windows.Forms.View.Details
        '
        'hdrSYsMon
        '
        Me.hdrSYsMon.Text = ""
        Me.hdrSYsMon.Width = 239
        '
        'btnChlNum1
        '
        Me.btnChlNum1.Location = New System.Drawing.Point(9, 11)
        Me.btnChlNum1.Name = "btnChlNum1"
        Me.btnChlNum1.Size = New System.Drawing.Size(32, 24)
        Me.btnChlNum1.TabIndex = 0
        Me.btnChlNum1.Tag = ""
        Me.btnChlNum1.Text = "1"
        Me.tipMain.SetToolTip(Me.btnChlNum1, "表示クリア")
        Me.btnChlNum1.UseVisualStyleBackColor = True
        '
        'lblLstChlMon4
        '
        Me.lblLstChlMon4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLstChlMon4.Location = New System.Drawing.Point(356, 375)
        Me.lblLstChlMon4.Name = "lblLstChlMon4"
        Me.lblLstChlMon4.Size = New System.Drawing.Size(340, 280)
        Me.lblLstChlMon4.TabIndex = 7
        Me.lblLstChlMon4.Text = "Chl4"
        Me.lblLstChlMon4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hdrChlMon1
        '
        Me.hdrChlMon1.Text = ""
        Me.hdrChlMon1.Width = 319
        '
        'lblLstChlMon3
        '
        Me.lblLstChlMon3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLstChlMon3.Location = New System.Drawing.Point(9, 375)
        Me.lblLstChlMon3.Name = "lblLstChlMon3"
        Me.lblLstChlMon3.Size = New System.Drawing.Size(340, 280)
        Me.lblLstChlMon3.TabIndex = 5
        Me.lblLstChlMon3.Text = "Chl3"
        Me.lblLstChlMon3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLstChlMon2
        '
        Me.lblLstChlMon2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLstChlMon2.Location = New System.Drawing.Point(356, 43)
        Me.lblLstChlMon2.Name = "lblLstChlMon2"
        Me.lblLstChlMon2.Size = New System.Drawing.Size(340, 280)
        Me.lblLstChlMon2.TabIndex = 3
        Me.lblLstChlMon2.Text = "Chl2"
        Me.lblLstChlMon2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tabChlMon
        '
        Me.tabChlMon.Controls.Add(Me.pageChlMon)
        Me.tabChlMon.Location = New System.Drawing.Point(291, 10)
        Me.tabChlMon.Name = "tabChlMon"
        Me.tabChlMon.SelectedIndex = 0
        Me.tabChlMon.Size = New System.Drawing.Size(713, 691)
        Me.tabChlMon.TabIndex = 3
        '
        'pageChlMon
        '
        Me.pageChlMon.BackColor = System.Drawing.SystemColors.Control
        Me.pageChlMon.Controls.Add(Me.btnChlNum1)
        Me.pageChlMon.Controls.Add(Me.lblLstChlMon4)
        Me.pageChlMon.Controls.Add(Me.lblLstChlMon3)
        Me.pageChlMon.Controls.Add(Me.lblLstChlMon2)
        Me.pageChlMon.Controls.Add(Me.lblBtnChlNum4)
        Me.pageChlMon.Controls.Add(Me.lblBtnChlNum3)
        Me.pageChlMon.Controls.Add(Me.lblBtnChlNum2)
        Me.pageChlMon.Controls.Add(Me.lstChlMon1)
        Me.pageChlMon.Location = New System.Drawing.Point(4, 22)
        Me.pageChlMon.Name = "pageChlMon"
        Me.pageChlMon.Padding = New System.Windows.Forms.Padding(3)
        Me.pageChlMon.Size = New System.Drawing.Size(705, 665)
        Me.pageChlMon.TabIndex = 0
        Me.pageChlMon.Tag = "0"
        Me.pageChlMon.Text = "レイアウト用タブページ"
        '
        'lblBtnChlNum4
        '
        Me.lblBtnChlNum4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBtnChlNum4.Location = New System.Drawing.Point(356, 343)
        Me.lblBtnChlNum4.Name = "lblBtnChlNum4"
        Me.lblBtnChlNum4.Size = New System.Drawing.Size(32, 24)
        Me.lblBtnChlNum4.TabIndex = 6
        Me.lblBtnChlNum4.Text = "Chl4"
        Me.lblBtnChlNum4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBtnChlNum3
        '
        Me.lblBtnChlNum3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBtnChlNum3.Location = New System.Drawing.Point(9, 343)
        Me.lblBtnChlNum3.Name = "lblBtnChlNum3"
        Me.lblBtnChlNum3.Size = New System.Drawing.Size(32, 24)
        Me.lblBtnChlNum3.TabIndex = 4
        Me.lblBtnChlNum3.Text = "Chl3"
        Me.lblBtnChlNum3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBtnChlNum2
        '
        Me.lblBtnChlNum2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBtnChlNum2.Location = New System.Drawing.Point(356, 11)
        Me.lblBtnChlNum2.Name = "lblBtnChlNum2"
        Me.lblBtnChlNum2.Size = New System.Drawing.Size(32, 24)
        Me.lblBtnChlNum2.TabIndex = 2
        Me.lblBtnChlNum2.Text = "Chl2"
        Me.lblBtnChlNum2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lstChlMon1
        '
        Me.lstChlMon1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.hdrChlMon1})
        Me.lstChlMon1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstChlMon1.FullRowSelect = True
        Me.lstChlMon1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstChlMon1.HideSelection = False
        Me.lstChlMon1.Location = New System.Drawing.Point(9, 43)
        Me.lstChlMon1.Name = "lstChlMon1"
        Me.lstChlMon1.Size = New System.Drawing.Size(340, 280)
        Me.lstChlMon1.TabIndex = 1
        Me.lstChlMon1.Tag = ""
        Me.lstChlMon1.UseCompatibleStateImageBehavior = False
        Me.lstChlMon1.View = System.Windows.Forms.View.Details
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1010, 710)
        Me.Controls.Add(Me.tabChlCtrl)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.tabChlMon)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "自動応答サンプル - VB2005"
        Me.tabChlCtrl.ResumeLayout(False)
        Me.pageCtlLine.ResumeLayout(False)
        Me.pageCtlLine.PerformLayout()
        Me.groupBox2.ResumeLayout(False)
        Me.groupBox2.PerformLayout()
        Me.pageCtlVoice.ResumeLayout(False)
        Me.groupBox3.ResumeLayout(False)
        Me.groupBox3.PerformLayout()
        Me.pageCtlDial.ResumeLayout(False)
        Me.groupBox5.ResumeLayout(False)
        Me.groupBox5.PerformLayout()
        Me.groupBox4.ResumeLayout(False)
        Me.groupBox4.PerformLayout()
        Me.groupBox1.ResumeLayout(False)
        Me.tabChlMon.ResumeLayout(False)
        Me.pageChlMon.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents tabChlCtrl As System.Windows.Forms.TabControl
    Private WithEvents pageCtlLine As System.Windows.Forms.TabPage
    Private WithEvents btnLineRelease As System.Windows.Forms.Button
    Private WithEvents groupBox2 As System.Windows.Forms.GroupBox
    Private WithEvents btnCallStop As System.Windows.Forms.Button
    Private WithEvents btnCallStart As System.Windows.Forms.Button
    Private WithEvents txtCallNum As System.Windows.Forms.TextBox
    Private WithEvents label3 As System.Windows.Forms.Label
    Private WithEvents txtCallTime As System.Windows.Forms.TextBox
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents lblChlStat As System.Windows.Forms.Label
    Private WithEvents txtChlNum As System.Windows.Forms.TextBox
    Private WithEvents tipMain As System.Windows.Forms.ToolTip
    Private WithEvents label1 As System.Windows.Forms.Label
    Private WithEvents pageCtlVoice As System.Windows.Forms.TabPage
    Private WithEvents groupBox3 As System.Windows.Forms.GroupBox
    Private WithEvents txtPlayFile4 As System.Windows.Forms.TextBox
    Private WithEvents btnPlayFile4 As System.Windows.Forms.Button
    Private WithEvents label8 As System.Windows.Forms.Label
    Private WithEvents txtPlayFile3 As System.Windows.Forms.TextBox
    Private WithEvents btnPlayFile3 As System.Windows.Forms.Button
    Private WithEvents label7 As System.Windows.Forms.Label
    Private WithEvents txtPlayFile2 As System.Windows.Forms.TextBox
    Private WithEvents btnPlayFile2 As System.Windows.Forms.Button
    Private WithEvents label6 As System.Windows.Forms.Label
    Private WithEvents txtPlayFile1 As System.Windows.Forms.TextBox
    Private WithEvents btnPlayFile1 As System.Windows.Forms.Button
    Private WithEvents label5 As System.Windows.Forms.Label
    Private WithEvents txtPlayFile0 As System.Windows.Forms.TextBox
    Private WithEvents btnPlayFile0 As System.Windows.Forms.Button
    Private WithEvents label4 As System.Windows.Forms.Label
    Private WithEvents pageCtlDial As System.Windows.Forms.TabPage
    Private WithEvents groupBox5 As System.Windows.Forms.GroupBox
    Private WithEvents txtDialPlayNum4 As System.Windows.Forms.TextBox
    Private WithEvents label14 As System.Windows.Forms.Label
    Private WithEvents txtDialPlayNum3 As System.Windows.Forms.TextBox
    Private WithEvents label13 As System.Windows.Forms.Label
    Private WithEvents txtDialPlayNum2 As System.Windows.Forms.TextBox
    Private WithEvents label12 As System.Windows.Forms.Label
    Private WithEvents txtDialPlayNum1 As System.Windows.Forms.TextBox
    Private WithEvents label11 As System.Windows.Forms.Label
    Private WithEvents groupBox4 As System.Windows.Forms.GroupBox
    Private WithEvents chkDialSound As System.Windows.Forms.CheckBox
    Private WithEvents txtDialTime As System.Windows.Forms.TextBox
    Private WithEvents label10 As System.Windows.Forms.Label
    Private WithEvents txtDialLen As System.Windows.Forms.TextBox
    Private WithEvents label9 As System.Windows.Forms.Label
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents lstSysMon As System.Windows.Forms.ListView
    Private WithEvents hdrSYsMon As System.Windows.Forms.ColumnHeader
    Private WithEvents btnChlNum1 As System.Windows.Forms.Button
    Private WithEvents lblLstChlMon4 As System.Windows.Forms.Label
    Private WithEvents hdrChlMon1 As System.Windows.Forms.ColumnHeader
    Private WithEvents lblLstChlMon3 As System.Windows.Forms.Label
    Private WithEvents lblLstChlMon2 As System.Windows.Forms.Label
    Private WithEvents tabChlMon As System.Windows.Forms.TabControl
    Private WithEvents pageChlMon As System.Windows.Forms.TabPage
    Private WithEvents lblBtnChlNum4 As System.Windows.Forms.Label
    Private WithEvents lblBtnChlNum3 As System.Windows.Forms.Label
    Private WithEvents lblBtnChlNum2 As System.Windows.Forms.Label
    Private WithEvents lstChlMon1 As System.Windows.Forms.ListView
    Private WithEvents tmrDevice As System.Windows.Forms.Timer

End Class
