' Monitors the channels of a device reached through the WtMx6Lib.Wtmx library and shows one
' list-view row per channel. On load the form builds the rows, rejects DLL versions below the
' required one and creates the control handle m_hWtmx. It then starts tmrDevice. Each tick either
' waits for the device to attach (1 s interval), or checks for detachment and reads at most one
' pending command per channel row (10 ms interval). Received commands update the rows and can
' trigger watchdog answers or resets. The handle, m_devInfo and m_bAttached are shared between the
' tick, IsAttached, IsDetached and FormClosed, and closing stops the timer before the handle is
' released.
#Region "Imports"

Imports System.Runtime.InteropServices

#End Region

''' <summary>
''' Row 0 of lstChlMon always stands for the system channel, and rows 1 and up stand for the
''' terminal channel whose number equals the row index.
''' </summary>
Public Class frmMain

#Region "定数/変数"

	' ======================================================================
	'  定数/変数定義
	' ----------------------------------------------------------------------

	Public Const NORMAL_CHL_MAX As Integer = 60	' 標準装備最大チャネル数
	''' <summary>
	''' This is only the initial label of row 0. Once a device attaches, IsAttached overwrites row
	''' 0's text with the device-reported dwSysChlNum.
	''' </summary>
	Public Const SYSTEM_CHL_NUM As Integer = 61	' システムチャネル番号
	''' <summary>
	''' This interval is used while m_bAttached is False, so attachment is polled once per second.
	''' </summary>
	Public Const ATTACH_TIME As Integer = 1000	' デバイス検出間隔 (ms)
	''' <summary>
	''' This interval is used while attached, so pending commands for every channel are polled every
	''' 10 ms.
	''' </summary>
	Public Const DETACH_TIME As Integer = 10	' デバイス検出間隔 (ms)

	''' <summary>
	''' SetChlMonStat takes this value: Show stamps the time column with the current time, Clear
	''' blanks it, and None leaves it unchanged.
	''' </summary>
	Private Enum MONTIME
	' ======================================================================
	'  チャネル状態表示時刻区分
	' ----------------------------------------------------------------------
		None						' なし
		Clear						' 消去
		Show						' 表示
	End Enum

	Private m_nDllVer As Int32 = 0	' DLLドライバのバージョン
	''' <summary>
	''' -1 means no control handle exists. Load and FormClosed test for it, and it stays -1 if
	''' creation failed.
	''' </summary>
	Private m_hWtmx As Int32 = -1	' wtmx2ドライバのハンドル
	Private m_hDevice As IntPtr = WtMx6Lib.Wtmx.INVALID_HANDLE_VALUE	' デバイスハンドル

	''' <summary>
	''' GetDeviceHandleInfo fills this on attach. Its dwSysChlNum maps row 0 to the real channel
	''' number and identifies the system channel in watchdog errors.
	''' </summary>
	Private m_devInfo As New WtMx6Lib.Wtmx.DEVICE_HANDLE_INFO	' デバイス情報

	''' <summary>
	''' Selects which branch tmrDevice_Tick runs; only the tick changes it after Load.
	''' </summary>
	Private m_bAttached As Boolean = False	' デバイス接続状態

#End Region

#Region "フォーム・イベント"

	Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' ======================================================================
		'  フォーム初期化処理
		' ----------------------------------------------------------------------
		Me.SuspendLayout()						' フォームのレイアウト一時停止

		' チャネル状態リストビュー更新 - 標準装備チャネルの分だけ用意
		Dim iChl As Integer
		Dim iCol As Integer
		' 0 To NORMAL_CHL_MAX is inclusive, giving 61 rows (0 to 60). Each row gets an empty
		' subitem for every column after the first, so later SubItems(column index) lookups never
		' go out of range.
		For iChl = 0 To NORMAL_CHL_MAX
			Dim lstItem As ListViewItem = lstChlMon.Items.Insert(iChl, iChl.ToString("d2"))
			For iCol = 1 To lstChlMon.Columns.Count - 1
				lstItem.SubItems.Add("")
			Next
		Next

		' Row 0 is relabeled as the system channel before any device information is known.
		Dim lstSys As ListViewItem = lstChlMon.Items(0)
		lstSys.SubItems(hdrChlMonNum.Index).Text = SYSTEM_CHL_NUM.ToString("d2")
		lstSys.SubItems(hdrChlMonKind.Index).Text = "ｼｽﾃﾑ(MC)"
		lstSys.Selected = True

		Me.ResumeLayout(False)					' フォームのレイアウト開始

		' LIB_VERSION holds four 16-bit fields in a 64-bit value, highest field first. Shifts bind
		' tighter than And, so each part is shifted and then masked.
		Console.WriteLine("Lib Version = v{0}.{1}.{2}.{3}", _
				WtMx6Lib.Wtmx.LIB_VERSION >> 48, _
				WtMx6Lib.Wtmx.LIB_VERSION >> 32 And &HFFFFL, _
				WtMx6Lib.Wtmx.LIB_VERSION >> 16 And &HFFFFL, _
				WtMx6Lib.Wtmx.LIB_VERSION And &HFFFFL)	' DEBUG

		' DLLドライバのバージョン確認
		m_nDllVer = WtMx6Lib.Wtmx.GetDllVersion()
		' The DLL version holds four 8-bit fields; for example &H1000301 prints as v1.0.3.1.
		Console.WriteLine("Dll Version = v{0}.{1}.{2}.{3}", _
				m_nDllVer >> 24, _
				m_nDllVer >> 16 And &HFF, _
				m_nDllVer >> 8 And &HFF, _
				m_nDllVer And &HFF)	' DEBUG
		If m_nDllVer < &H1000301 Then
			MessageBox.Show("本アプリケーションの実行には、バージョン1.0.3.1以上のDLLドライバが必要です。", Me.GetType().Assembly.Location, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			' Exit Sub after Close keeps the handle and timer from being created. FormClosed then
			' finds m_hWtmx = -1 and skips CloseDeviceHandle.
			Me.Close()
			Exit Sub
		End If

		' デバイス制御ハンドル作成 (OPEN後はクローズ信号でデバイス制御)
		m_hWtmx = WtMx6Lib.Wtmx.CreateDeviceHandle(0, 0, 1)
		' -1 from CreateDeviceHandle is treated as failure, and the form closes without starting
		' the timer.
		If m_hWtmx = -1 Then
			MessageBox.Show("デバイス制御ハンドルの作成に失敗しました。", Me.GetType().Assembly.Location, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
			Me.Close()
			Exit Sub
		End If

		' デバイス検出タイマー起動
		m_bAttached = False
		' Monitoring starts in attach-detection mode; the first tick comes after ATTACH_TIME.
		tmrDevice.Interval = ATTACH_TIME
		tmrDevice.Enabled = True

	End Sub

	''' <summary>
	''' The timer is disabled first so no tick can use m_hWtmx after it has been closed and reset to
	''' -1.
	''' </summary>
	Private Sub frmMain_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
		' ======================================================================
		'  フォーム終了処理
		' ----------------------------------------------------------------------
		tmrDevice.Enabled = False					' デバイス検出タイマー停止
		If m_hWtmx <> -1 Then
			WtMx6Lib.Wtmx.CloseDeviceHandle(m_hWtmx)		' デバイス制御ハンドルのCLOSE信号送出
			m_hWtmx = -1								' デバイス制御ハンドルクリア
			m_hDevice = WtMx6Lib.Wtmx.INVALID_HANDLE_VALUE	' デバイスハンドルクリア
		End If
	End Sub

	Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
		' ======================================================================
		'  終了ボタン押下
		' ----------------------------------------------------------------------
		Me.Close()									' 終了
	End Sub

#End Region

#Region "イベント処理 - タイマー"

	''' <summary>
	''' Acts as a two-state machine on m_bAttached. Unattached, it only polls IsAttached. Attached,
	''' it checks IsDetached first and reads channel commands only while the device is still
	''' present.
	''' </summary>
	Private Sub tmrDevice_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDevice.Tick
		' ======================================================================
		'  デバイス制御タイマー処理
		' ----------------------------------------------------------------------
		If Not m_bAttached Then							' デバイス未接続時
			' IsAttached also returns True for the already-connected result, so either case moves
			' the form into attached mode.
			If IsAttached() Then						' デバイス接続が確認された場合
				Dim iRow As Integer						' 行インデックス
				Dim iCol As Integer						' 列インデックス

				' Row 0 is skipped because IsAttached has just filled it with device information.
				' Rows 1 and up are blanked in every column except the first (the channel number).
				For iRow = 1 To lstChlMon.Items.Count - 1
					For iCol = 1 To lstChlMon.Columns.Count - 1
						lstChlMon.Items(iRow).SubItems(iCol).Text = ""
					Next
				Next

				m_bAttached = True						' デバイス接続済み
				tmrDevice.Interval = DETACH_TIME		' デバイス非装着検出間隔を設定
			End If
		Else										' デバイス装着時
			' On detach only the kind and cable columns of terminal rows are cleared, so the last
			' status and time stay visible. Row 0 is reset inside IsDetached.
			If IsDetached() Then					' デバイス未接続にがかった時
				Dim iRow As Integer					' 行インデックス

				For iRow = 1 To lstChlMon.Items.Count - 1
					lstChlMon.Items(iRow).SubItems(hdrChlMonKind.Index).Text = ""
					lstChlMon.Items(iRow).SubItems(hdrChlMonCable.Index).Text = ""
				Next

				m_bAttached = False						' デバイス切断済み
				tmrDevice.Interval = ATTACH_TIME		' デバイス装着検出間隔を設定
			Else									' デバイス装着中
				' チャネル装着状態更新
				For Each lstItem As ListViewItem In lstChlMon.Items
					' A row's index is its channel number, except row 0, which uses the system
					' channel number reported by the device.
					Dim nChlNum As Integer = lstItem.Index	' チャネル番号
					If lstItem.Index = 0 Then
						nChlNum = m_devInfo.dwSysChlNum			' システムチャネル番号
					End If
					' A fresh CHLCMD per row keeps data from the previous row's command from
					' leaking into this one.
					Dim chlCmd As New WtMx6Lib.Wtmx.CHLCMD

					' コマンド受信に応じた処理
					If IsReceived(nChlNum, chlCmd) Then
						Select Case chlCmd.wCommand
							' Attach notification: on row 0 it marks the cable and answers the
							' watchdog; on terminal rows it records the board kind.
							Case -32640	' 装着時
								' リストビューの項目にデータを表示
								If lstItem.Index = 0 Then							' 管理チャネル
									lstItem.SubItems(hdrChlMonCable.Index).Text = "○"	' ケーブル接続
									SetChlMonStat(lstItem, "", MONTIME.Show)			' 回線状態表示
									' システムチャネルにリセットした場合は、ウォッチドグ応答
									WtMx6Lib.Wtmx.AnswerWatchDog(m_hWtmx, nChlNum, 0)
								Else																	' 端末チャネル
									' A non-empty kind means attachment was already recorded, so a
									' repeated notification skips the rest of this row and moves
									' to the next.
									If lstItem.SubItems(hdrChlMonKind.Index).Text <> "" Then Continue For	' チャネル接続情報の通知は無視
									SetChlMonStat(lstItem, "ﾁｬﾈﾙ接続", MONTIME.Show)	' 回線状態表示
									Dim strKind As String
									' チャネルの端末ボード種別
									Select Case chlCmd.caData(0)	' 端末ボード種別
										Case 0		' アナログポート
											strKind = "ｱﾅﾛｸﾞ"
										Case 1		' 内線(S0点)
											strKind = "内線"
										Case 7		' DSLS
											strKind = ""
										Case 2		' INS64S/T
											strKind = "INS64S/T"
										Case 4		' INS64U
											strKind = "INS64U"
										Case 20		' INS64ST/U
											strKind = "INS64ST/U"
										Case 3		' INS1500
											strKind = "INS1500"
										Case 5		' TVボード
											strKind = "TVﾎﾞｰﾄﾞ"
										Case Else
											strKind = String.Format("<{0}>", chlCmd.caData(0))
									End Select
									lstItem.SubItems(hdrChlMonKind.Index).Text = strKind
								End If

							' Clearing the kind lets the next attach notification for this channel
							' be processed again.
							Case -32639	' 取外時
								SetChlMonStat(lstItem, "ﾁｬﾈﾙ取外", MONTIME.Show)		' 回線状態表示
								lstItem.SubItems(hdrChlMonKind.Index).Text = ""			' 端末ボード種別クリア
								lstItem.SubItems(hdrChlMonCable.Index).Text = ""		' ケーブル接続クリア

							Case -32638	' チャネル起動時
								' A channel start is acted on only after an attach notification
								' has recorded a board kind for the row.
								If lstItem.SubItems(hdrChlMonKind.Index).Text = "" Then Continue For	' チャネル装着情報の通知後以外は無視
								SetChlMonStat(lstItem, "ﾁｬﾈﾙ起動", MONTIME.Show)		' 回線状態表示
								WtMx6Lib.Wtmx.AnswerWatchDog(m_hWtmx, nChlNum, 0)		' チャネル状態の応答

							' Text is built from parameter 2, or parameter 4 when 2 returns a
							' negative result. Parameter 9 is appended after ", " when present. If
							' parameter 238 is present, the whole text is replaced with the modem
							' error; for example one byte of value 5 gives "ﾓﾃﾞﾑ受信ｴﾗｰ=5".
							Case -32624	' 着信ｴﾗｰ
								Dim strText As String
								strText = ""
								If WtMx6Lib.Wtmx.GetCalledInfoPara(chlCmd, 2, strText) < 0 Then
									WtMx6Lib.Wtmx.GetCalledInfoPara(chlCmd, 4, strText)
								End If
								Dim strText2 As String = ""
								If WtMx6Lib.Wtmx.GetCalledInfoPara(chlCmd, 9, strText2) >= 0 Then
									strText &= ", "
									strText &= strText2
								End If
								Dim caPara(255) As Byte
								Dim nDataLen As Integer = WtMx6Lib.Wtmx.GetCalledInfoPara(chlCmd, 238, caPara)
								If nDataLen >= 0 Then
									strText = "ﾓﾃﾞﾑ受信ｴﾗｰ"
									If nDataLen > 0 Then
										strText &= "=" & caPara(0).ToString()
									End If
								End If
								' This goes to the info column rather than the status column. The
								' next end or abort message on this channel appends it in angle
								' brackets and clears it.
								lstItem.SubItems(hdrChlMonInfo.Index).Text = strText

							' Parameter 1 replaces the info column; if the call writes nothing,
							' the column is set to "".
							Case -32622		' 両系切り替え時
								Dim strText As String
								strText = ""
								WtMx6Lib.Wtmx.GetCalledInfoPara(chlCmd, 1, strText)
								lstItem.SubItems(hdrChlMonInfo.Index).Text = strText

							Case -32623	' 着信時
								' cStatus selects the call phase, and cInfo gives the end or abort
								' reason.
								Dim calledInfo As New WtMx6Lib.Wtmx.DEF_CALLED_LINE(chlCmd)	' 回線状態構造体
								Dim strText As String
								strText = ""
								Select Case calledInfo.cStatus
									Case 1	' 着信検出時
										strText = "着信信号検知"
									Case 2		' 着呼時
										strText = "着信呼出"
									Case 3		' 着呼応答時
										strText = "着信通話開始"
									Case 4		' 切断時
										strText = "着信通話終了"
										Select Case calledInfo.cInfo
											Case 1		' 着局(回線時)端末による切断
												strText &= "(端末切断)"
											Case 2		' ビジートーン検出による着信切断
												strText &= "(ﾋﾞｼﾞｰﾄｰﾝ検出)"
											Case 3		' 切断信号検出によるDTE切断
												strText &= "(切断信号検出)"
											Case 4		' 瞬断検出による切断
												strText &= "(瞬断信号検出)"
											Case Else
												strText &= String.Format("({0})", calledInfo.cInfo)
										End Select
										' The saved info text is folded in and then cleared. For
										' example, info "X" with reason 1 gives "着信通話終了(端末切断)
										' <X>", and empty info gives a trailing " <>".
										strText &= " <" & lstItem.SubItems(hdrChlMonInfo.Index).Text & ">"
										lstItem.SubItems(hdrChlMonInfo.Index).Text = ""		' 回線状態種別クリア
									Case 6		' 着呼中断時
										strText = "着信中断"
										Select Case calledInfo.cInfo
											Case 1				' 後位着呼拒否による切断
												strText &= "(後位着呼拒否)"
											Case 2				' 相手発呼中止による切断
												strText &= "(相手発呼中止)"
											Case Else
												strText &= String.Format("({0})", calledInfo.cInfo)
										End Select
										strText &= " <" & lstItem.SubItems(hdrChlMonInfo.Index).Text & ">"
										lstItem.SubItems(hdrChlMonInfo.Index).Text = ""		' 回線状態種別クリア
									' Statuses 5 and 16 to 19 leave strText empty, so the test
									' below leaves the status and time columns unchanged.
									Case 5		' アラーム
										' 無処理
									Case 16		' INSコントロール情報
										' 無処理
									Case 17	' DLC情報　(DPC2)
										' 無処理
									Case 18	' IPデータ通知
										' 無処理
									Case 19	' チャネル起動完了
										' 無処理
								End Select
								If strText <> "" Then
									SetChlMonStat(lstItem, strText, MONTIME.Show)					' 回線状態表示
								End If

							Case -32621	' 発信時
								' Outgoing calls reuse the same structure and the same
								' fold-and-clear handling of the info column; abort and busy also
								' fold it in.
								Dim dialInfo As New WtMx6Lib.Wtmx.DEF_CALLED_LINE(chlCmd)	' 回線状態構造体
								Dim strText As String
								strText = ""
								Select Case dialInfo.cStatus
									Case 1	' 発呼検出時
										strText = "ﾀﾞｲﾔﾙ発呼"
									Case 2		' 発呼時
										strText = "発信先呼出"
									Case 3		' 発呼応答時
										strText = "発信通話開始"
									Case 4		' 切断時
										strText = "発信通話終了"
										Select Case dialInfo.cInfo
											Case 1		' 発局(回線時)端末による切断
												strText &= "(端末切断)"
											Case 2		' ビジートーン検出による発信切断
												strText &= "(ﾋﾞｼﾞｰﾄｰﾝ検出)"
											Case 3		' 復極信号検出
												strText &= "(復極信号検出)"
											Case 4		' 瞬断検出による切断
												strText &= "(瞬断信号検出)"
											Case Else
												strText &= String.Format("({0})", dialInfo.cInfo)
										End Select
										strText &= " <" & lstItem.SubItems(hdrChlMonInfo.Index).Text & ">"
										lstItem.SubItems(hdrChlMonInfo.Index).Text = ""		' 回線状態種別クリア
									Case 6		' 発呼中断時
										strText = "発信中断"
										strText &= " <" & lstItem.SubItems(hdrChlMonInfo.Index).Text & ">"
										lstItem.SubItems(hdrChlMonInfo.Index).Text = ""		' 回線状態種別クリア
									Case 7		' 発信先話中時
										strText = "発信先話中"
										strText &= " <" & lstItem.SubItems(hdrChlMonInfo.Index).Text & ">"
										lstItem.SubItems(hdrChlMonInfo.Index).Text = ""		' 回線状態種別クリア
									Case 5		' アラーム
										' 無処理
									Case 16		' INSコントロール情報
										' 無処理
									Case 17	' DLC情報　(DPC2)
										' 無処理
									Case 18	' IPデータ通知
										' 無処理
									Case 19	' チャネル起動完了
										' 無処理
								End Select
								If strText <> "" Then
									SetChlMonStat(lstItem, strText, MONTIME.Show)					' 回線状態表示
								End If

							Case -32620	' Line Status(BRSK) Change Inform to Upper lib.
								' 無処理

							Case -32608	' ケーブル接続状態
								Dim strCable As String
								' caData(2) holds the cable state: 1 shows ○, 2 shows ×, and other
								' values are shown bracketed.
								Select Case chlCmd.caData(2)
									Case 1		' OK
										strCable = "○"
									Case 2		' NG
										strCable = "×"
									Case Else
										strCable = String.Format("<{0}>", chlCmd.caData(2))
								End Select
								lstItem.SubItems(hdrChlMonCable.Index).Text = strCable

							' Only caData(0) = 2 gets a watchdog answer; 1 and other values change
							' nothing.
							Case -32252	' 受話エコーバック
								Select Case chlCmd.caData(0)
									Case 2	' ウォッチドッグ応答
										WtMx6Lib.Wtmx.AnswerWatchDog(m_hWtmx, nChlNum, 0)		' チャネル状態の応答
									Case 1		' 回線接続報告
								End Select

							' Transfer-state reports only update the status column; the code
							' values are shown in parentheses for cases without fixed text.
							Case -32000	' デバイス(カード)状態報告 - チャネル番号0以外
								Select Case chlCmd.caData(0)
									Case 0			' デバイス転送動作停止
										SetChlMonStat(lstItem, "ﾃﾞﾊﾞｲｽ転送停止", MONTIME.Show)			' 回線状態表示
									Case 1			' デバイス転送動作再開
										SetChlMonStat(lstItem, "ﾃﾞﾊﾞｲｽ転送再開", MONTIME.Show)			' 回線状態表示
									Case 16, 17	' ストリームパケット転送回復
										SetChlMonStat(lstItem, String.Format("ｽﾄﾘｰﾑ転送回復({0}, {1})", chlCmd.caData(0), chlCmd.caData(1)), MONTIME.Show)			' 回線状態表示
									Case 18, 19				' コマンド送信回復
										SetChlMonStat(lstItem, String.Format("ｺﾏﾝﾄﾞ転送回復({0}, {1})", chlCmd.caData(0), chlCmd.caData(1)), MONTIME.Show)			' 回線状態表示
									Case Else
										SetChlMonStat(lstItem, String.Format("ﾃﾞﾊﾞｲｽ転送状態通知({0}, {1})", chlCmd.caData(0), chlCmd.caData(1)), MONTIME.Show)			' 回線状態表示
								End Select
							' After showing the stop, the whole device is hard-reset through the
							' control handle.
							Case -31872	' デバイス結合停止通知
								SetChlMonStat(lstItem, String.Format("ﾃﾞﾊﾞｲｽ完全停止({0}, {1})", chlCmd.caData(0), chlCmd.caData(1)), MONTIME.Show)			' 回線状態表示
								WtMx6Lib.Wtmx.HardReset(m_hWtmx)						' ハードリセットの実行
							Case -31871	' デバイス状態報告 - チャネル番号0
								Select Case chlCmd.caData(0)
									Case 0		' デバイス自己リセット
										SetChlMonStat(lstItem, "ﾃﾞﾊﾞｲｽ自己ﾘｾｯﾄ", MONTIME.Show)		' 回線状態表示
									Case 1		' ウォッチドグ応答エラー
										' caData(1) names the channel in error. The system channel
										' triggers a hard reset. A terminal channel with a row
										' gets a marker in its info column and a soft reset. Other
										' numbers are only reported in this row's status.
										Dim nWdChlNum As Integer = chlCmd.caData(1)
										If nWdChlNum = m_devInfo.dwSysChlNum Then
											WtMx6Lib.Wtmx.HardReset(m_hWtmx)						' ハードリセットの実行
										ElseIf nWdChlNum > 0 And nWdChlNum < lstChlMon.Items.Count Then
											lstChlMon.Items(nWdChlNum).SubItems(hdrChlMonInfo.Index).Text = "ｳｫｯﾁﾄﾞｸﾞ応答ｴﾗｰ"
											WtMx6Lib.Wtmx.SoftReset(m_hWtmx, nWdChlNum)						' ソフトリセットの実行
										End If
										SetChlMonStat(lstItem, String.Format("ｳｫｯﾁﾄﾞｸﾞ応答ｴﾗｰ({0})", nWdChlNum), MONTIME.Show)		' 回線状態表示
									Case Else
										SetChlMonStat(lstItem, String.Format("ﾃﾞﾊﾞｲｽ状態通知({0}, {1})", chlCmd.caData(0), chlCmd.caData(1)), MONTIME.Show)			' 回線状態表示
								End Select

							' These codes, and any code under Case Else, are read and dropped
							' without changing the display.
							Case -32750
							Case -32618
							Case -32512
							Case -32495
							Case -32494
							Case -32254
							Case -32240
							Case -32239
							Case -32224

							Case Else
						End Select
					End If
				Next
			End If
		End If
	End Sub

#End Region

#Region "内部処理"

	''' <summary>
	''' Always replaces the status column; timeKind decides only what happens to the time column.
	''' </summary>
	Private Sub SetChlMonStat(ByRef lstItem As ListViewItem, ByVal strText As String, ByVal timeKind As MONTIME)
		' ======================================================================
		'  リストビューの回線状態情報項目にデータを表示
		' ----------------------------------------------------------------------
		lstItem.SubItems(hdrChlMonStat.Index).Text = strText

		Select Case timeKind
			Case MONTIME.Show	' 表示
				Dim dtNow As DateTime = DateTime.Now
				' The timestamp is local time in a fixed pattern such as 2000/01/02 03:04:05.
				lstItem.SubItems(hdrChlMonTime.Index).Text = dtNow.ToString("yyyy/MM/dd HH:mm:ss")
			Case MONTIME.Clear	' 消去
				lstItem.SubItems(hdrChlMonTime.Index).Text = ""
			Case Else	' 不変
		End Select
	End Sub

	''' <summary>
	''' Maps the result of AttachDeviceHandle. On 1 it fetches the device handle and info and fills
	''' row 0. On 2 it reports attached without refreshing. On 256 or 0 it returns False silently.
	''' Any other value logs the status and last error to row 0 and returns False, so the next tick
	''' retries.
	''' </summary>
	Private Function IsAttached() As Boolean
		' ======================================================================
		'  デバイス接続確認
		' ----------------------------------------------------------------------
		Dim lRet As Integer
		Dim lstItem As ListViewItem
		Dim strText As String

		lRet = WtMx6Lib.Wtmx.AttachDeviceHandle(m_hWtmx)
		Select Case lRet
			Case 1	' デバイス接続
				' The device handle is fetched before the device info, and both happen before row
				' 0 is rewritten from m_devInfo.
				WtMx6Lib.Wtmx.GetOpenHandle(m_hWtmx, 0, 0, m_hDevice)			' デバイスハンドル取得
				WtMx6Lib.Wtmx.GetDeviceHandleInfo(m_hWtmx, m_devInfo)			' デバイス情報の取得
				lstItem = lstChlMon.Items(0)									' 管理チャネル情報
				lstItem.Text = m_devInfo.dwSysChlNum.ToString("d2")				' システムチャネル番号表示
				' 備考にデバイスの情報(音声/動画チャネル数)を表示
				strText = String.Format("音声={0} 動画={1}", m_devInfo.dwMaxChlVoice, m_devInfo.dwMaxChlMovie)
				lstItem.SubItems(hdrChlMonInfo.Index).Text = strText
				SetChlMonStat(lstItem, "ﾃﾞﾊﾞｲｽ接続", MONTIME.Show)	' 回線状態表示
				Console.WriteLine("{0}", strText)
				Return True
			Case 2	' 接続中
				Return True
			Case 256, 0	' 未装着, 切断中
				Return False
			Case Else	' その他のエラー
				strText = String.Format("ﾃﾞﾊﾞｲｽ接続失敗 Stat={0}, Err={1}", lRet, WtMx6Lib.Wtmx.GetLastError())
				SetChlMonStat(lstChlMon.Items(0), strText, MONTIME.Show)	' 回線状態表示
				Console.WriteLine("{0}", strText)
				Return False
		End Select
	End Function

	''' <summary>
	''' Returns True on 256 (normal removal) or 0 (abnormal); any other result of CheckDeviceHandle
	''' means the device is still present.
	''' </summary>
	Private Function IsDetached() As Boolean
		' ======================================================================
		'  デバイス未装着確認
		' ----------------------------------------------------------------------
		Dim lRet As Integer
		Dim lstItem As ListViewItem
		Dim strText As String

		lRet = WtMx6Lib.Wtmx.CheckDeviceHandle(m_hWtmx)
		If lRet = 256 Or lRet = 0 Then	' NO_EXIST or CLOSING
			If lRet <> 256 Then								' 異常発生
				Dim lLastError As Integer
				' The error code is captured before DetachDeviceHandle is called, and the detach
				' is done only in the abnormal case.
				lLastError = WtMx6Lib.Wtmx.GetLastError()
				WtMx6Lib.Wtmx.DetachDeviceHandle(m_hWtmx)	' デバイスハンドルの切断とドライバ再スタート
				strText = String.Format("ﾃﾞﾊﾞｲｽ取外(異常発生) Err={0}", lLastError)
			Else											' 正常終了
				strText = "ﾃﾞﾊﾞｲｽ取外"
			End If
			' Only the device handle is cleared; m_hWtmx stays open, so the next IsAttached reuses
			' the same control handle.
			m_hDevice = WtMx6Lib.Wtmx.INVALID_HANDLE_VALUE	' デバイスハンドルクリア
			lstItem = lstChlMon.Items(0)					' 管理チャネル情報
			lstItem.SubItems(hdrChlMonCable.Index).Text = ""							' ケーブル接続クリア
			lstItem.SubItems(hdrChlMonInfo.Index).Text = ""								' デバイス情報クリア
			SetChlMonStat(lstItem, strText, MONTIME.Show)	' 回線状態表示
			Return True
		Else
			Return False
		End If
	End Function

	''' <summary>
	''' Reads one command for the given channel into chlCmd. It returns True only when the call
	''' returns 0, the command has a positive size and its status is 2; otherwise the tick ignores
	''' the row this pass.
	''' </summary>
	Private Function IsReceived(ByVal nChlNum As Integer, ByRef chlCmd As WtMx6Lib.Wtmx.CHLCMD) As Boolean
		' ======================================================================
		'  受信あり
		' ----------------------------------------------------------------------
		Dim lRet As Integer
		lRet = WtMx6Lib.Wtmx.GetReceiveCommand(m_hWtmx, nChlNum, chlCmd)
		If lRet = 0 And chlCmd.dwSize > 0 And chlCmd.dwStatus = 2 Then
			Return True
		Else
			Return False
		End If
	End Function

#End Region

End Class
