''' <summary>
''' Each program opens on a device script and shows the device's attach.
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
End Class
