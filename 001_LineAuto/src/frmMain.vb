' Drives an automatic telephone line console over the Wtmx library: a device control handle is
' created at load, and a timer polls until the device attaches and then pulls one command per
' channel on each tick. Each channel's CHL_TBL.INFO entry holds a status, nStat, and a call stage,
' nStage. Device commands and the call, stop and release buttons move the stage through NextStage.
' A call is answered or placed, a head voice file is played, dialed digits are collected, a reply
' chosen by those digits is played and the line is released. Every event is logged as rows in a
' per-channel ListView generated from template controls.
Option Strict On
Option Explicit On 

Imports WtMx6Lib

Public Class frmMain
    ''' <summary>
    ''' Capacity passed to the CHL_TBL constructor for m_chlInfo; the range checks in this class use
    ''' m_chlInfo.LastNumber, not this constant.
    ''' </summary>
    Public Const NORMAL_CHL_MAX As Integer = 60                         '通常のチャネル数
    Public Const CHLCTRL_PAGE_MAX As Integer = 3                        '1チャネル制御ページに表示するチャネル数
    ''' <summary>
    ''' Channels per monitor tab page. InitChlMonCtrl starts a page at a channel number that leaves
    ''' remainder 1 and closes it at remainder 0, so with 4 the pages hold 1–4, 5–8 and so on. It
    ''' also indexes the four-entry template control arrays, so it must stay at most 4.
    ''' </summary>
    Public Const CHLMON_LINE_MAX As Integer = 4                         '通常チャネルモニタに表示する行数
    ''' <summary>
    ''' Row limit for each monitor ListView; SetChlMonText drops the oldest rows once a list holds
    ''' more than this.
    ''' </summary>
    Public Const CHLMON_ITEM_MAX As Integer = 500                       '通常チャネルモニタに表示する行数
    ''' <summary>
    ''' Timer interval in milliseconds while no device is attached; tmrDevice_Tick polls for
    ''' attachment at this pace and switches to DETACH_TIME once attached.
    ''' </summary>
    Public Const ATTACH_TIME As Integer = 1000                          'デバイス接続完了検出時間[1m秒]
    ''' <summary>
    ''' Timer interval in milliseconds while attached; each tick checks for removal and reads at
    ''' most one command per channel, so this sets the command polling rate.
    ''' </summary>
    Public Const DETACH_TIME As Integer = 10                            'デバイス取外完了検出時間[1m秒]

    'システム関連
    Public m_txtPlayFileTbl As TextBox()                                'フォームの音声編集ボックス管理テーブル
    ''' <summary>
    ''' Dial match boxes. When the dialed digits equal a box's text, NextStage plays the voice
    ''' number held in that box's Tag. Their index order pairs with p_strPlayDialTbl in GetLinePara.
    ''' </summary>
    Public m_txtDialPlayNumTbl As TextBox()                             'フォームのダイヤル再生番号編集ボックス管理テーブル
    Public m_strProgTitle As String                                     'プログラムのタイトル名
    Public m_strProgDir As String                                       '定型発呼ファイル格納ディレクトリ名
    Public m_nDllVer As Integer = 0                                     'DLLバージョン(0x04030200→v4.3.2.x00)
    ''' <summary>
    ''' -1 means no control handle. frmMain_Load sets it, and frmMain_FormClosed closes it only when
    ''' it is not -1 and then resets it.
    ''' </summary>
    Public m_hWtmx As Integer = -1                                      'デバイス制御ハンドル
    ''' <summary>
    ''' Set by GetOpenHandle in IsAttached and returned to INVALID_HANDLE_VALUE by IsDetached and on
    ''' close.
    ''' </summary>
    Public m_hDevice As IntPtr = Wtmx.INVALID_HANDLE_VALUE              'デバイスハンドル
    ''' <summary>
    ''' Filled in IsAttached; its dwSysChlNum lets tmrDevice_Tick tell the system channel from line
    ''' channels.
    ''' </summary>
    Public m_devInfo As New Wtmx.DEVICE_HANDLE_INFO                     'デバイス情報
    ''' <summary>
    ''' Switched only by tmrDevice_Tick. While it is False, IsChlCtrl returns -1 and SetChlStatText
    ''' shows the not-connected text, which blocks every button action.
    ''' </summary>
    Public m_bAttached As Boolean = False                               'デバイス接続状態(True=接続済、False=取外済)
    ''' <summary>
    ''' Item(0) is the system entry whose nNumber is overwritten with the device's system channel
    ''' number on attach; the remaining entries are line channels checked against LastNumber.
    ''' </summary>
    Public m_chlInfo As New CHL_TBL(NORMAL_CHL_MAX)                     'チャネル情報管理構造体

    ''' <summary>
    ''' フォーム起動処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント・パラメータ</param>
    ''' <remarks></remarks>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Builds the control tables and monitor pages, checks the DLL version, creates the device
        ' control handle and starts attachment polling. Each failure closes the form before the
        ' timer is enabled, so no polling runs without a handle.
        Dim nPlayNum As Integer, nPos As Integer

        ' Layout stays suspended while InitChlMonCtrl creates the per-channel tab pages, and it is
        ' resumed before any message box can appear.
        Me.SuspendLayout()
        '音声編集ボックス管理テーブル作成
        m_txtPlayFileTbl = New TextBox() _
        { _
            txtPlayFile0, txtPlayFile1, txtPlayFile2, txtPlayFile3, txtPlayFile4 _
        }
        ' The three dial match boxes pair by index with p_strPlayDialTbl in GetLinePara.
        m_txtDialPlayNumTbl = New TextBox() _
        { _
            txtDialPlayNum1, txtDialPlayNum2, txtDialPlayNum3 _
        }

        'プログラムのタイトル名を取得
        'Note ApplicationInfoではなくReflectionを使用する訳は、
        ' 本サンプルプログラムをVS2005またはVC#にてコンパイルする場合、
        ' 管理コードからApplicationInfoクラスを使用することが不可なため
        m_strProgTitle = Me.GetType.Assembly.GetName.Name

        '実行ファイルのディレクトリ名を取得
        m_strProgDir = Application.ExecutablePath
        ' The trailing directory separator is kept so that file names can be appended directly.
        ' With no separator, or only one at index 0, the path is left as it is.
        nPos = m_strProgDir.LastIndexOf(IO.Path.DirectorySeparatorChar)
        If nPos > 0 Then
            m_strProgDir = m_strProgDir.Remove(nPos + 1)
        End If

        '音声ファイル名を設定
        nPlayNum = 0
        ' Gives each voice box a default name beside the executable, Sample0.wav through
        ' Sample4.wav. Box 0 is the one NextStage plays first after a call connects, and box 4 is
        ' the reply used when no dial box matches.
        While nPlayNum <= m_txtPlayFileTbl.Length - 1
            m_txtPlayFileTbl(nPlayNum).Text = String.Format("{0}Sample{1}.wav", m_strProgDir, nPlayNum)
            nPlayNum += 1
        End While

        'チャネルモニタ制御の初期処理
        InitChlMonCtrl()
        Me.ResumeLayout(False)

        'DLLバージョンを取得
        Console.WriteLine("Lib Version = v{0}.{1}.{2}.{3}", _
                          Wtmx.LIB_VERSION >> 48, (Wtmx.LIB_VERSION >> 32) And &HFFFFL, _
                          (Wtmx.LIB_VERSION >> 16) And &HFFFFL, Wtmx.LIB_VERSION And &HFFFFL)
        ' LIB_VERSION is printed as four 16-bit fields from high to low, and the DLL version as
        ' four 8-bit fields, so &H01000301 prints as v1.0.3.1. That is exactly the threshold
        ' tested next, and any lower value ends the program.
        m_nDllVer = Wtmx.GetDllVersion()
        Console.WriteLine("Dll Version = v{0}.{1}.{2}.{3}", _
                          m_nDllVer >> 24, (m_nDllVer >> 16) And &HFF, _
                          (m_nDllVer >> 8) And &HFF, m_nDllVer And &HFF)

        '最新のDLLドライバが導入されているかを確認
        If m_nDllVer < &H1000301 Then                                'バージョン1.0.3.1より前の場合
            MessageBox.Show _
                ( _
                    "本アプリケーションの実行には、バージョン1.0.3.1以上のDLLドライバが必要です。", _
                    m_strProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation _
                )
            ' The form closes from inside Load while m_hWtmx is still -1, so FormClosed skips the
            ' device cleanup.
            Me.Close()                                              '異常終了
            Exit Sub
        End If

        '例）デバイス制御ハンドルを作成(デバイスロケータが0、デバイスIDが0)
        m_hWtmx = Wtmx.CreateDeviceHandle _
            ( _
                0, 0, 1 _
            )
        ' CreateDeviceHandle reports failure as -1, the same sentinel that the field default and
        ' FormClosed use.
        If m_hWtmx = -1 Then
            MessageBox.Show _
                ( _
                    "デバイス制御ハンドルの作成に失敗しました。", _
                    m_strProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation _
                )
            Me.Close()                                              '異常終了
            Exit Sub
        End If

        ' Every entry starts removed and idle. The tick handler promotes a channel only after its
        ' attach and start commands arrive.
        For Each chlInfoItem As CHL_TBL.INFO In m_chlInfo.Items
            chlInfoItem.nStat = CHLSTAT.Remove
            chlInfoItem.nStage = CHLSTAGE.Waiting
        Next

        SetChlStatText()                                            'ステータスバーの表示設定
        m_bAttached = False                                         'デバイス接続状態をクリア
        ' Polling starts at the slow attach interval; tmrDevice_Tick switches intervals as the
        ' attach state changes.
        tmrDevice.Interval = ATTACH_TIME
        tmrDevice.Enabled = True                                    'デバイス検出タイマーをオン
    End Sub

    ''' <summary>
    '''フォーム終了処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント・パラメータ</param>
    ''' <remarks></remarks>
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' The timer stops first so that no tick polls the handle while it is being closed.
        tmrDevice.Enabled = False
        If m_hWtmx <> -1 Then
            'アプリケーション終了時に、デバイスが接続状態ならば
            If m_bAttached Then
                For Each chlInfoItem As CHL_TBL.INFO In m_chlInfo.Items
                    ' The status test uses the same Available threshold as IsChlCtrl, so the
                    ' channels released are the ones the buttons could control.
                    If chlInfoItem.nStat >= CHLSTAT.Available Then
                        '回線を解放
                        'Note アプリケーション終了時にデバイスがビジーの場合は、
                        ' 結果に関係なくアプリケーションを終了する
                        Wtmx.ReleaseLine(m_hWtmx, chlInfoItem.nNumber, 0, 0)
                    End If
                Next
            End If

            'デバイス制御の終了
            Wtmx.CloseDeviceHandle(m_hWtmx)
            ' Both handles go back to their initial not-open values.
            m_hWtmx = -1
            m_hDevice = Wtmx.INVALID_HANDLE_VALUE
        End If
    End Sub

    ''' <summary>
    ''' 自動発信開始ボタンクリック処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント・パラメータ</param>
    ''' <remarks></remarks>
    Private Sub btnCallStart_Click(sender As Object, e As EventArgs) Handles btnCallStart.Click
        ' Starts an outbound call on the channel typed in txtChlNum. Only the move to Calling
        ' happens here; the answer or failure arrives later as a command in tmrDevice_Tick, which
        ' moves the channel to Connect or back to Waiting.
        Dim nChlNum As Integer, chlInfoItem As CHL_TBL.INFO
        Dim nTime As Integer, strNum As String

        'チャネル制御の可否判定
        nChlNum = IntTryParse(txtChlNum.Text)
        ' Every non-zero IsChlCtrl result (detached, stopped or out of range) shows the same
        ' message.
        If IsChlCtrl(nChlNum) <> 0 Then
            MessageBox.Show("指定されたチャネルは使用できません。", m_strProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '回線使用状態の確認。既に回線を使用中の場合は失敗とする
        chlInfoItem = m_chlInfo.Item(nChlNum)
        ' A stage above Waiting means a call, dial input or playback is under way; only an idle
        ' channel passes.
        If chlInfoItem.nStage > CHLSTAGE.Waiting Then
            MessageBox.Show("回線使用中のため、実行できません。", m_strProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '相手応答待機時間を取得
        nTime = IntTryParse(txtCallTime.Text)
        ' The answer wait time is clamped to 0..&HFFFF, so a typed 70000 becomes 65535 and text
        ' that fails to parse becomes 0.
        If nTime < 0 Then
            nTime = 0
        End If
        If nTime > &HFFFF Then
            nTime = &HFFFF
        End If

        '発信先番号を取得
        strNum = txtCallNum.Text.Trim()

        '自動発信開始
        If Wtmx.StartCall(m_hWtmx, chlInfoItem.nNumber, strNum, nTime, 0) = True Then
            ' Only a successful start moves the stage, so a failed start leaves the channel at
            ' Waiting and a retry is allowed.
            chlInfoItem.nStage = CHLSTAGE.Calling 'Note 自動発信成功時に状態遷移
            strNum = String.Format("自動発信<{0}>", strNum)
        Else
            strNum = "自動発信開始失敗"
        End If
        ' The result is logged either way, and on success the monitor text shows the dialed
        ' number.
        SetChlMonText(chlInfoItem, strNum)
    End Sub

    ''' <summary>
    ''' 発信停止ボタンクリック処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント・パラメータ</param>
    ''' <remarks></remarks>
    Private Sub btnCallStop_Click(sender As Object, e As EventArgs) Handles btnCallStop.Click
        ' Requests that the call stop. The stage stays at Calling here and is moved by the call
        ' end command in tmrDevice_Tick, which returns the channel to Waiting for any result other
        ' than an answer.
        Dim nChlNum As Integer, chlInfoItem As CHL_TBL.INFO

        'チャネル制御の可否判定
        nChlNum = IntTryParse(txtChlNum.Text)
        If IsChlCtrl(nChlNum) <> 0 Then
            MessageBox.Show("指定されたチャネルは使用できません。", m_strProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '発信状態の確認
        chlInfoItem = m_chlInfo.Item(nChlNum)
        ' Only the Calling stage can be stopped; a connected call is ended with the release button
        ' instead.
        If chlInfoItem.nStage <> CHLSTAGE.Calling Then
            MessageBox.Show("未発信のため、実行できません。", m_strProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '自動発信停止
        If Wtmx.StopCall(m_hWtmx, chlInfoItem.nNumber, 0) <> True Then
            ' Only a failure is logged here; a stop that succeeds is reported later through the
            ' call end command.
            SetChlMonText(chlInfoItem, "自動発信停止失敗")
        End If
    End Sub

    ''' <summary>
    ''' 回線開放ボタンクリック処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント・パラメータ</param>
    ''' <remarks></remarks>
    Private Sub btnLineRelease_Click(sender As System.Object, e As System.EventArgs) Handles btnLineRelease.Click
        ' Ends a call in progress by sending the channel to Disconnect, where NextStage releases
        ' the line and turns incoming call watching back on.
        Dim nChlNum As Integer, chlInfoItem As CHL_TBL.INFO

        'チャネル制御の可否判定
        nChlNum = IntTryParse(txtChlNum.Text)
        If IsChlCtrl(nChlNum) <> 0 Then
            MessageBox.Show("指定されたチャネルは使用できません。", m_strProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '通話状態の確認
        chlInfoItem = m_chlInfo.Item(nChlNum)
        ' The call window runs from Connect up to, but not including, Disconnect, which is the
        ' same range NextStage's Disconnect branch accepts; Waiting and Calling channels are
        ' refused.
        If chlInfoItem.nStage < CHLSTAGE.Connect Or chlInfoItem.nStage >= CHLSTAGE.Disconnect Then
            MessageBox.Show("非通話状態のため、実行できません。", m_strProgTitle, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        '回線開放
        NextStage(chlInfoItem, CHLSTAGE.Disconnect)
    End Sub

    ''' <summary>
    '''「参照」ボタンクリック処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント・パラメータ</param>
    ''' <remarks></remarks>
    Private Sub btnPlayFile_Click(sender As System.Object, e As System.EventArgs) Handles btnPlayFile4.Click, btnPlayFile3.Click, btnPlayFile2.Click, btnPlayFile1.Click, btnPlayFile0.Click
        ' Shared by the five browse buttons. Each button's Tag holds the index of its voice box,
        ' so the Tag must parse to 0..4.
        Dim openDlg As OpenFileDialog = New OpenFileDialog, btnCtrl As Button
        Dim nPlayNum As Integer, txtCtrl As TextBox

        openDlg.CheckFileExists = True                  'ファイル必須
        openDlg.CheckPathExists = True                  'パス必須
        openDlg.DefaultExt = "wav"                      '拡張子
        openDlg.FileName = ""                           'デフォルトファイル名
        openDlg.Filter = "WAVEファイル(*.wav)|*.wav|すべてのファイル(*.*)|*.*"   'フィルタリング
        openDlg.FilterIndex = 1                         'デフォルトのフィルタ
        openDlg.InitialDirectory = ""                   'ルート
        openDlg.Multiselect = False                     '単一選択
        openDlg.RestoreDirectory = False                'カレント・ディレクトリを保持しない
        openDlg.ShowReadOnly = False                    '読み取り専用チェックを表示しない
        If openDlg.ShowDialog() = DialogResult.OK Then  '選択された
            btnCtrl = CType(sender, Button)
            ' A Tag that fails to parse becomes 0, so the file name goes into box 0.
            nPlayNum = IntTryParse(btnCtrl.Tag.ToString)
            txtCtrl = m_txtPlayFileTbl(nPlayNum)
            txtCtrl.Text = openDlg.FileName             'テキストボックスに設定
        End If
    End Sub

    ''' <summary>
    ''' 音声編集テキストボックステキスト変化処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント・パラメータ</param>
    ''' <remarks></remarks>
    Private Sub txtPlayFile_TextChanged(sender As Object, e As System.EventArgs) Handles txtPlayFile0.TextChanged, txtPlayFile4.TextChanged, txtPlayFile3.TextChanged, txtPlayFile2.TextChanged, txtPlayFile1.TextChanged
        ' Mirrors the box text into its tooltip so the whole path shows on hover, including the
        ' defaults set at load.
        Dim txtCtrl As TextBox

        txtCtrl = CType(sender, TextBox)
        tipMain.SetToolTip(txtCtrl, txtCtrl.Text)
    End Sub

    ''' <summary>
    ''' 表示クリアボタンクリック処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント・パラメータ</param>
    ''' <remarks></remarks>
    Private Sub btnChlNum_Click(sender As Object, e As System.EventArgs) Handles btnChlNum1.Click
        ' Clears only the monitor of the channel whose generated button was clicked;
        ' InitChlMonCtrl set the button's Tag to that channel entry.
        Dim btnCtrl As Button, chlInfoItem As CHL_TBL.INFO
        btnCtrl = CType(sender, Button)                         'コントロール
        chlInfoItem = CType(btnCtrl.Tag, CHL_TBL.INFO)          'チャネルテーブル参照
        chlInfoItem.lstMon.Items.Clear()                        'モニタ画面クリア
    End Sub

    ''' <summary>
    ''' チャネル情報モニタ受信時フォーカス設定処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント・パラメータ</param>
    ''' <remarks></remarks>
    Private Sub lstChlMon_Enter(sender As System.Object, e As System.EventArgs) Handles lstChlMon1.Enter
        ' Focusing a channel monitor copies its channel number into txtChlNum, which the call,
        ' stop and release buttons and SetChlStatText all read.
        Dim lstCtrl As ListView, chlInfoItem As CHL_TBL.INFO
        lstCtrl = CType(sender, ListView)                       'コントロール
        chlInfoItem = CType(lstCtrl.Tag, CHL_TBL.INFO)          'チャネルテーブル参照
        txtChlNum.Text = chlInfoItem.nNumber.ToString()         'チャネル情報をセット
    End Sub

    ''' <summary>
    '''デバイス検出タイマー処理
    ''' </summary>
    ''' <param name="sender">コントロール</param>
    ''' <param name="e">イベント・パラメータ</param>
    ''' <remarks></remarks>
    Private Sub tmrDevice_Tick(sender As Object, e As EventArgs) Handles tmrDevice.Tick
        ' Acts as a state machine on each tick: while detached it tries to attach, and while
        ' attached it first checks for removal and otherwise pulls at most one command from each
        ' channel and dispatches on its code. Attach and detach change the timer interval and
        ' return early, so commands are read only on ticks where the device stays attached.
        Dim chlCmd As Wtmx.CHLCMD, chlInfoItem As CHL_TBL.INFO
        Dim strText As String, nRet As Integer, nPos As Integer, strInfo As String

        If m_bAttached = False Then                         'デバイス取外中の場合
            If IsAttached() Then
                m_bAttached = True
                ' Once attached, ticks speed up to DETACH_TIME so commands are read promptly.
                tmrDevice.Interval = DETACH_TIME
            End If
            SetChlStatText()
            Exit Sub
        End If

        If IsDetached() Then                                'デバイス接続中で、取外完了した場合
            m_bAttached = False
            ' Detaching returns to the slow interval; IsDetached has already reset every channel.
            tmrDevice.Interval = ATTACH_TIME
            SetChlStatText()
            Exit Sub
        End If

        'デバイス接続中の場合
        For Each chlInfoItem In m_chlInfo.Items
            ' Creating a fresh CHLCMD for each channel keeps an earlier channel's data from
            ' carrying into this one.
            chlCmd = New Wtmx.CHLCMD
            strText = ""
            nRet = -1
            If IsReceived(chlInfoItem.nNumber, chlCmd) Then  'データ受信処理が成功した場合

                '受信データによる処理実行
                Select Case chlCmd.wCommand
                    Case Wtmx.VOICEENDCMD                   '音声再生停止
                        '再生結果を確認
                        strInfo = ""
                        nPos = 0
                        strText = String.Format("> 音声#{0}再生", chlInfoItem.nPlayNum)
                        nRet = Wtmx.GetVoiceState(m_hWtmx, chlInfoItem.nNumber, nPos)
                        ' Only results at or above &H10000000 are reported; a lower value logs
                        ' nothing and leaves the stage as it is.
                        If nRet >= &H10000000 Then
                            GetVoiceStatText(nRet, nPos, strInfo)
                            strText &= strInfo
                            SetChlMonText(chlInfoItem, strText)
                            ' Completion advances the call only from HeadPlay, or from DialPlay up
                            ' to Disconnect. For example, HeadPlay moves on to dial input and
                            ' DialPlay moves on to Disconnect; in any other stage the end notice
                            ' is only logged.
                            If chlInfoItem.nStage = CHLSTAGE.HeadPlay Or (chlInfoItem.nStage >= CHLSTAGE.DialPlay And chlInfoItem.nStage < CHLSTAGE.Disconnect) Then
                                NextStage(chlInfoItem, CHLSTAGE.NextProc) 'Note 再生が完了した場合に状態遷移
                            End If
                        End If
                    Case &H8080S                            'チャネル接続
                        ' The system channel only logs the attach. A line channel moves from
                        ' Remove to Ready, and a channel already past Remove keeps its status.
                        If chlInfoItem.nNumber <> m_devInfo.dwSysChlNum Then
                            If chlInfoItem.nStat = CHLSTAT.Remove Then
                                chlInfoItem.nStat = CHLSTAT.Ready
                            End If
                            GetChlReadyText(chlCmd, strText)
                        Else
                            strText = "チャネル起動(接続)"
                        End If
                        SetChlMonText(chlInfoItem, strText)
                    Case &H8081S                            'チャネル取外
                        ' Removal resets the channel to its initial Remove/Waiting pair, and the
                        ' dashed row separates its earlier history.
                        chlInfoItem.nStat = CHLSTAT.Remove
                        chlInfoItem.nStage = CHLSTAGE.Waiting
                        SetChlMonText(chlInfoItem, "チャネル取外")
                        SetChlMonText(chlInfoItem, "----------------------------------------")
                    Case &H8082S                            'チャネル起動
                        SetChlMonText(chlInfoItem, "チャネル起動")
                        If chlInfoItem.nStat = CHLSTAT.Ready Then
                            chlInfoItem.nStat = CHLSTAT.Start
                            '起動したチャネルの回線を開放
                            Wtmx.ReleaseLine(m_hWtmx, chlInfoItem.nNumber, 0, 0)
                            ' The stage is forced to Disconnect before NextStage(Waiting) because
                            ' NextStage skips re-arming when the previous stage is below Calling.
                            ' From Disconnect it calls WatchCalledConn and ends at Waiting. Only a
                            ' Ready channel gets here, so a repeated start notice is only logged.
                            chlInfoItem.nStage = CHLSTAGE.Disconnect
                            NextStage(chlInfoItem, CHLSTAGE.Waiting)
                        End If
                    Case &H8090S, &H8092S : GetCalledInfoText(chlCmd, strText)        '着信・発信情報
                        ' Incoming and outgoing information notices share one decoder.
                        ' GetCalledInfoText separates fields with LF, which SetChlMonText turns
                        ' into extra rows.
                        SetChlMonText(chlInfoItem, "> " & strText)
                    Case &H8091S, &H8093S : nRet = GetCalledLineText(chlCmd, strText) '着信・発信回線状態
                        If nRet = 1 Then                    '通話開始を検出した場合
                            ' nRet is 1 only for the incoming line state in which this terminal
                            ' answered. The call is accepted only when the channel is at Available
                            ' or above and idle at Waiting; otherwise the line is released at
                            ' once.
                            If chlInfoItem.nStat < CHLSTAT.Available Or chlInfoItem.nStage > CHLSTAGE.Waiting Then
                                '回線待機中でないならば回線開放
                                Wtmx.ReleaseLine(m_hWtmx, chlInfoItem.nNumber, 0, 0)
                                SetChlMonText(chlInfoItem, "> 着信応答不可")
                            Else
                                SetChlMonText(chlInfoItem, vbLf & "着信応答")
                                NextStage(chlInfoItem, CHLSTAGE.Connect)
                            End If
                        ElseIf nRet = 0 And chlInfoItem.nStage >= CHLSTAGE.Connect And chlInfoItem.nStage < CHLSTAGE.Disconnect Then
                            '通話中に回線切断を検出した場合
                            SetChlMonText(chlInfoItem, strText)
                            NextStage(chlInfoItem, CHLSTAGE.Disconnect)
                        Else
                            SetChlMonText(chlInfoItem, "> " & strText)
                        End If
                    Case &H8210S                            '自動発信・ダイヤル発呼終了
                        nRet = GetCallEndText(chlCmd, strText)
                        ' nRet is 1 only when caData(0) is 0. While Calling, an answer enters
                        ' Connect and runs the same sequence as an incoming call, and any other
                        ' result returns to Waiting, which turns incoming call watching back on.
                        ' Outside Calling, the notice is only logged.
                        If chlInfoItem.nStage >= CHLSTAGE.Calling And chlInfoItem.nStage < CHLSTAGE.Connect Then
                            '発信中の場合
                            If nRet = 1 Then
                                SetChlMonText(chlInfoItem, vbLf & "発信応答")
                                NextStage(chlInfoItem, CHLSTAGE.Connect)
                            Else
                                SetChlMonText(chlInfoItem, "> " & strText)
                                NextStage(chlInfoItem, CHLSTAGE.Waiting)
                            End If
                        Else
                            SetChlMonText(chlInfoItem, "> " & strText)
                        End If
                    Case &H8202S                            'ダイヤル入力終了
                        GetDialInpEndText(chlCmd, strText)
                        SetChlMonText(chlInfoItem, strText)
                        If chlInfoItem.nStage = CHLSTAGE.DialInp Then   'ダイヤル入力中の場合
                            ' The digits are the text after the last space of the decoder's
                            ' output: text ending in '= 123' yields 123, and with no digits the
                            ' text ends in '= ', so the result is empty.
                            nPos = strText.LastIndexOf(" ")
                            If nPos >= 0 Then
                                chlInfoItem.strDialNum = strText.Substring(nPos + 1)
                            Else
                                chlInfoItem.strDialNum = ""
                            End If
                            ' Dial input is finished, so NextStage chooses the reply voice from
                            ' strDialNum.
                            NextStage(chlInfoItem, CHLSTAGE.NextProc)
                        End If
                    Case &H8094S                            '回線開放完了
                        GetReleaseLineText(chlCmd, strText)
                        SetChlMonText(chlInfoItem, "> " & strText)
                    Case &H80A0S                            '回線ケーブル状態
                        GetCableLineText(chlCmd, strText)
                        SetChlMonText(chlInfoItem, "> " & strText)
                    Case &H8300S                            'デバイス転送状態通知
                        strText = String.Format("デバイス転送状態通知({0}, {1})", chlCmd.caData(0), chlCmd.caData(1))
                        SetChlMonText(chlInfoItem, strText)
                    Case &H8380S                            'デバイス完全停止
                        strText = String.Format("デバイス完全停止({0}, {1})", chlCmd.caData(0), chlCmd.caData(1))
                        SetChlMonText(chlInfoItem, strText)
                        ' After the full stop notice is logged, the device is hard reset through
                        ' the control handle.
                        Wtmx.HardReset(m_hWtmx)             'リセットを実行
                    Case &H8381S                            'デバイス状態通知
                        strText = String.Format("デバイス状態通知({0}, {1})", chlCmd.caData(0), chlCmd.caData(1))
                        SetChlMonText(chlInfoItem, strText)
                End Select
            End If
        Next

        ' The status label is refreshed on every tick so it follows both device events and edits
        ' to txtChlNum.
        SetChlStatText()
    End Sub

    ''' <summary>
    ''' 文字列を整数に変換する
    ''' </summary>
    ''' <param name="strText">適用する文字列</param>
    ''' <returns>変換された整数データ</returns>
    ''' <remarks></remarks>
    Private Function IntTryParse(strText As String) As Integer
        ' Returns 0 for anything Int32.TryParse rejects, so callers cannot tell invalid text from
        ' a typed 0; for example, 12 gives 12 and ab gives 0.
        Dim nRet As Integer

        If Int32.TryParse(strText, nRet) = False Then
            nRet = 0
        End If
        Return nRet
    End Function

    ''' <summary>
    ''' チャネルモニタコントロール群の初期処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitChlMonCtrl()
        ' Replaces the single designer page with generated pages. For each line channel it clones
        ' a button and a ListView from the template controls of the same row, links both to the
        ' channel entry through Tag and lstMon, and groups CHLMON_LINE_MAX channels per tab.
        ' Channels outside 1..LastNumber write to the system monitor instead.
        Dim btnCtrls As Control(), lstCtrls As Control(), tabPage As TabPage
        Dim btnTemp As Control, btnItem As Button
        Dim lstTemp As Control, lstItem As ListView, colItem As ColumnHeader
        Dim nChlTop As Integer, nChlEnd As Integer
        'チャネルモニター・ウィンドウの, ボタンコントロールとリストコントロールを配列化
        btnCtrls = New Control() _
        { _
            btnChlNum1, lblBtnChlNum2, lblBtnChlNum3, lblBtnChlNum4 _
        }
        lstCtrls = New Control() _
        { _
            lstChlMon1, lblLstChlMon2, lblLstChlMon3, lblLstChlMon4 _
        }
        tabPage = Nothing

        'チャネル管理用コントロール作成
        For Each chlInfoItem As CHL_TBL.INFO In m_chlInfo.Items
            ' Entries numbered 0 or below, or above LastNumber, share lstSysMon, and its Tag ends
            ' up holding the last such entry.
            If chlInfoItem.nNumber <= 0 Or chlInfoItem.nNumber > m_chlInfo.LastNumber Then
                chlInfoItem.lstMon = lstSysMon              'システムモニタのポインタをセット
                lstSysMon.Tag = chlInfoItem                 'システムモニタのチャネル情報をセット
                Continue For
            End If

            'ページ先頭のチャネルの場合
            If chlInfoItem.nNumber Mod CHLMON_LINE_MAX = 1 Then
                '新しいタブページを生成する
                tabPage = New TabPage
                ' Pages start only at numbers leaving remainder 1, so the loop relies on channels
                ' arriving in ascending order; the controls of the following channels join the
                ' current page.
                tabPage.Location = pageChlMon.Location          'ページの座標
                tabPage.Size = pageChlMon.Size                  'ページの大きさ
                tabPage.Font = pageChlMon.Font                  'ページのフォント
                tabPage.BackColor = pageChlMon.BackColor        'ページの背景色
                tabPage.Tag = (chlInfoItem.nNumber - 1) Mod CHLMON_LINE_MAX 'チャネル情報
                nChlTop = chlInfoItem.nNumber                   'ページの下限チャネル番号
                nChlEnd = chlInfoItem.nNumber + CHLMON_LINE_MAX - 1 'ページの上限チャネル番号
                ' The title spans the first and last channel of the page, clipped to LastNumber,
                ' so channel 5 with LastNumber 6 gives 5～6.
                If nChlEnd > m_chlInfo.LastNumber Then
                    nChlEnd = m_chlInfo.LastNumber
                End If
                tabPage.Text = String.Format("{0}～{1}", m_chlInfo.Item(nChlTop).nNumber, m_chlInfo.Item(nChlEnd).nNumber)       'ページのタイトル
            End If
            ' The row is (number - 1) Mod CHLMON_LINE_MAX. Channel 6, for example, uses row 1,
            ' with lblBtnChlNum2 and lblLstChlMon2 supplying position, size and tab order. Font
            ' and style always come from btnChlNum1 and lstChlMon1.
            btnTemp = btnCtrls(((chlInfoItem.nNumber - 1) Mod CHLMON_LINE_MAX))       'ボタンコントロール群から得る雛形

            'チャネルボタンを作成し, コントロール・プロパティを設定する
            btnItem = New Button
            btnItem.TabIndex = btnTemp.TabIndex                 'TAB巡回
            btnItem.Location = btnTemp.Location                 'ボタンコントロールの座標
            btnItem.Size = btnTemp.Size                                  'ボタンコントロールの大きさ
            btnItem.Font = btnChlNum1.Font                      'ボタンコントロールのフォント
            btnItem.Text = chlInfoItem.nNumber.ToString()       'ボタンコントロールの表示テキスト
            btnItem.TextAlign = btnChlNum1.TextAlign            'ボタンコントロールの表示文字位置
            btnItem.UseVisualStyleBackColor = btnChlNum1.UseVisualStyleBackColor 'ビジュアルスタイルでボタンコントロールを描画するか否か
            btnItem.Tag = chlInfoItem                           'ボタンに対応するチャネル情報
            ' The generated button reuses the template's click handler, which finds the channel
            ' through Tag.
            AddHandler btnItem.Click, AddressOf btnChlNum_Click 'ボタンクリックイベントハンドラ

            'ツールチップを設定
            tipMain.SetToolTip(btnItem, tipMain.GetToolTip(btnChlNum1))

            'チャネル情報モニタを作成し, コントロール・プロパティを設定する
            lstTemp = lstCtrls(((chlInfoItem.nNumber - 1) Mod CHLMON_LINE_MAX)) '雛形
            ' The ListView copies the template's columns and view settings so every channel
            ' monitor looks like lstChlMon1.
            lstItem = New ListView
            lstItem.TabIndex = lstTemp.TabIndex                 'TAB巡回
            lstItem.Location = lstTemp.Location                 'リストコントロールの座標
            lstItem.Size = lstTemp.Size                 'リストコントロールの大きさ
            lstItem.Font = lstChlMon1.Font                      'リストコントロールのフォント
            'コラムヘッダの設定
            For Each colItem In lstChlMon1.Columns
                lstItem.Columns.Add _
                    ( colItem.Text, colItem.Width, colItem.TextAlign )
            Next

            'その他プロパティの設定
            lstItem.HeaderStyle = lstChlMon1.HeaderStyle
            lstItem.HideSelection = lstChlMon1.HideSelection
            lstItem.FullRowSelect = lstChlMon1.FullRowSelect
            lstItem.Sorting = lstChlMon1.Sorting
            lstItem.View = lstChlMon1.View
            AddHandler lstItem.Enter, AddressOf lstChlMon_Enter 'リスト取得イベントハンドラ
            ' lstMon is where SetChlMonText writes, so every entry must have it set before any
            ' message is logged for that channel.
            chlInfoItem.lstMon = lstItem                        'チャネル・リストボックスのポインタをセット
            lstItem.Tag = chlInfoItem                           'リストボックスに対応するチャネル情報
            '作成したタブに生成したコントロールを追加する
            tabPage.Controls.Add(btnItem)
            tabPage.Controls.Add(lstItem)
            '一杯になったら,ページに追加してタブページ生成情報を初期化する
            If chlInfoItem.nNumber Mod CHLMON_LINE_MAX = 0 Then
                ' A page is added once its last slot (remainder 0) is filled; a partial last page
                ' is added after the loop.
                tabChlMon.TabPages.Add(tabPage)
                tabPage = Nothing
            End If
        Next

        'Note チャネル数がCHLMON_LINE_MAXの整数倍でない場合の処理
        If tabPage IsNot Nothing Then
            tabChlMon.TabPages.Add(tabPage)
        End If

        'チャネルモニタ・ウィンドウのテンプレートコントロールの取外し
        RemoveHandler btnChlNum1.Click, AddressOf btnChlNum_Click
        RemoveHandler lstChlMon1.Enter, AddressOf lstChlMon_Enter
        tabChlMon.TabPages.Remove(pageChlMon)
    End Sub

    ''' <summary>
    ''' チャネル状態のテキストを設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetChlStatText()
        ' Checks device attachment first, then the number in txtChlNum, then the channel's status
        ' and stage. A detached device therefore shows the not-connected text whatever number is
        ' typed.
        Dim nChlNum As Integer, chlInfoItem As CHL_TBL.INFO

        'チャネル番号の可否判定
        nChlNum = IntTryParse(txtChlNum.Text)
        If m_bAttached = False Then
            lblChlStat.Text = "デバイス未接続"
            lblChlStat.ForeColor = Color.Red
            Exit Sub
        End If

        If nChlNum < 1 Or nChlNum > m_chlInfo.LastNumber Then
            lblChlStat.Text = "チャネル番号不正"
            lblChlStat.ForeColor = Color.Red
            Exit Sub
        End If

        chlInfoItem = m_chlInfo.Item(nChlNum)
        ' Ready means the channel is attached but not yet started. At Available or above, a stage
        ' of Waiting or below shows as idle in gray and anything higher as in use in blue.
        If chlInfoItem.nStat = CHLSTAT.Ready Then
            lblChlStat.Text = "チャネル接続"
            lblChlStat.ForeColor = Color.Red
        ElseIf chlInfoItem.nStat >= CHLSTAT.Available Then
            If chlInfoItem.nStage <= CHLSTAGE.Waiting Then
                lblChlStat.Text = "回線待機"
                lblChlStat.ForeColor = Color.Gray
            Else
                lblChlStat.Text = "回線使用中"
                lblChlStat.ForeColor = Color.Blue
            End If
        Else
            lblChlStat.Text = "チャネル未接続"
            lblChlStat.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>
    ''' チャネルモニタにテキストを設定する(システムモニタ用)
    ''' </summary>
    ''' <param name="strText">設定するテキスト</param>
    ''' <remarks></remarks>
    Public Sub SetChlMonText(strText As String)
        ' Routes a system message to Item(0), whose lstMon InitChlMonCtrl set to lstSysMon.
        SetChlMonText(m_chlInfo.Item(0), strText)
    End Sub

    ''' <summary>
    ''' チャネルモニタにテキストを設定する
    ''' </summary>
    ''' <param name="chlInfoItem">チャネルモニタのチャネル情報</param>
    ''' <param name="strText">設定するテキスト</param>
    ''' <remarks></remarks>
    Public Sub SetChlMonText(ByRef chlInfoItem As CHL_TBL.INFO, strText As String)
        ' Splits the text at CR, LF or CRLF into one row per piece, trims the list to
        ' CHLMON_ITEM_MAX rows and scrolls to the newest row. The entry must have lstMon set;
        ' otherwise an ApplicationException is thrown.
        Dim lstItem As ListView, strTemp As String, nCrLf As Integer, nPos1 As Integer, nPos2 As Integer, nPos3 As Integer, nItem As Integer

        If chlInfoItem Is Nothing Or chlInfoItem.lstMon Is Nothing Then
            Throw New ApplicationException("指定したチャネル情報は不正です。")
        End If

        '描画中断請求
        lstItem = chlInfoItem.lstMon
        lstItem.SuspendLayout()

        '改行コードが含まれた場合の対応
        If strText Is Nothing Then
            ' Nothing is treated as an empty string, which still adds one empty row.
            strTemp = ""
        Else
            strTemp = strText
        End If
        ' Each pass takes the text before the earliest CR or LF, and a CR followed directly by LF
        ' is removed as one break. For A+CRLF+B, the first pass adds A and keeps B, and the second
        ' adds B and stops. A leading LF, as in the answer messages, first adds an empty row, and
        ' a trailing break adds an empty last row because the loop runs once more after a break is
        ' found.
        Do
            nPos1 = -1 : nCrLf = 1
            nPos2 = strTemp.IndexOf(ControlChars.Cr)            'CRを検索
            nPos3 = strTemp.IndexOf(ControlChars.Lf)            'LFを検索
            If nPos2 >= 0 And nPos3 >= 0 Then                'CRとLFがあった場合
                If nPos2 < nPos3 Then                       'CRが先の場合
                    nPos1 = nPos2                           'CRをセット
                    If nPos2 + 1 = nPos3 Then               '次がLFなら
                        nCrLf = 2                           'CRLFなので2文字分
                    End If
                Else                                        'LFが先の場合
                    ' An LF followed by CR counts as two breaks, so A+LF+CR+B gives A, an empty
                    ' row and B.
                    nPos1 = nPos3                           'LFをセット
                End If
            ElseIf nPos2 >= 0 Then                          'CRのみの場合
                nPos1 = nPos2                               'CRをセット
            ElseIf nPos3 >= 0 Then                          'LFのみの場合
                nPos1 = nPos3                               'LFをセット
            End If
            If nPos1 >= 0 Then
                strText = strTemp.Substring(0, nPos1)       '文字列取得
                strTemp = strTemp.Remove(0, nPos1 + nCrLf)  '文字列を削除
            Else
                strText = strTemp                           '文字列取得
                strTemp = ""                                '文字列を削除
            End If

            '文字列追加
            lstItem.Items.Add(strText)
        Loop While nPos1 >= 0 Or strTemp <> ""

        '最大表示行数を越えていたならば
        nItem = lstItem.Items.Count
        ' Only the overflow is removed from the top; for example, 503 rows become 500 after three
        ' RemoveAt(0) calls.
        If nItem > CHLMON_ITEM_MAX Then
            nItem -= CHLMON_ITEM_MAX                        '超過行数
            For nPos1 = 0 To nItem - 1
                lstItem.Items.RemoveAt(0)                   '先頭行を削除
            Next
        End If

        '内容表示位置を設定
        If lstItem.Items.Count >= 0 Then
            ' Scrolling to the last index keeps the newest row in view; the loop above always adds
            ' at least one row.
            lstItem.EnsureVisible(lstItem.Items.Count - 1)
        End If

        '表示の再開
        lstItem.ResumeLayout()
    End Sub

    ''' <summary>
    ''' チャネル制御の可否を判定する
    ''' </summary>
    ''' <param name="nChlNum">判定するチャネル番号</param>
    ''' <returns>0=制御可能, 1=チャネル停止中, 2=チャネル範囲オーバー, -1=デバイス未接続</returns>
    ''' <remarks></remarks>
    Public Function IsChlCtrl(nChlNum As Integer) As Integer
        ' The attach check comes first, so while detached any number, even one out of range,
        ' yields -1. The button handlers only test for a non-zero result.
        Dim ret As Integer = -1
        If m_bAttached = True Then
            If nChlNum < 1 Or nChlNum > m_chlInfo.LastNumber Then
                ret = 2                                                                                     'チャネル範囲外の場合
            ElseIf m_chlInfo.Item(nChlNum).nStat < CHLSTAT.Available Then
                ret = 1                                                                                     'チャネル停止中の場合
            Else
                ret = 0                                                                                     '使用可の場合
            End If
        End If
        Return ret
    End Function

    ''' <summary>
    ''' 画面の設定内容を回線処理のパラメータとしてチャネル情報に適用する
    ''' </summary>
    ''' <param name="chlInfoItem">操作するチャネル情報</param>
    ''' <remarks></remarks>
    Private Sub GetLinePara(ByRef chlInfoItem As CHL_TBL.INFO)
        ' Copies the form's dial settings into the channel entry at Connect, so edits made later
        ' in a call do not change its dial input. The loops index the form tables by the entry's
        ' array lengths, so those arrays must be no longer than the five voice boxes and the three
        ' dial boxes.
        Dim nPara As Integer, i As Integer
        '音声ファイル名を取得する
        For i = 0 To chlInfoItem.p_strPlayFileTbl.Length - 1
            chlInfoItem.p_strPlayFileTbl(i) = m_txtPlayFileTbl(i).Text.Trim()
        Next

        'ダイヤル入力の監視桁数を制限する
        nPara = IntTryParse(txtDialLen.Text)
        ' Digit counts outside 0..16 are stored as -1, so 20 becomes -1, while text that fails to
        ' parse becomes 0 through IntTryParse.
        If nPara < 0 Or nPara > 16 Then
            nPara = -1
        End If
        chlInfoItem.p_nDialLen = nPara

        'ダイヤル入力待機時間を制限する
        nPara = IntTryParse(txtDialTime.Text)
        ' In the same way, a wait time outside 0..&HFFFF is stored as -1.
        If nPara < 0 Or nPara > &HFFFF Then
            nPara = -1
        End If
        chlInfoItem.p_nDialTime = nPara

        '信号音チェックボックスの状態を適用する
        chlInfoItem.p_bDialSound = chkDialSound.Checked

        '再生ダイヤル番号を取得する
        For i = 0 To chlInfoItem.p_strPlayDialTbl.Length - 1
            chlInfoItem.p_strPlayDialTbl(i) = m_txtDialPlayNumTbl(i).Text.Trim()
        Next
    End Sub

    ''' <summary>
    ''' チャネル処理を実行していくにあたり, 指定されたステージに遷移する
    ''' </summary>
    ''' <param name="chlInfoItem">操作するチャネル情報</param>
    ''' <param name="nStage">次のステージ番号</param>
    ''' <remarks></remarks>
    Private Function NextStage(ByRef chlInfoItem As CHL_TBL.INFO, nStage As CHLSTAGE) As Boolean
        ' Loops until a stage has to wait for a device event. Each pass either starts an action
        ' and exits, or records the finished stage in nPrevStage and asks for NextProc to move on.
        ' A failed playback falls through to the following stage, and a failed dial setup skips
        ' dial input. An answered call runs Connect, HeadPlay with voice 0, then DialInp, and
        ' later events re-enter for DialPlay and Disconnect, which turns watching back on and ends
        ' at Waiting.
        Dim bRet As Boolean, strTemp As String, nNextStage As CHLSTAGE, nPrevStage As Integer
        Dim nPlayNum As Integer, ctlPlayNum As TextBox, nOption As Integer

        '引数の保存
        nNextStage = nStage : nPrevStage = chlInfoItem.nStage

        ' nPrevStage tracks the stage last completed within this call, starting from the channel's
        ' stored stage.
        bRet = True

        '次の段階への遷移を行う
        While True
            ' NextProc is resolved from nPrevStage, the stage just finished. For example, Connect
            ' resolves to HeadPlay, HeadPlay to DialInp, DialInp to DialPlay, and any stage from
            ' DialPlay up to Disconnect resolves to Disconnect. Anything else, including
            ' Disconnect itself, falls back to Waiting.
            If nNextStage = CHLSTAGE.NextProc Then
                Select Case nPrevStage
                    Case CHLSTAGE.Waiting                           '着信待機完了後なら着信応答..
                        nNextStage = CHLSTAGE.Connect
                    Case CHLSTAGE.Connect                           '着信応答・発信応答完了後なら冒頭案内再生..
                        nNextStage = CHLSTAGE.HeadPlay
                    Case CHLSTAGE.HeadPlay                          '冒頭案内再生完了後ならダイヤル入力..
                        nNextStage = CHLSTAGE.DialInp
                    Case CHLSTAGE.DialInp                           'ダイヤル入力完了後なら応答案内再生..
                        nNextStage = CHLSTAGE.DialPlay
                    Case CHLSTAGE.DialPlay TO (CHLSTAGE.Disconnect - 1) '案内再生完了後なら切断..
                        nNextStage = CHLSTAGE.Disconnect
                    Case Else                                       'それ以外なら着信待機..
                        nNextStage = CHLSTAGE.Waiting
                End Select
            End If

            Select Case nNextStage
                Case CHLSTAGE.Waiting                               '着信待機
                    ' From Calling or any later stage, incoming call watching is turned back on.
                    If nPrevStage < CHLSTAGE.Calling Then           '既に待機中の場合は何もしない
                        Exit While
                    End If
                    '着信監視
                    bRet = Wtmx.WatchCalledConn(m_hWtmx, chlInfoItem.nNumber, 0, 0)
                    SetChlMonText(chlInfoItem, "着信監視ON")
                    Exit While
                Case CHLSTAGE.Connect                               '着信応答・発信応答
                    ' Connect copies the form settings into the entry before the audio setup;
                    ' whatever SetVoiceInfo returns, the loop moves straight on to HeadPlay.
                    GetLinePara(chlInfoItem)
                    bRet = Wtmx.SetVoiceInfo(m_hWtmx, chlInfoItem.nNumber, 1, 0)
                    nPrevStage = nNextStage : nNextStage = CHLSTAGE.NextProc
                Case CHLSTAGE.HeadPlay                              '冒頭案内再生
                    ' A playback that starts waits for the voice end command in tmrDevice_Tick; if
                    ' it fails to start, the loop continues with DialInp.
                    If StartPlay(chlInfoItem, 0) Then               '再生開始した場合
                        Exit While
                    End If
                    nPrevStage = nNextStage : nNextStage = CHLSTAGE.NextProc '再生開始失敗の場合は遷移
                Case CHLSTAGE.DialInp                               'ダイヤル入力
                    ' The &H100 bit requests the signal tone when the checkbox was on, and
                    ' p_nDialTime is passed for both time arguments.
                    nOption = 0                                     '入力オプション
                    If chlInfoItem.p_bDialSound Then
                        nOption += &H100                            '信号音
                    End If
                    chlInfoItem.strDialNum = ""                     'ダイヤル番号
                    bRet = Wtmx.InitDialInp _
                    ( _
                        m_hWtmx, chlInfoItem.nNumber, 1, _
                        chlInfoItem.p_nDialLen, chlInfoItem.p_nDialTime, chlInfoItem.p_nDialTime, nOption _
                    )
                    ' Continue While goes straight to NextProc, which resolves DialInp to
                    ' DialPlay, so a reply still plays with an empty strDialNum.
                    If bRet = False Then                            '失敗ならばダイヤル入力無し
                        SetChlMonText(chlInfoItem, "ダイヤル入力オプション不正")
                        nPrevStage = nNextStage : nNextStage = CHLSTAGE.NextProc
                        Continue While
                    End If

                    strTemp = String.Format("ダイヤル入力監視<{0}桁>", chlInfoItem.p_nDialLen)
                    SetChlMonText(chlInfoItem, strTemp)
                    Exit While
                Case CHLSTAGE.DialPlay                              'ダイヤル入力結果による応答音声
                    ' Voice 4 is the default reply. The first dial box whose trimmed text equals
                    ' strDialNum supplies its Tag as the voice number instead, so a box with text
                    ' 12 and Tag 3 plays voice 3 when 12 is dialed. An empty strDialNum equals an
                    ' empty box.
                    nPlayNum = 4                                    '再生する音声番号
                    For Each ctlPlayNum In m_txtDialPlayNumTbl
                        strTemp = ctlPlayNum.Text.Trim()                   '再生コントロールのテキストを取得
                        If chlInfoItem.strDialNum = strTemp Then            '合致する場合
                            nPlayNum = IntTryParse(ctlPlayNum.Tag.ToString)   '再生する音声番号を変更
                            Exit For
                        End If
                    Next
                    ' If the reply cannot start, the loop continues into Disconnect and releases
                    ' the line.
                    If StartPlay(chlInfoItem, nPlayNum) Then           '再生開始
                        Exit While
                    End If
                    nPrevStage = nNextStage : nNextStage = CHLSTAGE.NextProc '再生開始失敗の場合は遷移
                Case CHLSTAGE.Disconnect                            '回線開放
                    ' The release runs only for a call in progress. NextProc then resolves
                    ' Disconnect to Waiting, which turns incoming call watching back on.
                    If nPrevStage >= CHLSTAGE.Connect And nPrevStage < CHLSTAGE.Disconnect Then
                        bRet = Wtmx.ReleaseLine(m_hWtmx, chlInfoItem.nNumber, 0, 0)
                        SetChlMonText(chlInfoItem, "回線開放")
                        nPrevStage = nNextStage : nNextStage = CHLSTAGE.NextProc
                    Else
                        '通話中でない場合は何もしない
                        Exit Function
                    End If
                Case Else                                           '未定義
                    Exit While
            End Select
        End While

        ' Every path that leaves the loop with Exit While lands here, so the stage left in
        ' nNextStage becomes the channel's stage. The Disconnect branch that uses Exit Function
        ' skips this line, so the stage is left unchanged when the channel is not in a call.
        chlInfoItem.nStage = nNextStage
    End Function

    ''' <summary>
    ''' 定型発呼用のＷＡＶＥファイルを再生する
    ''' </summary>
    ''' <param name="chlInfoItem">操作するチャネル情報</param>
    ''' <param name="nPlayNum">再生するファイル番号</param>
    ''' <returns>成功時にTrue + 失敗時にFalse</returns>
    ''' <remarks></remarks>
    Private Function StartPlay(ByRef chlInfoItem As CHL_TBL.INFO, nPlayNum As Integer) As Boolean
        ' Records nPlayNum on the entry so the voice end handler can report which voice played. It
        ' plays the voice box text at that index as it reads now, not the p_strPlayFileTbl copy,
        ' so nPlayNum must be 0..4. A zero return is success; any other value is decoded by
        ' GetVoiceStatText with a cause of 0.
        Dim nRet As Integer, strTemp As String, bRet As Boolean, strInfo As String

        strTemp = String.Format("音声#{0}再生", nPlayNum) : strInfo = ""
        chlInfoItem.nPlayNum = nPlayNum
        ' VOICEENDCMD is passed as the completion command, which is the code tmrDevice_Tick waits
        ' for to advance the stage.
        nRet = Wtmx.StartStreamPlay _
                    ( _
                        m_hWtmx, chlInfoItem.nNumber, _
                        m_txtPlayFileTbl(nPlayNum).Text.Trim(), _
                        Wtmx.VOICEENDCMD, IntPtr.Zero _
                    )

        '再生開始結果を表示
        If nRet = 0 Then
            strInfo = "開始" : bRet = True
        Else
            GetVoiceStatText(nRet, 0, strInfo) : bRet = False
        End If
        strTemp = strTemp + strInfo
        SetChlMonText(chlInfoItem, strTemp)
        Return bRet
    End Function

    ''' <summary>
    '''接続状態の確認
    ''' </summary>
    ''' <returns>True=デバイス接続済, False=デバイス未接続</returns>
    ''' <remarks></remarks>
    Private Function IsAttached() As Boolean
        ' A return of 1 means the attach has just completed: the device handle and info are read,
        ' Item(0) takes the system channel number, and the channel counts are logged. A return of
        ' 2 also counts as attached but reads nothing. &H100 means no device yet and logs nothing,
        ' while any other value logs the status and GetLastError.
        Dim nRet As Integer, strText As String, nErr As Integer

        nRet = Wtmx.AttachDeviceHandle(m_hWtmx)
        Select Case nRet
        Case 1  'デバイス接続完了時の処理
            Wtmx.GetOpenHandle(m_hWtmx, 0, 0, m_hDevice) 'デバイスハンドルの取得
            Wtmx.GetDeviceHandleInfo(m_hWtmx, m_devInfo) 'デバイス情報の取得
            m_chlInfo.Item(0).nNumber = m_devInfo.dwSysChlNum 'システムチャネル番号の取得
            strText = String.Format _
                    ( "==== デバイス接続 VocChl={0}, MovChl={1}", _
                        m_devInfo.dwMaxChlVoice, m_devInfo.dwMaxChlMovie )
            SetChlMonText(strText)
            Return True
        Case 2  'デバイス接続ビジー
            Return True
        Case &H100   'デバイス未接続
            Return False
        Case Else   '不明な理由によるデバイス接続失敗
            nErr = Wtmx.GetLastError()
            strText = String.Format _
                ( "**** デバイス接続失敗 Stat={0}, Err={1}", _
                    nRet, nErr )
            SetChlMonText(strText)
            Return False
        End Select
    End Function

    ''' <summary>
    '''切断状態の確認
    ''' </summary>
    ''' <returns>True=デバイス切断済, False=デバイス未切断</returns>
    ''' <remarks></remarks>
    Private Function IsDetached() As Boolean
        ' Both 0 and &H100 count as detached. Every channel is reset to Remove/Waiting, with a
        ' separator row only in monitors of channels that were past Remove. Only the 0 case calls
        ' DetachDeviceHandle and logs the error code; &H100 logs a plain removal.
        Dim nRet As Integer, nErr As Integer, strText As String

        nRet = Wtmx.CheckDeviceHandle(m_hWtmx)
        If nRet = &H100 Or nRet = 0 Then

            'API戻り値が, #256の場合はデバイス取外を意味する。
            nErr = Wtmx.GetLastError() 'エラーコード取得

            '全チャネルの状態をクリアする
            For Each chlInfoItem As CHL_TBL.INFO In m_chlInfo.Items
                If chlInfoItem.nStat > CHLSTAT.Remove Then
                    SetChlMonText(chlInfoItem, "----------------------------------------")
                End If
                chlInfoItem.nStat = CHLSTAT.Remove          'デバイス停止時の処理
                chlInfoItem.nStage = CHLSTAGE.Waiting       'デバイス停止時の処理
            Next
            If nRet <> &H100 Then
                Wtmx.DetachDeviceHandle(m_hWtmx)            '対象となるデバイスハンドルを削除
                strText = String.Format("**** デバイス取外(関数失敗) Err={0}", nErr)
            Else
                strText = "---- デバイス取外"
            End If
            SetChlMonText(strText)
            m_hDevice = Wtmx.INVALID_HANDLE_VALUE           'デバイスハンドルクリア
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    '''コマンド受信処理
    ''' </summary>
    ''' <param name="nChlNum">対象となるチャネル番号</param>
    ''' <param name="chlCmd">受信したチャネル・コマンド</param>
    ''' <returns>True=受信成功, False=受信失敗</returns>
    ''' <remarks></remarks>
    Private Function IsReceived(nChlNum As Integer, ByRef chlCmd As Wtmx.CHLCMD) As Boolean
        ' A command counts as received only when the call returns 0, the size is positive and
        ' dwStatus is 2; anything else is treated as no data for this tick.
        Dim nRet As Integer
        '指定されたチャネル番号のコマンドを受信
        nRet = Wtmx.GetReceiveCommand(m_hWtmx, nChlNum, chlCmd)
        If nRet = 0 And chlCmd.dwSize > 0 And chlCmd.dwStatus = 2 Then
            Return True
        End If
        Return False 'データ受信未検出
    End Function

    ''' <summary>
    ''' チャネル起動情報から状態を取得する
    ''' </summary>
    ''' <param name="chlCmd">チャネル・コマンド</param>
    ''' <param name="strText">状態テキスト</param>
    ''' <remarks></remarks>
    Private Sub GetChlReadyText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
        ' Maps the board kind from the attach command to a fixed-width label padded with spaces;
        ' unknown kinds show their number in parentheses, for example (7).
        Dim boardInfo As New Wtmx.DEF_CHL_READY(chlCmd)         'WTMXコマンド内容
        Select Case boardInfo.cBoardKind
            Case 0 : strText = "(ｱﾅﾛｸﾞ局線)"
            Case 1 : strText = "(ｱﾅﾛｸﾞ内線)"
            Case 2 : strText = "(INS64)    "
            Case 3 : strText = "(INS1500)  "
            Case 4 : strText = "(INS64U)   "
            Case 20 : strText = "(INS64ST/U)"
            Case 5 : strText = "(TVﾎﾞｰﾄﾞ)  "
            Case Else
                strText = String.Format("({0})", boardInfo.cBoardKind)
        End Select
        strText = "チャネル接続" & strText
    End Sub

    ''' <summary>
    '''着信情報通知
    ''' </summary>
    ''' <param name="chlCmd">チャネル・コマンド</param>
    ''' <param name="strText">状態テキスト</param>
    ''' <remarks></remarks>
    Private Sub GetCalledInfoText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
        ' Queries a fixed list of parameter kinds and appends each one present as label = value,
        ' joined with LF plus two spaces so the monitor shows one indented row per field. If none
        ' is present, it names the notice type from wCommand and shows wNumPara as the count.
        Dim calledInfo As New Wtmx.DEF_CALLED_INFO(chlCmd)      'WTMXコマンド内容
        Dim strSep As String = vbLf & "  ", strTemp As String
        strTemp = "" : strText = ""

        If GetCalledInfoString(calledInfo, 1, strTemp) <> -1 Then
            strText &= "外線発信番号 = " & strTemp
        End If

        If GetCalledInfoString(calledInfo, 2, strTemp) <> -1 Then
            If strText <> "" Then strText &= strSep
            strText &= "発信者番号通知 = " & strTemp
        End If

        If GetCalledInfoString(calledInfo, 4, strTemp) <> -1 Then
            If strText <> "" Then strText &= strSep
            strText &= "発信者番号非通知理由 = " & strTemp
        End If

        If GetCalledInfoString(calledInfo, 7, strTemp) <> -1 Then
            If strText <> "" Then strText &= strSep
            strText &= "発信元企業名(名前) = " & strTemp
        End If

        If GetCalledInfoString(calledInfo, 9, strTemp) <> -1 Then
            If strText <> "" Then strText &= strSep
            strText &= "ダイヤルイン番号 = " & strTemp
        End If

        If GetCalledInfoString(calledInfo, 11, strTemp) <> -1 Then
            If strText <> "" Then strText &= strSep
            Dim strType As String, strNum As String
            ' The value splits into a two-character call type and the rest as the forwarding
            ' number: 031234 gives type 03 and number 1234, while a one-character value becomes
            ' the type with an empty number.
            If strTemp.Length < 2 Then
                strType = strTemp                       '呼種別
            Else
                strType = strTemp.Substring(0, 2)
            End If
            strNum = ""
            If strTemp.Length >= 3 Then
                strNum = strTemp.Substring(2)           '転送元番号
            End If
            strText &= String.Format("転送元番号({0}) = {1}", strType, strNum)       '呼種別、転送元番号
        End If

        If GetCalledInfoString(calledInfo, 128, strTemp) <> -1 Then
            If strText <> "" Then strText &= strSep
            strText &= "着サブアドレス情報 = " & strTemp
        End If

        If GetCalledInfoString(calledInfo, 129, strTemp) <> -1 Then
            If strText <> "" Then strText &= strSep
            strText &= "発サブアドレス情報 = " & strTemp
        End If

        If GetCalledInfoString(calledInfo, 130, strTemp) <> -1 Then
            If strText <> "" Then strText &= strSep
            strText &= "ユーザ・ユーザ情報 = " & strTemp
        End If

        If GetCalledInfoString(calledInfo, 131, strTemp) <> -1 Then
            If strText <> "" Then strText &= strSep
            strText &= "ｉナンバー情報 = " & strTemp
        End If

        If GetCalledInfoString(calledInfo, 132, strTemp) <> -1 Then
            If strText <> "" Then strText &= strSep
            strText &= "レイヤ３メッセージ情報 = " & strTemp
        End If

        If GetCalledInfoString(calledInfo, 238, strTemp) <> -1 Then
            If strText <> "" Then strText &= strSep
            strText &= "アナログモデム受信エラー = " & strTemp
        End If

        If strText = "" Then
            If chlCmd.wCommand = &H8090S Then
                strText = "着信情報通知"
            Else
                strText = "発信情報通知"
            End If
            strText &= "(" & calledInfo.wNumPara.ToString() & "個)"    '未定義の情報通知
        End If
    End Sub

    ''' <summary>
    ''' 呼処理概要情報から文字列を取得する
    ''' </summary>
    ''' <param name="calledInfo">呼処理概要情報</param>
    ''' <param name="cKind">検索するパラメータの種別</param>
    ''' <param name="strText">検索結果を格納する文字列</param>
    ''' <returns>取得されたパラメータデータのバイト数（失敗時-1）</returns>
    ''' <remarks></remarks>
    Private Function GetCalledInfoString(ByRef calledInfo As Wtmx.DEF_CALLED_INFO, cKind As Byte, ByRef strText As String) As Integer
        ' Kinds 131, 132 and 238 always use the byte path. Other kinds try the string overload
        ' first and fall back to bytes only when it returns an empty string without error. A
        ' negative string result is returned as it is, with strText cleared.
        Dim caDat As Byte(), nRet As Integer

        '文字列として取得できる種別の場合
        If cKind <> 131 And _
            cKind <> 132 And _
            cKind <> 238 Then
            nRet = Wtmx.GetCalledInfoPara(calledInfo, cKind, strText)
            If nRet < 0 Then
                strText = ""
                Return nRet
            End If
            If strText <> "" Then
                Return strText.Length
            End If
        End If

        'バイナリデータとして取得し, ダンプ表示する
        strText = ""
        ' The buffer holds up to 1160 bytes, and nRet is the count filled. Each byte becomes two
        ' hex digits behind a <DUMP> prefix, so 01 AB becomes <DUMP>01AB and the function returns
        ' 10. Zero bytes leave strText empty and return 0, which callers still treat as present.
        caDat = New Byte(1159) {}
        nRet = Wtmx.GetCalledInfoPara(calledInfo, cKind, caDat)
        If nRet > 0 Then
            For i As Integer = 0 To nRet - 1
                strText &= caDat(i).ToString("X2")      'HEX２桁で表示
            Next
            strText = "<DUMP>" & strText
            nRet = strText.Length
        End If
        Return nRet
    End Function

    ''' <summary>
    ''' 回線状態を取得する
    ''' </summary>
    ''' <param name="chlCmd">チャネル・コマンド</param>
    ''' <param name="strText">状態テキスト</param>
    ''' <returns>-1=不定 + 0=回線は切断された + 1=応答を確認した</returns>
    ''' <remarks></remarks>
    Private Function GetCalledLineText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String) As Integer
        ' &H8091 is decoded as the incoming line state and the other code as outgoing; cStatus
        ' picks the phase and cInfo the detail. Only incoming status 3 with info 2 returns 1,
        ' status 4 returns 0 in both directions, and everything else returns -1, which
        ' tmrDevice_Tick only logs.
        Dim detectLine As New Wtmx.DEF_CALLED_LINE(chlCmd)      'WTMXコマンド内容
        Dim nRet As Integer = -1
        If chlCmd.wCommand = &H8091S Then
            Select Case detectLine.cStatus
                Case 1
                    Select Case detectLine.cInfo
                        Case 1 : strText = "着信信号検出(CAR)"
                        Case 2 : strText = "着信信号検出(IR)"
                        Case Else : strText = String.Format("着信信号検出({0})", detectLine.cInfo)
                    End Select
                Case 2 : strText = "着信呼出中"
                Case 3
                    Select Case detectLine.cInfo
                        Case 1 : strText = "通話開始(後位端末着信応答)"
                        Case 2
                            strText = "通話開始(自端末着信応答)"
                            nRet = 1 '通話開始を検出した場合
                        Case Else : strText = String.Format("通話開始({0})", detectLine.cInfo)
                    End Select
                Case 4
                    Select Case detectLine.cInfo
                        Case 1 : strText = "通話終了(端末切断)"
                        Case 2 : strText = "通話終了(ﾋﾞｼﾞｰ･ﾄｰﾝ検出)"
                        Case 3 : strText = "通話終了(切断信号検出)"
                        Case 4 : strText = "通話終了(瞬断信号検出)"
                        Case Else : strText = String.Format("通話終了({0})", detectLine.cInfo)
                    End Select
                    nRet = 0 '回線切断を検出した場合
                Case 5 : strText = "フッキング検出"
                Case 6
                    Select Case detectLine.cInfo
                        Case 1 : strText = "着信中断(後位着呼拒否)"
                        Case 2 : strText = "着信中断(相手発呼中断)"
                        Case Else : strText = String.Format("着信中断({0})", detectLine.cInfo)
                    End Select
                Case Else : strText = String.Format("着信回線状態({0}) = {1}", detectLine.cStatus, detectLine.cInfo)
            End Select
        Else
            Select Case detectLine.cStatus
                Case 1 : strText = "ダイヤル発呼中"
                Case 2 : strText = "発信先呼出中"
                Case 3 : strText = "通話開始(発信先応答)"
                Case 4
                    Select Case detectLine.cInfo
                        Case 1 : strText = "通話終了(端末切断)"
                        Case 2 : strText = "通話終了(ﾋﾞｼﾞｰ･ﾄｰﾝ検出)"
                        Case 3 : strText = "通話終了(復極信号検出)"
                        Case 4 : strText = "通話終了(瞬断信号検出)"
                        Case Else : strText = String.Format("通話終了({0})", detectLine.cInfo)
                    End Select
                    nRet = 0 '回線切断を検出した場合
                Case 5 : strText = "フッキング検出"
                Case 6 : strText = "発信中断"
                Case 7 : strText = "発信先話中"
                Case Else : strText = String.Format("発信回線状態({0}) = {1}", detectLine.cStatus, detectLine.cInfo)
            End Select
        End If
        Return nRet
    End Function

    ''' <summary>
    ''' 発呼終了状態を取得する
    ''' </summary>
    ''' <param name="chlCmd">チャネル・コマンド</param>
    ''' <param name="strText">状態テキスト</param>
    ''' <returns>-1=不定 + 0=発呼中断 + 1=発呼成功</returns>
    ''' <remarks></remarks>
    Private Function GetCallEndText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String) As Integer
        ' caData(0) gives the result: 0 returns 1, 2 returns 0, and 1 or &H11 append a reason from
        ' caData(1), with caData(2) added for one reason. Every other value returns -1, which
        ' tmrDevice_Tick handles like a failure while the channel is Calling.
        Dim nRet As Integer = -1
        Select Case chlCmd.caData(0)
            Case 0 : strText = "自動発信成功(相手応答)" : nRet = 1
            Case &H10 : strText = "ダイヤル発呼完了"
            Case &H1, &H11
                If chlCmd.caData(0) = 1 Then
                    strText = "自動発信失敗"
                Else
                    strText = "ダイヤル発呼失敗"
                End If
                Select Case chlCmd.caData(1)
                    Case &H40 : strText &= "(着信信号検出)"
                    Case &H41 : strText &= String.Format("(相手話中 = {0})", chlCmd.caData(2))
                    Case &H42 : strText &= "(相手不在)"
                    Case &H49 : strText &= "(極性反転無応答)"
                    Case &H70 : strText &= "(ﾓｰﾄﾞ不正)"
                    Case &H71 : strText &= "(P-P契約不可)"
                    Case &H72 : strText &= "(着信専用回線)"
                    Case &H80 : strText &= "(回線電流無/ﾚｲﾔ2以上非起動)"
                    Case &H81 : strText &= "(回線不良/ﾚｲﾔ1非起動)"
                    Case &H82 : strText &= "(ﾀﾞｲﾔﾙﾄｰﾝ無)"
                    Case &H83 : strText &= "(第2ﾀﾞｲﾔﾙﾄｰﾝ無)"
                    Case &H84 : strText &= "(発信先番号不正)"
                    Case &H85 : strText &= "(発信先番号無)"
                    Case &H90 : strText &= "(既に発信実行中)"
                    Case &H91 : strText &= "(既に発信停止中)"
                    Case &H92 : strText &= "(回線使用中)"
                    Case &H93 : strText &= "(回線非ﾙｰﾌﾟ状態)"
                    Case &H94 : strText &= "(ﾎﾞｰﾄﾞ種別不正)"
                    Case &H99 : strText &= "(再発信回数ｵｰﾊﾞｰ)"
                    Case &HF0 : strText &= "(ﾚｲﾔ3切断)"
                    Case Else : strText &= String.Format("({0})", chlCmd.caData(1))
                End Select
            Case &H2 : strText = "自動発信中断" : nRet = 0
            Case Else : strText = String.Format("自動発信終了({0}) = {1}", chlCmd.caData(0), chlCmd.caData(1))
        End Select
        Return nRet
    End Function

    ''' <summary>
    ''' ダイヤル入力通知状態を取得する
    ''' </summary>
    ''' <param name="chlCmd">チャネル・コマンド</param>
    ''' <param name="strText">状態テキスト</param>
    ''' <remarks></remarks>
    Private Sub GetDialInpEndText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
        ' The prefix names why input ended and always ends in '= ', followed by the digits from
        ' GetDialInpStr; tmrDevice_Tick relies on that space to cut out the digits.
        Select Case chlCmd.caData(0)
            Case 1 : strText = "ダイヤル入力桁数満了 = "
            Case 2 : strText = "ダイヤル入力時間経過 = "
            Case Else : strText = String.Format("ダイヤル入力({0}) = ", chlCmd.caData(0))
        End Select
        Dim strNumber As String = ""
        Wtmx.GetDialInpStr(chlCmd, strNumber)
        strText &= strNumber
    End Sub

    ''' <summary>
    ''' 回線開放終了通知状態を取得する
    ''' </summary>
    ''' <param name="chlCmd">チャネル・コマンド</param>
    ''' <param name="strText">状態テキスト</param>
    ''' <remarks></remarks>
    Private Sub GetReleaseLineText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
        ' cStatus 0 and 1 name the released call direction; any other value shows the raw number.
        Dim releaseLine As New Wtmx.DEF_RELEASE_LINE(chlCmd)
        Select Case releaseLine.cStatus
            Case &H0 : strText = "回線開放完了(着信)"
            Case &H1 : strText = "回線開放完了(発信)"
            Case Else : strText = String.Format("回線開放完了({0})", releaseLine.cStatus)
        End Select
    End Sub

    ''' <summary>
    ''' 回線ケーブル状態を取得する
    ''' </summary>
    ''' <param name="chlCmd">チャネル・コマンド</param>
    ''' <param name="strText">状態テキスト</param>
    ''' <remarks></remarks>
    Private Sub GetCableLineText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
        ' cStatus 1 and 2 mean cable connected and not connected; any other value shows the
        ' number.
        Dim cableLine As New Wtmx.DEF_CABLE_LINE(chlCmd)
        Select Case cableLine.cStatus
            Case &H1 : strText = "回線ケーブル接続"
            Case &H2 : strText = "回線ケーブル未接続"
            Case Else : strText = String.Format("回線ケーブル状態({0})", cableLine.cStatus)
        End Select
    End Sub

    ''' <summary>
    ''' 音声完了状態を取得する
    ''' </summary>
    ''' <param name="nStat">完了コマンド</param>
    ''' <param name="nCause">終了コマンド</param>
    ''' <param name="strText">状態テキスト</param>
    ''' <remarks></remarks>
    Private Sub GetVoiceStatText(nStat As Integer, nCause As Integer, ByRef strText As String)
        ' &H10000000 is a completion, with nCause giving the reason and unknown causes shown in
        ' hex, so 64 shows as (40h). The other listed codes are failures, and unknown ones also
        ' print in hex. StartPlay passes a cause of 0 because it decodes only non-zero start
        ' results.
        Dim strTemp As String
        Select Case nStat
            Case &H10000000
                strText = "完了"
                '音声機能終了理由
                Select Case nCause
                    Case 0 : strTemp = "(ユーザ停止)"
                    Case 1 : strTemp = "(再生データ満了)"
                    Case 2 : strTemp = "(音切発生)"
                    Case 8 : strTemp = "(録音時間満了)"
                    Case 16 : strTemp = "(回線切断)"
                    Case 17 : strTemp = "(ダイヤル検出)"
                    Case 18 : strTemp = "(音声転送不可)"
                    Case 32 : strTemp = "(後位端末切替)"
                    Case 33 : strTemp = "(チャネル結合)"
                    Case 238 : strTemp = "(ｳｫｯﾁﾄﾞｸﾞ応答ｴﾗｰ)"
                    Case 255 : strTemp = "(ﾃﾞﾊﾞｲｽ/端末ﾎﾞｰﾄﾞ取外)"
                    Case Else
                        strTemp = String.Format("({0:X}h)", nCause) '上記以外のcauseが得られた場合
                End Select
                strText &= strTemp
            Case &H20000000 : strText = "不可(既に実行中)"
            Case &H30000000 : strText = "失敗(ハンドル不正)"
            Case &H30000001 : strText = "失敗(WAVEﾌｧｲﾙ形式不正/固定音声番号無)"
            Case &H30000002 : strText = "失敗(録音チャネル無)"
            Case &H40000000 : strText = "ファイル異常"
            Case &H40000001 : strText = "ファイル不存在"
            Case &H40000002 : strText = "ファイル使用中"
            Case &H70000000 : strText = "不可(デバイス停止)"
            Case &H7FFFFFFF : strText = "不可(デバイス異常)"
            Case Else
                strText = String.Format("失敗({0:X}h)", nStat) 'エラーコード不明
        End Select
    End Sub
End Class
