' Runs the main form's startup and shutdown, the monitor list context menu and channel selection,
' and holds the code-to-text tables used to turn device event codes into log lines. Load links the
' system monitor list to its channel info, builds the per-channel controls, checks the driver DLL
' version, opens a device handle and starts the attach timer. FormClosed stops that timer before
' closing the handle. m_nCtrlChl is shared state: channel selection writes it, and Load, the tab
' change and the voice monitor calls read it.
Option Strict Off
Option Explicit On

#Region "Imports statements"

Imports WtMx6Lib
Imports WtMx6Lib.Wtmx

#End Region

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Module member variables"

#Region "ボード種別"
    ''' <summary>
    ''' Board kind labels keyed by code. The codes are neither contiguous nor sorted (20 sits
    ''' between 4 and 3), so an entry's array position is not its code.
    ''' </summary>
    Private Shared ReadOnly m_idsBoardTbl() As IDSTR = { _
        New IDSTR(0, "ｱﾅﾛｸﾞ局線"), _
        New IDSTR(1, "ｱﾅﾛｸﾞ内線"), _
        New IDSTR(2, "INS64S/T"), _
        New IDSTR(4, "INS64U"), _
        New IDSTR(20, "INS64ST/U"), _
        New IDSTR(3, "INS1500"), _
        New IDSTR(5, "TVﾎﾞｰﾄﾞ")}
#End Region

#Region "CH_MONITOR_STAT.stChlStat"

    Private Shared ReadOnly m_idsChlStartTbl() As IDSTR = { _
        New IDSTR(0, "チャネル起動"), _
        New IDSTR(1, "ソフトリセット完了")}
    ''' <summary>
    ''' Labels for incoming-call information items. Entries ending in " = " have a value appended
    ''' after them; code 11 instead takes two format arguments.
    ''' </summary>
    Private Shared ReadOnly m_idsCalledInfoParaTbl() As IDSTR = { _
        New IDSTR(1, "外線発信番号 = "), _
        New IDSTR(2, "発信者番号通知 = "), _
        New IDSTR(4, "発信者番号非通知理由 = "), _
        New IDSTR(7, "発信元企業名(名前) = "), _
        New IDSTR(9, "ダイヤルイン番号 = "), _
        New IDSTR(11, "転送元番号({0}) = {1}"), _
        New IDSTR(128, "着サブアドレス情報 = "), _
        New IDSTR(129, "発サブアドレス情報 = "), _
        New IDSTR(130, "ユーザ・ユーザ情報 = "), _
        New IDSTR(131, "ｉナンバー情報 = "), _
        New IDSTR(132, "レイヤ３メッセージ情報 = "), _
        New IDSTR(238, "アナログモデム受信エラー = ")}
    Private Shared ReadOnly m_idsCalledRingTbl() As IDSTR = { _
        New IDSTR(1, "CAR"), _
        New IDSTR(2, "IR")}
    Private Shared ReadOnly m_idsCalledConnectTbl() As IDSTR = { _
        New IDSTR(1, "後位端末着信応答"), _
        New IDSTR(2, "自端末着信応答")}
    Private Shared ReadOnly m_idsCalledCompleteTbl() As IDSTR = { _
        New IDSTR(1, "端末切断"), _
        New IDSTR(2, "ﾋﾞｼﾞｰ･ﾄｰﾝ検出"), _
        New IDSTR(3, "切断信号検出;復極信号検出"), _
        New IDSTR(4, "瞬断信号検出")}
    Private Shared ReadOnly m_idsCalledDisconnectTbl() As IDSTR = { _
        New IDSTR(1, "後位着呼拒否"), _
        New IDSTR(2, "相手発呼中断")}
    ''' <summary>
    ''' Entries with a third argument carry a nested table for a detail code. In every table here,
    ''' exactly those entries have "(@)" in their text. Some texts hold two variants split by a
    ''' semicolon; code 7 has an empty first variant.
    ''' </summary>
    Private Shared ReadOnly m_idsCalledLineTbl() As IDSTR = { _
        New IDSTR(1, "着信信号検出(@);ダイヤル発呼中", m_idsCalledRingTbl), _
        New IDSTR(2, "着信呼出中;発信先呼出中"), _
        New IDSTR(3, "通話開始(@);通話開始(発信先応答)", m_idsCalledConnectTbl), _
        New IDSTR(4, "通話終了(@)", m_idsCalledCompleteTbl), _
        New IDSTR(5, "フッキング検出"), _
        New IDSTR(6, "着信中断(@);発信中断", m_idsCalledDisconnectTbl), _
        New IDSTR(7, ";発信先話中"), _
        New IDSTR(16, "内線オフフック"), _
        New IDSTR(17, "内線オンフック"), _
        New IDSTR(18, "内線保留"), _
        New IDSTR(19, "内線保留解除")}
    Private Shared ReadOnly m_idsReleaseLineTbl() As IDSTR = { _
        New IDSTR(0, "着信回線開放完了"), _
        New IDSTR(1, "発信回線開放完了")}
    Private Shared ReadOnly m_idsVideoLineTbl() As IDSTR = { _
        New IDSTR(0, "ビデオモード通信成功"), _
        New IDSTR(1, "ビデオモード通信失敗")}
    Private Shared ReadOnly m_idsCableLineTbl() As IDSTR = { _
        New IDSTR(1, "回線ケーブル接続"), _
        New IDSTR(2, "回線ケーブル未接続")}
    Private Shared ReadOnly m_idsExtInSignalTbl() As IDSTR = { _
        New IDSTR(0, "入力端子#1"), _
        New IDSTR(1, "入力端子#2")}
    ''' <summary>
    ''' Code 1 maps to OFF and code 0 maps to ON; the entries are listed in that order.
    ''' </summary>
    Private Shared ReadOnly m_idsExtInStatTbl() As IDSTR = { _
        New IDSTR(1, "OFF"), _
        New IDSTR(0, "ON")}
#End Region

#Region "CH_LINE_STAT.stLineStat"

    Private Shared ReadOnly m_idsExtCallErrorTbl() As IDSTR = { _
        New IDSTR(1, "局線ﾁｬﾈﾙ非通話"), _
        New IDSTR(2, "内線ﾁｬﾈﾙ番号不正"), _
        New IDSTR(3, "内線ﾁｬﾈﾙ未実装"), _
        New IDSTR(4, "内線ﾁｬﾈﾙ使用中"), _
        New IDSTR(5, "非内線ﾁｬﾈﾙ"), _
        New IDSTR(6, "内線ｸﾞﾙｰﾌﾟ番号不正"), _
        New IDSTR(7, "応答待機時間ｵｰﾊﾞｰ"), _
        New IDSTR(8, "内線応答拒否"), _
        New IDSTR(9, "内線ﾁｬﾈﾙ使用不可")}
    ''' <summary>
    ''' Code 0 is a format string with two placeholders, so its caller must supply both the
    ''' extension channel and the group.
    ''' </summary>
    Private Shared ReadOnly m_idsExtCallEndTbl() As IDSTR = { _
        New IDSTR(0, "内線呼出成功(応答) 内線ﾁｬﾈﾙ={0}, 結合ｸﾞﾙｰﾌﾟ={1}"), _
        New IDSTR(1, "内線呼出失敗(@)", m_idsExtCallErrorTbl)}
    Private Shared ReadOnly m_idsConnChgEndInfoTbl() As IDSTR = { _
        New IDSTR(1, "自動応答"), _
        New IDSTR(2, "後位通話")}
    Private Shared ReadOnly m_idsConnChgEndErrorTbl() As IDSTR = { _
        New IDSTR(1, "非自動応答"), _
        New IDSTR(2, "非後位通話"), _
        New IDSTR(3, "非アナログ局線"), _
        New IDSTR(4, "時間オーバー")}
    Private Shared ReadOnly m_idsConnChgEndTbl() As IDSTR = { _
        New IDSTR(0, "通話切替成功(@)", m_idsConnChgEndInfoTbl), _
        New IDSTR(1, "通話切替失敗(@)", m_idsConnChgEndErrorTbl)}
    Private Shared ReadOnly m_idsDialInpEndTbl() As IDSTR = { _
        New IDSTR(1, "ダイヤル入力桁数満了 = "), _
        New IDSTR(2, "ダイヤル入力時間経過 = ")}
    Private Shared ReadOnly m_idsCallErrorTbl() As IDSTR = { _
        New IDSTR(64, "着信信号検出"), _
        New IDSTR(65, "相手話中 = {0}"), _
        New IDSTR(66, "相手不在"), _
        New IDSTR(73, "極性反転無応答"), _
        New IDSTR(112, "ﾓｰﾄﾞ不正"), _
        New IDSTR(113, "P-P契約不可"), _
        New IDSTR(114, "着信専用回線"), _
        New IDSTR(128, "回線電流無/ﾚｲﾔ2以上非起動"), _
        New IDSTR(129, "回線不良/ﾚｲﾔ1非起動"), _
        New IDSTR(130, "ﾀﾞｲﾔﾙﾄｰﾝ無"), _
        New IDSTR(131, "第2ﾀﾞｲﾔﾙﾄｰﾝ無"), _
        New IDSTR(132, "発信先番号不正"), _
        New IDSTR(133, "発信先番号無"), _
        New IDSTR(144, "既に発信実行中"), _
        New IDSTR(145, "既に発信停止中"), _
        New IDSTR(146, "回線使用中"), _
        New IDSTR(147, "回線非ﾙｰﾌﾟ状態"), _
        New IDSTR(148, "ﾎﾞｰﾄﾞ種別不正"), _
        New IDSTR(153, "再発信回数ｵｰﾊﾞｰ"), _
        New IDSTR(240, "ﾚｲﾔ3切断")}
    ''' <summary>
    ''' Codes 1 and 17 share m_idsCallErrorTbl for their detail codes.
    ''' </summary>
    Private Shared ReadOnly m_idsCallEndTbl() As IDSTR = { _
        New IDSTR(0, "自動発信成功(相手応答)"), _
        New IDSTR(1, "自動発信失敗(@)", m_idsCallErrorTbl), _
        New IDSTR(2, "自動発信中断"), _
        New IDSTR(16, "ﾀﾞｲﾔﾙ発呼完了"), _
        New IDSTR(17, "ﾀﾞｲﾔﾙ発呼失敗(@)", m_idsCallErrorTbl)}
    Private Shared ReadOnly m_idsExtCallLineEndErrorTbl() As IDSTR = { _
        New IDSTR(2, "局線/相手内線ﾁｬﾈﾙ番号不正"), _
        New IDSTR(3, "ﾁｬﾈﾙ未実装/ｸﾞﾙｰﾌﾟ登録無"), _
        New IDSTR(4, "相手内線ﾁｬﾈﾙ使用中/ｸﾞﾙｰﾌﾟ空ﾁｬﾈﾙ無"), _
        New IDSTR(5, "ﾎﾞｰﾄﾞ種別不正"), _
        New IDSTR(6, "局線ｸﾞﾙｰﾌﾟ番号不正"), _
        New IDSTR(7, "応答待機時間ｵｰﾊﾞｰ"), _
        New IDSTR(8, "内線応答拒否"), _
        New IDSTR(9, "内線ﾁｬﾈﾙ使用不可"), _
        New IDSTR(16, "発信元ﾁｬﾈﾙ回線解放"), _
        New IDSTR(17, "相手ﾁｬﾈﾙ回線解放"), _
        New IDSTR(18, "発信元ﾁｬﾈﾙ使用中"), _
        New IDSTR(19, "ﾀﾞｲﾔﾙｲﾝ番号不正等"), _
        New IDSTR(146, "局線ﾁｬﾈﾙ使用中")}
    Private Shared ReadOnly m_idsExtCallLineEndTbl() As IDSTR = { _
        New IDSTR(0, "内線発信成功 応答ﾁｬﾈﾙ={0}({1}), 結合ｸﾞﾙｰﾌﾟ={2}"), _
        New IDSTR(1, "内線発信失敗(@)", m_idsExtCallLineEndErrorTbl), _
        New IDSTR(2, "内線発信中断")}
    Private Shared ReadOnly m_idsDtmfOutEndErrorTbl() As IDSTR = { _
        New IDSTR(128, "非応答状態"), _
        New IDSTR(132, "DTMF番号不正"), _
        New IDSTR(133, "DTMF番号無"), _
        New IDSTR(144, "既に送出実行中"), _
        New IDSTR(145, "既に送出停止中")}
    Private Shared ReadOnly m_idsDtmfOutEndTbl() As IDSTR = { _
        New IDSTR(0, "DTMF音送出完了"), _
        New IDSTR(1, "DTMF音送出失敗(@)", m_idsDtmfOutEndErrorTbl), _
        New IDSTR(2, "DTMF音送出中断")}
    Private Shared ReadOnly m_idsVoiceCauseTbl() As IDSTR = { _
        New IDSTR(0, "ユーザ停止"), _
        New IDSTR(1, "再生データ満了"), _
        New IDSTR(2, "音切発生"), _
        New IDSTR(8, "録音時間満了"), _
        New IDSTR(16, "回線切断"), _
        New IDSTR(17, "ダイヤル検出"), _
        New IDSTR(18, "音声転送不可"), _
        New IDSTR(32, "後位端末切替"), _
        New IDSTR(33, "チャネル結合"), _
        New IDSTR(238, "ｳｫｯﾁﾄﾞｸﾞ応答ｴﾗｰ"), _
        New IDSTR(255, "ﾃﾞﾊﾞｲｽ/端末ﾎﾞｰﾄﾞ取外")}
    ''' <summary>
    ''' Codes are full 32-bit values grouped by their top hex digit: 1 completed (detail from
    ''' m_idsVoiceCauseTbl), 2 refused, 3 failed, 4 file problems, 7 device. &amp;H30000001 is one
    ''' distinct code and is not combined with &amp;H30000000.
    ''' </summary>
    Private Shared ReadOnly m_idsVoiceStatTbl() As IDSTR = { _
        New IDSTR(&H10000000, "完了(@)", m_idsVoiceCauseTbl), _
        New IDSTR(&H20000000, "不可(既に実行中)"), _
        New IDSTR(&H30000000, "失敗(ハンドル不正)"), _
        New IDSTR(&H30000001, "失敗(WAVEﾌｧｲﾙ形式不正/固定音声番号無)"), _
        New IDSTR(&H30000002, "失敗(録音チャネル無)"), _
        New IDSTR(&H40000000, "ファイル異常"), _
        New IDSTR(&H40000001, "ファイル不存在"), _
        New IDSTR(&H40000002, "ファイル使用中"), _
        New IDSTR(&H70000000, "不可(デバイス停止)"), _
        New IDSTR(&H7FFFFFFF, "不可(デバイス異常)")}
#End Region

#Region "イベント共通"

    ''' <summary>
    ''' Codes 2 and 3 have the same text. Each text takes one argument inside the angle brackets and
    ''' ends in " = ", so a status is appended after it.
    ''' </summary>
    Private Shared ReadOnly m_idsMixFuncTbl() As IDSTR = { _
        New IDSTR(0, "ﾁｬﾈﾙ結合設定<{0}> = "), _
        New IDSTR(1, "ﾁｬﾈﾙ結合解除<{0}> = "), _
        New IDSTR(2, "ﾁｬﾈﾙ結合取得<{0}> = "), _
        New IDSTR(3, "ﾁｬﾈﾙ結合取得<{0}> = ")}
    ''' <summary>
    ''' -1 is the only negative code. It reports a device error, while 1 to 4 report rejected
    ''' settings.
    ''' </summary>
    Private Shared ReadOnly m_idsMixStatTbl() As IDSTR = { _
        New IDSTR(0, "成功"), _
        New IDSTR(1, "結合ﾁｬﾈﾙ数ｵｰﾊﾞｰ"), _
        New IDSTR(2, "未装着ﾁｬﾈﾙ指定"), _
        New IDSTR(3, "非結合ﾁｬﾈﾙ指定"), _
        New IDSTR(4, "ｸﾞﾙｰﾌﾟ番号不正"), _
        New IDSTR(-1, "ﾃﾞﾊﾞｲｽ異常")}

#End Region

#End Region

#Region "Form events"

    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Layout is held while controls are filled in so the form lays out once, at ResumeLayout.
        Me.SuspendLayout()

        ' Links the system monitor both ways: the info holds the list, and the list's Tag holds
        ' the info.
        m_chlInfo.SysChlInfo.lstChlMon = lstSysMon
        lstSysMon.Tag = m_chlInfo.SysChlInfo

        ' The per-channel controls must exist before the selected channel's checkbox is looked up
        ' below.
        InitChlMonCtrl()

        Dim chkChl As CheckBox = m_chlInfo(m_nCtrlChl).chkChlNumSafe
        If chkChl IsNot Nothing Then
            ' Setting Checked in code raises CheckedChanged, not Click. chkChlNum_Click therefore
            ' does not run here, and the channel text and status are set explicitly below.
            chkChl.Checked = True
        End If

        cmbExtLineChl.SelectedIndex = 0
        cmbVocRecDial.SelectedIndex = 0

        SetChlNumText(m_nCtrlChl)
        UpdateChlStatText(m_nCtrlChl)

        Me.ResumeLayout(False)

        ' LIB_VERSION packs four 16-bit fields into a 64-bit value, highest field first.
        Console.WriteLine("Lib Version = v{0}.{1}.{2}.{3}", _
            WtMx6Lib.Wtmx.LIB_VERSION >> 48, _
            (WtMx6Lib.Wtmx.LIB_VERSION >> 32) And &HFFFFL, _
            (WtMx6Lib.Wtmx.LIB_VERSION >> 16) And &HFFFFL, _
            WtMx6Lib.Wtmx.LIB_VERSION And &HFFFFL)

        m_nDllVer = WtMx6Lib.Wtmx.GetDllVersion()
        ' The DLL version packs four bytes, highest first. For example, &H1000301 gives 1,
        ' (&H10003 And &HFF)=0, (&H100 03 → 3), and 1, which prints as v1.0.3.1.
        Console.WriteLine("Dll Version = v{0}.{1}.{2}.{3}", _
            m_nDllVer >> 24, _
            (m_nDllVer >> 16) And &HFF, _
            (m_nDllVer >> 8) And &HFF, _
            m_nDllVer And &HFF)

        If m_nDllVer < &H1000301 Then
            MessageBox.Show("本アプリケーションの実行には、バージョン1.0.3.1以上のDLLドライバが必要です。", Me.GetType().Assembly.Location, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Close()
            Exit Sub
        End If

        ' -1 is the failure value here. It is also the value FormClosed uses to decide whether
        ' there is a handle to close.
        m_hWtmx = WtMx6Lib.Wtmx.CreateDeviceHandle(0, 0, 1)
        If m_hWtmx = -1 Then
            MessageBox.Show("デバイス制御ハンドルの作成に失敗しました。", Me.GetType().Assembly.Location, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Close()
            Exit Sub
        End If

        ' No device is attached yet. The timer starts polling at the ATTACH_TIME interval.
        m_bAttached = False
        tmrDevice.Interval = ATTACH_TIME
        tmrDevice.Enabled = True
    End Sub

    Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        ' The timer is stopped first so that no tick runs against a handle that is being closed.
        tmrDevice.Enabled = False

        If m_hWtmx <> -1 Then
            WtMx6Lib.Wtmx.CloseDeviceHandle(m_hWtmx)
            ' Both handles are reset, so a second pass through this code skips the close.
            m_hWtmx = -1
            m_hDevice = WtMx6Lib.Wtmx.INVALID_HANDLE_VALUE
        End If
    End Sub

#End Region

#Region "Monitor context menu"

    Private Sub mnuChlMon_Popup(ByVal sender As Object, ByVal e As EventArgs) Handles mnuChlMon.Popup
        Dim ctrlSrc As Control
        Dim mnuCtx As ContextMenu = CType(sender, ContextMenu)
        ctrlSrc = mnuCtx.SourceControl

        ' Clear All clears only the numbered channel lists, so it is disabled when the menu opens
        ' over the system monitor.
        mnuItemClearAll.Enabled = Not (ctrlSrc Is lstSysMon)
    End Sub

    Private Sub mnuItemCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuItemCopy.Click
        Dim info As CHL_TBL.INFO
        Dim ctrlSrc As Control
        Dim mnuCtx As ContextMenu
        Dim mnuItem As MenuItem = CType(sender, MenuItem)
        mnuCtx = CType(mnuItem.Parent, ContextMenu)
        ctrlSrc = mnuCtx.SourceControl
        ' Returns Nothing when the control that opened the menu is not a known channel monitor. In
        ' that case the copy does nothing.
        info = m_chlInfo.GetItemFrom(ctrlSrc)

        Dim lstMon As ListView
        Dim strInfo As String
        Dim lvItem As ListViewItem

        If info IsNot Nothing Then
            ' The clipboard text is a header line, then one line per monitor entry, then a
            ' trailing blank line.
            strInfo = String.Format("LineTest Chl{0} Monitor Info." & vbCrLf, info.nNumber)
            lstMon = CType(ctrlSrc, ListView)
            For Each lvItem In lstMon.Items
                strInfo &= lvItem.Text
                strInfo &= vbCrLf
            Next
            strInfo &= vbCrLf
            ' Passing True keeps the text on the clipboard after the application exits.
            Clipboard.SetDataObject(strInfo, True)
        End If
    End Sub

    Private Sub mnuItemClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuItemClear.Click
        Dim info As CHL_TBL.INFO
        Dim ctrlSrc As Control
        Dim mnuCtx As ContextMenu
        Dim mnuItem As MenuItem = CType(sender, MenuItem)
        mnuCtx = CType(mnuItem.Parent, ContextMenu)
        ctrlSrc = mnuCtx.SourceControl
        info = m_chlInfo.GetItemFrom(ctrlSrc)

        If info IsNot Nothing Then
            ' The cast assumes that a source control GetItemFrom recognises is a ListView.
            Dim lstMon As ListView = CType(ctrlSrc, ListView)
            lstMon.Items.Clear()
        End If
    End Sub

    Private Sub mnuItemClearAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuItemClearAll.Click
        Dim nChl As Integer
        Dim lstMon As ListView

        ' Starts at 1, so the list at index 0 is left as is. chkChlNum_Click uses 0 as the channel
        ' number when no channel is selected.
        For nChl = 1 To m_chlInfo.Length - 1
            lstMon = m_chlInfo(nChl).lstChlMonSafe
            If lstMon IsNot Nothing Then
                lstMon.Items.Clear()
            End If
        Next
    End Sub

#End Region

#Region "Channel selection"

    Private Sub tabChlCtrl_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabChlCtrl.SelectedIndexChanged
        Dim tabCtrl As TabControl = CType(sender, TabControl)

        If tabCtrl.SelectedTab Is pageSystem Then
            ' Reloads the system tab each time it is shown, so it reflects the current channel.
            SetChlSystemTab(SYSTAB.Load, m_chlInfo(m_nCtrlChl))
        End If
    End Sub

    ''' <summary>
    ''' Makes the channel checkboxes act as a single selection. Clicking an unchecked box selects
    ''' its channel. Clicking the checked box clears the selection back to channel 0 and the system
    ''' info.
    ''' </summary>
    Private Sub chkChlNum_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim chkChl As CheckBox = CType(sender, CheckBox)
        Dim info As CHL_TBL.INFO = m_chlInfo.GetItemFrom(chkChl)

        ' Clicks from checkboxes not registered in m_chlInfo are ignored.
        If info Is Nothing Then
            Exit Sub
        End If

        ' Checked already holds the value after the click. True means a new channel was chosen.
        If chkChl.Checked Then
            Dim chkPrev As CheckBox = m_chlInfo(m_nCtrlChl).chkChlNumSafe
            If chkPrev IsNot Nothing Then
                ' Unchecking the previous box in code raises no Click, so this handler is not
                ' entered again.
                chkPrev.Checked = False
            End If
            m_nCtrlChl = info.nNumber
            ' Switches the device's voice monitor to the newly selected channel.
            WtMx6Lib.Wtmx.ChangeVoiceMonitor(m_hWtmx, m_nCtrlChl, 0)
        Else
            info = m_chlInfo.SysChlInfo
            m_nCtrlChl = 0
            ' With no channel selected, the voice monitor goes to channel 0.
            WtMx6Lib.Wtmx.ChangeVoiceMonitor(m_hWtmx, 0, 0)
        End If

        ' info is either the clicked channel or the system info, so the tab and channel text
        ' follow the new m_nCtrlChl.
        SetChlSystemTab(SYSTAB.Load, info)
        SetChlNumText(m_nCtrlChl)
    End Sub

#End Region

End Class
