' Turns received channel commands (Wtmx.CHLCMD) into Japanese monitor text and wraps the device
' attach, detach and receive calls. Each Get*Text method reads a code byte, looks it up in a
' form-level IDSTR table with FindIndex, and uses the entry's Text; when no entry matches, it
' formats the raw numbers instead. Entry text may hold a ';' that splits two variants chosen by
' the command word, or an '@' that is replaced by a lookup of a second byte in the entry's subTbl.
' The control helpers treat a control name as "group_index" and find sibling controls by that
' pattern. IsAttached, IsDetached and IsReceived poll the library through m_hWtmx, reset m_chlInfo
' and write status lines to monitor channel 0.
Option Explicit On

Imports WtMx6Lib

Partial Public Class frmMain
  Inherits Form

  ''' <summary>
  ''' Code-to-text table entry; subTbl is an optional nested table for a second code and is used
  ''' only where Text contains an '@' placeholder.
  ''' </summary>
  Public Class IDSTR
    Public nIndex As Integer
    Public Text As String
    Public subTbl() As IDSTR
    Public Sub New(ByVal nIndex As Integer, ByVal strText As String)
      Me.nIndex = nIndex
      Me.Text = strText
      Me.subTbl = Nothing
    End Sub

    Public Sub New(ByVal nIndex As Integer, ByVal strText As String, ByVal subTbl() As IDSTR)
      Me.nIndex = nIndex
      Me.Text = strText
      Me.subTbl = subTbl
    End Sub

    ''' <summary>
    ''' Linear search that returns the first entry whose nIndex matches, or Nothing when none does;
    ''' with duplicate indexes the earlier entry wins, and a Nothing table makes For Each throw
    ''' NullReferenceException.
    ''' </summary>
    Public Shared Function FindIndex(ByVal idStrTbl() As IDSTR, ByVal nIndex As Integer) As IDSTR
      Dim idsItem As IDSTR
      For Each idsItem In idStrTbl
        If (idsItem.nIndex = nIndex) Then
          Return idsItem
        End If
      Next
      Return Nothing
    End Function
  End Class

  ''' <summary>
  ''' Both branches end up wrapped in the connection label, so an unmatched board kind 7 yields
  ''' "チャネル接続(7)".
  ''' </summary>
  Private Sub GetChlReadyText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim readyInfo As New Wtmx.DEF_CHL_READY(chlCmd)
    Dim idsBoard As IDSTR = IDSTR.FindIndex(m_idsBoardTbl, readyInfo.cBoardKind)

    If (idsBoard Is Nothing) Then
      strText = readyInfo.cBoardKind.ToString()
    Else
      strText = idsBoard.Text
    End If
    strText = "チャネル接続(" & strText & ")"
  End Sub

  Private Sub GetChlStartText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsChlStartTbl, chlCmd.caData(0))

    If (idsName Is Nothing) Then
      strText = String.Format("チャネル起動({0})", chlCmd.caData(0))
    Else
      strText = idsName.Text
    End If
  End Sub

  ''' <summary>
  ''' Walks m_idsCalledInfoParaTbl in table order and adds one CRLF-separated line for each
  ''' parameter that GetCalledInfoString reports as present (result &gt;= 0); a zero-length value
  ''' still adds its label line.
  ''' </summary>
  Private Sub GetCalledInfoText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim calledInfo As New Wtmx.DEF_CALLED_INFO(chlCmd)
    Dim paraIDS As IDSTR
    Dim strPara As String
    Dim strAreaCode As String = ""
    Dim strComCode As String = ""

    strText = ""
    For Each paraIDS In m_idsCalledInfoParaTbl
      strPara = ""
      If (GetCalledInfoString(calledInfo, CByte(paraIDS.nIndex), strPara) >= 0) Then
        If (strText <> "") Then strText += vbCrLf
        ' Parameter &HB uses its table text as a format string: the first two characters fill {0}
        ' and the rest fill {1}. For example, "0312345" gives "03" and "12345", while a value of
        ' one or two characters leaves {1} empty.
        If (paraIDS.nIndex = &HB) Then
          If (strPara.Length < 2) Then
            strAreaCode = strPara
          Else
            strAreaCode = strPara.Substring(0, 2)
          End If
          strComCode = ""
          If (strPara.Length >= 3) Then
            strComCode = strPara.Substring(2)
          End If
          strText += String.Format(paraIDS.Text, strAreaCode, strComCode)
        Else
          strText += paraIDS.Text
          strText += strPara
        End If
      End If
    Next

    ' If no parameter produced text, a label is chosen by command &H8090 versus any other command
    ' and the parameter count is appended, e.g. 着信情報通知(3).
    If (strText = "") Then
      If (chlCmd.wCommand = &H8090S) Then
        strText = "着信情報通知"
      Else
        strText = "発信情報通知"
      End If
      strText += String.Format("({0})", calledInfo.wNumPara)
    End If
  End Sub

  ''' <summary>
  ''' Returns the produced string's length, or the library's negative result with an empty string.
  ''' Kinds 131, 132 and &amp;HEE go straight to the byte dump. Other kinds try the string form
  ''' first and fall back to the dump only when it succeeds but returns an empty string.
  ''' </summary>
  Private Function GetCalledInfoString(ByRef calledInfo As Wtmx.DEF_CALLED_INFO, _
                                       ByVal cKind As Byte, _
                                       ByRef strText As String) As Integer
    Dim nLen As Integer
    Dim dumpbuf() As Byte
    Dim i As Integer

    If (cKind <> 131) _
        And (cKind <> 132) _
        And (cKind <> &HEE) Then
      nLen = Wtmx.GetCalledInfoPara(calledInfo, cKind, strText)
      If (nLen < 0) Then
        strText = ""
        Return nLen
      End If
      If (strText <> "") Then
        Return strText.Length
      End If
    End If

    strText = ""
    ' The buffer holds 1160 bytes. Each returned byte becomes two hex digits, and the result is
    ' prefixed with <DUMP>; bytes 01 AB give "<DUMP>01AB" and a return of 10. A zero or negative
    ' count is returned unchanged with empty text.
    ReDim dumpbuf(1159)
    nLen = Wtmx.GetCalledInfoPara(calledInfo, cKind, dumpbuf)
    If (nLen > 0) Then
      For i = 0 To nLen - 1
        strText &= dumpbuf(i).ToString("X2")
      Next
      strText = "<DUMP>" & strText
      nLen = strText.Length
    End If
    Return nLen
  End Function

  ''' <summary>
  ''' Looks up cStatus. If the entry text contains ';', the part before the first ';' is used for
  ''' command &amp;H8091 (labelled 着信 below) and the part after it for any other command.
  ''' </summary>
  Private Sub GetCalledLineText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim calledLine As New Wtmx.DEF_CALLED_LINE(chlCmd)
    Dim strIDS As String = ""
    Dim idsLine As IDSTR = IDSTR.FindIndex(m_idsCalledLineTbl, calledLine.cStatus)

    If (idsLine IsNot Nothing) Then
      strIDS = idsLine.Text
      Dim i As Integer = strIDS.IndexOf(";"c)
      If (i >= 0) Then
        If (chlCmd.wCommand = &H8091S) Then
          strIDS = strIDS.Substring(0, i)
        Else
          strIDS = strIDS.Substring(i + 1)
        End If
      End If
    End If

    ' Empty text, either from no entry or from an empty half of the ';' split, falls back to the
    ' raw status and info values with a 着信/発信 prefix chosen by the same command test.
    If (strIDS = "") Then
      strIDS = String.Format("回線状態({0}) = {1}", calledLine.cStatus, calledLine.cInfo)
      If (chlCmd.wCommand = &H8091S) Then
        strText = "着信"
      Else
        strText = "発信"
      End If
      strText += strIDS
    Else
      ' Only the first '@' is replaced. The replacement is the subTbl text for cInfo, split on ';'
      ' by the same rule, or the cInfo number when there is no entry or the chosen half is empty;
      ' "A(@)" with cInfo 5 unmatched gives "A(5)".
      Dim j As Integer = strIDS.IndexOf("@"c)
      If (j >= 0) And (idsLine.subTbl IsNot Nothing) Then
        Dim strValue As String = ""
        Dim idsInfo As IDSTR = IDSTR.FindIndex(idsLine.subTbl, calledLine.cInfo)
        If (idsInfo IsNot Nothing) Then
          strValue = idsInfo.Text
          Dim k As Integer = strValue.IndexOf(";"c)
          If (k >= 0) Then
            If (chlCmd.wCommand = &H8091S) Then
              strValue = strValue.Substring(0, k)
            Else
              strValue = strValue.Substring(k + 1)
            End If
          End If
        End If
        If (strValue = "") Then
          strValue = calledLine.cInfo.ToString()
        End If
        strIDS = strIDS.Substring(0, j) + strValue + strIDS.Substring(j + 1)
      End If
      strText = strIDS
    End If

    ' Peer details are appended only when dwSize is at least CalcSize of the full DEF_CALLED_LINE
    ' and a peer channel or group number is nonzero, so shorter commands never show them.
    If (chlCmd.dwSize >= Wtmx.CHLCMD.CalcSize(calledLine.Size)) _
        And ((calledLine.cConnChlNum > 0) _
          Or (calledLine.cConnGroupNum > 0)) Then

      strText = strText + " : 相手"
      Select Case calledLine.cConnKind
        ' Kind 0 adds no word before "ch=". Kind 1 depends on this channel's board kind, Tel
        ' versus any other. Kind 2 is fixed, and any other kind shows its raw number in brackets.
        Case 0
        Case 1
          If (calledLine.cBoardKind = CHLKIND.Tel) Then
            strText = strText + "局線"
          Else
            strText = strText + "内線"
          End If
        Case 2
          strText = strText + "内線"
        Case Else
          strText = strText + String.Format("({0})", calledLine.cConnKind)
      End Select
      strText = strText + String.Format("ch={0},ｸﾞﾙｰﾌﾟ={1}", calledLine.cConnChlNum, calledLine.cConnGroupNum)
    End If
  End Sub

  Private Sub GetReleaseLineText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim releaseLine As New Wtmx.DEF_RELEASE_LINE(chlCmd)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsReleaseLineTbl, releaseLine.cStatus)

    If (idsName Is Nothing) Then
      strText = String.Format("回線開放完了({0})", releaseLine.cStatus)
    Else
      strText = idsName.Text
    End If
  End Sub

  ''' <summary>
  ''' The lookup uses byte 2 rather than byte 0, but the fallback shows both byte 0 and byte 2.
  ''' </summary>
  Private Sub GetVideoLineText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsVideoLineTbl, chlCmd.caData(2))

    If (idsName Is Nothing) Then
      strText = String.Format("ビデオモード通信状態({0}, {1})", chlCmd.caData(0), chlCmd.caData(2))
    Else
      strText = idsName.Text
    End If
  End Sub

  Private Sub GetCableLineText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim cableInfo As New Wtmx.DEF_CABLE_LINE(chlCmd)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsCableLineTbl, cableInfo.cStatus)

    If (idsName Is Nothing) Then
      strText = String.Format("回線ケーブル状態({0})", cableInfo.cStatus)
    Else
      strText = idsName.Text
    End If
  End Sub

  ''' <summary>
  ''' Two independent lookups, terminal from byte 0 and state from byte 1, joined by " = "; each
  ''' side falls back to its own raw number.
  ''' </summary>
  Private Sub GetExtInSignalText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsExtInSignalTbl, chlCmd.caData(0))

    If (idsName Is Nothing) Then
      strText = String.Format("入力端子({0})", chlCmd.caData(0))
    Else
      strText = idsName.Text
    End If
    strText = strText + " = "

    idsName = IDSTR.FindIndex(m_idsExtInStatTbl, chlCmd.caData(1))
    If (idsName Is Nothing) Then
      strText = strText + chlCmd.caData(1).ToString()
    Else
      strText = strText + idsName.Text
    End If
  End Sub

  ''' <summary>
  ''' Result code 0 treats the entry text as a format string for bytes 1 and 2. Any other code
  ''' replaces '@' with the subTbl text for byte 1, or with "byte1, byte2" when that is unmatched.
  ''' </summary>
  Private Sub GetExtCallEndText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsExtCallEndTbl, chlCmd.caData(0))

    If (idsName Is Nothing) Then
      strText = String.Format("内線呼出終了({0}) = {1}, {2}", chlCmd.caData(0), chlCmd.caData(1), chlCmd.caData(2))
    Else
      If (chlCmd.caData(0) = 0) Then
        strText = String.Format(idsName.Text, chlCmd.caData(1), chlCmd.caData(2))
      Else
        strText = idsName.Text
        Dim i As Integer = strText.IndexOf("@"c)
        If (i >= 0) And (idsName.subTbl IsNot Nothing) Then
          Dim strText2 As String
          Dim idsValue As IDSTR = IDSTR.FindIndex(idsName.subTbl, chlCmd.caData(1))
          If (idsValue Is Nothing) Then
            strText2 = String.Format("{0}, {1}", chlCmd.caData(1), chlCmd.caData(2))
          Else
            strText2 = idsValue.Text
          End If
          strText = strText.Substring(0, i) + strText2 + strText.Substring(i + 1)
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Same '@' substitution as the other end-notice methods, keyed on byte 1; the unmatched fallback
  ''' shows byte 1 alone.
  ''' </summary>
  Private Sub GetConnChgEndText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsConnChgEndTbl, chlCmd.caData(0))

    If (idsName Is Nothing) Then
      strText = String.Format("通話切替結果({0}) 種別={1}", chlCmd.caData(0), chlCmd.caData(1))
    Else
      strText = idsName.Text
      Dim i As Integer = strText.IndexOf("@"c)
      If (i >= 0) And (idsName.subTbl IsNot Nothing) Then
        Dim strText2 As String
        Dim idsValue As IDSTR = IDSTR.FindIndex(idsName.subTbl, chlCmd.caData(1))
        If (idsValue Is Nothing) Then
          strText2 = String.Format("{0}", chlCmd.caData(1))
        Else
          strText2 = idsValue.Text
        End If
        strText = strText.Substring(0, i) + strText2 + strText.Substring(i + 1)
      End If
    End If
  End Sub

  ''' <summary>
  ''' The table text, or the fallback prefix, is followed by whatever dial string Wtmx.GetDialInpStr
  ''' extracts from the command; an empty dial string leaves just the prefix.
  ''' </summary>
  Private Sub GetDialInpEndText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsDialInpEndTbl, chlCmd.caData(0))

    If (idsName Is Nothing) Then
      strText = String.Format("ダイヤル入力({0}) = ", chlCmd.caData(0))
    Else
      strText = idsName.Text
    End If

    Dim dialInp = ""
    Wtmx.GetDialInpStr(chlCmd, dialInp)
    strText = strText & dialInp
  End Sub

  ''' <summary>
  ''' Also called by GetExtCallLineEndText with byte 0 forced to 1. Cause &amp;H41 is the one case
  ''' whose subTbl text is itself a format string, filled with byte 2.
  ''' </summary>
  Private Sub GetCallEndText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsCallEndTbl, chlCmd.caData(0))

    If (idsName Is Nothing) Then
      strText = String.Format("自動発信終了({0}) = {1}, {2}", chlCmd.caData(0), chlCmd.caData(1), chlCmd.caData(2))
    Else
      strText = idsName.Text
      Dim i As Integer = strText.IndexOf("@"c)
      If (i >= 0) And (idsName.subTbl IsNot Nothing) Then
        Dim strText2 As String
        Dim idsValue As IDSTR = IDSTR.FindIndex(idsName.subTbl, chlCmd.caData(1))
        If (idsValue Is Nothing) Then
          strText2 = String.Format("{0}, {1}", chlCmd.caData(1), chlCmd.caData(2))
        Else
          If (chlCmd.caData(1) = &H41) Then
            strText2 = String.Format(idsValue.Text, chlCmd.caData(2))
          Else
            strText2 = idsValue.Text
          End If
        End If
        strText = strText.Substring(0, i) + strText2 + strText.Substring(i + 1)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Result code 0 formats the entry with byte 1, a kind word derived from byte 2, and byte 4. Only
  ''' Tel, Line, Ins64 and Ins1500 map to words, so a byte 2 of &amp;H4 (Ins64U) shows "4".
  ''' </summary>
  Private Sub GetExtCallLineEndText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsExtCallLineEndTbl, chlCmd.caData(0))

    If (idsName Is Nothing) Then
      strText = String.Format("内線発信終了({0}) = {1}, {2}", chlCmd.caData(0), chlCmd.caData(1), chlCmd.caData(2))
    Else
      If (chlCmd.caData(0) = 0) Then
        Dim strKind As String
        Select Case chlCmd.caData(2)
          Case CHLKIND.Tel
            strKind = "内線"
          Case CHLKIND.Line, CHLKIND.Ins64, CHLKIND.Ins1500
            strKind = "局線"
          Case Else
            strKind = chlCmd.caData(2).ToString()
        End Select
        strText = String.Format(idsName.Text, chlCmd.caData(1), strKind, chlCmd.caData(4))
      Else
        strText = idsName.Text
        Dim i As Integer = strText.IndexOf("@"c)
        If (i >= 0) And (idsName.subTbl IsNot Nothing) Then
          Dim strText2 As String
          Dim idsValue As IDSTR = IDSTR.FindIndex(idsName.subTbl, chlCmd.caData(1))
          ' An unknown cause borrows the auto-dial wording. Code 1 is used for the lookup and the
          ' caller's code is restored, and only the text between the first '(' and the last ')' is
          ' kept. For example, "X(Y)" gives "Y". Without brackets the whole string is kept.
          If (idsValue Is Nothing) Then
            Dim value As String = ""
            Dim cCode As Byte = chlCmd.caData(0)
            ' chlCmd is ByRef, so byte 0 must be restored after the borrowed call, otherwise the
            ' caller would see the altered command.
            chlCmd.caData(0) = 1
            GetCallEndText(chlCmd, value)
            chlCmd.caData(0) = cCode

            Dim j As Integer = value.IndexOf("("c)
            If (0 > j) Then j = 0 Else j += 1
            Dim k As Integer = value.LastIndexOf(")"c)
            If (0 > k) Then k = value.Length
            strText2 = value.Substring(j, k - j)
          Else
            strText2 = idsValue.Text
          End If
          strText = strText.Substring(0, i) + strText2 + strText.Substring(i + 1)
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Same '@' pattern keyed on byte 1; the unmatched fallback shows only bytes 0 and 1.
  ''' </summary>
  Private Sub GetDtmfOutEndText(ByRef chlCmd As Wtmx.CHLCMD, ByRef strText As String)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsDtmfOutEndTbl, chlCmd.caData(0))

    If (idsName Is Nothing) Then
      strText = String.Format("DTMF音送出終了({0}) = {1}", chlCmd.caData(0), chlCmd.caData(1))
    Else
      strText = idsName.Text
      Dim i As Integer = strText.IndexOf("@"c)
      If (i >= 0) And (idsName.subTbl IsNot Nothing) Then
        Dim strText2 As String
        Dim idsValue As IDSTR = IDSTR.FindIndex(idsName.subTbl, chlCmd.caData(1))
        If (idsValue Is Nothing) Then
          strText2 = String.Format("{0}", chlCmd.caData(1))
        Else
          strText2 = idsValue.Text
        End If
        strText = strText.Substring(0, i) + strText2 + strText.Substring(i + 1)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Unmatched status and cause are shown as hex with an "h" suffix, e.g. status 255 gives 失敗(FFh).
  ''' The prefix depends on kind, and None or any other value is labelled 音声転送.
  ''' </summary>
  Private Sub GetVoiceStatText(ByVal kind As CHLVOC, _
                               ByVal nStat As Integer, _
                               ByVal nCause As Integer, _
                               ByRef strText As String)
    Dim idsName As IDSTR = IDSTR.FindIndex(m_idsVoiceStatTbl, nStat)
    If (idsName Is Nothing) Then
      strText = String.Format("失敗({0:X}h)", nStat)
    Else
      strText = idsName.Text
      Dim i As Integer = strText.IndexOf("@"c)
      If (i >= 0) And (idsName.subTbl IsNot Nothing) Then
        Dim strText2 As String
        Dim idsValue As IDSTR = IDSTR.FindIndex(idsName.subTbl, nCause)
        If (idsValue Is Nothing) Then
          strText2 = String.Format("{0:X}h", nCause)
        Else
          strText2 = idsValue.Text
        End If
        strText = strText.Substring(0, i) + strText2 + strText.Substring(i + 1)
      End If
    End If
    Select Case kind
      Case CHLVOC.Play
        strText = "音声再生" + strText
      Case CHLVOC.Rec
        strText = "音声録音" + strText
      Case Else
        strText = "音声転送" + strText
    End Select
  End Sub

  ''' <summary>
  ''' The values 0 to 3 are matched against nIndex in m_idsMixFuncTbl, so reordering the members
  ''' changes which text is found.
  ''' </summary>
  Private Enum MIXFUNC As Integer
    Combine
    Release
    GroupGet
    ChlGet
  End Enum

  ''' <summary>
  ''' Builds a header from the function text formatted with the group number, appends the status
  ''' text, and then, when allowed, adds a line listing the channel numbers.
  ''' </summary>
  Private Sub GetMixStatText(ByVal func As MIXFUNC, _
                             ByVal nStat As Integer, _
                             ByVal nGroupNum As Integer, _
                             ByVal nChlNumTbl() As Integer, _
                             ByVal nChlNumCnt As Integer, _
                             ByRef strText As String)
    Dim idsName As IDSTR = Nothing
    Dim bChlNum As Boolean
    Dim nChlNum As Integer
    Dim i As Integer

    ' The count is clamped to the array length so the loop never indexes past the end; a zero or
    ' negative count shows no list.
    If (nChlNumCnt > nChlNumTbl.Length) Then
      nChlNumCnt = nChlNumTbl.Length
    End If
    bChlNum = (nChlNumCnt > 0)

    idsName = IDSTR.FindIndex(m_idsMixFuncTbl, func)
    If (idsName Is Nothing) Then
      strText = String.Format("ﾁｬﾈﾙ結合({0})<{1}> = ", func, nGroupNum)
    Else
      strText = String.Format(idsName.Text, nGroupNum)
    End If

    idsName = IDSTR.FindIndex(m_idsMixStatTbl, nStat)
    If (idsName Is Nothing) Then
      strText = strText + String.Format("失敗({0})", nStat)
      bChlNum = False
    Else
      ' The channel list is hidden for status 0 with ChlGet and group 0, which is reported as a
      ' not-combined channel. It is also hidden for statuses 4 and -1 and for any unmatched
      ' status.
      If (nStat = 0) Then
        If (func = MIXFUNC.ChlGet) And (nStat = 0) And (nGroupNum = 0) Then
          strText = strText + "非結合ﾁｬﾈﾙ"
          bChlNum = False
        Else
          strText = strText + idsName.Text
        End If
      Else
        strText = strText + idsName.Text
        If (nStat = 4) Or (nStat = -1) Then
          bChlNum = False
        End If
      End If
    End If

    If bChlNum Then
      strText = strText + vbLf
      For i = 0 To nChlNumCnt - 1
        ' Each entry is packed: the low 16 bits hold the channel number, bit 16 negates it and bit
        ' 17 adds a "D" suffix, so &H30005 prints "-5D".
        nChlNum = nChlNumTbl(i) And &HFFFF
        If (nChlNumTbl(i) And &H10000) <> 0 Then nChlNum = nChlNum * -1
        strText = strText + nChlNum.ToString()
        If (nChlNumTbl(i) And &H20000) <> 0 Then
          strText = strText + "D"
        End If
        If (i < nChlNumCnt - 1) Then
          strText = strText + ", "
        End If
      Next
    End If
  End Sub

  ''' <summary>
  ''' Scans siblings of the same exact type and the same name prefix, and returns the numeric suffix
  ''' of the first checked one, or -1 when none is checked; a checked rdoMode_2 returns 2.
  ''' </summary>
  Private Function GetSelRadioButton(ByRef rdoOneOfGroup As RadioButton) As Integer
    Dim rdoGroup As String = GetControlGroup(rdoOneOfGroup)
    Dim parent As Control = rdoOneOfGroup.Parent
    Dim ctrl As Control
    Dim ctrlGroup As String
    Dim rdo As RadioButton

    GetSelRadioButton = -1
    For Each ctrl In parent.Controls
      ctrlGroup = GetControlGroup(ctrl)
      If (ctrl.GetType() Is rdoOneOfGroup.GetType()) _
          And (ctrlGroup = rdoGroup) Then
        rdo = CType(ctrl, RadioButton)
        If rdo.Checked Then
          GetSelRadioButton = GetControlID(ctrl)
          Exit For
        End If
      End If
    Next
  End Function

  ''' <summary>
  ''' Typed overloads all forward to the Control overload below.
  ''' </summary>
  Private Function GetControlFromID(ByRef ctrlOneOfGroup As TextBox, _
                                    ByVal nIndex As Integer) As Control
    Return GetControlFromID(CType(ctrlOneOfGroup, Control), nIndex)
  End Function


  Private Function GetControlFromID(ByRef ctrlOneOfGroup As CheckBox, _
                                    ByVal nIndex As Integer) As Control
    Return GetControlFromID(CType(ctrlOneOfGroup, Control), nIndex)
  End Function


  Private Function GetControlFromID(ByRef ctrlOneOfGroup As RadioButton, _
                                    ByVal nIndex As Integer) As Control
    Return GetControlFromID(CType(ctrlOneOfGroup, Control), nIndex)
  End Function


  ''' <summary>
  ''' Returns the first sibling with the same exact type, the same group prefix and an ID suffix
  ''' equal to nIndex, or Nothing when none matches.
  ''' </summary>
  Private Function GetControlFromID(ByRef ctrlOneOfGroup As Control, _
                                    ByVal nIndex As Integer) As Control
    Dim strGroup As String = GetControlGroup(ctrlOneOfGroup)
    Dim parent As Control = ctrlOneOfGroup.Parent
    Dim ctrl As Control
    Dim ctrlGroup As String
    Dim nCtrlIndex As Integer

    GetControlFromID = Nothing
    For Each ctrl In parent.Controls
      ctrlGroup = GetControlGroup(ctrl)
      If (ctrl.GetType() Is ctrlOneOfGroup.GetType()) _
          And (ctrlGroup = strGroup) Then
        nCtrlIndex = GetControlID(ctrl)
        If (nCtrlIndex = nIndex) Then
          Return ctrl
        End If
      End If
    Next
  End Function

  Private Function GetControlGroup(ByRef ctrl As CheckBox) As String
    Return GetControlGroup(CType(ctrl, Control))
  End Function


  Private Function GetControlGroup(ByRef ctrl As RadioButton) As String
    Return GetControlGroup(CType(ctrl, Control))
  End Function


  ''' <summary>
  ''' Returns the name up to the last '_', so "chkOpt_12" gives "chkOpt". Nothing, or a name without
  ''' '_', gives "", which puts all such controls into one empty group.
  ''' </summary>
  Private Function GetControlGroup(ByRef ctrl As Control) As String
    Dim nIndex As Integer

    If (ctrl Is Nothing) Then Return ""
    nIndex = ctrl.Name.LastIndexOf("_"c)
    If (nIndex < 0) Then
      Return ""
    End If
    Return ctrl.Name.Substring(0, nIndex)
  End Function

  ''' <summary>
  ''' Returns the text after the last '_' as a number, or -1 for Nothing or a name without '_'; a
  ''' non-numeric suffix makes Convert.ToInt32 throw FormatException.
  ''' </summary>
  Private Function GetControlID(ByRef ctrl As Control) As Integer
    Dim nIndex As Integer

    If (ctrl Is Nothing) Then Return -1
    nIndex = ctrl.Name.LastIndexOf("_"c)
    If (nIndex < 0) Then
      Return -1
    End If
    Return Convert.ToInt32(ctrl.Name.Substring(nIndex + 1))
  End Function

  Private Enum SYSTAB As Integer
    Load
    Save
  End Enum


  ''' <summary>
  ''' Kind argument for SetChlMonText; every call in this file passes None.
  ''' </summary>
  Private Enum MONKIND As Integer
    None
    Cmd
    Exe
  End Enum

  ''' <summary>
  ''' Only result 1 fetches the open device handle and device info, copies the system channel count
  ''' into m_chlInfo and logs the voice and movie channel counts. Result 2 returns True with no
  ''' setup, 256 returns False silently, and any other result logs the status and last error and
  ''' returns False.
  ''' </summary>
  Private Function IsAttached() As Boolean
    Dim nSt As Integer
    Dim strText As String

    nSt = Wtmx.AttachDeviceHandle(m_hWtmx)
    Select Case nSt
      Case 1
        Wtmx.GetOpenHandle(m_hWtmx, 0, 0, m_hDevice)
        Wtmx.GetDeviceHandleInfo(m_hWtmx, m_devInfo)
        m_chlInfo.SysChlNum = m_devInfo.dwSysChlNum
        strText = String.Format("==== デバイス接続 VocChl={0}, MovChl={1}", m_devInfo.dwMaxChlVoice, m_devInfo.dwMaxChlMovie)
        SetChlMonText(0, strText, MONKIND.None)
        Return True
      Case 2
        Return True
      Case 256
        Return False
      Case Else
        strText = String.Format("**** デバイス接続失敗 Stat={0}, Err={1}", nSt, Wtmx.GetLastError())
        SetChlMonText(0, strText, MONKIND.None)
        Return False
    End Select
  End Function

  ''' <summary>
  ''' Results 256 and 0 both count as detached. Only result 0 reads the last error and calls
  ''' DetachDeviceHandle, and it is tagged as abnormal in the log. Every channel's line and voice
  ''' state is then reset and the device handle is invalidated.
  ''' </summary>
  Private Function IsDetached() As Boolean
    Dim nSt As Integer

    nSt = Wtmx.CheckDeviceHandle(m_hWtmx)
    If (nSt = 256) Or (nSt = 0) Then
      Dim strText As String
      If (nSt <> 256) Then
        Dim nErr As Integer
        nErr = Wtmx.GetLastError()
        Wtmx.DetachDeviceHandle(m_hWtmx)
        strText = String.Format("!!!! デバイス取外(異常発生) Err={0}", nErr)
      Else
        strText = "**** デバイス取外"
      End If
      Dim nChlNum As Integer
      For nChlNum = 0 To m_chlInfo.Length - 1
        ' Channel 0 gets no separator because it receives the device log line written after the
        ' loop; other channels get one only if their line state was past None.
        If (nChlNum > 0) And (m_chlInfo(nChlNum).nLineStat > CHLLINE.None) Then
          SetChlMonText(nChlNum, "----------------------------------------", MONKIND.None)
        End If
        m_chlInfo(nChlNum).nLineStat = CHLLINE.None
        m_chlInfo(nChlNum).nVocStat = CHLVOC.None
      Next
      m_hDevice = Wtmx.INVALID_HANDLE_VALUE
      SetChlMonText(0, strText, MONKIND.None)
      Return True
    End If
    Return False
  End Function

  ''' <summary>
  ''' Returns True only when the call returns 0, the command has a nonzero size and dwStatus is 2;
  ''' callers should read chlCmd only after a True result.
  ''' </summary>
  Private Function IsReceived(ByVal nChlNum As Integer, ByRef chlCmd As Wtmx.CHLCMD) As Boolean
    Dim nSt As Integer

    nSt = Wtmx.GetReceiveCommand(m_hWtmx, nChlNum, chlCmd)
    If (nSt = 0) And (chlCmd.dwSize > 0) And (chlCmd.dwStatus = 2) Then
      Return True
    End If
    Return False
  End Function

End Class
