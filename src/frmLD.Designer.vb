<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLD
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLD))
        Me.mstMNU = New System.Windows.Forms.MenuStrip()
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm開始 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm中断 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsm閉じる = New System.Windows.Forms.ToolStripMenuItem()
        Me.オプションOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm設定 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsm目次 = New System.Windows.Forms.ToolStripMenuItem()
        Me.timCHK = New System.Windows.Forms.Timer(Me.components)
        Me.imlHNT = New System.Windows.Forms.ImageList(Me.components)
        Me.mstMNU.SuspendLayout()
        Me.SuspendLayout()
        '
        'mstMNU
        '
        Me.mstMNU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.オプションOToolStripMenuItem, Me.ヘルプHToolStripMenuItem})
        Me.mstMNU.Location = New System.Drawing.Point(0, 0)
        Me.mstMNU.Name = "mstMNU"
        Me.mstMNU.Size = New System.Drawing.Size(638, 24)
        Me.mstMNU.TabIndex = 8
        Me.mstMNU.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsm開始, Me.tsm中断, Me.ToolStripSeparator1, Me.tsm閉じる})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.ファイルToolStripMenuItem.Text = "ファイル(&F)"
        '
        'tsm開始
        '
        Me.tsm開始.Name = "tsm開始"
        Me.tsm開始.Size = New System.Drawing.Size(110, 22)
        Me.tsm開始.Text = "開始(&O)"
        '
        'tsm中断
        '
        Me.tsm中断.Name = "tsm中断"
        Me.tsm中断.Size = New System.Drawing.Size(110, 22)
        Me.tsm中断.Text = "中断(&S)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(107, 6)
        '
        'tsm閉じる
        '
        Me.tsm閉じる.Name = "tsm閉じる"
        Me.tsm閉じる.Size = New System.Drawing.Size(110, 22)
        Me.tsm閉じる.Text = "終了(&X)"
        '
        'オプションOToolStripMenuItem
        '
        Me.オプションOToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsm設定})
        Me.オプションOToolStripMenuItem.Name = "オプションOToolStripMenuItem"
        Me.オプションOToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.オプションOToolStripMenuItem.Text = "オプション(&O)"
        '
        'tsm設定
        '
        Me.tsm設定.Name = "tsm設定"
        Me.tsm設定.ShortcutKeyDisplayString = ""
        Me.tsm設定.Size = New System.Drawing.Size(109, 22)
        Me.tsm設定.Text = "設定(&S)"
        '
        'ヘルプHToolStripMenuItem
        '
        Me.ヘルプHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsm目次})
        Me.ヘルプHToolStripMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.ヘルプHToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.ヘルプHToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'tsm目次
        '
        Me.tsm目次.Name = "tsm目次"
        Me.tsm目次.ShortcutKeyDisplayString = "F1"
        Me.tsm目次.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.tsm目次.Size = New System.Drawing.Size(128, 22)
        Me.tsm目次.Text = "目次(&C)"
        '
        'timCHK
        '
        '
        'imlHNT
        '
        Me.imlHNT.ImageStream = CType(resources.GetObject("imlHNT.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imlHNT.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.imlHNT.Images.SetKeyName(0, "left.bmp")
        Me.imlHNT.Images.SetKeyName(1, "up.bmp")
        Me.imlHNT.Images.SetKeyName(2, "right.bmp")
        Me.imlHNT.Images.SetKeyName(3, "down.bmp")
        Me.imlHNT.Images.SetKeyName(4, "leftup.bmp")
        Me.imlHNT.Images.SetKeyName(5, "rightup.bmp")
        Me.imlHNT.Images.SetKeyName(6, "leftdown.bmp")
        Me.imlHNT.Images.SetKeyName(7, "rightdown.bmp")
        Me.imlHNT.Images.SetKeyName(8, "button1.bmp")
        Me.imlHNT.Images.SetKeyName(9, "button2.bmp")
        Me.imlHNT.Images.SetKeyName(10, "button3.bmp")
        Me.imlHNT.Images.SetKeyName(11, "target.bmp")
        '
        'frmLD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(638, 502)
        Me.Controls.Add(Me.mstMNU)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LdGamer"
        Me.mstMNU.ResumeLayout(False)
        Me.mstMNU.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mstMNU As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm開始 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm閉じる As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents オプションOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm設定 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm目次 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents timCHK As System.Windows.Forms.Timer
    Friend WithEvents imlHNT As System.Windows.Forms.ImageList
    Friend WithEvents tsm中断 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator

End Class
