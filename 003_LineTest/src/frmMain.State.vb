' Holds the form's device-session state, with version and handles starting at sentinels (0, -1,
' invalid handle) and the attach flag false, and disposes the designer components.
Imports WtMx6Lib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Dim m_nDllVer As Integer = 0
    Dim m_hWtmx As Integer = -1
    ''' <summary>
    ''' Starts as the library's invalid handle, so it marks that no device is open.
    ''' </summary>
    Dim m_hDevice As IntPtr = Wtmx.INVALID_HANDLE_VALUE

    'デバイス情報
    Dim m_devInfo As New Wtmx.DEVICE_HANDLE_INFO

    'ポート情報
    Dim m_chlInfo As New CHL_TBL(NORMAL_CHL_MAX, SYSTEM_CHL_NUM)

    Dim m_nCtrlChl As Integer = 1  '装置制御用チャネル（ビジー解除用に保持）

    Dim m_bAttached As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
