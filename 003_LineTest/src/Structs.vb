' Byte and Integer enumerations for channel connection kind, channel kind, voice state, line state
' and call-switch watchdog bits; the notice-text code compares CHLKIND values against raw command
' bytes.
Option Explicit On

Public Enum CHLCONN As Byte   ' 接続先(Connect Channel Kind)
  Voice = &H0
  Digital = &H1
  Video = &H3
End Enum

Public Enum CHLKIND As Byte   ' チャネル種別
  Line = &H0
  Tel = &H1
  Ins64 = &H2
  Ins64U = &H4
  Ins64STU = &H14
  Ins1500 = &H3
  TV = &H5
End Enum

Public Enum CHLVOC As Integer   ' 音声状態
  None
  Play
  Rec
End Enum

Public Enum CHLLINE As Integer  ' 回線状態
  None
  Ready
  Reset
  Release
  Connect
End Enum

Public Enum CHLWDOG As Integer  ' 呼切替優先動作(Watch dog enable bit)
  OFF = &H0
  bitAnsEnable = &H1
  bitErrReset = &H2
End Enum
