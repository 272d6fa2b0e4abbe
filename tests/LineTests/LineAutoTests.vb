Imports System.IO
Imports LineAuto

''' <summary>
''' 001_LineAuto: answering and calling, driven by its device timer on a device script.
''' </summary>
Public Class LineAutoTests
    ''' <summary>
    ''' Base directory of the test run. Open points the five play-file boxes at Sample0.wav to
    ''' Sample4.wav here, and the first test checks that Sample4.wav exists in it.
    ''' </summary>
    Private Shared ReadOnly PROG_DIR As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>
    ''' Two script lines for channel 1. After Open's attach tick, Tick(2) delivers them, and channel
    ''' 1's monitor then holds the three lines asserted in AttachStartAndDetach.
    ''' </summary>
    Private Shared ReadOnly STARTED() As String = {"1 8080 00", "1 8082 00"}

    ''' <summary>
    ''' Opens LineAuto on the device with the shipped play files, and lets the attach tick run.
    ''' </summary>
    Private Shared Function Open(ByVal ParamArray script() As String) As FormDriver
        ' The "device 61 4 0" line always comes first, so even Open() with no arguments attaches a
        ' device. Compare the first test, which passes Nothing to get no device at all.
        Dim drv As New FormDriver(New frmMain, {"device 61 4 0"}.Concat(script).ToArray())
        ' Overrides the default play-file paths, which the first test shows are based on
        ' Application.ExecutablePath, with files in PROG_DIR, for boxes 0 to 4.
        For i As Integer = 0 To 4
            drv.Ctl(Of TextBox)("txtPlayFile" & i).Text = Path.Combine(PROG_DIR, "Sample" & i & ".wav")
        Next
        ' This tick runs the attach, so the tick counts in the tests start after it. For example,
        ' AttachStartAndDetach needs Tick(2) for STARTED and one more tick for "detach".
        drv.Tick()
        Return drv
    End Function

    ''' <summary>
    ''' Index 0 of m_chlInfo is the system monitor lstSysMon, as asserted in the first test, so
    ''' channel numbers index the list directly.
    ''' </summary>
    Private Shared Function Monitor(ByVal drv As FormDriver, ByVal nChl As Integer) As String()
        Return FormDriver.Lines(DirectCast(drv.Form, frmMain).m_chlInfo.Item(nChl).lstMon)
    End Function

    ''' <summary>
    ''' The lines of channel 1's monitor after its attach and start.
    ''' </summary>
    Private Shared Function CallLines(ByVal drv As FormDriver) As String()
        ' Skips the three start-up lines that STARTED writes to channel 1. This assumes the driver
        ' was opened with STARTED and ticked through both lines.
        Return Monitor(drv, 1).Skip(3).ToArray()
    End Function

    ''' <summary>
    ''' The lines an answered incoming call logs up to dial input, starting with a blank line. The
    ''' call-ending tests append their own endings, and the busy-channel test keeps only the first
    ''' three.
    ''' </summary>
    Private Shared ReadOnly ANSWER_LINES() As String = {"", "着信応答", "音声#0再生開始", "> 音声#0再生完了(再生データ満了)", "ダイヤル入力監視<2桁>"}

    <Fact>
    Public Sub StartShowsPagesAndDefaultPlayFiles()
        ' With a Nothing script, no device file is written, so after a tick the status label reads
        ' as not connected.
        Using drv As New FormDriver(New frmMain, Nothing)
            Dim pages() As String = drv.Ctl(Of TabControl)("tabChlMon").TabPages.Cast(Of TabPage)().Select(Function(p) p.Text).ToArray()
            ' Four channels per page, with the last page "57～60", gives 15 pages.
            Assert.Equal(15, pages.Length)
            Assert.Equal({"1～4", "57～60"}, {pages.First(), pages.Last()})
            Assert.Same(drv.Ctl(Of ListView)("lstSysMon"), DirectCast(drv.Form, frmMain).m_chlInfo.Item(0).lstMon)
            Dim strExeDir As String = Path.GetDirectoryName(Application.ExecutablePath)
            Assert.Equal(Path.Combine(strExeDir, "Sample4.wav"), drv.Ctl(Of TextBox)("txtPlayFile4").Text)
            Assert.True(File.Exists(Path.Combine(PROG_DIR, "Sample4.wav")))
            drv.Tick()
            Assert.Equal("デバイス未接続", drv.Ctl(Of Label)("lblChlStat").Text)
        End Using
    End Sub

    <Fact>
    Public Sub AttachStartAndDetach()
        Using drv As FormDriver = Open(STARTED.Concat({"detach"}).ToArray())
            ' Two ticks for the two STARTED lines. Channel 1 is released and then watched, in that
            ' order.
            drv.Tick(2)
            Assert.Equal({"チャネル接続(ｱﾅﾛｸﾞ局線)", "チャネル起動", "着信監視ON"}, Monitor(drv, 1))
            Assert.Contains("ReleaseLine(1, 1, 0, 0)" & Environment.NewLine & "WatchCalledConn(1, 1, 0, 0)", drv.Output)
            Assert.Equal("回線待機", drv.Ctl(Of Label)("lblChlStat").Text)

            ' The third tick reaches "detach". The system monitor logs the removal, and channel
            ' 1's monitor closes with a separator line.
            drv.Tick()
            Assert.Equal({"==== デバイス接続 VocChl=4, MovChl=0", "---- デバイス取外"}, FormDriver.Lines(drv.Ctl(Of ListView)("lstSysMon")))
            Assert.Equal("----------------------------------------", Monitor(drv, 1).Last())
            Assert.Equal("デバイス未接続", drv.Ctl(Of Label)("lblChlStat").Text)
        End Using
    End Sub

    <Fact>
    Public Sub IncomingCallIsAnsweredAndReleased()
        Using drv As FormDriver = Open(STARTED.Concat({"1 8091 00 00 03 02", "wait InitDialInp", "1 8202 01 dial=02"}).ToArray())
            ' Six ticks: the two STARTED lines, the incoming notice, and the steps through the
            ' wait up to the dial notice and the reply playback.
            drv.Tick(6)
            Assert.Equal(ANSWER_LINES.Concat({"ダイヤル入力桁数満了 = 02", "音声#2再生開始", "> 音声#2再生完了(再生データ満了)", "回線開放", "着信監視ON"}), CallLines(drv))
            Assert.Contains("SetVoiceInfo(1, 1, 1, 0)", drv.Output)
            Assert.Contains("InitDialInp(1, 1, 1, 2, 1000, 1000, 256)", drv.Output)
            ' The reply playback is followed directly by ReleaseLine in the output.
            Assert.Contains("Sample2.wav, -32750)" & Environment.NewLine & "ReleaseLine(1, 1, 0, 0)", drv.Output)
        End Using
    End Sub

    <Fact>
    Public Sub OutgoingCallStartsConnectsAndStops()
        Using drv As FormDriver = Open(STARTED.Concat({"wait StartCall", "1 8210 00", "wait StopCall", "1 8210 02"}).ToArray())
            drv.Tick(2)
            ' The padded number shows up trimmed in the StartCall call. The call time of 70000
            ' shows up there as 65535.
            drv.Ctl(Of TextBox)("txtCallNum").Text = " 0312345678 "
            drv.Ctl(Of TextBox)("txtCallTime").Text = "70000"
            drv.Click("btnCallStart")
            Assert.Contains("StartCall(1, 1, 0312345678, 65535, 0)", drv.Output)
            ' A second start while the line is in use is refused with a message box. MessageOf
            ' clicks the button and reads that box's text.
            Assert.Equal("回線使用中のため、実行できません。", FormDriver.MessageOf(Sub() drv.Click("btnCallStart")))
            drv.Tick()
            Assert.Equal({"自動発信<0312345678>", "", "発信応答", "音声#0再生開始"}, CallLines(drv))

            drv.Click("btnLineRelease")
            drv.Tick()
            drv.Click("btnCallStart")
            drv.Click("btnCallStop")
            drv.Tick()
            Assert.Contains("StopCall(1, 1, 0)", drv.Output)
            ' Skip(7) drops the first call's lines, so only the second call's attempt and its
            ' interruption remain.
            Assert.Equal({"自動発信<0312345678>", "> 自動発信中断", "着信監視ON"}, CallLines(drv).Skip(7))
        End Using
    End Sub

    <Fact>
    Public Sub OutgoingCallMistakesAreRefused()
        Using drv As FormDriver = Open(STARTED)
            drv.Tick(2)
            drv.Ctl(Of TextBox)("txtChlNum").Text = "2"
            ' Only channel 1 was started, so channel 2 is refused.
            Assert.Equal("指定されたチャネルは使用できません。", FormDriver.MessageOf(Sub() drv.Click("btnCallStart")))
            drv.Ctl(Of TextBox)("txtChlNum").Text = "1"
            Assert.Equal("未発信のため、実行できません。", FormDriver.MessageOf(Sub() drv.Click("btnCallStop")))
            Assert.Equal("非通話状態のため、実行できません。", FormDriver.MessageOf(Sub() drv.Click("btnLineRelease")))
            ' None of the refused clicks reached the device.
            Assert.DoesNotContain("StartCall", drv.Output)
        End Using
    End Sub

    <Fact>
    Public Sub ReleaseButtonEndsTheCall()
        Using drv As FormDriver = Open(STARTED.Concat({"1 8091 00 00 03 02"}).ToArray())
            ' Three ticks: the two STARTED lines and the incoming call, which stops after the
            ' greeting starts. The Release click then logs the release at once.
            drv.Tick(3)
            drv.Click("btnLineRelease")
            Assert.Equal({"", "着信応答", "音声#0再生開始", "回線開放", "着信監視ON"}, CallLines(drv))
            drv.Tick()
            Assert.Equal("回線待機", drv.Ctl(Of Label)("lblChlStat").Text)
        End Using
    End Sub

    <Fact>
    Public Sub BrowseButtonPutsTheChosenFileInItsBox()
        Using drv As FormDriver = Open()
            Dim strFile As String = Path.Combine(PROG_DIR, "Sample3.wav")
            ' ChooseFile types the path into the dialog's empty combo box and presses its Open or
            ' Save button.
            FormDriver.ChooseFile(Sub() drv.Click("btnPlayFile1"), strFile)
            Dim txtFile As TextBox = drv.Ctl(Of TextBox)("txtPlayFile1")
            Assert.Equal(strFile, txtFile.Text)
            ' The box's tooltip follows the chosen path.
            Assert.Equal(strFile, drv.Ctl(Of ToolTip)("tipMain").GetToolTip(txtFile))
        End Using
    End Sub

    <Fact>
    Public Sub ChannelMonitorClearEnterAndStatus()
        ' Channel 1 is only connected, while channel 3 is started and then gets a call.
        Using drv As FormDriver = Open("1 8080 00", "3 8080 00", "3 8082 00", "3 8091 00 00 03 02")
            drv.Tick()
            Assert.Equal("チャネル接続", drv.Ctl(Of Label)("lblChlStat").Text)
            Dim lstMon3 As ListView = DirectCast(drv.Form, frmMain).m_chlInfo.Item(3).lstMon
            ' Entering a channel's monitor selects that channel in txtChlNum, and the status label
            ' then follows it.
            FormDriver.Raise(lstMon3, "OnEnter")
            Assert.Equal("3", drv.Ctl(Of TextBox)("txtChlNum").Text)
            drv.Tick(2)
            Assert.Equal("回線使用中", drv.Ctl(Of Label)("lblChlStat").Text)
            drv.Ctl(Of TextBox)("txtChlNum").Text = "2"
            drv.Tick()
            Assert.Equal("チャネル未接続", drv.Ctl(Of Label)("lblChlStat").Text)
            drv.Ctl(Of TextBox)("txtChlNum").Text = "61"
            drv.Tick()
            ' Channel 61 is out of range, which gives the invalid-number status rather than not
            ' connected.
            Assert.Equal("チャネル番号不正", drv.Ctl(Of Label)("lblChlStat").Text)

            ' The button labelled with the channel number, beside the monitor, clears that
            ' monitor.
            FormDriver.Raise(lstMon3.Parent.Controls.OfType(Of Button)().First(Function(b) b.Text = "3"), "OnClick")
            Assert.Empty(lstMon3.Items)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingReleasesStartedLines()
        ' Channel 1 is started and channel 2 is only connected.
        Using drv As FormDriver = Open(STARTED.Concat({"2 8080 00"}).ToArray())
            drv.Tick(2)
            drv.Form.Close()
            ' Cuts the output at the last WatchCalledConn, so only what the close wrote is
            ' checked.
            Dim strClose As String = drv.Output.Substring(drv.Output.LastIndexOf("WatchCalledConn"))
            Assert.Contains("ReleaseLine(1, 1, 0, 0)" & Environment.NewLine & "CloseDeviceHandle(1)", strClose)
            ' Only the started channel is released before the device handle is closed.
            Assert.DoesNotContain("ReleaseLine(1, 2,", strClose)
        End Using
    End Sub

    ''' <summary>
    ''' The digits choose reply #1 to #3 by an exact match with the dial-number boxes, else #4.
    ''' </summary>
    <Theory>
    <InlineData("dial=03", 3)>
    <InlineData("dial=3", 4)>
    Public Sub ReplyFileFollowsTheDigits(ByVal strDial As String, ByVal nReply As Integer)
        ' After the two STARTED lines and the incoming call, the dial notice ends input. "03"
        ' picks reply #3 by exact match, while "3" matches no box and falls to #4.
        Using drv As FormDriver = Open(STARTED.Concat({"1 8091 00 00 03 02", "wait InitDialInp", "1 8202 02 " & strDial}).ToArray())
            drv.Tick(5)
            Assert.Equal(String.Format("音声#{0}再生開始", nReply), CallLines(drv).Last())
        End Using
    End Sub

    <Fact>
    Public Sub GreetingThatCannotPlayGoesStraightToDialInput()
        Using drv As FormDriver = Open(STARTED.Concat({"1 8091 00 00 03 02"}).ToArray())
            ' Set before the ticks so that the greeting fails when the call is answered.
            drv.Ctl(Of TextBox)("txtPlayFile0").Text = Path.Combine(PROG_DIR, "missing.wav")
            drv.Tick(3)
            Assert.Equal({"", "着信応答", "音声#0再生ファイル不存在", "ダイヤル入力監視<2桁>"}, CallLines(drv))
        End Using
    End Sub

    <Fact>
    Public Sub CallOnABusyChannelIsReleased()
        ' The second incoming notice arrives while channel 1 is busy. It is logged as refused, and
        ' ReleaseLine is the last thing written.
        Using drv As FormDriver = Open(STARTED.Concat({"1 8091 00 00 03 02", "1 8091 00 00 03 02"}).ToArray())
            drv.Tick(4)
            Assert.Equal(ANSWER_LINES.Take(3).Concat({"> 着信応答不可"}), CallLines(drv))
            Assert.EndsWith("ReleaseLine(1, 1, 0, 0)", drv.Output.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub CallEndedByTheLineDuringDialInput()
        Using drv As FormDriver = Open(STARTED.Concat({"1 8091 00 00 03 02", "wait InitDialInp", "1 8091 00 00 04 01"}).ToArray())
            drv.Tick(5)
            Assert.Equal(ANSWER_LINES.Concat({"通話終了(端末切断)", "回線開放", "着信監視ON"}), CallLines(drv))
        End Using
    End Sub

    <Fact>
    Public Sub IsChlCtrlChecksDeviceRangeAndState()
        Using drv As FormDriver = Open("1 8080 00", "2 8080 00", "2 8082 00")
            Dim form As frmMain = DirectCast(drv.Form, frmMain)
            drv.Tick(2)
            ' Out-of-range channels 0 and 61 give 2, connected but unstarted channel 1 gives 1,
            ' and started channel 2 gives 0.
            Assert.Equal({2, 2, 1, 0}, {form.IsChlCtrl(0), form.IsChlCtrl(61), form.IsChlCtrl(1), form.IsChlCtrl(2)})
            form.m_bAttached = False
            ' Once the device counts as detached, any channel gives -1.
            Assert.Equal(-1, form.IsChlCtrl(2))
        End Using
    End Sub

    <Fact>
    Public Sub MonitorSplitsLinesAndKeepsTheLast500()
        Using drv As FormDriver = Open()
            Dim form As frmMain = DirectCast(drv.Form, frmMain)
            Dim lstSys As ListView = drv.Ctl(Of ListView)("lstSysMon")
            ' Clears the attach lines so the count below starts at zero.
            lstSys.Items.Clear()
            ' CRLF, a lone CR and a lone LF each end a line. The doubled LF leaves a blank line,
            ' and the trailing CRLF leaves a blank last line.
            form.SetChlMonText("A" & vbCrLf & "B" & vbCr & "C" & vbLf & vbLf & "D" & vbCrLf)
            Assert.Equal({"A", "B", "C", "", "D", ""}, FormDriver.Lines(lstSys))
            For i As Integer = 1 To 500
                form.SetChlMonText(i.ToString())
            Next
            ' 506 lines were written in all. The six split lines were dropped first, leaving "1"
            ' as the oldest line kept.
            Assert.Equal(500, lstSys.Items.Count)
            Assert.Equal({"1", "500"}, {lstSys.Items(0).Text, lstSys.Items(499).Text})
        End Using
    End Sub

    ''' <summary>
    ''' The texts the notices are logged with, on a channel that is not in a call.
    ''' </summary>
    <Theory>
    <InlineData("8080 03", "チャネル接続(INS1500)  ")>
    <InlineData("8080 09", "チャネル接続(9)")>
    <InlineData("8090 00 00 1=0311 2=0322", "> 外線発信番号 = 0311|  発信者番号通知 = 0322")>
    <InlineData("8090 00 00 11=ab123 131=A", "> 転送元番号(ab) = 123|  ｉナンバー情報 = <DUMP>41")>
    <InlineData("8092 00", "> 発信情報通知(0個)")>
    <InlineData("8091 00 00 01 02", "> 着信信号検出(IR)")>
    <InlineData("8091 00 00 03 01", "> 通話開始(後位端末着信応答)")>
    <InlineData("8091 00 00 04 02", "> 通話終了(ﾋﾞｼﾞｰ･ﾄｰﾝ検出)")>
    <InlineData("8091 00 00 06 02", "> 着信中断(相手発呼中断)")>
    <InlineData("8091 00 00 09 05", "> 着信回線状態(9) = 5")>
    <InlineData("8093 00 00 04 03", "> 通話終了(復極信号検出)")>
    <InlineData("8093 00 00 07 00", "> 発信先話中")>
    <InlineData("8210 01 41 03", "> 自動発信失敗(相手話中 = 3)")>
    <InlineData("8210 11 99", "> ダイヤル発呼失敗(再発信回数ｵｰﾊﾞｰ)")>
    <InlineData("8210 10", "> ダイヤル発呼完了")>
    <InlineData("8210 07 08", "> 自動発信終了(7) = 8")>
    <InlineData("8202 02 dial=5", "ダイヤル入力時間経過 = 5")>
    <InlineData("8094 00 00 01", "> 回線開放完了(発信)")>
    <InlineData("80A0 00 00 02", "> 回線ケーブル未接続")>
    <InlineData("8300 01 02", "デバイス転送状態通知(1, 2)")>
    <InlineData("8381 01 03", "デバイス状態通知(1, 3)")>
    Public Sub NoticeTexts(ByVal strNotice As String, ByVal strText As String)
        ' Prefixes "1" like the other channel-1 script lines, so the notice's text lands in
        ' Monitor(drv, 1).
        Using drv As FormDriver = Open("1 " & strNotice)
            drv.Tick()
            ' Each "|" marks a separate monitor line. Trailing spaces in the expected text must
            ' match exactly.
            Assert.Equal(strText.Split("|"c), Monitor(drv, 1))
        End Using
    End Sub

    <Fact>
    Public Sub FullDeviceStopIsAnsweredWithHardReset()
        Using drv As FormDriver = Open("61 8380 01 02")
            drv.Tick()
            Assert.Equal("デバイス完全停止(1, 2)", FormDriver.Lines(drv.Ctl(Of ListView)("lstSysMon")).Last())
            ' The device's full-stop notice is answered with HardReset(1) as the last output.
            Assert.EndsWith("HardReset(1)", drv.Output.Trim())
        End Using
    End Sub
End Class
