' Defines public integer constants on the partial frmMain form; because Visual Basic constants are
' implicitly shared, other code reads them as frmMain members without an instance.
Imports System.ComponentModel
Imports System.Threading

Imports WtMx6Lib.Wtmx
Imports WtMx6Lib.WtmxConst
Imports WtMx6Lib.WtmxTbl

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

#Region "メンバー/プロパティ"

    Public Const CHLMON_PAGE_CHL As Integer = 4
    Public Const NORMAL_CHL_MAX As Integer = 60
    ''' <summary>
    ''' At 61, SYSTEM_CHL_NUM sits one above NORMAL_CHL_MAX (60).
    ''' </summary>
    Public Const SYSTEM_CHL_NUM As Integer = 61
    Public Const CHLMON_ITEM_MAX As Integer = 500
    Public Const ATTACH_TIME As Integer = 1000
    Public Const DETACH_TIME As Integer = 10

#End Region

End Class
