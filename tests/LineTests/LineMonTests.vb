''' <summary>
''' 002_LineMon: the monitor's rows, driven by its device timer on a device script.
''' </summary>
Public Class LineMonTests
    ''' <summary>
    ''' Column indexes into a row's sub-items. Column 0 holds the row number, so these start at 1.
    ''' Each row has six columns in all, and the sixth has no constant here.
    ''' </summary>
    Private Const KIND As Integer = 1, CABLE As Integer = 2, TIME As Integer = 3, INFO As Integer = 4, STAT As Integer = 5

    Private Shared Function Row(ByVal drv As FormDriver, ByVal n As Integer) As String()
        ' Returns the text of every sub-item in row n of lstChlMon. Whole-row asserts therefore
        ' compare all six columns, while the constants pick out single ones.
        Return drv.Ctl(Of ListView)("lstChlMon").Items(n).SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text).ToArray()
    End Function

    ''' <summary>
    ''' Opens LineMon on the device, lets the attach tick run, then one tick a notice.
    ''' </summary>
    Private Shared Function Open(ByVal nTicks As Integer, ByVal ParamArray script() As String) As FormDriver
        ' Every script starts with the same device entry. The system row later shows 62 and "音声=8
        ' 動画=2", which ties the entry's three numbers to those fields.
        Dim drv As New FormDriver(New LineMon.frmMain, {"device 62 8 2"}.Concat(script).ToArray())
        ' The extra tick is the one that attaches the device, so nTicks counts only the test's own
        ' ticks. Entries not yet reached stay in the script for the test's later Tick calls.
        drv.Tick(1 + nTicks)
        Return drv
    End Function

    <Fact>
    Public Sub StartWithoutDeviceShowsTheSystemRowOnly()
        ' With no script, no device attaches, yet three ticks still leave 61 rows. Row 0 is the
        ' system row labelled 61, and the last row, 60, is an empty channel row.
        Using drv As New FormDriver(New LineMon.frmMain, Nothing)
            drv.Tick(3)
            Assert.Equal(61, drv.Ctl(Of ListView)("lstChlMon").Items.Count)
            Assert.Equal({"61", "ｼｽﾃﾑ(MC)", "", "", "", ""}, Row(drv, 0))
            Assert.Equal({"60", "", "", "", "", ""}, Row(drv, 60))
            ' Trim drops trailing blank output, so this checks that nothing follows the
            ' handle-creation call, however many ticks ran.
            Assert.EndsWith("Dll Version = v1.0.3.1" & Environment.NewLine & "CreateDeviceHandle(0, 0, 1)", drv.Output.Trim())
        End Using
    End Sub

    <Fact>
    Public Sub AttachDetachAndReattach()
        ' Open(2) takes channel 1's attach and its cable notice. "detach" and "attach" remain for
        ' the two explicit ticks below.
        Using drv As FormDriver = Open(2, "1 8080 00", "1 80A0 00 00 01", "detach", "attach")
            Dim sys() As String = Row(drv, 0)
            ' The TIME column and the sixth column are left out of this comparison.
            Assert.Equal({"62", "ｼｽﾃﾑ(MC)", "", "音声=8 動画=2", "ﾃﾞﾊﾞｲｽ接続"}, {sys(0), sys(KIND), sys(CABLE), sys(INFO), sys(STAT)})
            Assert.Equal({"ｱﾅﾛｸﾞ", "○", "ﾁｬﾈﾙ接続"}, {Row(drv, 1)(KIND), Row(drv, 1)(CABLE), Row(drv, 1)(STAT)})

            ' Detach empties channel 1's kind and cable but leaves its last status in place.
            drv.Tick()
            Assert.Equal("ﾃﾞﾊﾞｲｽ取外", Row(drv, 0)(STAT))
            Assert.Equal({"", "", "ﾁｬﾈﾙ接続"}, {Row(drv, 1)(KIND), Row(drv, 1)(CABLE), Row(drv, 1)(STAT)})

            ' Reattach rebuilds row 1 down to its number alone, so none of the channel's state
            ' from before the detach survives.
            drv.Tick()
            Assert.Equal("ﾃﾞﾊﾞｲｽ接続", Row(drv, 0)(STAT))
            Assert.Equal({"01", "", "", "", "", ""}, Row(drv, 1))
        End Using
    End Sub

    <Fact>
    Public Sub ChannelAttachStartRemoveAndCable()
        ' After Open(2) the rows already reflect every entry up to channel 3's cable notice, and
        ' the final 8081 is taken by the next tick. Channel 2 is attached with kind 09 after its
        ' start notice, and its kind shows as "<9>".
        Using drv As FormDriver = Open(2, "1 8080 00", "1 8082 00", "2 8082 00", "2 8080 09", "3 8080 02", "3 80A0 00 00 02", "3 8081")
            Assert.Equal({"ｱﾅﾛｸﾞ", "ﾁｬﾈﾙ起動"}, {Row(drv, 1)(KIND), Row(drv, 1)(STAT)})
            Assert.Equal({"<9>", "ﾁｬﾈﾙ接続"}, {Row(drv, 2)(KIND), Row(drv, 2)(STAT)})
            Assert.Equal({"INS64S/T", "×", "ﾁｬﾈﾙ接続"}, {Row(drv, 3)(KIND), Row(drv, 3)(CABLE), Row(drv, 3)(STAT)})
            ' Channel 1 was attached and then started, and it got a watchdog answer. Channel 2's
            ' start came before its attach, and it got none.
            Assert.Contains("AnswerWatchDog(1, 1, 0)", drv.Output)
            Assert.DoesNotContain("AnswerWatchDog(1, 2, 0)", drv.Output)

            drv.Tick()
            Assert.Equal({"", "", "ﾁｬﾈﾙ取外"}, {Row(drv, 3)(KIND), Row(drv, 3)(CABLE), Row(drv, 3)(STAT)})
        End Using
    End Sub

    <Fact>
    Public Sub CallInformationIsShownWhenTheCallEnds()
        ' Parameters 2 and 9 of the 8090 notice are joined as "number, value" in INFO. Status 03
        ' starts the call, and the 04 02 ending is left for the tick below.
        Using drv As FormDriver = Open(2, "1 8090 00 00 2=0312345678 9=100", "1 8091 00 00 03 02", "1 8091 00 00 04 02")
            Assert.Equal({"0312345678, 100", "着信通話開始"}, {Row(drv, 1)(INFO), Row(drv, 1)(STAT)})

            ' At the call's end, INFO is emptied and the kept information moves into the status,
            ' in angle brackets after the reason text.
            drv.Tick()
            Assert.Equal({"", "着信通話終了(ﾋﾞｼﾞｰﾄｰﾝ検出) <0312345678, 100>"}, {Row(drv, 1)(INFO), Row(drv, 1)(STAT)})
        End Using
    End Sub

    <Fact>
    Public Sub DeviceNoticesResetTheDeviceOrTheChannel()
        Using drv As FormDriver = Open(5, "62 8300 10 02", "62 8381 01 3E", "62 8381 01 04", "62 8381 01 70", "62 8380 01 02")
            ' Splitting on the text and subtracting one counts its occurrences: "aXbXc" split on
            ' "X" gives three parts, so two occurrences.
            Assert.Equal(2, drv.Output.Split({"HardReset(1)"}, StringSplitOptions.None).Length - 1)
            ' The row-4 message and SoftReset(1, 4) both target channel 4, even though every
            ' notice here arrives on the device row 62.
            Assert.Contains("SoftReset(1, 4)", drv.Output)
            Assert.Equal("ｳｫｯﾁﾄﾞｸﾞ応答ｴﾗｰ", Row(drv, 4)(INFO))
            Assert.Equal("ﾃﾞﾊﾞｲｽ完全停止(1, 2)", Row(drv, 0)(STAT))
        End Using
    End Sub

    <Fact>
    Public Sub CloseButtonClosesTheDeviceHandle()
        ' Open(0) runs only the attach. The button must then hide the form and end the output by
        ' closing handle 1.
        Using drv As FormDriver = Open(0)
            drv.Click("btnClose")
            Assert.False(drv.Form.Visible)
            Assert.EndsWith("CloseDeviceHandle(1)", drv.Output.Trim())
        End Using
    End Sub

    ''' <summary>
    ''' Each status and reason of the incoming and outgoing line notices, with the kept call
    ''' information in angle brackets where the call ends or is broken off.
    ''' </summary>
    <Theory>
    <InlineData("8091 00 00 01 00", "着信信号検知")>
    <InlineData("8091 00 00 02 00", "着信呼出")>
    <InlineData("8091 00 00 04 01", "着信通話終了(端末切断) <X>")>
    <InlineData("8091 00 00 04 03", "着信通話終了(切断信号検出) <X>")>
    <InlineData("8091 00 00 04 04", "着信通話終了(瞬断信号検出) <X>")>
    <InlineData("8091 00 00 04 09", "着信通話終了(9) <X>")>
    <InlineData("8091 00 00 06 01", "着信中断(後位着呼拒否) <X>")>
    <InlineData("8091 00 00 06 02", "着信中断(相手発呼中止) <X>")>
    <InlineData("8091 00 00 06 07", "着信中断(7) <X>")>
    <InlineData("8091 00 00 05 00", "")>
    <InlineData("8093 00 00 01 00", "ﾀﾞｲﾔﾙ発呼")>
    <InlineData("8093 00 00 02 00", "発信先呼出")>
    <InlineData("8093 00 00 03 00", "発信通話開始")>
    <InlineData("8093 00 00 04 03", "発信通話終了(復極信号検出) <X>")>
    <InlineData("8093 00 00 04 08", "発信通話終了(8) <X>")>
    <InlineData("8093 00 00 06 00", "発信中断 <X>")>
    <InlineData("8093 00 00 07 00", "発信先話中 <X>")>
    Public Sub LineStatusTexts(ByVal strNotice As String, ByVal strStat As String)
        ' Parameter 2 gives the call information "X", so every ending or broken-off status carries
        ' "<X>". The notice under test is applied on the second tick, and the 8091 status 05 case
        ' expects an empty status column.
        Using drv As FormDriver = Open(2, "1 8090 00 00 2=X", "1 " & strNotice)
            Assert.Equal(strStat, Row(drv, 1)(STAT))
        End Using
    End Sub

    ''' <summary>
    ''' Parameter 4 stands in for a missing parameter 2, and 238 replaces the whole text.
    ''' </summary>
    <Theory>
    <InlineData("4=P", "P")>
    <InlineData("2=03 4=P 9=7", "03, 7")>
    <InlineData("2=03 238=A", "ﾓﾃﾞﾑ受信ｴﾗｰ=65")>
    Public Sub CallInformationParameters(ByVal strParams As String, ByVal strInfo As String)
        ' Open(1) applies the 8090 notice alone. The "2=03 4=P 9=7" case shows parameter 4 is
        ' ignored once 2 is present, and in the 238 case the 65 is the character code of "A".
        Using drv As FormDriver = Open(1, "1 8090 00 00 " & strParams)
            Assert.Equal(strInfo, Row(drv, 1)(INFO))
        End Using
    End Sub
End Class
