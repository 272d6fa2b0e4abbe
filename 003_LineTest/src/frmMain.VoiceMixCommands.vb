' Form handlers that send tone, DTMF, voice play/record, INS-information, channel-mix and monitor
' commands through Wtmx, always on the device handle m_hWtmx and mostly on the current channel
' m_nCtrlChl. Each handler reads its text boxes, clamps the values, writes the clamped values back
' so the user sees what was sent, and then calls the library. On success it logs a line through
' SetChlMonText into the channel's list, or into the system list for mix commands. The play and
' record handlers also store the new voice state in the shared m_chlInfo entry, which
' UpdateChlStatText reads. The helpers at the end parse numbers, build the per-channel monitor
' tabs, append log rows and map checkbox groups to and from bitmasks.
Imports WtMx6Lib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The level comes from GetToneLevelVal(False), so it is clamped to 0..63 and bit &amp;H80
    ''' stays clear. The monitor line is written only when OutMelody returns True.
    ''' </summary>
    Private Sub btnToneMelody_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnToneMelody.Click
        Dim nLevel As Byte = GetToneLevelVal(False)

        If (Wtmx.OutMelody(m_hWtmx, m_nCtrlChl, nLevel) = True) Then
            SetChlMonText(m_nCtrlChl, "保留音(ﾒﾛﾃﾞｨｰ)送出", MONKIND.Exe)
        End If


    End Sub

    Private Sub btnToneExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnToneExt.Click
        ' The third argument is 1 here to start the external source; btnToneStop_Click sends the
        ' same call with 0 to switch it off.
        If (Wtmx.OutExtSource(m_hWtmx, m_nCtrlChl, 1, 0) = True) Then
            SetChlMonText(m_nCtrlChl, "外部音(AUX-IN)送出", MONKIND.Exe)
        End If

    End Sub

    Private Sub btnToneStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnToneStop.Click
        Dim bRet1 As Boolean
        Dim bRet2 As Boolean

        ' Both stop calls run before the test because their results are stored first. The line is
        ' logged only when the tone stop and the external-source stop both return True.
        bRet1 = Wtmx.StopToneOut(m_hWtmx, m_nCtrlChl, 0)
        bRet2 = Wtmx.OutExtSource(m_hWtmx, m_nCtrlChl, 0, 0)
        If (bRet1 = True And bRet2 = True) Then
            SetChlMonText(m_nCtrlChl, "各種トーン送出停止", MONKIND.Exe)
        End If

    End Sub

    Private Sub btnDtmfOutStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnDtmfOutStart.Click
        Dim strDtmfNum As String = txtDtmfNum.Text
        ' Two times, indices 0 and 1, are read from the txtDtmfTime_0 control group by control ID.
        Dim arrDtmfTime(1) As Integer

        Dim txtBox As TextBox
        Dim i As Integer
        For i = 0 To arrDtmfTime.Length - 1
            txtBox = DirectCast(GetControlFromID(txtDtmfTime_0, i), TextBox)
            If (txtBox IsNot Nothing) Then
                arrDtmfTime(i) = IntTryParse(txtBox.Text)
                If (arrDtmfTime(i) < 0) Then arrDtmfTime(i) = 0
                ' Values are clamped to 0..65535 and written back, then values above 32767 are
                ' shifted into Short range so CShort keeps the same 16-bit pattern. For example,
                ' 40000 becomes 40000 - 65536 = -25536.
                If (arrDtmfTime(i) > UShort.MaxValue) Then arrDtmfTime(i) = UShort.MaxValue
                txtBox.Text = arrDtmfTime(i).ToString
                If (arrDtmfTime(i) > Short.MaxValue) Then arrDtmfTime(i) -= 65536
            End If
        Next

        ' An empty DTMF string is passed through unchanged and logged as a stop, which matches
        ' btnDtmfOutStop_Click sending "" with zero times.
        If (Wtmx.StartDtmfOut(m_hWtmx, m_nCtrlChl, _
            strDtmfNum, CShort(arrDtmfTime(0)), CShort(arrDtmfTime(1))) = True) Then
            Dim strCmdInfo As String
            If (strDtmfNum = "") Then
                strCmdInfo = "DTMF音送出停止"
            Else
                strCmdInfo = "DTMF音送出開始<" & strDtmfNum & ">"
            End If
            SetChlMonText(m_nCtrlChl, strCmdInfo, MONKIND.Exe)
        End If

    End Sub

    Private Sub btnDtmfOutStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnDtmfOutStop.Click

        If (Wtmx.StartDtmfOut(m_hWtmx, m_nCtrlChl, "", 0, 0) = True) Then
            SetChlMonText(m_nCtrlChl, "DTMF音送出停止", MONKIND.Exe)
        End If

    End Sub

    Private Sub btnVocPlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnVocPlay.Click
        Dim strFileName As String = txtVocPlayFile.Text.Trim
        Dim bPlayFile As Boolean = False

        ' The text is treated as a list of fixed voice codes only when it holds nothing but digits
        ' and spaces. Any other character, including '-' or '.', makes it a file path: "3 12 7"
        ' gives codes, "C:\a.wav" gives a file.
        For Each chrText As Char In strFileName
            If (chrText <> " "c) And _
                ((chrText < "0"c) Or (chrText > "9"c)) Then
                bPlayFile = True
                Exit For
            End If
        Next

        ' At most 15 codes, indices 0..14, are kept. nCodeCnt tells StartFixedPlay how many
        ' entries are valid.
        Dim arrVoiceCode(14) As Integer
        Dim nCodeCnt As Integer = 0
        If (bPlayFile = False And strFileName <> "") Then
            Dim nPos As Integer
            Dim nLen As Integer
            Dim nCode As Integer
            ' Tokens are split at the next space, and TrimStart skips runs of spaces. Each token
            ' goes through IntTryParse, so a token that won't parse becomes 0. The loop ends at
            ' the last token or after 15 codes, and any further codes are ignored.
            Do
                nPos = strFileName.IndexOf(" "c)
                If (nPos >= 0) Then
                    nLen = nPos
                Else
                    nLen = strFileName.Length
                End If
                nCode = IntTryParse(strFileName.Substring(0, nLen))
                ' Only the low five bits are kept, so codes wrap into 0..31; for example 35
                ' becomes 3.
                arrVoiceCode(nCodeCnt) = (nCode And &H1F)
                nCodeCnt += 1

                strFileName = strFileName.Remove(0, nLen)
                strFileName = strFileName.TrimStart()
            Loop Until ((nPos < 0) Or (nCodeCnt >= 15))
        End If

        ' The composition mode, connection mode and speaker level are sent before the start call.
        ' They are still applied even if the stream limit check below exits.
        Dim nVocMode As Integer = 0
        If (chkVocNotWave.Checked = True) Then nVocMode = 1
        Wtmx.SetVoiceInfo(m_hWtmx, m_nCtrlChl, VOCTYPE.CompoMode, nVocMode)

        Dim nConnMode As Integer = 0
        Dim chlInfo As CHL_TBL.INFO
        chlInfo = m_chlInfo(m_nCtrlChl)
        ' Digital channels use mode 2; every other connection mode uses 0.
        If (chlInfo.cConnMode = CHLCONN.Digital) Then nConnMode = 2
        Wtmx.SetVoiceInfo(m_hWtmx, m_nCtrlChl, VOCTYPE.Compos, nConnMode)

        Dim cSpLevel As Byte = GetVocPlayLevelVal()
        Wtmx.SetLevel(m_hWtmx, m_nCtrlChl, LEVELTYPE.VocSpeaker, cSpLevel)

        Dim nResult As Integer
        If (bPlayFile = True) Then

            ' When dwMaxChlVoice is nonzero, channels numbered above it may not stream. This check
            ' guards only file playback; fixed-code playback is not limited.
            If (m_devInfo.dwMaxChlVoice > 0 And m_nCtrlChl > m_devInfo.dwMaxChlVoice) Then
                MessageBox.Show("このチャネルはストリーム音声転送が制限されています。", Me.GetType.Assembly.Location, _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' The path is read again from the text box, so the untrimmed contents are passed to
            ' StartStreamPlay.
            strFileName = txtVocPlayFile.Text
            nResult = Wtmx.StartStreamPlay(m_hWtmx, m_nCtrlChl, strFileName, Wtmx.VOICEENDCMD, IntPtr.Zero)
        Else
            strFileName = "内部"
            ' With empty input this branch runs with nCodeCnt = 0, because bPlayFile stays False.
            nResult = Wtmx.StartFixedPlay(m_hWtmx, m_nCtrlChl, arrVoiceCode, nCodeCnt, Wtmx.VOICEENDCMD, IntPtr.Zero)
        End If
        ' A result of 0 means the start was accepted. nVocStat is set on the shared table entry,
        ' so UpdateChlStatText can show the play state while the line is connected.
        If (nResult = 0) Then
            chlInfo.nVocStat = CHLVOC.Play
            Dim strCmdInfo As String = "音声再生開始<" & strFileName & ">"
            SetChlMonText(m_nCtrlChl, strCmdInfo, MONKIND.Exe)

        ElseIf (nResult <> &H30000000) Then
            Dim strStatText As String = ""
            GetVoiceStatText(CHLVOC.Play, nResult, 0, strStatText)
            SetChlMonText(m_nCtrlChl, strStatText, MONKIND.Exe)
        End If

    End Sub

    Private Sub btnVocPlayFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnVocPlayFile.Click
        ' The dialog only fills txtVocPlayFile; playback starts from btnVocPlay_Click.
        Dim dlgFileOpen As New OpenFileDialog

        dlgFileOpen.CheckFileExists = True
        dlgFileOpen.CheckPathExists = True
        dlgFileOpen.DefaultExt = "wav"
        dlgFileOpen.FileName = ""
        dlgFileOpen.Filter = "WAVEファイル(*.wav)|*.wav|すべてのファイル(*.*)|*.*"
        dlgFileOpen.FilterIndex = 1
        dlgFileOpen.InitialDirectory = ""
        dlgFileOpen.Multiselect = False
        dlgFileOpen.RestoreDirectory = False
        dlgFileOpen.ShowReadOnly = False
        If (dlgFileOpen.ShowDialog = DialogResult.OK) Then
            txtVocPlayFile.Text = dlgFileOpen.FileName
        End If

    End Sub

    Private Sub btnVocPlayLevel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnVocPlayLevel.Click
        ' This uses the same 0..63 clamp as playback, and the clamped value is written back to
        ' txtVocPlayLevel.
        Dim cSpLevel As Byte = GetVocPlayLevelVal()

        If (Wtmx.SetLevel(m_hWtmx, m_nCtrlChl, LEVELTYPE.VocSpeaker, cSpLevel) = True) Then
            Dim strCmdInfo As String = "再生レベル設定<" & cSpLevel.ToString & ">"
            SetChlMonText(m_nCtrlChl, strCmdInfo, MONKIND.Exe)
        End If

    End Sub

    Private Sub btnVocPlayLevelGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnVocPlayLevelGet.Click
        Dim cSpLevel As Byte

        ' On success the level read from the device is copied into txtVocPlayLevel, so a later
        ' play or set sends that value.
        If (Wtmx.GetLevel(m_hWtmx, m_nCtrlChl, LEVELTYPE.VocSpeaker, cSpLevel) = True) Then
            txtVocPlayLevel.Text = cSpLevel.ToString
            Dim strCmdInfo As String = "再生レベル取得<" & cSpLevel.ToString & ">"
            SetChlMonText(m_nCtrlChl, strCmdInfo, MONKIND.Exe)
        End If

    End Sub

    Private Sub btnVocRec_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnVocRec.Click
        Dim chlInfo As CHL_TBL.INFO
        Dim nCode As Integer
        Dim nVocMode, nConnMode As Integer

        ' The record time is clamped to 0..65535 and written back before it is sent as
        ' VOCTYPE.RecTime.
        Dim nRecTime As Integer = IntTryParse(txtVocRecTime.Text)
        If (nRecTime < 0) Then nRecTime = 0
        If (nRecTime > UShort.MaxValue) Then nRecTime = UShort.MaxValue
        txtVocRecTime.Text = nRecTime.ToString
        Wtmx.SetVoiceInfo(m_hWtmx, m_nCtrlChl, VOCTYPE.RecTime, nRecTime)

        nCode = 0
        ' Combo index 0 means no end code (0). Any other selection sends the character code of the
        ' first character of its text, so a selection starting with "#" sends 35.
        If (cmbVocRecDial.SelectedIndex > 0) Then nCode = Asc(cmbVocRecDial.Text(0))
        Wtmx.SetVoiceInfo(m_hWtmx, m_nCtrlChl, VOCTYPE.EndCode, nCode)

        nVocMode = 0
        If (chkVocNotWave.Checked = True) Then nVocMode = 1
        ' Recording sets VOCTYPE.NewMode from the same checkbox that playback uses for
        ' VOCTYPE.CompoMode.
        Wtmx.SetVoiceInfo(m_hWtmx, m_nCtrlChl, VOCTYPE.NewMode, nVocMode)

        nConnMode = 0
        chlInfo = m_chlInfo(m_nCtrlChl)
        If (chlInfo.cConnMode = CHLCONN.Digital) Then nConnMode = 2
        Wtmx.SetVoiceInfo(m_hWtmx, m_nCtrlChl, VOCTYPE.Rec, nConnMode)

        ' Recording always streams, so the limit always applies here. It is checked only after all
        ' the voice settings have been sent.
        If (m_devInfo.dwMaxChlVoice > 0 And m_nCtrlChl > m_devInfo.dwMaxChlVoice) Then
            MessageBox.Show("このチャネルはストリーム音声転送が制限されています。", Me.GetType.Assembly.Location, _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim strFileName As String = txtVocRecFile.Text
        Dim nResult As Integer
        nResult = Wtmx.StartStreamRec(m_hWtmx, m_nCtrlChl, strFileName, Wtmx.VOICEENDCMD, IntPtr.Zero)
        If (nResult = 0) Then
            chlInfo.nVocStat = CHLVOC.Rec
            strFileName = "音声録音開始<" & strFileName & ">"
            SetChlMonText(m_nCtrlChl, strFileName, MONKIND.Exe)

        ElseIf (nResult <> &H30000000) Then
            ' strFileName is reused to receive the status text.
            GetVoiceStatText(CHLVOC.Rec, nResult, 0, strFileName)
            SetChlMonText(m_nCtrlChl, strFileName, MONKIND.Exe)
        End If

    End Sub

    Private Sub btnVocRecFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnVocRecFile.Click
        ' CheckFileExists is False because the recording target is normally a new file;
        ' OverwritePrompt asks before an existing file is replaced.
        Dim dlgFileSave As New SaveFileDialog

        dlgFileSave.CheckFileExists = False
        dlgFileSave.CheckPathExists = True
        dlgFileSave.DefaultExt = "wav"
        dlgFileSave.FileName = ""
        dlgFileSave.Filter = "WAVEファイル(*.wav)|*.wav|すべてのファイル(*.*)|*.*"
        dlgFileSave.FilterIndex = 1
        dlgFileSave.InitialDirectory = ""
        dlgFileSave.OverwritePrompt = True
        dlgFileSave.RestoreDirectory = False
        If (dlgFileSave.ShowDialog = DialogResult.OK) Then
            txtVocRecFile.Text = dlgFileSave.FileName
        End If

    End Sub

    Private Sub btnVocStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnVocStop.Click
        ' StopVoiceTransfer signals success with 0, unlike the Boolean calls above. This handler
        ' does not reset nVocStat.
        If (Wtmx.StopVoiceTransfer(m_hWtmx, m_nCtrlChl) = 0) Then
            SetChlMonText(m_nCtrlChl, "音声転送停止要求", MONKIND.Exe)
        End If

    End Sub

    ''' <summary>
    ''' Both buttons share this handler. Control ID 0 rewrites the item and any other ID deletes it
    ''' (mode 1).
    ''' </summary>
    Private Sub btnInsRewrite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnInsRewrite_0.Click, btnInsRewrite_1.Click
        ' The selected radio button's ID indexes this array, so the order of the entries must
        ' match the IDs of the rdoInsCalled_0 group.
        Dim arrInsCode() As Byte = {CHLINS.CHL_ID, CHLINS.IN_TYPE, _
                                    CHLINS.PGM_VER, CHLINS.HARD_VER, _
                                    CHLINS.ANI_INFO, CHLINS.ANI_CALLER, _
                                    CHLINS.ANI_BELL, CHLINS.TRUNK_GRP}
        Dim nButtonNum As Integer = GetControlID(DirectCast(sender, Control))
        Dim nButtonSel As Integer = GetSelRadioButton(rdoInsCalled_0)
        Dim cInsCode As Byte = arrInsCode(nButtonSel)
        Dim rdoButton As Control = GetControlFromID(rdoInsCalled_0, nButtonSel)
        Dim strCmdInfo As String = rdoButton.Text
        ' Only the radio text before its first space is used as the item name in the log.
        Dim nPos As Integer = strCmdInfo.IndexOf(" "c)
        If (nPos >= 0) Then
            strCmdInfo = strCmdInfo.Substring(0, nPos)
        End If

        Dim strDataVal As String = txtInsRewrite.Text
        If (nButtonNum = 0) Then

            ' A rewrite with an empty value does nothing; a delete needs no value.
            If (strDataVal = "") Then Exit Sub

            Dim bWriteExec As Boolean
            ' Every item except the trunk group is sent as a string. The trunk group is sent as
            ' one byte clamped to 0..255 and written back, so "300" is sent and shown as 255.
            If (cInsCode <> CHLINS.TRUNK_GRP) Then
                bWriteExec = Wtmx.RewriteInsInfo(m_hWtmx, m_nCtrlChl, 0, cInsCode, strDataVal)

            Else
                Dim nTrunkGrp As Integer = IntTryParse(strDataVal)
                If (nTrunkGrp < 0) Then nTrunkGrp = 0
                If (nTrunkGrp > Byte.MaxValue) Then nTrunkGrp = Byte.MaxValue
                strDataVal = nTrunkGrp.ToString
                txtInsRewrite.Text = strDataVal

                ' arrInsCode can be reused for the one-byte payload because cInsCode has already
                ' been taken from it.
                arrInsCode = New Byte() {CByte(nTrunkGrp)}
                bWriteExec = Wtmx.RewriteInsInfo(m_hWtmx, m_nCtrlChl, 0, cInsCode, arrInsCode, arrInsCode.Length)
            End If

            If (bWriteExec = True) Then
                strDataVal = "INS情報書換<" & strCmdInfo & "> = " & strDataVal
                SetChlMonText(m_nCtrlChl, strDataVal, MONKIND.Exe)
            End If

        Else
            If (Wtmx.RewriteInsInfo(m_hWtmx, m_nCtrlChl, 1, cInsCode) = True) Then
                strDataVal = "INS情報削除<" & strCmdInfo & ">"
                SetChlMonText(m_nCtrlChl, strDataVal, MONKIND.Exe)
            End If
        End If

    End Sub

    Private Sub btnMixCombine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnMixCombine.Click
        ' A group number that won't parse becomes 0; it is not range-checked.
        Dim nGroupNo As Integer = IntTryParse(txtMixGroupNum.Text)
        Dim nChlCount As Integer
        ' There is room for five channels, indices 0..4, and GetMixChlNumList stops when the table
        ' is full. The digital checkbox adds the &H20000 flag to each entry.
        Dim nChlList(4) As Integer
        nChlCount = GetMixChlNumList(txtMixChlList.Text, nChlList, chkMixDigital.Checked)

        Dim nResultList(4) As Integer
        Dim nResult As Integer
        ' The second argument is 0 for combine and 1 for release. The result is logged to the
        ' system channel's list, not to m_nCtrlChl.
        nResult = Wtmx.CombineChannel(m_hWtmx, 0, nGroupNo, nChlList, nChlCount, nResultList)

        Dim strCmdInfo As String = ""
        GetMixStatText(MIXFUNC.Combine, nResult, nGroupNo, nResultList, nResultList.Length, strCmdInfo)
        SetChlMonText(m_chlInfo.SysChlNum, strCmdInfo, MONKIND.Exe)

    End Sub

    Private Sub btnMixRelease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnMixRelease.Click
        Dim nGroupNo As Integer = IntTryParse(txtMixGroupNum.Text)
        Dim nChlCount As Integer
        Dim nChlList(4) As Integer
        ' Release always passes False, so the digital checkbox has no effect here.
        nChlCount = GetMixChlNumList(txtMixChlList.Text, nChlList, False)

        Dim nResultList(4) As Integer
        Dim nResult As Integer
        nResult = Wtmx.CombineChannel(m_hWtmx, 1, nGroupNo, nChlList, nChlCount, nResultList)

        Dim strCmdInfo As String = ""
        GetMixStatText(MIXFUNC.Release, nResult, nGroupNo, nResultList, nResultList.Length, strCmdInfo)
        SetChlMonText(m_chlInfo.SysChlNum, strCmdInfo, MONKIND.Exe)

    End Sub

    Private Sub btnMixGroupGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnMixGroupGet.Click
        Dim nGroupNo As Integer = IntTryParse(txtMixGroupNum.Text)

        Dim nResultList(4) As Integer
        Dim nResult As Integer
        ' A query passes mode 0 with no channel list and a count of 0; the members come back in
        ' nResultList.
        nResult = Wtmx.CombineChannel(m_hWtmx, 0, nGroupNo, Nothing, 0, nResultList)

        Dim strCmdInfo As String = ""
        GetMixStatText(MIXFUNC.GroupGet, nResult, nGroupNo, nResultList, nResultList.Length, strCmdInfo)
        SetChlMonText(m_chlInfo.SysChlNum, strCmdInfo, MONKIND.Exe)

    End Sub

    Private Sub btnMixChlGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnMixChlGet.Click
        Dim nGrpChlList(4) As Integer
        ' The return value goes into the slot where the other mix handlers pass the group number.
        ' Only -1 is mapped to error status -1.
        Dim nResult As Integer = Wtmx.GetCombineChl(m_hWtmx, m_nCtrlChl, 0, nGrpChlList)
        Dim nErrStat As Integer = 0

        If (nResult = -1) Then nErrStat = -1

        Dim strCmdInfo As String = ""
        GetMixStatText(MIXFUNC.ChlGet, nErrStat, nResult, nGrpChlList, nGrpChlList.Length, strCmdInfo)
        SetChlMonText(m_nCtrlChl, strCmdInfo, MONKIND.Exe)

    End Sub

    Private Sub btnMixMonSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles btnMixMonSet.Click
        ' The bitmask from the chkMixMonKind group is used directly as the index into this table.
        ' For example, checkboxes with IDs 0 and 1 both checked give 1 + 2 = 3, and none checked
        ' gives 0.
        Dim arrMonKind() As IDSTR = {New IDSTR(0, "受話ﾓﾆﾀのみ"), _
            New IDSTR(1, "端末側送話"), New IDSTR(2, "局線側送話"), New IDSTR(3, "双方向通話")}
        Dim nTelChl, nMonChl, nMonKind, nSelKind As Integer
        Dim strCmdInfo As String
        nTelChl = IntTryParse(txtMixTelChl.Text)
        ' Both channel numbers are clamped only at 0; there is no upper bound.
        If (nTelChl < 0) Then nTelChl = 0
        txtMixTelChl.Text = nTelChl.ToString
        nMonChl = IntTryParse(txtMixMonChl.Text)
        If (nMonChl < 0) Then nMonChl = 0
        txtMixMonChl.Text = nMonChl.ToString
        nSelKind = GetSelCheckBox(chkMixMonKind_0)
        nMonKind = arrMonKind(nSelKind).nIndex
        If (Wtmx.SetTelMonitor(m_hWtmx, nTelChl, nMonChl, nMonKind, 0) = True) Then
            strCmdInfo = String.Format("内線通話ﾓﾆﾀ接続<{0}> ", nMonChl)
            strCmdInfo &= arrMonKind(nSelKind).Text
            ' The line is logged to the telephone channel's list rather than the control
            ' channel's.
            SetChlMonText(nTelChl, strCmdInfo, MONKIND.Exe)
        End If

    End Sub

    ''' <summary>
    ''' Clicking either watchdog checkbox saves the whole group's bitmask into the current channel's
    ''' entry.
    ''' </summary>
    Private Sub chkSysWDogFlag_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                 Handles chkSysWDogFlag_0.Click, chkSysWDogFlag_1.Click
        Dim chlInfo As CHL_TBL.INFO = m_chlInfo(m_nCtrlChl)
        SetChlSystemTab(SYSTAB.Save, chlInfo)

    End Sub

    '***************************************************************************
    '           共有関数
    '***************************************************************************
    '
    Private Function IntTryParse(ByVal strText As String) As Integer
        ' Empty text, non-numeric text and values outside Int32 range all give 0, so callers
        ' cannot tell them apart from a typed "0".
        Dim nRetVal As Integer

        If (Integer.TryParse(strText, nRetVal) = False) Then nRetVal = 0
        Return nRetVal

    End Function

    ''' <summary>
    ''' Builds one tab page per CHLMON_PAGE_CHL channels, copying layout from the template page
    ''' pageChlMon and its four template controls. Entry 0 of m_chlInfo is skipped. Because the
    ''' templates are indexed with (n - 1) Mod CHLMON_PAGE_CHL, that constant must not exceed 4.
    ''' </summary>
    Private Sub InitChlMonCtrl()
        Dim ctrlChk() As Control
        Dim ctrlList() As Control
        ctrlChk = New Control() {chkChlNum1, lblChkChlNum2, lblChkChlNum3, lblChkChlNum4}
        ctrlList = New Control() {lstChlMon1, lblLstChlMon2, lblLstChlMon3, lblLstChlMon4}

        Dim pageNew As TabPage = Nothing
        Dim nChlNum As Integer
        Dim chlInfo As CHL_TBL.INFO

        Dim chkInfo, lstInfo As Control
        Dim chkDisp As CheckBox
        Dim lstDisp As ListView

        For nChlNum = 1 To (m_chlInfo.Length - 1)
            chlInfo = m_chlInfo(nChlNum)
            ' A new page starts when the channel index Mod CHLMON_PAGE_CHL is 1. With four per
            ' page, channels 1, 5 and 9 start pages and channels 4 and 8 close them.
            If (nChlNum Mod CHLMON_PAGE_CHL) = 1 Then
                pageNew = New TabPage
                pageNew.Location = pageChlMon.Location
                pageNew.Size = pageChlMon.Size
                pageNew.Font = pageChlMon.Font
                pageNew.BackColor = pageChlMon.BackColor

                Dim nFrom, nTo As Integer
                nFrom = nChlNum
                nTo = nChlNum + CHLMON_PAGE_CHL - 1
                ' The last page's title stops at the last table entry. For example, with ten
                ' entries and four per page, the last page runs from entry 9 to entry 10, using
                ' their nNumber values.
                If (nTo >= m_chlInfo.Length) Then nTo = m_chlInfo.Length - 1
                pageNew.Text = String.Format("{0}～{1}", m_chlInfo(nFrom).nNumber, m_chlInfo(nTo).nNumber)
            End If

            chkInfo = ctrlChk((nChlNum - 1) Mod CHLMON_PAGE_CHL)
            chkDisp = New CheckBox
            chkDisp.TabIndex = chkInfo.TabIndex
            chkDisp.Location = chkInfo.Location
            chkDisp.Size = chkInfo.Size
            chkDisp.Appearance = chkChlNum1.Appearance
            chkDisp.Font = chkChlNum1.Font
            chkDisp.Text = chlInfo.nNumber.ToString
            chkDisp.TextAlign = chkChlNum1.TextAlign
            AddHandler chkDisp.Click, AddressOf chkChlNum_Click

            lstInfo = ctrlList((nChlNum - 1) Mod CHLMON_PAGE_CHL)
            lstDisp = New ListView
            lstDisp.TabIndex = lstInfo.TabIndex
            lstDisp.Location = lstInfo.Location
            lstDisp.Size = lstInfo.Size
            lstDisp.ContextMenu = lstChlMon1.ContextMenu
            Dim lstCol As ColumnHeader
            For Each lstCol In lstChlMon1.Columns
                lstDisp.Columns.Add(lstCol.Text, lstCol.Width, lstCol.TextAlign)
            Next
            lstDisp.HeaderStyle = lstChlMon1.HeaderStyle
            lstDisp.HideSelection = lstChlMon1.HideSelection
            lstDisp.FullRowSelect = lstChlMon1.FullRowSelect
            lstDisp.Font = lstChlMon1.Font
            lstDisp.View = lstChlMon1.View
            ' Each control's Tag holds the channel entry and the entry holds its controls, so the
            ' click handler and SetChlMonText can go either way.
            chlInfo.chkChlNum = chkDisp
            chkDisp.Tag = chlInfo
            chlInfo.lstChlMon = lstDisp
            lstDisp.Tag = chlInfo
            pageNew.Controls.Add(chkDisp)
            pageNew.Controls.Add(lstDisp)

            ' A full page is added as soon as its last channel is placed. A partly filled last
            ' page is added after the loop.
            If (nChlNum Mod CHLMON_PAGE_CHL) = 0 Then
                tabChlMon.TabPages.Add(pageNew)
                pageNew = Nothing
            End If
        Next

        If (pageNew IsNot Nothing) Then tabChlMon.TabPages.Add(pageNew)
        ' The template checkbox's handler and the template page are removed, so only the generated
        ' pages remain.
        RemoveHandler chkChlNum1.Click, AddressOf chkChlNum_Click
        tabChlMon.TabPages.Remove(pageChlMon)

    End Sub

    Private Sub SetChlNumText(ByVal nChlNum As Integer)
        Dim chlInfo As CHL_TBL.INFO = m_chlInfo(nChlNum)
        Dim strNum As String = ""

        ' The system entry and a missing entry both show an empty channel number.
        If (chlInfo IsNot Nothing) AndAlso (chlInfo IsNot m_chlInfo.SysChlInfo) Then
            strNum = chlInfo.nNumber.ToString
        End If

        ' The text box is assigned only when the text differs.
        If (strNum <> txtChlNum.Text) Then
            txtChlNum.Text = strNum
        End If

    End Sub

    Private Sub UpdateChlStatText(ByVal nChlNum As Integer)
        Dim strText As String
        Dim chlInfo As CHL_TBL.INFO

        ' While the device is not attached, that message overrides every channel state.
        If (m_bAttached = False) Then
            strText = "デバイス未接続"
            If (strText <> txtChlStat.Text) Then
                txtChlStat.Text = strText
            End If
            Exit Sub
        End If

        chlInfo = m_chlInfo(nChlNum)
        strText = ""
        If (chlInfo IsNot Nothing) AndAlso (chlInfo IsNot m_chlInfo.SysChlInfo) Then
            Select Case (chlInfo.nLineStat)
                Case CHLLINE.Ready
                    strText = "チャネル接続"
                Case CHLLINE.Reset
                    strText = "ソフトウェアリセット"
                Case CHLLINE.Release
                    strText = "回線開放"
                Case CHLLINE.Connect
                    ' The voice state is consulted only while the line is connected; nVocStat is
                    ' set by the play and record handlers.
                    Select Case (chlInfo.nVocStat)
                        Case CHLVOC.Play
                            strText = "再生中"
                        Case CHLVOC.Rec
                            strText = "録音中"
                        Case Else
                            strText = "通話状態"
                    End Select
                Case Else
                    strText = "チャネル未接続"
            End Select
        End If

        If (strText <> txtChlStat.Text) Then
            txtChlStat.Text = strText
        End If

    End Sub

    ''' <summary>
    ''' Each line of the text, split at CR, LF or CRLF, becomes its own row. The first row gets the
    ''' kind prefix; later rows get five spaces, or no prefix for MONKIND.None. The list is then cut
    ''' back to the newest CHLMON_ITEM_MAX rows.
    ''' </summary>
    Private Sub SetChlMonText(ByVal nChlNum As Integer, ByVal strText As String, ByVal nKind As MONKIND)
        Dim chlInfo As CHL_TBL.INFO = m_chlInfo(nChlNum)
        Dim listResult As ListView = If(chlInfo Is Nothing, Nothing, chlInfo.lstChlMonSafe)
        ' Channels without their own list view, such as the system entry or a number outside the
        ' table, log to lstSysMon.
        If (listResult Is Nothing) Then
            listResult = lstSysMon
        End If
        listResult.SuspendLayout()

        Dim nLen As Integer
        Dim nPos, nStep As Integer
        Dim strAdd As String = ""
        Dim strInfo As String

        Select Case (nKind)
            Case MONKIND.Cmd
                strAdd = "Cmd> "
            Case MONKIND.Exe
                strAdd = "eXe> "
        End Select
        Dim strExe As String = ""
        ' A Nothing text is treated as empty and still adds one row holding only the prefix.
        If (strText IsNot Nothing) Then strExe = strText

        Do
            nPos = -1
            nStep = 1
            Dim nPosCR As Integer = strExe.IndexOf(ControlChars.Cr)
            Dim nPosLF As Integer = strExe.IndexOf(ControlChars.Lf)
            ' The earliest break is taken. CR directly followed by LF is consumed as one break
            ' (nStep = 2), while LF followed by CR counts as two breaks. For example, "a" CR LF
            ' "b" gives the rows "eXe> a" and "     b".
            If (nPosCR >= 0) And (nPosLF >= 0) Then
                If (nPosCR < nPosLF) Then
                    nPos = nPosCR
                    If (nPosCR + 1) = nPosLF Then nStep = 2
                Else
                    nPos = nPosLF
                End If
            ElseIf (nPosCR >= 0) Then
                nPos = nPosCR
            ElseIf (nPosLF >= 0) Then
                nPos = nPosLF
            End If

            If (nPos >= 0) Then
                strInfo = strExe.Substring(0, nPos)
                strExe = strExe.Remove(0, nPos + nStep)
            Else
                strInfo = strExe
                strExe = ""
            End If

            strAdd &= strInfo
            listResult.Items.Add(strAdd)
            If (nKind = MONKIND.None) Then
                strAdd = ""
            Else
                strAdd = "     "
            End If

        Loop While ((nPos >= 0) Or (strExe <> ""))

        nLen = listResult.Items.Count
        ' Excess rows are removed from the top, which drops the oldest entries first.
        If (nLen > CHLMON_ITEM_MAX) Then
            nLen -= CHLMON_ITEM_MAX
            For nCount As Integer = 1 To nLen
                listResult.Items.RemoveAt(0)
            Next
        End If
        If (listResult.Items.Count >= 0) Then
            listResult.EnsureVisible(listResult.Items.Count - 1)
        End If

        listResult.ResumeLayout()
    End Sub

    ''' <summary>
    ''' The level is clamped to 0..63 and written back, then bit &amp;H80 is added when bFrqMod is
    ''' True. For example, 70 becomes 63, or 63 + 128 = 191 with the flag.
    ''' </summary>
    Private Function GetToneLevelVal(ByVal bFrqMod As Boolean) As Byte
        Dim nLevel As Integer = IntTryParse(txtToneLevel.Text)
        If (nLevel < 0) Then nLevel = 0
        If (nLevel > 63) Then nLevel = 63
        txtToneLevel.Text = nLevel.ToString
        If (bFrqMod = True) Then nLevel += &H80
        Return CByte(nLevel)

    End Function

    Private Function GetVocPlayLevelVal() As Byte
        Dim nLevel As Integer = IntTryParse(txtVocPlayLevel.Text)
        If (nLevel < 0) Then nLevel = 0
        If (nLevel > 63) Then nLevel = 63
        txtVocPlayLevel.Text = nLevel.ToString
        Return CByte(nLevel)

    End Function

    ''' <summary>
    ''' Splits space-separated channel numbers into nChlNumTbl, fills at most its length, and
    ''' returns the count stored. The low 16 bits of the absolute value are kept, &amp;H10000 is
    ''' added for a negative number, and &amp;H20000 is added when bDigital is True. For example,
    ''' "-5" with the digital flag gives 5 + &amp;H10000 + &amp;H20000 = &amp;H30005, and "70000"
    ''' gives 4464.
    ''' </summary>
    Private Function GetMixChlNumList(ByVal strChlList As String, ByVal nChlNumTbl() As Integer, _
                                      ByVal bDigital As Boolean) As Integer
        Dim nCount As Integer = nChlNumTbl.Length
        ' An empty table or blank text returns 0 and leaves the table untouched.
        If (nCount <= 0) Then Return 0

        Dim nPos, nSize, nChl, nCnt As Integer
        Dim strExec As String = strChlList.Trim
        If (strExec = "") Then Return 0

        nCnt = 0
        Do
            Dim bMinus As Boolean = False
            nPos = strExec.IndexOf(" "c)
            If (nPos >= 0) Then
                nSize = nPos
            Else
                nSize = strExec.Length
            End If
            nChl = IntTryParse(strExec.Substring(0, nSize))
            If (nChl < 0) Then
                bMinus = True
                nChl = Math.Abs(nChl)
            End If
            nChl = nChl And &HFFFF
            If (bMinus = True) Then nChl += (UShort.MaxValue + 1)
            If (bDigital = True) Then nChl += &H20000
            nChlNumTbl(nCnt) = nChl
            nCnt += 1

            strExec = strExec.Remove(0, nSize)
            strExec = strExec.TrimStart()
        Loop Until ((nPos < 0) Or (nCnt >= nCount))

        Return nCnt

    End Function

    ''' <summary>
    ''' SYSTAB.Load pushes the stored watchdog bits into the checkbox group; any other value reads
    ''' the group's bitmask back into nWDogFlag on the entry.
    ''' </summary>
    Private Sub SetChlSystemTab(ByVal nFunc As SYSTAB, ByRef chlInfo As CHL_TBL.INFO)
        If (chlInfo Is Nothing) Then Exit Sub

        If (nFunc = SYSTAB.Load) Then
            SelCheckBox(chkSysWDogFlag_0, chlInfo.nWDogFlag)
        Else
            chlInfo.nWDogFlag = CType(GetSelCheckBox(chkSysWDogFlag_0), CHLWDOG)
        End If

    End Sub

    ''' <summary>
    ''' Every checkbox of the same type and group under the same parent is checked when bit 2^ID of
    ''' nSelectBit is set, and cleared otherwise. For example, mask 5 checks IDs 0 and 2.
    ''' </summary>
    Private Sub SelCheckBox(ByRef chkOneOfGroup As CheckBox, ByVal nSelectBit As Integer)
        Dim strBaseGroup As String = GetControlGroup(chkOneOfGroup)
        Dim ctrlP As Control = chkOneOfGroup.Parent

        For Each ctrl As Control In ctrlP.Controls
            Dim strGroup As String = GetControlGroup(ctrl)
            If (ctrl.GetType Is chkOneOfGroup.GetType) And (strGroup = strBaseGroup) Then
                Dim nSetID As Integer = GetControlID(ctrl)
                Dim nBitPos As Integer = CInt(Math.Pow(2, nSetID))
                Dim chkButton As CheckBox = DirectCast(ctrl, CheckBox)
                chkButton.Checked = ((nSelectBit And nBitPos) <> 0)
            End If
        Next

    End Sub

    ''' <summary>
    ''' This is the inverse of SelCheckBox: it sums 2^ID over the checked boxes of the same type and
    ''' group under the same parent.
    ''' </summary>
    Private Function GetSelCheckBox(ByRef chkOneOfGroup As CheckBox) As Integer
        Dim strBaseGroup As String = GetControlGroup(chkOneOfGroup)
        Dim ctrlP As Control = chkOneOfGroup.Parent
        Dim nSelectVal As Integer

        nSelectVal = 0
        For Each ctrl As Control In ctrlP.Controls
            Dim strGroup As String = GetControlGroup(ctrl)
            If (ctrl.GetType Is chkOneOfGroup.GetType) And (strGroup = strBaseGroup) Then
                Dim nSetID As Integer = GetControlID(ctrl)
                Dim chkButton As CheckBox = DirectCast(ctrl, CheckBox)
                If (chkButton.Checked = True) Then
                    Dim nSetBit As Integer = CInt(Math.Pow(2, nSetID))
                    nSelectVal += nSetBit
                End If
            End If
        Next

        Return nSelectVal

    End Function

    ''' <summary>
    ''' Clicking an already checked button clears it, so no option is selected. Otherwise the other
    ''' buttons of the same group under the same parent are cleared before this one is checked.
    ''' </summary>
    Private Sub SelRadioButton(ByRef rdoSelect As RadioButton)
        If (rdoSelect.Checked = True) Then
            rdoSelect.Checked = False
            Exit Sub
        End If

        Dim strBaseGroup As String = GetControlGroup(rdoSelect)
        Dim ctrlP As Control = rdoSelect.Parent

        For Each ctrl As Control In ctrlP.Controls
            Dim strGroup As String = GetControlGroup(ctrl)
            If (ctrl.GetType Is rdoSelect.GetType) And (strGroup = strBaseGroup) Then
                Dim rdoButton As RadioButton = DirectCast(ctrl, RadioButton)
                If (rdoButton IsNot rdoSelect) Then
                    rdoButton.Checked = False
                End If
            End If
        Next

        rdoSelect.Checked = True

    End Sub

End Class
