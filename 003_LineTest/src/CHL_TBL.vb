' Keeps one INFO record per channel in an array, with the system channel in slot 0 and the line
' channels in slots 1 to nMaxLine, each numbered by its slot. The constructor builds every record
' up front. The default indexer turns a channel number into a slot and returns Nothing when it
' cannot. GetItemFrom gets a record back from a control's Tag, so a control only resolves if an
' INFO was stored in its Tag.
Option Strict On

Public Class CHL_TBL
#Region "定数定義"
#End Region

#Region "列挙体定義"
#End Region

#Region "クラス定義"
    ''----------------------------------------------------------------------
    ''     チャネル情報
    ''----------------------------------------------------------------------
    Public Class INFO
        Public nNumber As Integer '' チャネル番号
        Public chkChlNum As CheckBox '' チャネル選択用のチェックボックス
        Public lstChlMon As ListView '' メインコントロールのモニタ用ListView
        Public cBoardKind As CHLKIND
        Public cConnMode As CHLCONN
        Public nLineStat As CHLLINE
        Public nVocStat As CHLVOC
        Public nWDogFlag As CHLWDOG
        ''' <summary>
        ''' Returns the stored checkbox, which stays Nothing until a caller assigns chkChlNum.
        ''' </summary>
        Public ReadOnly Property chkChlNumSafe() As CheckBox
            Get
                If Me Is Nothing Then Return Nothing
                Return Me.chkChlNum
            End Get
        End Property
        Public ReadOnly Property lstChlMonSafe() As ListView
            Get
                If Me Is Nothing Then Return Nothing
                Return Me.lstChlMon
            End Get
        End Property

        ''' <summary>
        ''' A new record starts as a line board in voice mode, with no line or voice status and the
        ''' watchdog flag off.
        ''' </summary>
        Public Sub New(ByVal nChlNum As Integer)
            Me.nNumber = nChlNum
            Me.chkChlNum = Nothing
            Me.lstChlMon = Nothing
            Me.cBoardKind = CHLKIND.Line
            Me.cConnMode = CHLCONN.Voice
            Me.nLineStat = CHLLINE.None
            Me.nVocStat = CHLVOC.None
            Me.nWDogFlag = CHLWDOG.OFF
        End Sub
    End Class

#End Region

#Region "変数定義"
    Private m_chlInfoTbl() As INFO '' チャネル情報テーブル
#End Region

#Region "プロパティ定義"
    Public Sub New(ByVal nMaxLine As Integer, ByVal nSysChlNum As Integer)
        ' Zero or negative counts are rejected before the array is sized.
        If (nMaxLine <= 0) Then
            Throw New ApplicationException("指定したチャネル回線数が不正です。")
        End If
        ' ReDim takes the upper bound, so there are nMaxLine + 1 slots; nMaxLine = 4 gives slots 0
        ' to 4.
        ReDim m_chlInfoTbl(nMaxLine)
        Dim i As Integer
        For i = 0 To m_chlInfoTbl.Length - 1
            Dim nChlNum As Integer
            If (i = 0) Then
                nChlNum = nSysChlNum
            Else
                nChlNum = i
            End If
            m_chlInfoTbl(i) = New INFO(nChlNum)
        Next
    End Sub

    ''----------------------------------------------------------------------
    ''     テーブル要素数の取得
    ''----------------------------------------------------------------------
    Public ReadOnly Property Length() As Integer
        Get
            ' The count includes the system slot, so it is nMaxLine + 1.
            Return m_chlInfoTbl.Length
        End Get
    End Property

    ''----------------------------------------------------------------------
    ''     システムチャネル番号の設定／取得
    ''----------------------------------------------------------------------
    Public Property SysChlNum() As Integer
        Get
            Return m_chlInfoTbl(0).nNumber
        End Get
        Set(ByVal Value As Integer)
            ' Renumbering slot 0 also changes which number the indexer maps to slot 0.
            m_chlInfoTbl(0).nNumber = Value
        End Set
    End Property

    ''----------------------------------------------------------------------
    ''     システムチャネル情報の取得
    ''----------------------------------------------------------------------
    Public ReadOnly Property SysChlInfo() As INFO
        Get
            Return m_chlInfoTbl(0)
        End Get
    End Property

    ''----------------------------------------------------------------------
    ''     チャネル情報の参照
    ''----------------------------------------------------------------------
    Default Public ReadOnly Property Items(ByVal nChlNum As Integer) As INFO
        Get
            ' The system number is matched before the range test, so a number outside the line
            ' range still resolves; with SysChlNum = 99, Items(99) returns slot 0.
            If nChlNum = SysChlNum Then
                nChlNum = 0
            End If
            ' A negative number, or one at or past Length, gives Nothing instead of an exception.
            If nChlNum >= 0 And nChlNum < m_chlInfoTbl.Length Then
                Return m_chlInfoTbl(nChlNum)
            Else
                Return Nothing
            End If
        End Get
    End Property

    ''----------------------------------------------------------------------
    ''     コントロールに対応するチャネル情報の取得
    ''----------------------------------------------------------------------
    Public Function GetItemFrom(ByRef ctrl As CheckBox) As INFO
        ' The cast makes the call pick the Control overload.
        Return Me.GetItemFrom(DirectCast(ctrl, Control))
    End Function

    Public Function GetItemFrom(ByRef ctrl As Control) As INFO
        If ctrl Is Nothing Then Return Nothing
        If ctrl.Tag IsNot Nothing Then
            ' The Tag must be exactly of the INFO type, taken here from the slot 0 record.
            If ctrl.Tag.GetType Is SysChlInfo.GetType Then
                Return CType(ctrl.Tag, INFO)
            End If
        End If
        Return Nothing
    End Function
#End Region

#Region "メンバー定義"
#End Region
End Class
