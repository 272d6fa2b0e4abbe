''' <summary>
''' Each program opens on a device script and shows the device's attach, or ends its start at a
''' driver error.
''' </summary>
Public Class StartTests
    Private Shared ReadOnly DEVICE() As String = {"device 61 4 2"}

    <Fact>
    Public Sub LineMonShowsAttachInRowZero()
        Using drv As New FormDriver(New LineMon.frmMain, DEVICE)
            drv.Tick()
            Dim row As ListViewItem = drv.Ctl(Of ListView)("lstChlMon").Items(0)
            Assert.Equal("61", row.Text)
            Assert.Contains(row.SubItems.Cast(Of ListViewItem.ListViewSubItem)(), Function(s) s.Text = "ﾃﾞﾊﾞｲｽ接続")
        End Using
    End Sub

    ''' <summary>
    ''' LineAuto and LineTest log the attach in their system monitor.
    ''' </summary>
    Private Shared Sub AssertSystemMonitorShowsAttach(ByVal form As Form)
        Using drv As New FormDriver(form, DEVICE)
            drv.Tick()
            Assert.Equal({"==== デバイス接続 VocChl=4, MovChl=2"}, FormDriver.Lines(drv.Ctl(Of ListView)("lstSysMon")))
        End Using
    End Sub

    <Fact>
    Public Sub LineAutoLogsAttachInSystemMonitor()
        AssertSystemMonitorShowsAttach(New LineAuto.frmMain)
    End Sub

    <Fact>
    Public Sub LineTestLogsAttachInSystemMonitor()
        AssertSystemMonitorShowsAttach(New LineTest.frmMain)
    End Sub

    ''' <summary>
    ''' Opens the form with the stand-in's driver set by strVariable, and gives the message its
    ''' start shows in strMessage.
    ''' </summary>
    Private Shared Function OpenWithDriver(ByVal form As Form, ByVal strVariable As String, ByVal strValue As String, ByRef strMessage As String) As FormDriver
        Dim drv As FormDriver = Nothing
        Environment.SetEnvironmentVariable(strVariable, strValue)
        Try
            strMessage = FormDriver.MessageOf(Sub() drv = New FormDriver(form, DEVICE))
        Finally
            Environment.SetEnvironmentVariable(strVariable, Nothing)
        End Try
        Return drv
    End Function

    ''' <summary>
    ''' A driver older than v1.0.3.1 ends the start before the handle is created, and a refused
    ''' handle ends it before the device timer starts.
    ''' </summary>
    Private Shared Sub AssertStartEndsAtDriverError(ByVal newForm As Func(Of Form))
        Dim strMessage As String = Nothing
        Using drv As FormDriver = OpenWithDriver(newForm(), "WTMX_DLL_VERSION", "1000300", strMessage)
            Assert.Contains("バージョン1.0.3.1以上のDLLドライバが必要です。", strMessage)
            Assert.DoesNotContain("CreateDeviceHandle", drv.Output)
            Assert.False(drv.TimerStarted)
        End Using
        Using drv As FormDriver = OpenWithDriver(newForm(), "WTMX_NO_DRIVER", "1", strMessage)
            Assert.Contains("デバイス制御ハンドルの作成に失敗しました。", strMessage)
            Assert.False(drv.TimerStarted)
        End Using
    End Sub

    <Fact>
    Public Sub LineMonStartEndsAtADriverError()
        AssertStartEndsAtDriverError(Function() New LineMon.frmMain)
    End Sub

    <Fact>
    Public Sub LineTestStartEndsAtADriverError()
        AssertStartEndsAtDriverError(Function() New LineTest.frmMain)
    End Sub
End Class
