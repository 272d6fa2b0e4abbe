<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.groupBox1 = New System.Windows.Forms.GroupBox
        Me.lstChlMon = New System.Windows.Forms.ListView
        Me.hdrChlMonNum = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.hdrChlMonKind = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.hdrChlMonCable = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.hdrChlMonTime = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.hdrChlMonInfo = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.hdrChlMonStat = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.btnClose = New System.Windows.Forms.Button
        Me.tmrDevice = New System.Windows.Forms.Timer(Me.components)
        Me.groupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'groupBox1
        '
        Me.groupBox1.Controls.Add(Me.lstChlMon)
        Me.groupBox1.Location = New System.Drawing.Point(0, 8)
        Me.groupBox1.Name = "groupBox1"
        Me.groupBox1.Size = New System.Drawing.Size(720, 595)
        Me.groupBox1.TabIndex = 2
        Me.groupBox1.TabStop = False
        Me.groupBox1.Text = "チャネル番号別回線状態(&L)"
        '
        'lstChlMon
        '
        Me.lstChlMon.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.hdrChlMonNum, Me.hdrChlMonKind, Me.hdrChlMonCable, Me.hdrChlMonTime, Me.hdrChlMonInfo, Me.hdrChlMonStat})
        Me.lstChlMon.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstChlMon.FullRowSelect = True
        Me.lstChlMon.GridLines = True
        Me.lstChlMon.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstChlMon.Location = New System.Drawing.Point(8, 24)
        Me.lstChlMon.Name = "lstChlMon"
        Me.lstChlMon.Size = New System.Drawing.Size(704, 565)
        Me.lstChlMon.TabIndex = 0
        Me.lstChlMon.UseCompatibleStateImageBehavior = False
        Me.lstChlMon.View = System.Windows.Forms.View.Details
        '
        'hdrChlMonNum
        '
        Me.hdrChlMonNum.Text = "№"
        Me.hdrChlMonNum.Width = 25
        '
        'hdrChlMonKind
        '
        Me.hdrChlMonKind.Text = "端末ﾎﾞｰﾄﾞ"
        Me.hdrChlMonKind.Width = 70
        '
        'hdrChlMonCable
        '
        Me.hdrChlMonCable.Text = "ｹｰﾌﾞﾙ"
        Me.hdrChlMonCable.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.hdrChlMonCable.Width = 45
        '
        'hdrChlMonTime
        '
        Me.hdrChlMonTime.Text = "更新日時"
        Me.hdrChlMonTime.Width = 130
        '
        'hdrChlMonInfo
        '
        Me.hdrChlMonInfo.Text = "回線情報"
        Me.hdrChlMonInfo.Width = 110
        '
        'hdrChlMonStat
        '
        Me.hdrChlMonStat.Text = "回線状態"
        Me.hdrChlMonStat.Width = 300
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(616, 610)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 24)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "閉じる(&X)"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(720, 642)
        Me.Controls.Add(Me.groupBox1)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "電話回線モニター - VB2005"
        Me.groupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents groupBox1 As System.Windows.Forms.GroupBox
    Private WithEvents lstChlMon As System.Windows.Forms.ListView
    Private WithEvents hdrChlMonNum As System.Windows.Forms.ColumnHeader
    Private WithEvents hdrChlMonKind As System.Windows.Forms.ColumnHeader
    Private WithEvents hdrChlMonCable As System.Windows.Forms.ColumnHeader
    Private WithEvents hdrChlMonTime As System.Windows.Forms.ColumnHeader
    Private WithEvents hdrChlMonInfo As System.Windows.Forms.ColumnHeader
    Private WithEvents hdrChlMonStat As System.Windows.Forms.ColumnHeader
    Private WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents tmrDevice As System.Windows.Forms.Timer

End Class
