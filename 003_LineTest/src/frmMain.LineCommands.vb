' Drives the board's line functions from the form. A timer waits for the board to attach. After
' that, on each tick it reads at most one pending notification per channel, turns it into monitor
' text, updates the shared channel table m_chlInfo and sometimes issues a follow-up command such
' as line release or soft reset. The button handlers read and clamp form fields, pack them into
' the integer flags a Wtmx call takes, and act on the channel in m_nCtrlChl; a monitor line goes
' through SetChlMonText when the call reports success. Most radio handlers only enable the fields
' the matching button reads. Line states set by buttons and by notifications live in the same
' table, and UpdateChlStatText redraws them after each tick.
Option Strict Off
Option Explicit On

Imports WtMx6Lib
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs in one of two phases chosen by m_bAttached. While detached it only waits for
    ''' IsAttached. While attached it first checks IsDetached and otherwise handles at most one
    ''' notification per channel per tick, because IsReceived is called once per table entry. Each
    ''' branch of the command Select leaves display text in strText and a kind in nKind. nKind
    ''' starts as Cmd and becomes Exe when the handler itself issued a follow-up command, so the
    ''' monitor separates received notices from actions taken.
    ''' </summary>
    Private Sub tmrDevice_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrDevice.Tick
        Dim chl As CHL_TBL.INFO
        Dim nKind As MONKIND
        Dim strText As String
        Dim nMonMsg As Integer
        Dim i As Integer
        Dim nRewriteFlag As Integer
        Dim nRewriteLen As Integer
        Dim strCurNum, strRewriteNum As String
        Dim chlRelated As CHL_TBL.INFO
        Dim nChlKind As CHLKIND
        Dim nState As Integer

        'デバイスの初期化中
        If (m_bAttached = False) Then
            '装着されたら初期化して自動モードに
            If (IsAttached()) Then

                '装着を知らせる
                m_bAttached = True
                ' The poll period switches to DETACH_TIME once attached and back to ATTACH_TIME on
                ' removal, so each phase runs at its own rate.
                tmrDevice.Interval = DETACH_TIME
                ' Only the system channel entry is marked Ready at attach time; the other entries
                ' get their states later from notifications.
                m_chlInfo.SysChlInfo.nLineStat = CHLLINE.Ready

            End If

            'チャネル状態更新
            UpdateChlStatText(m_nCtrlChl)
            ' Exits even on the tick that detects attachment, so notification polling starts only
            ' on the following tick.
            Exit Sub
        End If

        '取外されていたら初期化に
        If (IsDetached()) Then

            '取外しを知らせる
            m_bAttached = False
            tmrDevice.Interval = ATTACH_TIME

            'チャネル状態更新
            UpdateChlStatText(m_nCtrlChl)

            ' A removal skips the notification loop; table states stay as they were until
            ' notifications arrive again.
            Exit Sub
        End If

        '自動モード中
        For i = 0 To m_chlInfo.Length - 1
            ' chl is a reference to the table entry (entries are compared with Is and Nothing,
            ' which only reference types allow), so the field assignments below update m_chlInfo
            ' directly.
            chl = m_chlInfo(i)
            ' Reset for each channel; an empty strText at the end means nothing is written to the
            ' monitor for this channel.
            strText = ""
            nKind = MONKIND.Cmd

            '通知の取得
            Dim msg As WtMx6Lib.Wtmx.CHLCMD
            msg = New WtMx6Lib.Wtmx.CHLCMD
            ' With no notification waiting, the GoTo skips both the Select and the monitor write
            ' and moves to the next channel.
            If (IsReceived(chl.nNumber, msg) = False) Then
                GoTo NextChl
            End If

            ' The S suffix makes each hex code a 16-bit Short literal, so for example &H8080S is
            ' the bit pattern whose value is -32640.
            Select Case (msg.wCommand)
                Case Wtmx.VOICEENDCMD
                    ' The voice state is queried only while a voice operation is recorded for the
                    ' channel.
                    If (chl.nVocStat <> CHLVOC.None) Then
                        nMonMsg = Wtmx.GetVoiceState(m_hWtmx, chl.nNumber, nState)

                        ' Only results at or above &H10000000 are turned into text and clear
                        ' nVocStat. Below that threshold nothing is shown and the recorded voice
                        ' state stays for a later end notice.
                        If (nMonMsg >= &H10000000) Then

                            '音声メッセージに終了情報変換
                            GetVoiceStatText(chl.nVocStat, nMonMsg, nState, strText)
                            chl.nVocStat = CHLVOC.None
                        End If

                    End If

                Case &H8080S
                    ' Entry 0 is handled apart from the others: only it goes to Release with a
                    ' fixed text, while every other entry becomes Ready and records its board kind
                    ' from data byte 0.
                    If (i = 0) Then
                        strText = "チャネル起動"
                        chl.nLineStat = CHLLINE.Release
                    Else
                        '他のチャネル起動完了を通知するチャネルに
                        'メッセージとしてチャネル起動応答
                        GetChlReadyText(msg, strText)
                        chl.nLineStat = CHLLINE.Ready
                        chl.cBoardKind = msg.caData(0)
                    End If

                Case &H8081S
                    strText = "チャネル取外"
                    chl.nLineStat = CHLLINE.None

                ' Every channel receiving this notice goes to Release and gets a watchdog answer;
                ' only the control channel also has its voice monitor switched.
                Case &H8082S
                    GetChlStartText(msg, strText)
                    chl.nLineStat = CHLLINE.Release
                    If (chl.nNumber = m_nCtrlChl) Then
                        '監視
                        Wtmx.ChangeVoiceMonitor(m_hWtmx, chl.nNumber, 0)
                    End If
                    '自動応答
                    Wtmx.AnswerWatchDog(m_hWtmx, chl.nNumber, 0)

                Case &H8090S, &H8092S
                    GetCalledInfoText(msg, strText)

                    ' Only &H8090 carries a connection mode, taken from the low two bits of data
                    ' byte 1 (for example 6 And 3 gives 2). &H8092 is always treated as voice.
                    If (msg.wCommand = &H8090S) Then
                        '通信モード取得
                        chl.cConnMode = msg.caData(1) And 3
                        Select Case chl.cConnMode
                            Case CHLCONN.Voice
                            Case CHLCONN.Digital
                                strText = strText & vbCrLf + "<非制限ﾃﾞｼﾞﾀﾙ着信>"
                            Case CHLCONN.Video
                                strText = strText & vbCrLf + "<ﾋﾞﾃﾞｵﾓｰﾄﾞ着信>"
                            Case Else
                                ' Modes other than the three known ones are still stored, and they
                                ' are reported with the raw byte in hex.
                                strText = strText & vbCrLf + String.Format("<未定義ﾓｰﾄﾞ({0:X}h)着信>", msg.caData(1))
                        End Select
                    Else
                        chl.cConnMode = CHLCONN.Voice
                    End If

                    '発呼先を書換え設定なら
                    strCurNum = ""
                    ' VB's And evaluates all three operands, so GetCalledInfoPara runs and fills
                    ' strCurNum even when the rewrite box is unchecked. The rewrite happens only
                    ' when the box is checked, data byte 0 is not 1 and the parameter read returns
                    ' zero or more.
                    If (chkCallRewrite.Checked And _
                            (msg.caData(0) <> 1) And _
                            Wtmx.GetCalledInfoPara(msg, 1, _
                            strCurNum) >= 0) Then

                        '監視表示
                        SetChlMonText(chl.nNumber, strText, nKind)

                        ' The connection-mode bits move into bits 16 and 17 of the length
                        ' argument; data byte 1 = 6 gives (6 And 3) << 16 = &H20000. A reject
                        ' flag, if any, is then added in the low byte.
                        nRewriteLen = (msg.caData(1) And 3) << 16

                        ' Channels other than the control channel get "-" and blank text, so the
                        ' rewrite call is still made for them but adds no second monitor line.
                        If (chl.nNumber <> m_nCtrlChl) Then
                            strRewriteNum = "-"
                            strText = ""
                        Else
                            If (chkCallReject.Checked) Then
                                ' Only the low byte of the typed value is kept; for example 300
                                ' And &HFF = 44 (2Ch), which lands in the low byte of nRewriteLen.
                                nRewriteFlag = IntTryParse(txtCallReject.Text) And &HFF
                                nRewriteLen = nRewriteLen + nRewriteFlag
                                strRewriteNum = ""
                                strText = String.Format("外線発信拒否 <{0}({0:X}h)>", nRewriteFlag)
                            Else
                                strRewriteNum = txtCallRewrite.Text
                                If (strRewriteNum <> "") Then
                                    strText = "外線発信変更 = " & strRewriteNum
                                Else
                                    ' An empty rewrite field resends the number read from the
                                    ' notice, so the call goes ahead with the same number.
                                    strRewriteNum = strCurNum
                                    strText = "外線発信同番"
                                End If
                            End If
                        End If

                        If (Wtmx.RewriteAcquiredCall(m_hWtmx, chl.nNumber, strRewriteNum, nRewriteLen)) Then
                            nKind = MONKIND.Exe
                        Else
                            ' On failure the result line is dropped, leaving only the notice
                            ' already written.
                            strText = ""
                        End If
                    End If


                Case &H8091S, &H8093S
                    GetCalledLineText(msg, strText)

                    ' Data byte 2 selects the change: 3 sets Connect, 4 sets Release, and any
                    ' other value leaves the state alone.
                    If (msg.caData(2) = 3) Then
                        ' 接続完了
                        chl.nLineStat = CHLLINE.Connect
                    ElseIf (msg.caData(2) = 4) Then
                        chl.nLineStat = CHLLINE.Release

                        ' Automatic release runs only when data byte 3 is not 1 and the
                        ' auto-release box is checked. The notice line is written first, so the
                        ' release appears after it as a separate Exe line.
                        If (msg.caData(3) <> 1) And chkSysAutoRelease.Checked = True Then
                            Wtmx.ReleaseLine(m_hWtmx, chl.nNumber, 0, 0)

                            '監視表示
                            SetChlMonText(chl.nNumber, strText, nKind)

                            strText = "回線開放"
                            nKind = MONKIND.Exe
                        End If
                    End If

                Case &H8094S
                    GetReleaseLineText(msg, strText)

                    ' The charge is read with GetInsInfo kind 1. An empty result is shown as none
                    ' (無), and any other text is shown as an amount in yen.
                    If (chkCallCharge.Checked) Then
                        strCurNum = ""
                        Wtmx.GetInsInfo(m_hWtmx, chl.nNumber, 1, 0, strCurNum)
                        If (strCurNum <> "") Then
                            strCurNum = strCurNum & "円"
                        Else
                            strCurNum = "無"
                        End If
                        strText = strText & " : 料金=" & strCurNum
                    End If

                Case &H8096S
                    GetVideoLineText(msg, strText)

                Case &H80A0S
                    GetCableLineText(msg, strText)

                Case &H8100S
                    GetExtInSignalText(msg, strText)

                Case &H8111S
                    GetExtCallEndText(msg, strText)

                Case &H8112S
                    GetConnChgEndText(msg, strText)

                Case &H8202S
                    GetDialInpEndText(msg, strText)

                Case &H8204S
                    ' Data byte 0 picks the case. 2 is a timeout, answered again only when the
                    ' channel has bitAnsEnable set. 1 is a remaining-time notice. Both leave
                    ' strText empty, so nothing is displayed; any other value reports that no
                    ' watchdog is active.
                    If (msg.caData(0) = 2) Then
                        'タイムアウト
                        If ((chl.nWDogFlag And CHLWDOG.bitAnsEnable) <> 0) Then
                            Wtmx.AnswerWatchDog(m_hWtmx, chl.nNumber, 0)
                        End If
                    ElseIf (msg.caData(0) = 1) Then
                        '残り時間
                    Else
                        strText = "ウォッチドグ監視なし"
                    End If

                Case &H8210S
                    GetCallEndText(msg, strText)

                    ' Only a zero result byte moves the channel to Connect; other results just
                    ' show the text.
                    If (msg.caData(0) = 0) Then
                        '成功時 - 接続状態に
                        chl.nLineStat = CHLLINE.Connect
                    End If

                Case &H8211S
                    GetExtCallLineEndText(msg, strText)

                    ' On success the partner entry named by data byte 1 is set to Connect when its
                    ' kind in data byte 2 is not Tel.
                    If (msg.caData(0) = 0) Then

                        '特定の相手チャネル
                        chlRelated = m_chlInfo(msg.caData(1))
                        ' Index 0 and missing entries are skipped, so this notice never changes
                        ' the first table entry.
                        If (msg.caData(1) > 0) And Not (chlRelated Is Nothing) Then

                            'インサービス時のみ
                            nChlKind = msg.caData(2)
                            If (nChlKind <> CHLKIND.Tel) Then
                                '相手を接続状態に
                                chlRelated.nLineStat = CHLLINE.Connect
                            End If
                        End If
                    End If

                Case &H8220S
                    GetDtmfOutEndText(msg, strText)

                Case (&H8390S)
                    ' This notice goes only to the console; strText stays empty, so the monitor
                    ' gets nothing.
                    System.Console.WriteLine("WTMX_CMD_TVOPE_STAT({0}, {1:X}h, {2}, {3})", msg.caData(0), msg.caData(1), msg.caData(2), msg.caData(3))

                Case &H8300S
                    ' Data byte 0 picks the text: 16 and 17 share one message, 18 and 19 another,
                    ' and any unlisted value falls to a generic report showing both bytes.
                    Select Case msg.caData(0)
                        Case 0
                            strText = "デバイス転送停止"
                        Case 1
                            strText = "デバイス転送再開"
                        Case 16, 17
                            'ストリーム転送回復
                            strText = String.Format("ストリーム転送回復({0}, {1})", msg.caData(0), msg.caData(1))
                        Case 18, 19
                            'コマンド転送回復
                            strText = String.Format("コマンド転送回復({0}, {1})", msg.caData(0), msg.caData(1))
                        Case Else
                            '上記以外
                            strText = String.Format("デバイス転送状態通知({0}, {1})", msg.caData(0), msg.caData(1))
                    End Select

                Case &H8380S
                    ' A full stop is answered at once with HardReset of the whole device; the row
                    ' of asterisks marks it in the monitor.
                    strText = String.Format("**************************" + vbLf + "デバイス完全停止({0}, {1})", msg.caData(0), msg.caData(1))
                    Wtmx.HardReset(m_hWtmx)

                Case &H8381S
                    Select Case msg.caData(0)
                        Case 0
                            strText = "デバイス自己リセット"
                        Case 1
                            strText = String.Format("ウォッチドグ応答エラー({0})", msg.caData(1))

                            ' For a watchdog error, the channel named in data byte 1 gets a soft
                            ' reset only when it is not entry 0, exists, is not the system channel
                            ' entry and has bitErrReset set in nWDogFlag. The reset line is
                            ' written on that channel, while the error text goes to the channel
                            ' that received the notice.
                            chlRelated = m_chlInfo(msg.caData(1))
                            If (msg.caData(1) > 0) And Not (chlRelated Is Nothing) Then

                                'エラーリセット中でなければ

                                If (Not chlRelated Is m_chlInfo.SysChlInfo) And _
                                        ((chlRelated.nWDogFlag And CHLWDOG.bitErrReset) <> 0) Then
                                    'ソフトリセット実行
                                    Wtmx.SoftReset(m_hWtmx, chlRelated.nNumber)
                                    chlRelated.nLineStat = CHLLINE.Reset

                                    SetChlMonText(chlRelated.nNumber, "ソフトリセット実行(ｳｫｯﾁﾄﾞｸﾞｴﾗｰ)", MONKIND.Exe)
                                End If

                            End If
                        Case Else
                            strText = String.Format("デバイス状態通知({0}, {1})", msg.caData(0), msg.caData(1))
                    End Select
                Case Else
                    ' Unknown codes are shown with the command as four hex digits plus the first
                    ' two data bytes.
                    strText = String.Format("未定義コマンド({0:X4}h) = {1}, {2}", msg.wCommand, msg.caData(0), msg.caData(1))
            End Select

            '監視表示
            If (strText <> "") Then
                ' Only non-empty text reaches the monitor, which is how the branches above
                ' suppress output.
                SetChlMonText(chl.nNumber, strText, nKind)
            End If

' Jump target for channels with no pending notification; it sits before Next so the loop goes on.
NextChl:
        Next i

        'チャネル状態更新
        UpdateChlStatText(m_nCtrlChl)

    End Sub

    ''' <summary>
    ''' Releases the line on the control channel. On success, states at or above Connect in the
    ''' CHLLINE order drop to Release, and lower states such as Ready are kept.
    ''' </summary>
    Private Sub btnLineRel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLineRel.Click
        Dim chl As CHL_TBL.INFO

        If (Wtmx.ReleaseLine(m_hWtmx, m_nCtrlChl, 0, 0)) Then
            chl = m_chlInfo(m_nCtrlChl)
            If (chl.nLineStat >= CHLLINE.Connect) Then
                chl.nLineStat = CHLLINE.Release
            End If

            SetChlMonText(m_nCtrlChl, "回線開放", MONKIND.Exe)
        End If

    End Sub

    Private Sub btnSoftReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSoftReset.Click
        ' On success the table entry goes to Reset, the same state the timer sets after a
        ' watchdog-error soft reset.
        If (Wtmx.SoftReset(m_hWtmx, m_nCtrlChl)) Then

            m_chlInfo(m_nCtrlChl).nLineStat = CHLLINE.Reset
            SetChlMonText(m_nCtrlChl, "ソフトリセット実行", MONKIND.Exe)
        End If

    End Sub

    ''' <summary>
    ''' Four buttons share this handler and are told apart by GetControlID. IDs 0 and 1 call
    ''' WatchCalledConn, and IDs 2 and 3 call ChangeCalledConn with a wait time. anDoWatch passes 0
    ''' for the ON buttons and 1 for the OFF buttons.
    ''' </summary>
    Private Sub btnCalledPreset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalledPreset_3.Click, btnCalledPreset_2.Click, btnCalledPreset_1.Click, btnCalledPreset_0.Click
        Dim astrText As String() = {"着信監視ON", "着信監視OFF", "着信代行応答ON", "着信代行応答OFF"}
        Dim anDoWatch As Integer() = {0, 1, 0, 1}
        Dim nID As Integer
        Dim bOk As Boolean
        Dim strText As String
        Dim nTime As Integer

        'ID取得
        nID = GetControlID(CType(sender, Control))

        If (nID < 2) Then
            strText = astrText(nID)
            bOk = Wtmx.WatchCalledConn(m_hWtmx, m_nCtrlChl, anDoWatch(nID), 0)
        Else
            nTime = IntTryParse(txtCalledChangeTime.Text)
            ' Out-of-range wait times are not clamped but reset to 0, so 20 becomes 0. The field
            ' is then rewritten with the value actually sent.
            If (nTime < 0) Or (nTime > 15) Then
                nTime = 0
            End If
            txtCalledChangeTime.Text = nTime.ToString

            strText = astrText(nID)
            ' The wait time appears in the log only when it is non-zero.
            If (nTime <> 0) Then
                strText = strText & String.Format("(待機時間={0}秒)", nTime)
            End If
            bOk = Wtmx.ChangeCalledConn(m_hWtmx, m_nCtrlChl, anDoWatch(nID), nTime)
        End If

        If (bOk) Then
            SetChlMonText(m_nCtrlChl, strText, MONKIND.Exe)
        End If
    End Sub

    ''' <summary>
    ''' Three buttons map by ID to rows of anPara; the first parameter equals the ID and the second
    ''' is 0 in every row.
    ''' </summary>
    Private Sub btnCalledSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalledSet_2.Click, btnCalledSet_1.Click, btnCalledSet_0.Click
        Dim astrText As String() = { _
            "着信信号後位端末スルー(通常端末)", _
            "着信２次応答拒否(着側ビジー)", _
            "着信２次応答受理(通話応答)"}
        Dim anPara As Integer(,) = { _
            {0, 0}, _
            {1, 0}, _
            {2, 0}}
        Dim nID As Integer
        Dim strText As String

        'ID取得
        nID = GetControlID(CType(sender, Control))

        strText = astrText(nID)

        If (Wtmx.SetCalledTerm(m_hWtmx, m_nCtrlChl, anPara(nID, 0), anPara(nID, 1))) Then

            SetChlMonText(m_nCtrlChl, strText, MONKIND.Exe)
        End If

    End Sub

    ''' <summary>
    ''' Builds the start flag from two groups. The radio group sets one of bits 16 to 18, and only
    ''' when the first radio is selected or the index is negative, the checkbox group adds low bits.
    ''' </summary>
    Private Sub btnCallStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCallStart.Click
        Dim nFlag As Integer
        Dim anCallKind As Integer() = {1, 2}
        Dim chl As CHL_TBL.INFO
        Dim nID, nFlag2, nExFlag As Integer
        Dim strNum, strText As String
        Dim nTime As Integer

        'パラメータ取得
        strNum = txtCallNum.Text

        ' Call time is clamped to 0 to 65535 and written back, so the field shows what was sent.
        nTime = IntTryParse(txtCallTime.Text)
        If (nTime < 0) Then
            nTime = 0
        End If
        If (nTime > 65535) Then
            nTime = 65535
        End If
        txtCallTime.Text = nTime.ToString

        ' 起動方式
        nExFlag = 0
        Dim anExFlags As Integer() = _
            {&H10000, &H20000, &H40000}
        ' A negative index leaves nExFlag at 0, which later selects the automatic-call case.
        nID = GetSelRadioButton(rdoCallFlag_0)
        If (nID >= 0) Then
            nExFlag = anExFlags(nID)
        End If

        '呼出種別
        If (nID <= 0) Then
            ' ダイアル */#を指定する
            nID = GetSelCheckBox(chkCallFlag_0)

            ' Bit 0 of the checkbox value adds 1 and bit 1 adds 2; the first radio with both boxes
            ' gives &H10000 Or 1 Or 2 = &H10003.
            nFlag2 = 1
            For Each nFlag In anCallKind
                If (nID And nFlag2) <> 0 Then
                    nExFlag = nExFlag Or nFlag
                End If
                nFlag2 = nFlag2 << 1
            Next

        End If

        '発呼
        If (Wtmx.StartCall(m_hWtmx, m_nCtrlChl, strNum, nTime, nExFlag)) Then
            chl = m_chlInfo(m_nCtrlChl)

            ' The mode is read back from bits 16 to 23 only, so the low checkbox bits do not
            ' affect it. With no radio bit set, the Else case records voice and logs an automatic
            ' call.
            Select Case (nExFlag And &HFF0000)
                Case &H10000
                    chl.cConnMode = CHLCONN.Voice
                    strText = String.Format("ﾀﾞｲﾔﾙ発呼開始<{0}>", strNum)
                Case &H20000
                    chl.cConnMode = CHLCONN.Digital
                    strText = String.Format("非制限ﾃﾞｼﾞﾀﾙ発信開始<{0}>", strNum)
                Case &H40000
                    chl.cConnMode = CHLCONN.Video
                    strText = String.Format("ﾋﾞﾃﾞｵﾓｰﾄﾞ発信開始<{0}>", strNum)
                Case Else
                    chl.cConnMode = CHLCONN.Voice
                    strText = String.Format("自動発信開始<{0}>", strNum)
            End Select

            SetChlMonText(m_nCtrlChl, strText, MONKIND.Exe)
        End If

    End Sub

    Private Sub btnCallStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCallStop.Click
        If (Wtmx.StopCall(m_hWtmx, m_nCtrlChl, 0)) Then
            SetChlMonText(m_nCtrlChl, "発信中断要求", MONKIND.Exe)
        End If
    End Sub

    Private Sub rdoCallFlag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        rdoCallFlag_0.Click, rdoCallFlag_1.Click, rdoCallFlag_2.Click
        SelRadioButton(CType(sender, RadioButton))
    End Sub

    Private Sub btnCallNewNum_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCallNewNum.Click
        Dim nRc As Integer
        Dim strInfo As String

        strInfo = ""
        ' The return code decides the log: negative shows nothing, 0 means no transfer number, and
        ' a positive value shows the number returned in strInfo.
        nRc = Wtmx.GetInsInfo(m_hWtmx, m_nCtrlChl, 0, 0, strInfo)

        If (nRc >= 0) Then
            If (nRc = 0) Then
                strInfo = "移転先番号無し"
            Else
                strInfo = "移転先番号<" + strInfo + ">"
            End If
            SetChlMonText(m_nCtrlChl, strInfo, MONKIND.Exe)
        End If

    End Sub

    ''' <summary>
    ''' IDs 2 and 3 match table entries 256 and 512 in btnExtCallStart, which add the number typed
    ''' in txtExtCallChl, so only they enable that field. A negative ID leaves the field unchanged.
    ''' </summary>
    Private Sub rdoExtCallChl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        rdoExtCallChl_0.Click, rdoExtCallChl_1.Click, rdoExtCallChl_2.Click, rdoExtCallChl_3.Click

        Dim bEnable As Boolean
        Dim nID As Integer

        'ボタンID取得
        nID = GetControlID(CType(sender, Control))

        If (nID < 0) Then
            Exit Sub
        End If

        bEnable = ((nID = 2) Or (nID = 3))
        txtExtCallChl.Enabled = bEnable

    End Sub

    ''' <summary>
    ''' Only ID 2 enables the three call-info fields, matching the branch in btnExtCallStart that
    ''' fills its info arrays from them.
    ''' </summary>
    Private Sub rdoExtCallPara_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        rdoExtCallPara_0.Click, rdoExtCallPara_1.Click, rdoExtCallPara_2.Click

        Dim bEnable As Boolean
        Dim nID As Integer

        'ボタンID取得
        nID = GetControlID(CType(sender, Control))

        If (nID < 0) Then
            Exit Sub
        End If


        bEnable = (nID = 2)
        cmbExtCallCall.Enabled = bEnable
        txtExtCallName.Enabled = bEnable
        txtExtCallDialin.Enabled = bEnable

    End Sub

    ''' <summary>
    ''' Combines a target flag chosen by radio index from anFlags, checkbox bits OR-ed from
    ''' anChlKind and up to three typed info entries, and passes them together to StartExtCall.
    ''' </summary>
    Private Sub btnExtCallStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtCallStart.Click
        Dim anFlags As Integer() = _
            {0, 768, 256, 512}
        Dim nFlag, nFlag2, nFlag3 As Integer
        Dim nID As Integer
        Dim strName, strText As String
        Dim nTime As Integer
        Dim anChlKind As Integer() = {82, 256, 1024}
        Dim nChlKind As Integer
        Dim nNum As Integer
        Dim abyInfo As Byte()
        Dim astrInfo As String()
        Dim strCallCall As String

        'パラメータ変換
        nID = GetSelRadioButton(rdoExtCallChl_0)
        strName = GetControlFromID(rdoExtCallChl_0, nID).Text

        ' For entries 256 and 512 the typed number is added, with negatives forced to 0. Radio 2
        ' with 5 gives 256 + 5 = 261, and the name gets "(5)".
        nFlag = anFlags(nID)
        If ((nFlag = 256) Or (nFlag = 512)) Then
            '種別を追加
            nNum = IntTryParse(txtExtCallChl.Text)
            If (nNum < 0) Then
                nNum = 0
            End If
            nFlag = nFlag + nNum

            strName = strName & String.Format("({0})", nNum)
        End If


        '発信内容　ストリーム内容指定
        nTime = IntTryParse(txtExtCallTime.Text)
        ' Negative times become 0; no upper limit is applied here.
        If (nTime < 0) Then
            nTime = 0
        End If

        ' 起動方式
        nID = GetSelCheckBox(chkExtCallFlag_0)

        ' Checkbox bits 0 to 2 select 82, 256 and 1024; bits 0 and 2 give 82 Or 1024 = 1106.
        nFlag2 = 0
        nFlag3 = 1
        For Each nChlKind In anChlKind
            If (nID And nFlag3) <> 0 Then
                nFlag2 = nFlag2 Or nChlKind
            End If
            nFlag3 = nFlag3 << 1
        Next

        nID = GetSelRadioButton(rdoExtCallPara_0)
        ' The arrays always have three slots so all six info arguments can be passed. When nNum
        ' ends as -1 or 0, the slots stay at byte 0 and Nothing.
        nNum = 3
        abyInfo = New Byte(nNum - 1) {}
        astrInfo = New String(nNum - 1) {}
        Select Case (nID)
            Case 1
                '指定なし
                nNum = -1
            Case 2
                '呼出符号指定
                strCallCall = " "
                ' strCallCall starts as a space so reading its first character works on an empty
                ' combo. A space is not A to Z, so that case takes the multi-character branch with
                ' empty text.
                If (cmbExtCallCall.Text.Length > 0) Then
                    strCallCall = cmbExtCallCall.Text.Substring(0, 1)
                End If
                ' Only an uppercase first letter selects the one-character form (code 4 with that
                ' letter). Anything else, lowercase letters included, sends the whole combo text
                ' with code 2.
                If ((strCallCall(0) >= "A"c) And (strCallCall(0) <= "Z"c)) Then
                    '内線符号1ケタ
                    abyInfo(0) = 4
                    astrInfo(0) = strCallCall
                Else
                    '内線符号複数ケタ
                    abyInfo(0) = 2
                    astrInfo(0) = cmbExtCallCall.Text

                End If

                ' Slots 1 and 2 carry the name and the dial-in number with their codes 7 and 9.
                abyInfo(1) = 7
                astrInfo(1) = txtExtCallName.Text

                abyInfo(2) = 9
                astrInfo(2) = txtExtCallDialin.Text

            Case Else
                'その他
                nNum = 0
        End Select

        If (Wtmx.StartExtCall(m_hWtmx, m_nCtrlChl, nFlag, nTime, nFlag2, nNum, _
            abyInfo(0), astrInfo(0), abyInfo(1), astrInfo(1), abyInfo(2), astrInfo(2))) Then

            strText = "内線呼出開始<" & strName & ">"

            SetChlMonText(m_nCtrlChl, strText, MONKIND.Exe)
        End If

    End Sub

    Private Sub rdoExtLineChl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        rdoExtLineChl_0.Click, rdoExtLineChl_1.Click, rdoExtLineChl_2.Click

        Dim nID As Integer

        'ボタンID取得
        nID = GetControlID(CType(sender, Control))

        If (nID < 0) Then
            Exit Sub
        End If

        ' The combo and the number field are enabled opposite each other: ID 0 uses the combo, and
        ' IDs 1 and 2 use the number, matching flags 0, 256 and 512 in btnExtLineStart.
        cmbExtLineChl.Enabled = (nID = 0)
        txtExtLineChl.Enabled = Not (nID = 0)

    End Sub

    ''' <summary>
    ''' Builds a search flag from the radio choice, plus a typed number for 256 and 512. It also
    ''' builds an extra-flag word from the combo choice and the checkboxes, then calls
    ''' StartExtCallLine with the call and dial-in numbers.
    ''' </summary>
    Private Sub btnExtLineStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtLineStart.Click
        Dim nFlag As Integer

        Dim anSearchFlag As Integer() = _
            {0, 256, 512}
        Dim nSearchFlag As Integer
        Dim nID As Integer
        Dim nExFlag As Integer
        Dim anExFlags As Integer() = _
            {1, 2, 1024, 2048}
        Dim strParam As String
        Dim nNum As Integer
        Dim nField As Integer

        'コマンドパラメータ
        nExFlag = 0

        'ボタンID取得
        nID = GetSelRadioButton(rdoExtLineChl_0)
        nFlag = anSearchFlag(nID)

        If (nFlag = 0) Then
            ' The second combo entry, terminal number, is marked by adding &H8000 to the flags.
            If (cmbExtLineChl.SelectedIndex = 1) Then
                nExFlag = nExFlag + &H8000
                strParam = " 内線端末番号"
            Else
                strParam = " 内線ﾁｬﾈﾙ番号"
            End If

        Else
            ' The typed number, with negatives forced to 0, is added to 256 or 512; ID 1 with 3
            ' gives 259 and the text "(局線ﾁｬﾈﾙ番号3) ".
            nNum = IntTryParse(txtExtLineChl.Text)
            If (nNum < 0) Then
                nNum = 0
            End If
            If (nFlag = 256) Then
                strParam = String.Format("(局線ﾁｬﾈﾙ番号{0}) ", nNum)
            Else
                strParam = String.Format("(局線ｸﾞﾙｰﾌﾟ番号{0}) ", nNum)
            End If

            nFlag = nFlag + nNum
        End If

        'タイマー設定
        nNum = IntTryParse(txtExtLineWaitTime.Text)
        ' nNum is reused here for the wait time, which is safe only because the number above was
        ' already added into nFlag.
        If (nNum < 0) Then
            nNum = 0
        End If

        '発信方式コード
        nID = GetSelCheckBox(chkExtLineFlag_0)

        nSearchFlag = 1
        For Each nField In anExFlags
            If (nID And nSearchFlag) <> 0 Then
                ' Bits 0 to 3 add 1, 2, 1024 and 2048. These do not overlap each other or &H8000,
                ' so addition acts like OR: combo entry 1 plus bits 0 and 3 gives &H8000 + 1 +
                ' 2048 = &H8801.
                nExFlag = nExFlag + nField
            End If
            nSearchFlag = nSearchFlag << 1
        Next

        If (Wtmx.StartExtCallLine(m_hWtmx, m_nCtrlChl, nFlag, txtExtLineCallNum.Text, _
                nNum, nExFlag, txtExtLineDialinNum.Text)) Then

            strParam = "内線発信開始" & strParam & "<" & txtExtLineCallNum.Text & ">, " & _
                "<" & txtExtLineDialinNum.Text & ">"

            SetChlMonText(m_nCtrlChl, strParam, MONKIND.Exe)
        End If

    End Sub

    Private Sub btnExtLineStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtLineStop.Click
        If (Wtmx.StopExtCallLine(m_hWtmx, m_nCtrlChl, 0)) Then
            SetChlMonText(m_nCtrlChl, "内線発信中断要求", MONKIND.Exe)
        End If
    End Sub

    Private Sub btnExtLineHold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExtLineHold_0.Click, btnExtLineHold_1.Click
        Dim nID, nFlag As Integer
        Dim strText As String

        nID = GetControlID(CType(sender, Control))

        ' ID 0 sets hold with flag 1; any other ID, a negative one included, releases it with flag
        ' 0.
        If (nID = 0) Then
            '保留
            nFlag = 1
            strText = "通話保留設定"
        Else
            '解除
            nFlag = 0
            strText = "通話保留解除"
        End If

        If (Wtmx.HoldLine(m_hWtmx, m_nCtrlChl, nFlag, 0)) Then
            SetChlMonText(m_nCtrlChl, strText, MONKIND.Exe)
        End If
    End Sub

    ''' <summary>
    ''' Sends direction 0, the switch from automatic answer to the downstream terminal. With the box
    ''' checked, flag 1 and a time clamped to 0 to 65535 are sent; otherwise both are 0.
    ''' </summary>
    Private Sub btnConnChgTerm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnChgTerm.Click
        Dim nFlag, nTime As Integer

        nFlag = 0
        nTime = 0

        If (chkConnChgKind.Checked) Then
            nFlag = 1
            nTime = IntTryParse(txtConnChgTime.Text)
            If (nTime < 0) Then
                nTime = 0
            End If
            If (nTime > 65535) Then
                nTime = 65535
            End If
            txtConnChgTime.Text = nTime.ToString
        End If

        If (Wtmx.ChangeConnTerm(m_hWtmx, m_nCtrlChl, 0, nFlag, nTime)) Then
            SetChlMonText(m_nCtrlChl, "通話切替(自動応答→後位端末)", MONKIND.Exe)
        End If
    End Sub

    Private Sub btnConnChgConn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConnChgConn.Click
        ' Direction 1 switches back and sends no flag or time.
        If (Wtmx.ChangeConnTerm(m_hWtmx, m_nCtrlChl, 1, 0, 0)) Then
            SetChlMonText(m_nCtrlChl, "通話切替(後位端末→自動応答)", MONKIND.Exe)
        End If
    End Sub

    ''' <summary>
    ''' nType is 1 when chkDialInit is checked and 2 otherwise. The digit count is clamped to 1 to
    ''' 16 (0 or negative becomes 1), two watch times are clamped to 0 to 65535, and checkbox bits 0
    ''' to 3 select 1, 16, 256 and 65536.
    ''' </summary>
    Private Sub btnDialInit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDialInit.Click
        Dim anFlags As Integer() = {1, 16, 256, 65536}
        Dim anTime As Integer()
        Dim nFlag, nFlag2 As Integer
        Dim nID, nType, nLength As Integer
        Dim textTime As System.Windows.Forms.TextBox
        Dim nField As Integer
        Dim strText As String

        'フラグ処理
        If (chkDialInit.Checked) Then
            nType = 1
        Else
            nType = 2
        End If

        '桁数
        nLength = IntTryParse(txtDialLen.Text)
        If (nLength <= 0) Then
            nLength = 1
        End If
        If (nLength > 16) Then
            nLength = 16
        End If
        txtDialLen.Text = nLength.ToString

        '監視時間
        ReDim anTime(1)
        ' The array has two slots, one per watch-time box; a missing box leaves its slot at 0.
        For nID = 0 To anTime.Length - 1
            textTime = GetControlFromID(txtDialTime_0, nID)
            If Not (textTime Is Nothing) Then
                anTime(nID) = IntTryParse(textTime.Text)
                If (anTime(nID) < 0) Then
                    anTime(nID) = 0
                End If
                If (anTime(nID) > 65535) Then
                    anTime(nID) = 65535
                End If
                textTime.Text = CStr(anTime(nID))
            End If
        Next

        nFlag = 0
        nID = GetSelCheckBox(chkDialFlag_0)

        nFlag2 = 1
        For Each nField In anFlags
            If (nID And nFlag2) <> 0 Then
                nFlag = nFlag Or nField
            End If
            nFlag2 = nFlag2 << 1
        Next

        If (Wtmx.InitDialInp(m_hWtmx, m_nCtrlChl, nType, nLength, anTime(0), anTime(1), nFlag)) Then
            strText = "ダイヤル入力監視<" & CStr(nLength) & "桁>"
            SetChlMonText(m_nCtrlChl, strText, MONKIND.Exe)
        End If

    End Sub

    Private Sub btnDialCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDialCancel.Click
        If (Wtmx.CancelDialInp(m_hWtmx, m_nCtrlChl, 0)) Then
            SetChlMonText(m_nCtrlChl, "ダイヤル入力監視解除", MONKIND.Exe)
        End If
    End Sub

    Private Sub btnDialClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDialClear.Click
        Dim strText As String
        Dim nFlag As Integer

        nFlag = 0
        If (chkDialFlag_1.Checked) Then
            nFlag = 16
        End If

        ' Type 0 with zero length and times is used for a buffer clear. The flag 16 is the same
        ' value btnDialInit sends for the second entry of its flag table.
        If (Wtmx.InitDialInp(m_hWtmx, m_nCtrlChl, 0, 0, 0, 0, nFlag)) Then
            strText = "ダイヤル入力バッファ・クリア"
            If (nFlag <> 0) Then
                strText = strText & "(再生停止)"
            End If
            SetChlMonText(m_nCtrlChl, strText, MONKIND.Exe)
        End If
    End Sub

    Private Sub btnToneFixed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToneFixed.Click
        ' Indexed by the selected radio, whose own text is used as the label in the log.
        Dim anFreq As Byte() = {80, 81, 82, 90}
        Dim nID As Integer
        Dim strText, strSubText As String
        Dim byLevel As Byte

        nID = GetSelRadioButton(rdoToneFixed_0)
        strText = GetControlFromID(rdoToneFixed_0, nID).Text

        ' GetToneLevelVal gets False here, while btnToneFree passes the chkFreeMod state.
        byLevel = GetToneLevelVal(False)

        If (Wtmx.OutFixedTone(m_hWtmx, m_nCtrlChl, anFreq(nID), byLevel)) Then
            strSubText = "固定トーン送出<" & strText & ">"
            SetChlMonText(m_nCtrlChl, strSubText, MONKIND.Exe)
        End If

    End Sub

    Private Sub btnToneFree_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToneFree.Click
        Dim byLevel As Byte
        Dim anTime As Integer()
        Dim nID As Integer
        Dim chFrq As Char
        Dim strFreq As String
        Dim nFreq As Integer
        Dim textTime As System.Windows.Forms.TextBox
        Dim strText As String

        strText = ""
        nFreq = -1
        ' A single character that is a DTMF symbol (0 to 9, A to D, * or #) is sent as its
        ' character code: "5" gives 53 and "#" gives 35. So a single digit is never read as a
        ' frequency, while lowercase letters and longer input take the numeric path.
        If (txtFreeFrq.Text.Length = 1) Then
            chFrq = txtFreeFrq.Text.Chars(0)

            If (((chFrq >= "0"c) And (chFrq <= "9"c)) Or _
                ((chFrq >= "A"c) And (chFrq <= "D"c)) Or _
                (chFrq = "*"c) Or (chFrq = "#"c)) Then
                'DTMF文字
                nFreq = Asc(chFrq)
                strText = txtFreeFrq.Text
            End If
        End If

        If (nFreq < 0) Then
            '数値入力
            nFreq = IntTryParse(txtFreeFrq.Text)
            ' Numeric input is clamped to 300 to 3000 Hz and written back to the field.
            If (nFreq < 300) Then
                nFreq = 300
            End If
            If (nFreq > 3000) Then
                nFreq = 3000
            End If
            txtFreeFrq.Text = CStr(nFreq)

            strText = nFreq.ToString & "Hz"
        End If

        'オンオフ時間
        ReDim anTime(3)
        ' Four on/off times are each clamped to 0 to 255 and written back; a missing box leaves
        ' its slot at 0.
        For nID = 0 To anTime.Length - 1
            textTime = GetControlFromID(txtFreeTime_0, nID)
            If Not (textTime Is Nothing) Then
                anTime(nID) = IntTryParse(textTime.Text)
                If (anTime(nID) < 0) Then
                    anTime(nID) = 0
                End If
                If (anTime(nID) > 255) Then
                    anTime(nID) = 255
                End If
                textTime.Text = CStr(anTime(nID))
            End If
        Next

        'トーンレベル
        byLevel = GetToneLevelVal(chkFreeMod.Checked)

        If (Wtmx.OutFreeTone(m_hWtmx, m_nCtrlChl, nFreq, byLevel, 0, 0, anTime(0), anTime(1), anTime(2), anTime(3))) Then
            strFreq = "任意トーン送出<" & strText & ">"

            SetChlMonText(m_nCtrlChl, strFreq, MONKIND.Exe)
        End If

    End Sub

End Class
