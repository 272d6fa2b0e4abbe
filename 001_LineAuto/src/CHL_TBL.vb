Option Strict On
Option Explicit On

''' <summary>
''' チャネル状態 (Remove &lt; Ready &lt; Available、Start は使用可)
''' </summary>
Public Enum CHLSTAT As Integer
    Remove                                                              'チャネル取外
    Ready                                                               'チャネル接続
    Available                                                           'チャネル使用可
    Start                                                               'チャネル起動
End Enum

''' <summary>
''' 回線処理の段階 (NextProc は NextStage が次の段階に置き換える)
''' </summary>
Public Enum CHLSTAGE As Integer
    ''' <summary>
    ''' Being -1 puts it below every real stage, so Waiting takes 0 and the later stages count up to
    ''' Disconnect at 6.
    ''' </summary>
    NextProc = -1                                                       '次の段階へ
    Waiting                                                             '着信待機
    Calling                                                             '自動発信中
    Connect                                                             '着信応答・発信応答
    HeadPlay                                                            '冒頭案内再生
    DialInp                                                             'ダイヤル入力
    DialPlay                                                            '応答案内再生
    Disconnect                                                          '回線開放
End Enum

''' <summary>
''' チャネル情報管理テーブル (Item(0)がシステムチャネル, Item(N)がチャネルN)
''' </summary>
Public Class CHL_TBL
    ''' <summary>
    ''' チャネル情報
    ''' </summary>
    Public Class INFO
        Public nNumber As Integer                                       'チャネル番号
        Public nStat As CHLSTAT                                         'チャネル状態
        Public nStage As CHLSTAGE                                       '回線処理の段階
        Public lstMon As ListView                                       'チャネルモニタ
        ''' <summary>
        ''' Starts empty rather than Nothing, so digits can be appended before any input has
        ''' arrived.
        ''' </summary>
        Public strDialNum As String = ""                                '入力されたダイヤル番号
        Public nPlayNum As Integer                                      '再生中の音声番号
        ''' <summary>
        ''' New String(4) gives five slots, indexes 0 to 4, each Nothing until a file name is set.
        ''' </summary>
        Public p_strPlayFileTbl As String() = New String(4) {}          '音声ファイル名(#0～#4)
        Public p_nDialLen As Integer                                    'ダイヤル入力桁数
        Public p_nDialTime As Integer                                   'ダイヤル入力待機時間
        Public p_bDialSound As Boolean                                  'ダイヤル入力の信号音
        ''' <summary>
        ''' Three slots for #1 to #3, so number #n is stored at index n-1.
        ''' </summary>
        Public p_strPlayDialTbl As String() = New String(2) {}          '再生ダイヤル番号(#1～#3)

        ''' <summary>
        ''' Only the number is set. nStat starts at Remove and nStage at Waiting, because both enums
        ''' start at 0.
        ''' </summary>
        Public Sub New(nNumber As Integer)
            Me.nNumber = nNumber
        End Sub
    End Class

    Private m_chlInfoTbl As INFO()                                      'チャネル情報テーブル

    Public Sub New(nMaxLine As Integer)
        ' The upper bound is inclusive, so nMaxLine 4 gives five entries: the system entry plus
        ' channels 1 to 4.
        m_chlInfoTbl = New INFO(nMaxLine) {}
        For i As Integer = 0 To nMaxLine
            ' Each entry's nNumber equals its index, so Item(n).nNumber is n.
            m_chlInfoTbl(i) = New INFO(i)
        Next
    End Sub

    Public ReadOnly Property Items As INFO()
        Get
            ' Returns the table's own array, so changes to its elements reach every user of this
            ' table.
            Return m_chlInfoTbl
        End Get
    End Property

    Public ReadOnly Property Item(nIndex As Integer) As INFO
        Get
            ' An index outside 0 to LastNumber throws IndexOutOfRangeException.
            Return m_chlInfoTbl(nIndex)
        End Get
    End Property

    Public ReadOnly Property LastNumber As Integer
        Get
            ' Equals the nMaxLine given to the constructor, for example 4.
            Return m_chlInfoTbl.Length - 1
        End Get
    End Property
End Class
