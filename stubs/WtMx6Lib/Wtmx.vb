' Stand-in for WtMx6Lib, the driver library of the telephone line board.
' The board is a device and its library cannot be had here: this class plays the device from a
' text file, the device script, named by the environment variable WTMX_DEVICE (README.md gives its
' format). Each command function writes one line to standard output with its name and the values
' it was given, and succeeds for the open handle while the device is attached.
Imports System.IO
Imports System.Text

''' <summary>
''' 音声情報の種別 (SetVoiceInfo)
''' </summary>
Public Enum VOCTYPE As Integer
    CompoMode
    Compos
    Rec
    RecTime
    EndCode
    NewMode
End Enum

''' <summary>
''' レベルの種別 (SetLevel, GetLevel)
''' </summary>
Public Enum LEVELTYPE As Integer
    VocSpeaker
End Enum

''' <summary>
''' INS情報の種別 (RewriteInsInfo)
''' </summary>
Public Enum CHLINS As Byte
    CHL_ID
    IN_TYPE
    PGM_VER
    HARD_VER
    ANI_INFO
    ANI_CALLER
    ANI_BELL
    TRUNK_GRP
End Enum

Public Class Wtmx
    Public Const LIB_VERSION As Long = &H1000000030001L         'v1.0.3.1
    Public Const VOICEENDCMD As Short = &H8012S                 '音声転送終了通知
    Public Shared ReadOnly INVALID_HANDLE_VALUE As IntPtr = New IntPtr(-1)

    Private Const HEAD_SIZE As Integer = 12                     'コマンド・サイズ・状態
    Private Const PARA_TOP As Integer = 4                       '呼情報パラメータの先頭
    Private Const ERR_HANDLE As Integer = 6                     'ハンドル不正
    Private Const ERR_NOT_READY As Integer = 21                 'デバイス未接続

    ''' <summary>
    ''' チャネル・コマンド (通知)
    ''' </summary>
    Public Class CHLCMD
        Public wCommand As Short
        Public dwSize As Integer
        Public dwStatus As Integer
        Public caData() As Byte = New Byte(255) {}

        Public Shared Function CalcSize(ByVal nDataSize As Integer) As Integer
            Return HEAD_SIZE + nDataSize
        End Function
    End Class

    Public Structure DEVICE_HANDLE_INFO
        Public dwSysChlNum As Integer
        Public dwMaxChlVoice As Integer
        Public dwMaxChlMovie As Integer
    End Structure

    Public Class DEF_CHL_READY
        Public cBoardKind As Byte
        Public Sub New(ByVal chlCmd As CHLCMD)
            cBoardKind = chlCmd.caData(0)
        End Sub
    End Class

    Public Class DEF_CALLED_LINE
        Public cStatus As Byte
        Public cInfo As Byte
        Public cConnKind As Byte
        Public cBoardKind As Byte
        Public cConnChlNum As Byte
        Public cConnGroupNum As Byte
        Public Sub New(ByVal chlCmd As CHLCMD)
            cStatus = chlCmd.caData(2)
            cInfo = chlCmd.caData(3)
            cConnKind = chlCmd.caData(4)
            cBoardKind = chlCmd.caData(5)
            cConnChlNum = chlCmd.caData(6)
            cConnGroupNum = chlCmd.caData(7)
        End Sub
        Public ReadOnly Property Size() As Integer
            Get
                Return 8
            End Get
        End Property
    End Class

    Public Class DEF_RELEASE_LINE
        Public cStatus As Byte
        Public Sub New(ByVal chlCmd As CHLCMD)
            cStatus = chlCmd.caData(2)
        End Sub
    End Class

    Public Class DEF_CABLE_LINE
        Public cStatus As Byte
        Public Sub New(ByVal chlCmd As CHLCMD)
            cStatus = chlCmd.caData(2)
        End Sub
    End Class

    ''' <summary>
    ''' 呼情報: データの5バイト目から、種別・長さ・内容の並び
    ''' </summary>
    Public Class DEF_CALLED_INFO
        Public wNumPara As Short
        Private m_paraTbl As New Dictionary(Of Integer, Byte())
        Public Sub New(ByVal chlCmd As CHLCMD)
            Dim nPos As Integer = PARA_TOP
            Dim nEnd As Integer = chlCmd.dwSize - HEAD_SIZE
            While nPos + 1 < nEnd
                Dim caPara(chlCmd.caData(nPos + 1) - 1) As Byte
                Array.Copy(chlCmd.caData, nPos + 2, caPara, 0, caPara.Length)
                If Not m_paraTbl.ContainsKey(chlCmd.caData(nPos)) Then m_paraTbl.Add(chlCmd.caData(nPos), caPara)
                wNumPara += 1S
                nPos += 2 + caPara.Length
            End While
        End Sub
        Friend Function Find(ByVal nKind As Integer) As Byte()
            If m_paraTbl.ContainsKey(nKind) Then Return m_paraTbl(nKind)
            Return Nothing
        End Function
    End Class

#Region "デバイス (デバイス・スクリプト)"
    Private Shared s_strLines() As String                       'スクリプト (Nothing=デバイス無)
    Private Shared s_nLine As Integer                           '次に処理する行
    Private Shared s_strWait As String                          '呼出を待つ関数名
    Private Shared s_hOpen As Integer = -1                      'デバイス制御ハンドル
    Private Shared s_bAttached As Boolean                       'デバイス接続中
    Private Shared s_bNewAttach As Boolean                      '接続完了を未通知
    Private Shared s_bDetachSeen As Boolean                     '取外を通知済
    Private Shared s_devInfo As DEVICE_HANDLE_INFO
    Private Shared s_nLastError As Integer
    Private Shared s_cmdQueue As New Dictionary(Of Integer, Queue(Of CHLCMD))
    Private Shared s_vocCause As New Dictionary(Of Integer, Integer)
    Private Shared s_groupTbl As New Dictionary(Of Integer, List(Of Integer))
    Private Shared s_insInfo As New Dictionary(Of String, String)
    Private Shared s_levelTbl As New Dictionary(Of String, Byte)

    ''' <summary>
    ''' スクリプトを、待ちの行 (wait, 通知の残る detach, 未通知の取外後の attach) まで進める
    ''' </summary>
    Private Shared Sub Pump()
        If s_strLines Is Nothing Then Exit Sub
        While s_nLine < s_strLines.Length AndAlso s_strWait Is Nothing
            Dim strLine As String = s_strLines(s_nLine).Trim()
            Dim strTok() As String = strLine.Split(New Char() {" "c, ControlChars.Tab}, StringSplitOptions.RemoveEmptyEntries)
            If strTok.Length = 0 OrElse strTok(0).StartsWith("#") Then
            ElseIf strTok(0) = "wait" Then
                s_strWait = strTok(1)
            ElseIf strTok(0) = "detach" Then
                For Each q As Queue(Of CHLCMD) In s_cmdQueue.Values
                    If q.Count > 0 Then Exit Sub
                Next
                s_bAttached = False : s_bDetachSeen = False
            ElseIf strTok(0) = "attach" Then
                If Not s_bDetachSeen Then Exit Sub
                s_bAttached = True : s_bNewAttach = True
            ElseIf strTok(0) = "device" Then
                s_devInfo.dwSysChlNum = CInt(strTok(1))
                s_devInfo.dwMaxChlVoice = CInt(strTok(2))
                s_devInfo.dwMaxChlMovie = CInt(strTok(3))
            ElseIf strTok(0) = "info" Then
                s_insInfo(strTok(1) & " " & strTok(2)) = String.Join(" ", strTok, 3, strTok.Length - 3)
            Else
                AddNotice(strTok)
            End If
            s_nLine += 1
        End While
    End Sub

    ''' <summary>
    ''' 通知の行: チャネル, コマンド(16進), データ(16進バイト), 種別=呼情報, dial=ダイヤル番号
    ''' </summary>
    Private Shared Sub AddNotice(ByVal strTok() As String)
        Dim data As New List(Of Byte), para As New List(Of Byte)
        For i As Integer = 2 To strTok.Length - 1
            Dim nEq As Integer = strTok(i).IndexOf("="c)
            If nEq < 0 Then
                data.Add(Convert.ToByte(strTok(i), 16))
                Continue For
            End If
            Dim caText() As Byte = Encoding.UTF8.GetBytes(strTok(i).Substring(nEq + 1))
            If strTok(i).StartsWith("dial=") Then
                para.AddRange(caText)
            Else
                para.Add(CByte(strTok(i).Substring(0, nEq)))
                para.Add(CByte(caText.Length))
                para.AddRange(caText)
            End If
        Next
        If para.Count > 0 Then
            While data.Count < PARA_TOP
                data.Add(0)
            End While
            data.AddRange(para)
        End If
        Dim nCode As Integer = Convert.ToInt32(strTok(1), 16)
        QueueCmd(CInt(strTok(0)), CShort(If(nCode > &H7FFF, nCode - &H10000, nCode)), data.ToArray())
    End Sub

    Private Shared Sub QueueCmd(ByVal nChl As Integer, ByVal wCommand As Short, ByVal caData() As Byte)
        Dim chlCmd As New CHLCMD
        chlCmd.wCommand = wCommand
        chlCmd.dwStatus = 2
        chlCmd.dwSize = CHLCMD.CalcSize(caData.Length)
        If caData.Length > chlCmd.caData.Length Then chlCmd.caData = New Byte(caData.Length - 1) {}
        caData.CopyTo(chlCmd.caData, 0)
        If Not s_cmdQueue.ContainsKey(nChl) Then s_cmdQueue.Add(nChl, New Queue(Of CHLCMD))
        s_cmdQueue(nChl).Enqueue(chlCmd)
    End Sub

    ''' <summary>
    ''' コマンド関数の共通処理: 呼出を出力し、ハンドルとデバイス接続を確認する
    ''' </summary>
    Private Shared Function Exec(ByVal strName As String, ByVal hWtmx As Integer, ByVal ParamArray args() As Object) As Boolean
        Dim strArgs As New List(Of String)
        strArgs.Add(hWtmx.ToString())
        For Each arg As Object In args
            If TypeOf arg Is Array Then
                Dim strItems As New List(Of String)
                For Each item As Object In DirectCast(arg, Array)
                    strItems.Add(Convert.ToString(item))
                Next
                strArgs.Add("{" & String.Join(" ", strItems) & "}")
            Else
                strArgs.Add(Convert.ToString(arg))
            End If
        Next
        Console.WriteLine("{0}({1})", strName, String.Join(", ", strArgs))
        If strName = s_strWait Then s_strWait = Nothing
        Return IsOpen(hWtmx, True)
    End Function

    ''' <summary>
    ''' ハンドル (とデバイス接続) の確認: 不可なら GetLastError の値を設定する
    ''' </summary>
    Private Shared Function IsOpen(ByVal hWtmx As Integer, ByVal bNeedDevice As Boolean) As Boolean
        If hWtmx <> s_hOpen Then
            s_nLastError = ERR_HANDLE
            Return False
        End If
        If bNeedDevice AndAlso Not s_bAttached Then
            s_nLastError = ERR_NOT_READY
            Return False
        End If
        Return True
    End Function
#End Region

#Region "デバイス制御"
    ''' <summary>
    ''' DLLドライバのバージョン: 環境変数 WTMX_DLL_VERSION (16進)、無ければ v1.0.3.1
    ''' </summary>
    Public Shared Function GetDllVersion() As Integer
        Return Convert.ToInt32(If(Environment.GetEnvironmentVariable("WTMX_DLL_VERSION"), "1000301"), 16)
    End Function

    Public Shared Function GetLastError() As Integer
        Return s_nLastError
    End Function

    ''' <summary>
    ''' 環境変数 WTMX_NO_DRIVER があれば、ドライバ未起動で作成失敗 (-1)
    ''' </summary>
    Public Shared Function CreateDeviceHandle(ByVal nLocator As Integer, ByVal nDeviceID As Integer, ByVal nMode As Integer) As Integer
        Console.WriteLine("CreateDeviceHandle({0}, {1}, {2})", nLocator, nDeviceID, nMode)
        If Environment.GetEnvironmentVariable("WTMX_NO_DRIVER") IsNot Nothing Then Return -1
        Dim strFile As String = Environment.GetEnvironmentVariable("WTMX_DEVICE")
        s_strLines = Nothing
        If Not String.IsNullOrEmpty(strFile) AndAlso File.Exists(strFile) Then s_strLines = File.ReadAllLines(strFile)
        s_nLine = 0 : s_strWait = Nothing
        s_bAttached = (s_strLines IsNot Nothing) : s_bNewAttach = s_bAttached : s_bDetachSeen = False
        s_devInfo = New DEVICE_HANDLE_INFO With {.dwSysChlNum = 61}
        s_cmdQueue.Clear() : s_vocCause.Clear() : s_groupTbl.Clear() : s_insInfo.Clear() : s_levelTbl.Clear()
        s_hOpen = 1
        Return s_hOpen
    End Function

    Public Shared Function CloseDeviceHandle(ByVal hWtmx As Integer) As Boolean
        Dim bRet As Boolean = Exec("CloseDeviceHandle", hWtmx)
        If hWtmx = s_hOpen Then s_hOpen = -1
        Return bRet
    End Function

    Public Shared Function DetachDeviceHandle(ByVal hWtmx As Integer) As Boolean
        Return Exec("DetachDeviceHandle", hWtmx)
    End Function

    ''' <summary>
    ''' 1=接続完了, 2=接続中, 256=未接続
    ''' </summary>
    Public Shared Function AttachDeviceHandle(ByVal hWtmx As Integer) As Integer
        If Not IsOpen(hWtmx, False) Then Return -1
        Pump()
        If Not s_bAttached Then Return 256
        If s_bNewAttach Then
            s_bNewAttach = False
            Return 1
        End If
        Return 2
    End Function

    ''' <summary>
    ''' 2=接続中, 256=取外
    ''' </summary>
    Public Shared Function CheckDeviceHandle(ByVal hWtmx As Integer) As Integer
        If Not IsOpen(hWtmx, False) Then Return 0
        Pump()
        If s_bAttached Then Return 2
        s_bDetachSeen = True
        Return 256
    End Function

    Public Shared Function GetOpenHandle(ByVal hWtmx As Integer, ByVal nLocator As Integer, ByVal nDeviceID As Integer, ByRef hDevice As IntPtr) As Boolean
        If Not Exec("GetOpenHandle", hWtmx, nLocator, nDeviceID) Then Return False
        hDevice = New IntPtr(hWtmx)
        Return True
    End Function

    Public Shared Function GetDeviceHandleInfo(ByVal hWtmx As Integer, ByRef devInfo As DEVICE_HANDLE_INFO) As Boolean
        If Not Exec("GetDeviceHandleInfo", hWtmx) Then Return False
        devInfo = s_devInfo
        Return True
    End Function

    ''' <summary>
    ''' 通知の受信: 無ければ dwSize=0
    ''' </summary>
    Public Shared Function GetReceiveCommand(ByVal hWtmx As Integer, ByVal nChl As Integer, ByRef chlCmd As CHLCMD) As Integer
        If Not IsOpen(hWtmx, True) Then Return -1
        Pump()
        chlCmd.dwSize = 0
        If s_cmdQueue.ContainsKey(nChl) AndAlso s_cmdQueue(nChl).Count > 0 Then chlCmd = s_cmdQueue(nChl).Dequeue()
        Return 0
    End Function

    Public Shared Function HardReset(ByVal hWtmx As Integer) As Boolean
        Return Exec("HardReset", hWtmx)
    End Function

    Public Shared Function SoftReset(ByVal hWtmx As Integer, ByVal nChl As Integer) As Boolean
        Return Exec("SoftReset", hWtmx, nChl)
    End Function

    Public Shared Function AnswerWatchDog(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("AnswerWatchDog", hWtmx, nChl, nOption)
    End Function
#End Region

#Region "呼情報"
    ''' <summary>
    ''' 呼情報パラメータの取得: バイト数 (無ければ -1)
    ''' </summary>
    Public Shared Function GetCalledInfoPara(ByVal calledInfo As DEF_CALLED_INFO, ByVal nKind As Integer, ByRef strText As String) As Integer
        Dim caPara() As Byte = calledInfo.Find(nKind)
        If caPara Is Nothing Then Return -1
        strText = Encoding.UTF8.GetString(caPara)
        Return caPara.Length
    End Function

    Public Shared Function GetCalledInfoPara(ByVal calledInfo As DEF_CALLED_INFO, ByVal nKind As Integer, ByVal caBuf() As Byte) As Integer
        Dim caPara() As Byte = calledInfo.Find(nKind)
        If caPara Is Nothing Then Return -1
        Dim nLen As Integer = Math.Min(caPara.Length, caBuf.Length)
        Array.Copy(caPara, caBuf, nLen)
        Return nLen
    End Function

    Public Shared Function GetCalledInfoPara(ByVal chlCmd As CHLCMD, ByVal nKind As Integer, ByRef strText As String) As Integer
        Return GetCalledInfoPara(New DEF_CALLED_INFO(chlCmd), nKind, strText)
    End Function

    Public Shared Function GetCalledInfoPara(ByVal chlCmd As CHLCMD, ByVal nKind As Integer, ByVal caBuf() As Byte) As Integer
        Return GetCalledInfoPara(New DEF_CALLED_INFO(chlCmd), nKind, caBuf)
    End Function

    ''' <summary>
    ''' ダイヤル入力終了通知の番号: データの5バイト目から
    ''' </summary>
    Public Shared Function GetDialInpStr(ByVal chlCmd As CHLCMD, ByRef strNumber As String) As Integer
        Dim nLen As Integer = Math.Max(0, chlCmd.dwSize - HEAD_SIZE - PARA_TOP)
        strNumber = Encoding.ASCII.GetString(chlCmd.caData, PARA_TOP, nLen)
        Return nLen
    End Function

    ''' <summary>
    ''' INS情報の取得: スクリプトの info 行の内容 (無ければ 0 と空)
    ''' </summary>
    Public Shared Function GetInsInfo(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nKind As Integer, ByVal nOption As Integer, ByRef strInfo As String) As Integer
        If Not Exec("GetInsInfo", hWtmx, nChl, nKind, nOption) Then Return -1
        strInfo = ""
        s_insInfo.TryGetValue(nChl & " " & nKind, strInfo)
        If strInfo Is Nothing Then strInfo = ""
        Return strInfo.Length
    End Function

    Public Shared Function RewriteInsInfo(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nMode As Integer, ByVal cKind As Byte, ByVal strData As String) As Boolean
        Return Exec("RewriteInsInfo", hWtmx, nChl, nMode, cKind, strData)
    End Function

    Public Shared Function RewriteInsInfo(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nMode As Integer, ByVal cKind As Byte, ByVal caData() As Byte, ByVal nSize As Integer) As Boolean
        Return Exec("RewriteInsInfo", hWtmx, nChl, nMode, cKind, caData, nSize)
    End Function

    Public Shared Function RewriteInsInfo(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nMode As Integer, ByVal cKind As Byte) As Boolean
        Return Exec("RewriteInsInfo", hWtmx, nChl, nMode, cKind)
    End Function
#End Region

#Region "回線制御"
    Public Shared Function WatchCalledConn(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nMode As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("WatchCalledConn", hWtmx, nChl, nMode, nOption)
    End Function

    Public Shared Function ChangeCalledConn(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nMode As Integer, ByVal nTime As Integer) As Boolean
        Return Exec("ChangeCalledConn", hWtmx, nChl, nMode, nTime)
    End Function

    Public Shared Function SetCalledTerm(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nMode As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("SetCalledTerm", hWtmx, nChl, nMode, nOption)
    End Function

    Public Shared Function RewriteAcquiredCall(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal strNum As String, ByVal nFlag As Integer) As Boolean
        Return Exec("RewriteAcquiredCall", hWtmx, nChl, strNum, nFlag)
    End Function

    Public Shared Function ReleaseLine(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nMode As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("ReleaseLine", hWtmx, nChl, nMode, nOption)
    End Function

    Public Shared Function StartCall(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal strNum As String, ByVal nTime As Integer, ByVal nFlag As Integer) As Boolean
        Return Exec("StartCall", hWtmx, nChl, strNum, nTime, nFlag)
    End Function

    Public Shared Function StopCall(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("StopCall", hWtmx, nChl, nOption)
    End Function

    Public Shared Function StartExtCall(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nFlag As Integer, ByVal nTime As Integer, ByVal nChlKind As Integer, ByVal nNumPara As Integer, _
                                        ByVal cKind0 As Byte, ByVal strPara0 As String, ByVal cKind1 As Byte, ByVal strPara1 As String, ByVal cKind2 As Byte, ByVal strPara2 As String) As Boolean
        Return Exec("StartExtCall", hWtmx, nChl, nFlag, nTime, nChlKind, nNumPara, cKind0, strPara0, cKind1, strPara1, cKind2, strPara2)
    End Function

    Public Shared Function StartExtCallLine(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nFlag As Integer, ByVal strNum As String, ByVal nTime As Integer, ByVal nExFlag As Integer, ByVal strDialin As String) As Boolean
        Return Exec("StartExtCallLine", hWtmx, nChl, nFlag, strNum, nTime, nExFlag, strDialin)
    End Function

    Public Shared Function StopExtCallLine(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("StopExtCallLine", hWtmx, nChl, nOption)
    End Function

    Public Shared Function HoldLine(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nMode As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("HoldLine", hWtmx, nChl, nMode, nOption)
    End Function

    Public Shared Function ChangeConnTerm(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nMode As Integer, ByVal nFlag As Integer, ByVal nTime As Integer) As Boolean
        Return Exec("ChangeConnTerm", hWtmx, nChl, nMode, nFlag, nTime)
    End Function

    Public Shared Function InitDialInp(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nType As Integer, ByVal nLength As Integer, ByVal nTime1 As Integer, ByVal nTime2 As Integer, ByVal nFlag As Integer) As Boolean
        Return Exec("InitDialInp", hWtmx, nChl, nType, nLength, nTime1, nTime2, nFlag)
    End Function

    Public Shared Function CancelDialInp(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("CancelDialInp", hWtmx, nChl, nOption)
    End Function
#End Region

#Region "トーン"
    Public Shared Function OutFixedTone(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal cTone As Byte, ByVal cLevel As Byte) As Boolean
        Return Exec("OutFixedTone", hWtmx, nChl, cTone, cLevel)
    End Function

    Public Shared Function OutFreeTone(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nFreq1 As Integer, ByVal cLevel1 As Byte, ByVal nFreq2 As Integer, ByVal cLevel2 As Byte, _
                                       ByVal nOn1 As Integer, ByVal nOff1 As Integer, ByVal nOn2 As Integer, ByVal nOff2 As Integer) As Boolean
        Return Exec("OutFreeTone", hWtmx, nChl, nFreq1, cLevel1, nFreq2, cLevel2, nOn1, nOff1, nOn2, nOff2)
    End Function

    Public Shared Function OutMelody(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal cLevel As Byte) As Boolean
        Return Exec("OutMelody", hWtmx, nChl, cLevel)
    End Function

    Public Shared Function OutExtSource(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nMode As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("OutExtSource", hWtmx, nChl, nMode, nOption)
    End Function

    Public Shared Function StopToneOut(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("StopToneOut", hWtmx, nChl, nOption)
    End Function

    Public Shared Function StartDtmfOut(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal strDtmf As String, ByVal nOnTime As Short, ByVal nOffTime As Short) As Boolean
        Return Exec("StartDtmfOut", hWtmx, nChl, strDtmf, nOnTime, nOffTime)
    End Function
#End Region

#Region "音声"
    Public Shared Function SetVoiceInfo(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nType As Integer, ByVal nValue As Integer) As Boolean
        Return Exec("SetVoiceInfo", hWtmx, nChl, nType, nValue)
    End Function

    Public Shared Function SetLevel(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nType As Integer, ByVal cLevel As Byte) As Boolean
        If Not Exec("SetLevel", hWtmx, nChl, nType, cLevel) Then Return False
        s_levelTbl(nChl & " " & nType) = cLevel
        Return True
    End Function

    ''' <summary>
    ''' レベルの取得: そのチャネルと種別に SetLevel で設定した値 (未設定は 0)
    ''' </summary>
    Public Shared Function GetLevel(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nType As Integer, ByRef cLevel As Byte) As Boolean
        If Not Exec("GetLevel", hWtmx, nChl, nType) Then Return False
        s_levelTbl.TryGetValue(nChl & " " & nType, cLevel)
        Return True
    End Function

    Public Shared Function ChangeVoiceMonitor(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("ChangeVoiceMonitor", hWtmx, nChl, nOption)
    End Function

    Public Shared Function SetTelMonitor(ByVal hWtmx As Integer, ByVal nTelChl As Integer, ByVal nMonChl As Integer, ByVal nKind As Integer, ByVal nOption As Integer) As Boolean
        Return Exec("SetTelMonitor", hWtmx, nTelChl, nMonChl, nKind, nOption)
    End Function

    ''' <summary>
    ''' 音声転送の終了: 終了通知を積み、GetVoiceState の終了理由を記録する
    ''' </summary>
    Private Shared Function EndVoice(ByVal nChl As Integer, ByVal wEndCmd As Short, ByVal nCause As Integer) As Integer
        s_vocCause(nChl) = nCause
        QueueCmd(nChl, wEndCmd, New Byte() {})
        Return 0
    End Function

    Public Shared Function StartStreamPlay(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal strFile As String, ByVal wEndCmd As Short, ByVal pNotify As IntPtr) As Integer
        If Not Exec("StartStreamPlay", hWtmx, nChl, strFile, wEndCmd) Then Return &H30000000
        If Not File.Exists(strFile) Then Return &H40000001
        Dim caHead(11) As Byte
        Using fs As FileStream = File.OpenRead(strFile)
            fs.Read(caHead, 0, caHead.Length)
        End Using
        If Encoding.ASCII.GetString(caHead, 0, 4) <> "RIFF" Or Encoding.ASCII.GetString(caHead, 8, 4) <> "WAVE" Then Return &H30000001
        Return EndVoice(nChl, wEndCmd, 1)
    End Function

    Public Shared Function StartFixedPlay(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nCodeTbl() As Integer, ByVal nCount As Integer, ByVal wEndCmd As Short, ByVal pNotify As IntPtr) As Integer
        If Not Exec("StartFixedPlay", hWtmx, nChl, nCodeTbl.Take(nCount).ToArray(), nCount, wEndCmd) Then Return &H30000000
        If nCount <= 0 Then Return &H30000001
        Return EndVoice(nChl, wEndCmd, 1)
    End Function

    ''' <summary>
    ''' 録音: ヘッダだけの WAVE ファイル (8kHz, 16bit, モノラル) を作る
    ''' </summary>
    Public Shared Function StartStreamRec(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal strFile As String, ByVal wEndCmd As Short, ByVal pNotify As IntPtr) As Integer
        If Not Exec("StartStreamRec", hWtmx, nChl, strFile, wEndCmd) Then Return &H30000000
        Dim strDir As String = Path.GetDirectoryName(Path.GetFullPath(If(strFile = "", ".", strFile)))
        If strFile.Trim() = "" OrElse Not Directory.Exists(strDir) Then Return &H40000000
        Using bw As New BinaryWriter(File.Create(strFile))
            bw.Write(Encoding.ASCII.GetBytes("RIFF")) : bw.Write(36) : bw.Write(Encoding.ASCII.GetBytes("WAVEfmt "))
            bw.Write(16) : bw.Write(1S) : bw.Write(1S) : bw.Write(8000) : bw.Write(16000) : bw.Write(2S) : bw.Write(16S)
            bw.Write(Encoding.ASCII.GetBytes("data")) : bw.Write(0)
        End Using
        Return EndVoice(nChl, wEndCmd, 8)
    End Function

    Public Shared Function StopVoiceTransfer(ByVal hWtmx As Integer, ByVal nChl As Integer) As Integer
        If Not Exec("StopVoiceTransfer", hWtmx, nChl) Then Return &H30000000
        Return 0
    End Function

    ''' <summary>
    ''' 音声転送の状態: 終了後は &amp;H10000000 と終了理由
    ''' </summary>
    Public Shared Function GetVoiceState(ByVal hWtmx As Integer, ByVal nChl As Integer, ByRef nCause As Integer) As Integer
        If Not s_vocCause.ContainsKey(nChl) Then Return 0
        nCause = s_vocCause(nChl)
        Return &H10000000
    End Function
#End Region

#Region "チャネル結合"
    ''' <summary>
    ''' モード0で結合 (一覧無しは取得)、モード1で解除。結果一覧はグループのチャネル
    ''' </summary>
    Public Shared Function CombineChannel(ByVal hWtmx As Integer, ByVal nMode As Integer, ByVal nGroup As Integer, ByVal nChlTbl() As Integer, ByVal nCount As Integer, ByVal nResultTbl() As Integer) As Integer
        Dim nChls() As Integer = If(nChlTbl Is Nothing, New Integer() {}, nChlTbl.Take(nCount).ToArray())
        If Not Exec("CombineChannel", hWtmx, nMode, nGroup, nChls, nCount) Then Return -1
        If nGroup < 1 Then Return 4
        If Not s_groupTbl.ContainsKey(nGroup) Then s_groupTbl.Add(nGroup, New List(Of Integer))
        Dim group As List(Of Integer) = s_groupTbl(nGroup)
        For Each nChl As Integer In nChls
            Dim nIndex As Integer = group.FindIndex(Function(n) (n And &HFFFF) = (nChl And &HFFFF))
            If nMode = 1 Then
                If nIndex < 0 Then Return 3
                group.RemoveAt(nIndex)
            ElseIf nIndex < 0 Then
                group.Add(nChl)
            End If
        Next
        Array.Clear(nResultTbl, 0, nResultTbl.Length)
        group.Take(nResultTbl.Length).ToArray().CopyTo(nResultTbl, 0)
        Return 0
    End Function

    ''' <summary>
    ''' チャネルの結合グループ番号 (無ければ 0) とそのチャネル
    ''' </summary>
    Public Shared Function GetCombineChl(ByVal hWtmx As Integer, ByVal nChl As Integer, ByVal nOption As Integer, ByVal nChlTbl() As Integer) As Integer
        If Not Exec("GetCombineChl", hWtmx, nChl, nOption) Then Return -1
        Array.Clear(nChlTbl, 0, nChlTbl.Length)
        For Each pair As KeyValuePair(Of Integer, List(Of Integer)) In s_groupTbl
            If pair.Value.Exists(Function(n) (n And &HFFFF) = nChl) Then
                pair.Value.Take(nChlTbl.Length).ToArray().CopyTo(nChlTbl, 0)
                Return pair.Key
            End If
        Next
        Return 0
    End Function
#End Region
End Class
