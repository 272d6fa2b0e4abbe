Imports System.IO
Imports LineTest

''' <summary>
''' 003_LineTest: each line command sent by hand to the checked channel, and the board's notices,
''' driven by its device timer on a device script.
''' </summary>
Public Class LineTestTests
    ''' <summary>
    ''' The sample wave file sits next to the test assembly. Tests play it and expect its full path
    ''' inside monitor lines, so the path must match what the form receives.
    ''' </summary>
    Private Shared ReadOnly SAMPLE As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Sample0.wav")
    ''' <summary>
    ''' Output lines are joined with this, so the multi-call Contains checks require those calls to
    ''' be consecutive and in that order.
    ''' </summary>
    Private Shared ReadOnly NL As String = Environment.NewLine

    ''' <summary>
    ''' Opens LineTest with channel 1 attached and started, and lets those ticks run.
    ''' </summary>
    Private Shared Function Open(ByVal ParamArray script() As String) As FormDriver
        ' Device 61 has 4 voice and 0 video channels, as the system monitor's "VocChl=4, MovChl=0"
        ' shows; channel 1 is then attached and started. Tick(3) consumes these three entries, so
        ' the caller's entries start on the next tick.
        Dim drv As New FormDriver(New frmMain, {"device 61 4 0", "1 8080 00", "1 8082 00"}.Concat(script).ToArray())
        drv.Tick(3)
        Return drv
    End Function

    Private Shared Function Monitor(ByVal drv As FormDriver, ByVal nChl As Integer) As String()
        ' Each CHL_TBL entry, indexed by channel number, owns its own monitor list.
        Return FormDriver.Lines(drv.Ctl(Of CHL_TBL)("m_chlInfo")(nChl).lstChlMon)
    End Function

    ''' <summary>
    ''' Channel 1's monitor after its attach and start.
    ''' </summary>
    Private Shared Function Logged(ByVal drv As FormDriver) As String()
        ' Skip(2) drops the attach and start lines that Open produced, so tests compare only the
        ' lines they caused.
        Return Monitor(drv, 1).Skip(2).ToArray()
    End Function

    Private Shared Sub Check(ByVal drv As FormDriver, ByVal nChl As Integer)
        ' Raises OnClick rather than setting Checked, so the form's click handling runs. Clicking
        ' the selected channel again unselects it, as SelectedChannelAndItsWatchdogFlags shows.
        FormDriver.Raise(drv.Ctl(Of CHL_TBL)("m_chlInfo")(nChl).chkChlNum, "OnClick")
    End Sub

    Private Shared Function Text(ByVal drv As FormDriver, ByVal strName As String) As TextBox
        Return drv.Ctl(Of TextBox)(strName)
    End Function

    Private Shared Sub Mark(ByVal drv As FormDriver, ByVal strName As String)
        ' Only sets Checked. The box is read by the next button click or tick that uses it.
        drv.Ctl(Of CheckBox)(strName).Checked = True
    End Sub

    <Fact>
    Public Sub NoticesAndChannelStateFollowTheDevice()
        ' Built without Open so the state before the attach can be checked; nothing has ticked
        ' yet.
        Using drv As New FormDriver(New frmMain, "device 61 4 0", "1 8080 00", "1 8082 00", "1 8091 00 00 03 02", "wait StartStreamPlay", "detach")
            Dim txtStat As TextBox = Text(drv, "txtChlStat")
            Assert.Equal("デバイス未接続", txtStat.Text)
            drv.Tick()
            Assert.Equal("==== デバイス接続 VocChl=4, MovChl=0", FormDriver.Lines(drv.Ctl(Of ListView)("lstSysMon")).Single())
            Assert.Equal("チャネル未接続", txtStat.Text)
            drv.Tick()
            Assert.Equal("チャネル接続", txtStat.Text)
            drv.Tick()
            Assert.Equal("回線開放", txtStat.Text)
            ' Starting the channel switches the voice monitor to it and then answers its watchdog,
            ' in that order.
            Assert.Contains("ChangeVoiceMonitor(1, 1, 0)" & NL & "AnswerWatchDog(1, 1, 0)", drv.Output)
            drv.Tick()
            Assert.Equal("通話状態", txtStat.Text)

            Text(drv, "txtVocPlayFile").Text = SAMPLE
            drv.Click("btnVocPlay")
            ' Called directly so the status box shows the playing state before any tick.
            drv.CallPrivate("UpdateChlStatText", 1)
            Assert.Equal("再生中", txtStat.Text)
            ' This tick reaches "wait StartStreamPlay" and logs the play completion, which returns
            ' the status to the call state.
            drv.Tick()
            Assert.Equal("通話状態", txtStat.Text)
            Assert.Equal({"Cmd> チャネル接続(ｱﾅﾛｸﾞ局線)", "Cmd> チャネル起動", "Cmd> 通話開始(自端末着信応答)", "eXe> 音声再生開始<" & SAMPLE & ">", "Cmd> 音声再生完了(再生データ満了)"}, Monitor(drv, 1))

            drv.Tick()
            ' Detach writes to the system monitor and closes channel 1's monitor with a dashed
            ' line.
            Assert.Equal("**** デバイス取外", FormDriver.Lines(drv.Ctl(Of ListView)("lstSysMon")).Last())
            Assert.Equal("----------------------------------------", Monitor(drv, 1).Last())
            Assert.Equal("デバイス未接続", txtStat.Text)
        End Using
    End Sub

    ''' <summary>
    ''' The text each notice is logged with: the IDSTR tables, their '@' sub-tables and their
    ''' "incoming;outgoing" halves, and the fallbacks for codes the tables lack.
    ''' </summary>
    <Theory>
    <InlineData("8080 14", "Cmd> チャネル接続(INS64ST/U)")>
    <InlineData("8080 09", "Cmd> チャネル接続(9)")>
    <InlineData("8081", "Cmd> チャネル取外")>
    <InlineData("8082 01", "Cmd> ソフトリセット完了")>
    <InlineData("8082 05", "Cmd> チャネル起動(5)")>
    <InlineData("8090 00 03 2=03 11=ab", "Cmd> 発信者番号通知 = 03|     転送元番号(ab) = |     <ﾋﾞﾃﾞｵﾓｰﾄﾞ着信>")>
    <InlineData("8090 00 02", "Cmd> 着信情報通知(0)|     <未定義ﾓｰﾄﾞ(2h)着信>")>
    <InlineData("8092 00 00 132=A", "Cmd> レイヤ３メッセージ情報 = <DUMP>41")>
    <InlineData("8091 00 00 01 02", "Cmd> 着信信号検出(IR)")>
    <InlineData("8093 00 00 01 00", "Cmd> ダイヤル発呼中")>
    <InlineData("8091 00 00 04 03", "Cmd> 通話終了(切断信号検出)")>
    <InlineData("8093 00 00 04 03", "Cmd> 通話終了(復極信号検出)")>
    <InlineData("8091 00 00 04 09", "Cmd> 通話終了(9)")>
    <InlineData("8091 00 00 07 00", "Cmd> 着信回線状態(7) = 0")>
    <InlineData("8093 00 00 20 00", "Cmd> 発信回線状態(32) = 0")>
    <InlineData("8091 00 00 03 01 01 01 04 00", "Cmd> 通話開始(後位端末着信応答) : 相手局線ch=4,ｸﾞﾙｰﾌﾟ=0")>
    <InlineData("8094 00 00 00", "Cmd> 着信回線開放完了")>
    <InlineData("8096 05 00 01", "Cmd> ビデオモード通信失敗")>
    <InlineData("80A0 00 00 03", "Cmd> 回線ケーブル状態(3)")>
    <InlineData("8100 01 00", "Cmd> 入力端子#2 = ON")>
    <InlineData("8111 00 04 02", "Cmd> 内線呼出成功(応答) 内線ﾁｬﾈﾙ=4, 結合ｸﾞﾙｰﾌﾟ=2")>
    <InlineData("8111 01 0A 03", "Cmd> 内線呼出失敗(10, 3)")>
    <InlineData("8112 01 04", "Cmd> 通話切替失敗(時間オーバー)")>
    <InlineData("8202 02 dial=12", "Cmd> ダイヤル入力時間経過 = 12")>
    <InlineData("8202 05", "Cmd> ダイヤル入力(5) = ")>
    <InlineData("8204 03", "Cmd> ウォッチドグ監視なし")>
    <InlineData("8210 11 41 07", "Cmd> ﾀﾞｲﾔﾙ発呼失敗(相手話中 = 7)")>
    <InlineData("8210 01 55 01", "Cmd> 自動発信失敗(85, 1)")>
    <InlineData("8211 00 05 01 00 03", "Cmd> 内線発信成功 応答ﾁｬﾈﾙ=5(内線), 結合ｸﾞﾙｰﾌﾟ=3")>
    <InlineData("8211 01 93", "Cmd> 内線発信失敗(回線非ﾙｰﾌﾟ状態)")>
    <InlineData("8220 01 84", "Cmd> DTMF音送出失敗(DTMF番号不正)")>
    <InlineData("8300 00", "Cmd> デバイス転送停止")>
    <InlineData("8380 01 02", "Cmd> **************************|     デバイス完全停止(1, 2)")>
    <InlineData("8381 00", "Cmd> デバイス自己リセット")>
    <InlineData("8381 01 3D", "Cmd> ウォッチドグ応答エラー(61)")>
    <InlineData("8999 01 02", "Cmd> 未定義コマンド(8999h) = 1, 2")>
    Public Sub NoticeTexts(ByVal strNotice As String, ByVal strText As String)
        ' The tick applies the notice, and Logged then holds its lines. A "|" in the expected text
        ' separates lines, so notices such as 8090 or 8380 yield several rows. Codes the tables
        ' lack fall back to numbers in decimal: "8093 … 20" logs 32, "8210 01 55" logs 85, and
        ' 8999 logs "(8999h)" with its bytes.
        Using drv As FormDriver = Open("1 " & strNotice)
            drv.Tick()
            Assert.Equal(strText.Split("|"c), Logged(drv))
        End Using
    End Sub

    <Fact>
    Public Sub FullStopAndSystemWatchdogErrorResetOnlyTheDevice()
        ' Between the start's watchdog answer and the end of the output there is a single
        ' HardReset. So of the two notices only one sends a call, and neither sends a SoftReset.
        Using drv As FormDriver = Open("1 8380 01 02", "1 8381 01 3D")
            drv.Tick(2)
            Assert.EndsWith("AnswerWatchDog(1, 1, 0)" & NL & "HardReset(1)", drv.Output.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub SelectedChannelAndItsWatchdogFlags()
        Using drv As FormDriver = Open()
            Dim chkFlag As CheckBox = drv.Ctl(Of CheckBox)("chkSysWDogFlag_1")
            ' Selecting channel 2 unchecks channel 1, shows "2" as the channel number and switches
            ' the voice monitor to channel 2.
            Check(drv, 2)
            Assert.False(drv.Ctl(Of CHL_TBL)("m_chlInfo")(1).chkChlNum.Checked)
            Assert.Equal("2", Text(drv, "txtChlNum").Text)
            Assert.EndsWith("ChangeVoiceMonitor(1, 2, 0)", drv.Output.Trim())
            ' The flag belongs to the selected channel. Set on channel 2, it reads false when
            ' channel 3 is selected and true again back on channel 2.
            FormDriver.Raise(chkFlag, "OnClick")
            Check(drv, 3)
            Assert.False(chkFlag.Checked)
            Check(drv, 2)
            Assert.True(chkFlag.Checked)
            ' Clearing the box directly does not touch the stored flag. Showing the system tab
            ' reloads it, so the box reads true again.
            chkFlag.Checked = False
            drv.Ctl(Of TabControl)("tabChlCtrl").SelectedTab = drv.Ctl(Of TabPage)("pageSystem")
            Assert.True(chkFlag.Checked)

            ' Clicking the selected channel again unselects it: the number empties, the voice
            ' monitor goes to channel 0 and the flag box clears.
            Check(drv, 2)
            Assert.Equal("", Text(drv, "txtChlNum").Text)
            Assert.EndsWith("ChangeVoiceMonitor(1, 0, 0)", drv.Output.Trim())
            Assert.False(chkFlag.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub WatchdogNoticesFollowTheChannelFlags()
        ' No channel is attached here. Only channel 2 is selected and has both watchdog flags
        ' raised, so only its 8204 notice is answered. The device-row 8381 notices end with
        ' SoftReset(1, 2), which is logged as channel 2's only monitor line.
        Using drv As New FormDriver(New frmMain, "device 61 4 0", "2 8204 02", "3 8204 02", "61 8381 01 03", "61 8381 01 02")
            Check(drv, 2)
            FormDriver.Raise(drv.Ctl(Of CheckBox)("chkSysWDogFlag_0"), "OnClick")
            FormDriver.Raise(drv.Ctl(Of CheckBox)("chkSysWDogFlag_1"), "OnClick")
            drv.Tick(3)
            Assert.Contains("AnswerWatchDog(1, 2, 0)", drv.Output)
            Assert.DoesNotContain("AnswerWatchDog(1, 3, 0)", drv.Output)
            Assert.EndsWith("SoftReset(1, 2)", drv.Output.Trim())
            Assert.Equal("eXe> ソフトリセット実行(ｳｫｯﾁﾄﾞｸﾞｴﾗｰ)", Monitor(drv, 2).Single())
        End Using
    End Sub

    <Fact>
    Public Sub AutomaticReleaseOnACallEnd()
        Using drv As FormDriver = Open("1 8091 00 00 04 02", "1 8091 00 00 04 01")
            ' Auto release is set after Open. The busy-tone end (04 02) releases the line, while
            ' the terminal-disconnect end (04 01) adds no release, as both the log order and the
            ' output's last call show.
            drv.Ctl(Of CheckBox)("chkSysAutoRelease").Checked = True
            drv.Tick(2)
            Assert.Equal({"Cmd> 通話終了(ﾋﾞｼﾞｰ･ﾄｰﾝ検出)", "eXe> 回線開放", "Cmd> 通話終了(端末切断)"}, Logged(drv))
            Assert.EndsWith("ReleaseLine(1, 1, 0, 0)", drv.Output.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub MonitorContextMenuCopiesAndClears()
        Using drv As FormDriver = Open("2 8080 00")
            drv.Tick()
            Dim mnu As ContextMenu = drv.Ctl(Of ContextMenu)("mnuChlMon")
            ' Sets the menu's first private field of type Control to the list through reflection,
            ' then raises OnPopup. This opens the menu as if over that list, and the menu items
            ' below act on that list.
            Dim popupOn = Sub(lst As ListView)
                              mnu.GetType().GetFields(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).First(Function(f) f.FieldType Is GetType(Control)).SetValue(mnu, lst)
                              FormDriver.Raise(mnu, "OnPopup")
                          End Sub
            popupOn(drv.Ctl(Of ListView)("lstSysMon"))
            ' Over the system monitor Clear All is disabled; over a channel monitor it is enabled.
            Assert.False(drv.Ctl(Of MenuItem)("mnuItemClearAll").Enabled)

            popupOn(drv.Ctl(Of CHL_TBL)("m_chlInfo")(1).lstChlMon)
            Assert.True(drv.Ctl(Of MenuItem)("mnuItemClearAll").Enabled)
            drv.Ctl(Of MenuItem)("mnuItemCopy").PerformClick()
            ' The copy is a header naming the channel, then each line ended by CRLF, then one
            ' extra blank line.
            Assert.Equal("LineTest Chl1 Monitor Info." & vbCrLf & "Cmd> チャネル接続(ｱﾅﾛｸﾞ局線)" & vbCrLf & "Cmd> チャネル起動" & vbCrLf & vbCrLf, Clipboard.GetText())
            ' Clear empties only the list the menu opened over. Clear All empties every channel
            ' list but keeps the system monitor.
            drv.Ctl(Of MenuItem)("mnuItemClear").PerformClick()
            Assert.Empty(Monitor(drv, 1))
            Assert.NotEmpty(Monitor(drv, 2))

            drv.Ctl(Of MenuItem)("mnuItemClearAll").PerformClick()
            Assert.Empty(Monitor(drv, 2))
            Assert.NotEmpty(FormDriver.Lines(drv.Ctl(Of ListView)("lstSysMon")))
        End Using
    End Sub

    <Fact>
    Public Sub ReleaseAndSoftReset()
        ' The 8091 03 notice puts the channel in a call. Release and soft reset each show in the
        ' status after the tick that follows the button.
        Using drv As FormDriver = Open("1 8091 00 00 03 02")
            drv.Tick()
            drv.Click("btnLineRel")
            drv.Tick()
            Assert.Equal("回線開放", Text(drv, "txtChlStat").Text)
            drv.Click("btnSoftReset")
            drv.Tick()
            Assert.Equal("ソフトウェアリセット", Text(drv, "txtChlStat").Text)
            Assert.Equal({"Cmd> 通話開始(自端末着信応答)", "eXe> 回線開放", "eXe> ソフトリセット実行"}, Logged(drv))
            Assert.Contains("ReleaseLine(1, 1, 0, 0)" & NL & "SoftReset(1, 1)", drv.Output)
        End Using
    End Sub

    <Fact>
    Public Sub IncomingWatchProxyAnswerAndSecondaryAnswer()
        Using drv As FormDriver = Open()
            ' Preset 2 sets the change-time box to 0 and sends 0, though the box held 20. Preset 3
            ' sends the typed 15, which also appears in its log line.
            drv.Click("btnCalledPreset_0")
            drv.Click("btnCalledPreset_1")
            Text(drv, "txtCalledChangeTime").Text = "20"
            drv.Click("btnCalledPreset_2")
            Assert.Equal("0", Text(drv, "txtCalledChangeTime").Text)
            Text(drv, "txtCalledChangeTime").Text = "15"
            drv.Click("btnCalledPreset_3")
            ' The three set buttons send SetCalledTerm with modes 0, 1 and 2 in turn.
            For i As Integer = 0 To 2
                drv.Click("btnCalledSet_" & i)
            Next
            Assert.Equal({"eXe> 着信監視ON", "eXe> 着信監視OFF", "eXe> 着信代行応答ON", "eXe> 着信代行応答OFF(待機時間=15秒)",
                          "eXe> 着信信号後位端末スルー(通常端末)", "eXe> 着信２次応答拒否(着側ビジー)", "eXe> 着信２次応答受理(通話応答)"}, Logged(drv))
            Assert.Contains(String.Join(NL, "WatchCalledConn(1, 1, 0, 0)", "WatchCalledConn(1, 1, 1, 0)", "ChangeCalledConn(1, 1, 0, 0)", "ChangeCalledConn(1, 1, 1, 15)",
                                        "SetCalledTerm(1, 1, 0, 0)", "SetCalledTerm(1, 1, 1, 0)", "SetCalledTerm(1, 1, 2, 0)"), drv.Output)
        End Using
    End Sub

    ''' <summary>
    ''' The mode buttons' own Click handler. They leave AutoCheck off and check themselves there;
    ''' Mono's RadioButton toggles such a button before Click, so a raised click would not do.
    ''' </summary>
    Private Shared Sub ModeClick(ByVal drv As FormDriver, ByVal strName As String)
        drv.CallPrivate("rdoCallFlag_Click", drv.Ctl(Of RadioButton)(strName), EventArgs.Empty)
    End Sub

    <Fact>
    Public Sub OutgoingCallModesStopAndNewNumber()
        Using drv As FormDriver = Open("info 1 0 0311112222")
            Text(drv, "txtCallNum").Text = "0312345678"
            Text(drv, "txtCallTime").Text = "-5"
            ' The mode flags show in StartCall's last argument. Mode 1 gives 131072 (&H20000).
            ' Clicking it again unselects it, so the two checked boxes alone give 3. Mode 0 gives
            ' 65539, which is &H10000 plus those 3. The time "-5" is sent as 0 and written back as
            ' "0".
            ModeClick(drv, "rdoCallFlag_1")
            drv.Click("btnCallStart")
            Assert.Equal("0", Text(drv, "txtCallTime").Text)
            ModeClick(drv, "rdoCallFlag_1")
            Mark(drv, "chkCallFlag_0")
            Mark(drv, "chkCallFlag_1")
            drv.Click("btnCallStart")
            ModeClick(drv, "rdoCallFlag_0")
            drv.Click("btnCallStart")
            drv.Click("btnCallStop")
            ' The new-number button queries GetInsInfo with type 0 and logs the number that the
            ' script's "info 1 0" entry supplies.
            drv.Click("btnCallNewNum")
            Assert.Equal({"eXe> 非制限ﾃﾞｼﾞﾀﾙ発信開始<0312345678>", "eXe> 自動発信開始<0312345678>", "eXe> ﾀﾞｲﾔﾙ発呼開始<0312345678>", "eXe> 発信中断要求", "eXe> 移転先番号<0311112222>"}, Logged(drv))
            Assert.Contains(String.Join(NL, "StartCall(1, 1, 0312345678, 0, 131072)", "StartCall(1, 1, 0312345678, 0, 3)", "StartCall(1, 1, 0312345678, 0, 65539)", "StopCall(1, 1, 0)", "GetInsInfo(1, 1, 0, 0)"), drv.Output)
        End Using
    End Sub

    <Fact>
    Public Sub CallNoticeRewriteRejectAndCharge()
        ' The first call notice is rewritten to 0399. The second is refused with code 44, logged
        ' as "44(2Ch)", the low byte of the 300 typed (300 − 256 = 44). The third, with 01 in its
        ' first byte, draws no rewrite call though reject is still marked. The charge box makes
        ' the release notice query GetInsInfo type 1, and "info 1 1 30" supplies 30.
        Using drv As FormDriver = Open("1 8090 00 00 1=0312345678", "1 8090 00 00 1=0312345678", "1 8090 01 00 1=03", "1 8094 00 00 01", "info 1 1 30")
            Mark(drv, "chkCallRewrite")
            Text(drv, "txtCallRewrite").Text = "0399"
            drv.Tick()
            Mark(drv, "chkCallReject")
            Text(drv, "txtCallReject").Text = "300"
            drv.Tick(2)
            Mark(drv, "chkCallCharge")
            drv.Tick()
            Assert.Equal({"Cmd> 外線発信番号 = 0312345678", "eXe> 外線発信変更 = 0399", "Cmd> 外線発信番号 = 0312345678", "eXe> 外線発信拒否 <44(2Ch)>",
                          "Cmd> 外線発信番号 = 03", "Cmd> 発信回線開放完了 : 料金=30円"}, Logged(drv))
            Assert.Contains("RewriteAcquiredCall(1, 1, 0399, 0)" & NL & "RewriteAcquiredCall(1, 1, , 44)" & NL & "GetInsInfo(1, 1, 1, 0)", drv.Output)
        End Using
    End Sub

    <Fact>
    Public Sub ExtensionCallStart()
        Using drv As FormDriver = Open()
            ' Channel 5 under the third channel mode goes out as 261, that is 256 + 5. The combo's
            ' text up to its first space, "P", is sent paired with 3, followed by the name paired
            ' with 7 and the dial-in number paired with 9.
            drv.Ctl(Of RadioButton)("rdoExtCallChl_2").Checked = True
            Text(drv, "txtExtCallChl").Text = "5"
            drv.Ctl(Of RadioButton)("rdoExtCallPara_2").Checked = True
            drv.Ctl(Of ComboBox)("cmbExtCallCall").Text = "P <ユーザ拒否>"
            Text(drv, "txtExtCallName").Text = "ABC"
            Text(drv, "txtExtCallDialin").Text = "100"
            Mark(drv, "chkExtCallFlag_0")
            Mark(drv, "chkExtCallFlag_2")
            Text(drv, "txtExtCallTime").Text = "-1"
            drv.Click("btnExtCallStart")
            Assert.Equal("eXe> 内線呼出開始<内線チャネル番号(5)>", Logged(drv).Single())
            Assert.EndsWith("StartExtCall(1, 1, 261, 0, 1106, 3, 4, P, 7, ABC, 9, 100)", drv.Output.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub ExtensionLineHoldAndConnectionChange()
        Using drv As FormDriver = Open()
            Text(drv, "txtExtLineCallNum").Text = "201"
            ' The default channel mode sends 0 before the number. Combo index 1 adds 32768 to the
            ' flags, and the third mode with group 3 sends 515, that is 512 + 3. 3000 appears on
            ' each start.
            drv.Click("btnExtLineStart")
            drv.Ctl(Of ComboBox)("cmbExtLineChl").SelectedIndex = 1
            drv.Click("btnExtLineStart")
            drv.Ctl(Of RadioButton)("rdoExtLineChl_2").Checked = True
            Text(drv, "txtExtLineChl").Text = "3"
            drv.Click("btnExtLineStart")
            drv.Click("btnExtLineStop")
            drv.Click("btnExtLineHold_0")
            drv.Click("btnExtLineHold_1")
            Mark(drv, "chkConnChgKind")
            ' The terminal button sends the marked kind as 1 and the time 70000 as 65535. The
            ' connection button sends 0 for both.
            Text(drv, "txtConnChgTime").Text = "70000"
            drv.Click("btnConnChgTerm")
            drv.Click("btnConnChgConn")
            Assert.Equal({"eXe> 内線発信開始 内線ﾁｬﾈﾙ番号<201>, <>", "eXe> 内線発信開始 内線端末番号<201>, <>", "eXe> 内線発信開始(局線ｸﾞﾙｰﾌﾟ番号3) <201>, <>", "eXe> 内線発信中断要求",
                          "eXe> 通話保留設定", "eXe> 通話保留解除", "eXe> 通話切替(自動応答→後位端末)", "eXe> 通話切替(後位端末→自動応答)"}, Logged(drv))
            Assert.Contains(String.Join(NL, "StartExtCallLine(1, 1, 0, 201, 3000, 0, )", "StartExtCallLine(1, 1, 0, 201, 3000, 32768, )", "StartExtCallLine(1, 1, 515, 201, 3000, 0, )", "StopExtCallLine(1, 1, 0)",
                                        "HoldLine(1, 1, 1, 0)", "HoldLine(1, 1, 0, 0)", "ChangeConnTerm(1, 1, 0, 1, 65535)", "ChangeConnTerm(1, 1, 1, 0, 0)"), drv.Output)
        End Using
    End Sub

    <Fact>
    Public Sub DialInputMonitorCancelAndClear()
        Using drv As FormDriver = Open()
            ' Length 20 is clamped to 16 and time 70000 to 65535, and both clamped values are
            ' written back into their boxes, as checked at the end. Clear with flag 1 marked sends
            ' InitDialInp with 16 as its last argument and logs the play stop.
            Text(drv, "txtDialLen").Text = "20"
            Text(drv, "txtDialTime_0").Text = "70000"
            Mark(drv, "chkDialFlag_0")
            Mark(drv, "chkDialFlag_2")
            drv.Click("btnDialInit")
            drv.Click("btnDialCancel")
            Mark(drv, "chkDialFlag_1")
            drv.Click("btnDialClear")
            Assert.Equal({"eXe> ダイヤル入力監視<16桁>", "eXe> ダイヤル入力監視解除", "eXe> ダイヤル入力バッファ・クリア(再生停止)"}, Logged(drv))
            Assert.Contains(String.Join(NL, "InitDialInp(1, 1, 1, 16, 65535, 500, 257)", "CancelDialInp(1, 1, 0)", "InitDialInp(1, 1, 0, 0, 0, 0, 16)"), drv.Output)
            Assert.Equal({"16", "65535"}, {Text(drv, "txtDialLen").Text, Text(drv, "txtDialTime_0").Text})
        End Using
    End Sub

    <Fact>
    Public Sub TonesAndDtmf()
        Using drv As FormDriver = Open()
            ' Fixed tone 2 sends 82, and "#" as a frequency goes out as 35, its character code.
            ' 5000 Hz is clamped to 3000, and 300 in the second time box goes out as 255. The
            ' modulation box turns 51 into 179, that is 51 + 128, and level 99 is clamped to 63.
            ' Stop sends StopToneOut and then OutExtSource with 0. DTMF time 40000 goes out as
            ' -25536, that is 40000 − 65536, and stopping sends an empty number with zeros.
            drv.Ctl(Of RadioButton)("rdoToneFixed_2").Checked = True
            drv.Click("btnToneFixed")
            Text(drv, "txtFreeFrq").Text = "#"
            drv.Click("btnToneFree")
            Text(drv, "txtFreeFrq").Text = "5000"
            Text(drv, "txtFreeTime_1").Text = "300"
            Mark(drv, "chkFreeMod")
            drv.Click("btnToneFree")
            Text(drv, "txtToneLevel").Text = "99"
            drv.Click("btnToneMelody")
            drv.Click("btnToneExt")
            drv.Click("btnToneStop")
            Text(drv, "txtDtmfNum").Text = "123#"
            Text(drv, "txtDtmfTime_0").Text = "40000"
            drv.Click("btnDtmfOutStart")
            drv.Click("btnDtmfOutStop")
            Assert.Equal({"eXe> 固定トーン送出<リングバックトーン>", "eXe> 任意トーン送出<#>", "eXe> 任意トーン送出<3000Hz>", "eXe> 保留音(ﾒﾛﾃﾞｨｰ)送出", "eXe> 外部音(AUX-IN)送出",
                          "eXe> 各種トーン送出停止", "eXe> DTMF音送出開始<123#>", "eXe> DTMF音送出停止"}, Logged(drv))
            Assert.Contains(String.Join(NL, "OutFixedTone(1, 1, 82, 51)", "OutFreeTone(1, 1, 35, 51, 0, 0, 0, 0, 0, 0)", "OutFreeTone(1, 1, 3000, 179, 0, 0, 0, 255, 0, 0)", "OutMelody(1, 1, 63)",
                                        "OutExtSource(1, 1, 1, 0)", "StopToneOut(1, 1, 0)", "OutExtSource(1, 1, 0, 0)", "StartDtmfOut(1, 1, 123#, -25536, 100)", "StartDtmfOut(1, 1, , 0, 0)"), drv.Output)
        End Using
    End Sub

    <Fact>
    Public Sub DtmfTimesAboveShortStayInTheirBoxesForTheNextStart()
        Using drv As FormDriver = Open()
            ' The second time, 70000, is clamped to 65535 in its box and sent as -1, the signed
            ' 16-bit form of 65535. The first stays 40000 in its box and goes out as -25536. The
            ' second start reads the boxes back and sends the same arguments.
            Text(drv, "txtDtmfNum").Text = "12"
            Text(drv, "txtDtmfTime_0").Text = "40000"
            Text(drv, "txtDtmfTime_1").Text = "70000"
            drv.Click("btnDtmfOutStart")
            Assert.Equal({"40000", "65535"}, {Text(drv, "txtDtmfTime_0").Text, Text(drv, "txtDtmfTime_1").Text})
            drv.Click("btnDtmfOutStart")
            Assert.Contains(String.Join(NL, "StartDtmfOut(1, 1, 12, -25536, -1)", "StartDtmfOut(1, 1, 12, -25536, -1)"), drv.Output)
        End Using
    End Sub

    <Fact>
    Public Sub VoicePlayRecordLevelAndStop()
        Using drv As FormDriver = Open()
            ' A fresh temp path is used for the recording, and it is deleted at the end.
            Dim strRec As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".wav")
            ' ChooseFile answers the file dialog that the click opens with the given path.
            FormDriver.ChooseFile(Sub() drv.Click("btnVocPlayFile"), SAMPLE)
            Assert.Equal(SAMPLE, Text(drv, "txtVocPlayFile").Text)
            drv.Click("btnVocPlay")
            drv.Tick()
            ' Number tokens instead of a file name start StartFixedPlay with one entry per token,
            ' logged as "内部". The double space adds no entry.
            Text(drv, "txtVocPlayFile").Text = "1 33  2"
            drv.Click("btnVocPlay")
            drv.Tick()
            ' A missing file is logged and sends no play call.
            Text(drv, "txtVocPlayFile").Text = "missing.wav"
            drv.Click("btnVocPlay")
            ' Level 70 is clamped to 63, sent to SetLevel as 42 and logged as 63. The get button
            ' then overwrites the typed 5 with 63.
            Text(drv, "txtVocPlayLevel").Text = "70"
            drv.Click("btnVocPlayLevel")
            Text(drv, "txtVocPlayLevel").Text = "5"
            drv.Click("btnVocPlayLevelGet")
            Assert.Equal("63", Text(drv, "txtVocPlayLevel").Text)
            FormDriver.ChooseFile(Sub() drv.Click("btnVocRecFile"), strRec)
            ' Record time 70000 is sent as 65535 through SetVoiceInfo item 3, and combo index 12
            ' as 35 through item 4, before StartStreamRec.
            Text(drv, "txtVocRecTime").Text = "70000"
            drv.Ctl(Of ComboBox)("cmbVocRecDial").SelectedIndex = 12
            drv.Click("btnVocRec")
            drv.Tick()
            drv.Click("btnVocStop")
            Assert.Equal({"eXe> 音声再生開始<" & SAMPLE & ">", "Cmd> 音声再生完了(再生データ満了)", "eXe> 音声再生開始<内部>", "Cmd> 音声再生完了(再生データ満了)", "eXe> 音声再生ファイル不存在", "eXe> 再生レベル設定<63>", "eXe> 再生レベル取得<63>",
                          "eXe> 音声録音開始<" & strRec & ">", "Cmd> 音声録音完了(録音時間満了)", "eXe> 音声転送停止要求"}, Logged(drv))
            Assert.Contains(String.Join(NL, "SetVoiceInfo(1, 1, 0, 0)", "SetVoiceInfo(1, 1, 1, 0)", "SetLevel(1, 1, 0, 42)", "StartStreamPlay(1, 1, " & SAMPLE & ", -32750)"), drv.Output)
            Assert.Contains("StartFixedPlay(1, 1, {1 1 2}, 3, -32750)", drv.Output)
            Assert.Contains(String.Join(NL, "SetVoiceInfo(1, 1, 3, 65535)", "SetVoiceInfo(1, 1, 4, 35)", "SetVoiceInfo(1, 1, 5, 0)", "SetVoiceInfo(1, 1, 2, 0)", "StartStreamRec(1, 1, " & strRec & ", -32750)"), drv.Output)
            ' The recorded file must begin with "RIFF", so a wave header was written.
            Assert.Equal("RIFF", System.Text.Encoding.ASCII.GetString(File.ReadAllBytes(strRec), 0, 4))
            File.Delete(strRec)
        End Using
    End Sub

    <Fact>
    Public Sub StreamPlayIsRefusedAboveTheVoiceChannels()
        Using drv As FormDriver = Open()
            ' Channel 5 is above the 4 voice channels of "device 61 4 0". Play is therefore
            ' refused with a message, and no StartStreamPlay goes out.
            Check(drv, 5)
            Text(drv, "txtVocPlayFile").Text = SAMPLE
            Assert.Equal("このチャネルはストリーム音声転送が制限されています。", FormDriver.MessageOf(Sub() drv.Click("btnVocPlay")))
            Assert.DoesNotContain("StartStreamPlay", drv.Output)
        End Using
    End Sub

    <Fact>
    Public Sub InsInformationRewriteAndDelete()
        Using drv As FormDriver = Open()
            ' Type 0 sends the typed text. Type 7 sends the typed 300 as the one-byte list {255},
            ' logged as 255. Empty text on the same button sends and logs nothing, and the delete
            ' button sends type 1 alone.
            Text(drv, "txtInsRewrite").Text = "0311"
            drv.Click("btnInsRewrite_0")
            drv.Ctl(Of RadioButton)("rdoInsCalled_7").Checked = True
            Text(drv, "txtInsRewrite").Text = "300"
            drv.Click("btnInsRewrite_0")
            Text(drv, "txtInsRewrite").Text = ""
            drv.Click("btnInsRewrite_0")
            drv.Ctl(Of RadioButton)("rdoInsCalled_1").Checked = True
            drv.Click("btnInsRewrite_1")
            Assert.Equal({"eXe> INS情報書換<発信者番号通知> = 0311", "eXe> INS情報書換<ｉナンバー情報> = 255", "eXe> INS情報削除<発信元企業名(名前)>"}, Logged(drv))
            Assert.Contains(String.Join(NL, "RewriteInsInfo(1, 1, 0, 0, 0311)", "RewriteInsInfo(1, 1, 0, 7, {255}, 1)", "RewriteInsInfo(1, 1, 1, 1)"), drv.Output)
        End Using
    End Sub

    <Fact>
    Public Sub ChannelMixCombineReadReleaseAndMonitor()
        Using drv As FormDriver = Open()
            ' "2 -3" with digital marked goes out as {131074 196611}: &H20002 is 2 with bit 17,
            ' and &H30003 is 3 with bits 16 and 17. Group actions log to the system monitor and
            ' channel reads to the selected channel's monitor. Channel 1 reads as not combined,
            ' channel 2 as group 1, and releasing 3 leaves only "2D".
            Text(drv, "txtMixGroupNum").Text = "1"
            Text(drv, "txtMixChlList").Text = "2 -3"
            Mark(drv, "chkMixDigital")
            drv.Click("btnMixCombine")
            drv.Click("btnMixGroupGet")
            drv.Click("btnMixChlGet")
            Check(drv, 2)
            drv.Click("btnMixChlGet")
            Text(drv, "txtMixChlList").Text = "3"
            drv.Click("btnMixRelease")
            Text(drv, "txtMixGroupNum").Text = "0"
            drv.Click("btnMixRelease")
            Text(drv, "txtMixTelChl").Text = "2"
            Text(drv, "txtMixMonChl").Text = "-3"
            Mark(drv, "chkMixMonKind_0")
            Mark(drv, "chkMixMonKind_1")
            drv.Click("btnMixMonSet")
            Assert.Equal({"eXe> ﾁｬﾈﾙ結合設定<1> = 成功", "     2D, -3D, 0, 0, 0", "eXe> ﾁｬﾈﾙ結合取得<1> = 成功", "     2D, -3D, 0, 0, 0",
                          "eXe> ﾁｬﾈﾙ結合解除<1> = 成功", "     2D, 0, 0, 0, 0", "eXe> ﾁｬﾈﾙ結合解除<0> = ｸﾞﾙｰﾌﾟ番号不正"}, FormDriver.Lines(drv.Ctl(Of ListView)("lstSysMon")).Skip(1))
            Assert.Equal("eXe> ﾁｬﾈﾙ結合取得<0> = 非結合ﾁｬﾈﾙ", Logged(drv).Single())
            Assert.Equal({"eXe> ﾁｬﾈﾙ結合取得<1> = 成功", "     2D, -3D, 0, 0, 0", "eXe> 内線通話ﾓﾆﾀ接続<0> 双方向通話"}, Monitor(drv, 2))
            ' The trailing 2 is the count of encoded entries.
            Assert.Contains("CombineChannel(1, 0, 1, {131074 196611}, 2)", drv.Output)
            Assert.EndsWith("SetTelMonitor(1, 2, 0, 3, 0)", drv.Output.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub TelephoneMonitorOnAChannelOutsideTheTableLogsToTheSystemMonitor()
        Using drv As FormDriver = Open()
            ' Channel 70 has no table entry, so the line goes to the system monitor. With no kind
            ' box marked, it reads "受話ﾓﾆﾀのみ".
            Text(drv, "txtMixTelChl").Text = "70"
            Text(drv, "txtMixMonChl").Text = "4"
            drv.Click("btnMixMonSet")
            Assert.Equal("eXe> 内線通話ﾓﾆﾀ接続<4> 受話ﾓﾆﾀのみ", FormDriver.Lines(drv.Ctl(Of ListView)("lstSysMon")).Last())
            Assert.EndsWith("SetTelMonitor(1, 70, 4, 0, 0)", drv.Output.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub GroupHelpersFindControlsByNameAndNumber()
        Using drv As FormDriver = Open()
            drv.Ctl(Of RadioButton)("rdoToneFixed_3").Checked = True
            ' Given a group's first button, this returns the checked index, 3, or -1 when no
            ' button in the group is checked.
            Assert.Equal(3, drv.CallPrivate("GetSelRadioButton", drv.Ctl(Of RadioButton)("rdoToneFixed_0")))
            Assert.Equal(-1, drv.CallPrivate("GetSelRadioButton", drv.Ctl(Of RadioButton)("rdoCallFlag_0")))

            Dim chkFirst As CheckBox = drv.Ctl(Of CheckBox)("chkDialFlag_0")
            ' 5 is binary 101, so boxes 0 and 2 are checked. Adding box 3 reads back as 5 + 8 =
            ' 13.
            drv.CallPrivate("SelCheckBox", chkFirst, 5)
            Assert.Equal({True, False, True, False}, Enumerable.Range(0, 4).Select(Function(i) drv.Ctl(Of CheckBox)("chkDialFlag_" & i).Checked))
            drv.Ctl(Of CheckBox)("chkDialFlag_3").Checked = True
            Assert.Equal(13, drv.CallPrivate("GetSelCheckBox", chkFirst))

            Dim rdoFirst As RadioButton = drv.Ctl(Of RadioButton)("rdoCallFlag_0")
            ' Selecting _2 and then _0 leaves only _0 checked, and selecting the checked button
            ' again unchecks it.
            drv.CallPrivate("SelRadioButton", drv.Ctl(Of RadioButton)("rdoCallFlag_2"))
            drv.CallPrivate("SelRadioButton", rdoFirst)
            Assert.Equal({True, False, False}, Enumerable.Range(0, 3).Select(Function(i) drv.Ctl(Of RadioButton)("rdoCallFlag_" & i).Checked))
            drv.CallPrivate("SelRadioButton", rdoFirst)
            Assert.False(rdoFirst.Checked)

            ' Finds the sibling whose name ends in the given number. There is none for 9, which
            ' gives Nothing.
            Assert.Same(Text(drv, "txtFreeTime_3"), drv.CallPrivate("GetControlFromID", Text(drv, "txtFreeTime_0"), 3))
            Assert.Null(drv.CallPrivate("GetControlFromID", Text(drv, "txtFreeTime_0"), 9))
        End Using
    End Sub

    ''' <summary>
    ''' Each entry keeps the low 16 bits of its magnitude, bit 16 for a minus sign and bit 17 for
    ''' digital; tokens past the table are left out.
    ''' </summary>
    <Fact>
    Public Sub MixChannelListEncoding()
        Using drv As FormDriver = Open()
            Dim nTbl(2) As Integer
            ' The table has 3 entries and digital is set. 2 becomes &H20002 and -3 becomes
            ' &H30003, while 70000 keeps 70000 − 65536 = 4464 plus bit 17. The fourth token, 4, is
            ' dropped, and 3 is returned. All-blank text returns 0.
            Assert.Equal(3, drv.CallPrivate("GetMixChlNumList", " 2  -3 70000 4", nTbl, True))
            Assert.Equal({&H20002, &H30003, 4464 + &H20000}, nTbl)
            Assert.Equal(0, drv.CallPrivate("GetMixChlNumList", "   ", nTbl, False))
        End Using
    End Sub
End Class
