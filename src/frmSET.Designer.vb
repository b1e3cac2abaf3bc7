<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSET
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.mstMNU = New System.Windows.Forms.MenuStrip
        Me.ファイルFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.tsm開く = New System.Windows.Forms.ToolStripMenuItem
        Me.tsm保存 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsm閉じる = New System.Windows.Forms.ToolStripMenuItem
        Me.ファイルFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ファイルを新規作成FToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.設定を開くToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.上書き保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.名前を付けて保存ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.閉じるToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.btnBAK = New System.Windows.Forms.Button
        Me.picPOS = New System.Windows.Forms.PictureBox
        Me.lblSCN = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmbTIM2 = New System.Windows.Forms.ComboBox
        Me.btnPIC = New System.Windows.Forms.Button
        Me.rdoEVT3 = New System.Windows.Forms.RadioButton
        Me.btnDEL2 = New System.Windows.Forms.Button
        Me.txtPIC = New System.Windows.Forms.TextBox
        Me.chkNG = New System.Windows.Forms.CheckBox
        Me.chkOK = New System.Windows.Forms.CheckBox
        Me.cmbEVT = New System.Windows.Forms.ComboBox
        Me.btnUPD = New System.Windows.Forms.Button
        Me.cmbCMD = New System.Windows.Forms.ComboBox
        Me.lstNG = New System.Windows.Forms.ListBox
        Me.lstOK = New System.Windows.Forms.ListBox
        Me.lstSCN = New System.Windows.Forms.ListBox
        Me.chkCMD = New System.Windows.Forms.CheckBox
        Me.rdoEVT2 = New System.Windows.Forms.RadioButton
        Me.rdoEVT1 = New System.Windows.Forms.RadioButton
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbTIM1 = New System.Windows.Forms.ComboBox
        Me.btnMOV7 = New System.Windows.Forms.Button
        Me.btnMOV8 = New System.Windows.Forms.Button
        Me.btnMOV6 = New System.Windows.Forms.Button
        Me.btnMOV5 = New System.Windows.Forms.Button
        Me.trkEVT = New System.Windows.Forms.TrackBar
        Me.picEVT = New System.Windows.Forms.PictureBox
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmbOVR = New System.Windows.Forms.ComboBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.chkVIW = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbZAN = New System.Windows.Forms.ComboBox
        Me.chkMOS = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.btnEVT = New System.Windows.Forms.Button
        Me.btnMOD = New System.Windows.Forms.Button
        Me.btnDEL = New System.Windows.Forms.Button
        Me.btnADD = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstSAV = New System.Windows.Forms.ListView
        Me.ColumnHeader0 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.cmbTYP = New System.Windows.Forms.ComboBox
        Me.txtNAM = New System.Windows.Forms.TextBox
        Me.lblNOW = New System.Windows.Forms.Label
        Me.lblALL = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.btnFLE = New System.Windows.Forms.Button
        Me.txtFLE = New System.Windows.Forms.TextBox
        Me.btnMOV3 = New System.Windows.Forms.Button
        Me.btnMOV4 = New System.Windows.Forms.Button
        Me.btnMOV2 = New System.Windows.Forms.Button
        Me.btnMOV1 = New System.Windows.Forms.Button
        Me.trkMOV = New System.Windows.Forms.TrackBar
        Me.picMOV = New System.Windows.Forms.PictureBox
        Me.tabSET = New System.Windows.Forms.TabControl
        Me.mstMNU.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.picPOS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.trkEVT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEVT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.trkMOV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picMOV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabSET.SuspendLayout()
        Me.SuspendLayout()
        '
        'mstMNU
        '
        Me.mstMNU.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルFToolStripMenuItem1})
        Me.mstMNU.Location = New System.Drawing.Point(0, 0)
        Me.mstMNU.Name = "mstMNU"
        Me.mstMNU.Size = New System.Drawing.Size(792, 24)
        Me.mstMNU.TabIndex = 12
        Me.mstMNU.Text = "MenuStrip1"
        '
        'ファイルFToolStripMenuItem1
        '
        Me.ファイルFToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsm開く, Me.tsm保存, Me.ToolStripSeparator2, Me.tsm閉じる})
        Me.ファイルFToolStripMenuItem1.Name = "ファイルFToolStripMenuItem1"
        Me.ファイルFToolStripMenuItem1.Size = New System.Drawing.Size(66, 20)
        Me.ファイルFToolStripMenuItem1.Text = "ファイル(&F)"
        '
        'tsm開く
        '
        Me.tsm開く.Name = "tsm開く"
        Me.tsm開く.ShortcutKeyDisplayString = "Ctrl+O"
        Me.tsm開く.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.tsm開く.Size = New System.Drawing.Size(164, 22)
        Me.tsm開く.Text = "設定を開く"
        '
        'tsm保存
        '
        Me.tsm保存.Name = "tsm保存"
        Me.tsm保存.ShortcutKeyDisplayString = "Ctrl+S"
        Me.tsm保存.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.tsm保存.Size = New System.Drawing.Size(164, 22)
        Me.tsm保存.Text = "設定を保存"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(161, 6)
        '
        'tsm閉じる
        '
        Me.tsm閉じる.Name = "tsm閉じる"
        Me.tsm閉じる.Size = New System.Drawing.Size(164, 22)
        Me.tsm閉じる.Text = "閉じる(&X)"
        '
        'ファイルFToolStripMenuItem
        '
        Me.ファイルFToolStripMenuItem.Name = "ファイルFToolStripMenuItem"
        Me.ファイルFToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.ファイルFToolStripMenuItem.Text = "ファイル(&F)"
        '
        'ファイルを新規作成FToolStripMenuItem
        '
        Me.ファイルを新規作成FToolStripMenuItem.Name = "ファイルを新規作成FToolStripMenuItem"
        Me.ファイルを新規作成FToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+N"
        Me.ファイルを新規作成FToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.ファイルを新規作成FToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ファイルを新規作成FToolStripMenuItem.Text = "設定を新規作成"
        '
        '設定を開くToolStripMenuItem
        '
        Me.設定を開くToolStripMenuItem.Name = "設定を開くToolStripMenuItem"
        Me.設定を開くToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+O"
        Me.設定を開くToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.設定を開くToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.設定を開くToolStripMenuItem.Text = "設定を開く"
        '
        '上書き保存ToolStripMenuItem
        '
        Me.上書き保存ToolStripMenuItem.Name = "上書き保存ToolStripMenuItem"
        Me.上書き保存ToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+S"
        Me.上書き保存ToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.上書き保存ToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.上書き保存ToolStripMenuItem.Text = "上書き保存"
        '
        '名前を付けて保存ToolStripMenuItem
        '
        Me.名前を付けて保存ToolStripMenuItem.Name = "名前を付けて保存ToolStripMenuItem"
        Me.名前を付けて保存ToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.名前を付けて保存ToolStripMenuItem.Text = "名前を付けて保存"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        '
        '閉じるToolStripMenuItem
        '
        Me.閉じるToolStripMenuItem.Name = "閉じるToolStripMenuItem"
        Me.閉じるToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.閉じるToolStripMenuItem.Text = "終了(&X)"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.btnBAK)
        Me.TabPage2.Controls.Add(Me.picPOS)
        Me.TabPage2.Controls.Add(Me.lblSCN)
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.btnMOV7)
        Me.TabPage2.Controls.Add(Me.btnMOV8)
        Me.TabPage2.Controls.Add(Me.btnMOV6)
        Me.TabPage2.Controls.Add(Me.btnMOV5)
        Me.TabPage2.Controls.Add(Me.trkEVT)
        Me.TabPage2.Controls.Add(Me.picEVT)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(788, 547)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "イベント"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'btnBAK
        '
        Me.btnBAK.Location = New System.Drawing.Point(651, 522)
        Me.btnBAK.Name = "btnBAK"
        Me.btnBAK.Size = New System.Drawing.Size(134, 20)
        Me.btnBAK.TabIndex = 124
        Me.btnBAK.Text = "戻る"
        Me.btnBAK.UseVisualStyleBackColor = True
        '
        'picPOS
        '
        Me.picPOS.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.picPOS.BackColor = System.Drawing.Color.Red
        Me.picPOS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPOS.Enabled = False
        Me.picPOS.Location = New System.Drawing.Point(363, 115)
        Me.picPOS.Name = "picPOS"
        Me.picPOS.Size = New System.Drawing.Size(66, 62)
        Me.picPOS.TabIndex = 113
        Me.picPOS.TabStop = False
        Me.picPOS.Visible = False
        Me.picPOS.WaitOnLoad = True
        '
        'lblSCN
        '
        Me.lblSCN.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSCN.ForeColor = System.Drawing.Color.Red
        Me.lblSCN.Location = New System.Drawing.Point(8, 8)
        Me.lblSCN.Name = "lblSCN"
        Me.lblSCN.Size = New System.Drawing.Size(639, 17)
        Me.lblSCN.TabIndex = 108
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cmbTIM2)
        Me.GroupBox1.Controls.Add(Me.btnPIC)
        Me.GroupBox1.Controls.Add(Me.rdoEVT3)
        Me.GroupBox1.Controls.Add(Me.btnDEL2)
        Me.GroupBox1.Controls.Add(Me.txtPIC)
        Me.GroupBox1.Controls.Add(Me.chkNG)
        Me.GroupBox1.Controls.Add(Me.chkOK)
        Me.GroupBox1.Controls.Add(Me.cmbEVT)
        Me.GroupBox1.Controls.Add(Me.btnUPD)
        Me.GroupBox1.Controls.Add(Me.cmbCMD)
        Me.GroupBox1.Controls.Add(Me.lstNG)
        Me.GroupBox1.Controls.Add(Me.lstOK)
        Me.GroupBox1.Controls.Add(Me.lstSCN)
        Me.GroupBox1.Controls.Add(Me.chkCMD)
        Me.GroupBox1.Controls.Add(Me.rdoEVT2)
        Me.GroupBox1.Controls.Add(Me.rdoEVT1)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.cmbTIM1)
        Me.GroupBox1.Location = New System.Drawing.Point(651, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(132, 508)
        Me.GroupBox1.TabIndex = 107
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "イベント発生時刻"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(132, 445)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 154
        Me.Label4.Text = "秒"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 439)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(53, 12)
        Me.Label5.TabIndex = 153
        Me.Label5.Text = "表示時間"
        '
        'cmbTIM2
        '
        Me.cmbTIM2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTIM2.FormattingEnabled = True
        Me.cmbTIM2.Items.AddRange(New Object() {"00.5", "01.0", "01.5", "02.0", "02.5", "03.0", "03.5", "04.0", "04.5", "05.0", "05.5", "06.0", "06.5", "07.0", "07.5", "08.0", "08.5", "09.0", "09.5", "10.0", "∞"})
        Me.cmbTIM2.Location = New System.Drawing.Point(67, 436)
        Me.cmbTIM2.Name = "cmbTIM2"
        Me.cmbTIM2.Size = New System.Drawing.Size(55, 20)
        Me.cmbTIM2.TabIndex = 152
        '
        'btnPIC
        '
        Me.btnPIC.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnPIC.Location = New System.Drawing.Point(99, 410)
        Me.btnPIC.Name = "btnPIC"
        Me.btnPIC.Size = New System.Drawing.Size(23, 20)
        Me.btnPIC.TabIndex = 151
        Me.btnPIC.Text = "..."
        Me.btnPIC.UseVisualStyleBackColor = True
        '
        'rdoEVT3
        '
        Me.rdoEVT3.AutoSize = True
        Me.rdoEVT3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoEVT3.Location = New System.Drawing.Point(6, 389)
        Me.rdoEVT3.Name = "rdoEVT3"
        Me.rdoEVT3.Size = New System.Drawing.Size(75, 16)
        Me.rdoEVT3.TabIndex = 149
        Me.rdoEVT3.Text = "画像表示"
        Me.rdoEVT3.UseVisualStyleBackColor = True
        '
        'btnDEL2
        '
        Me.btnDEL2.Location = New System.Drawing.Point(75, 482)
        Me.btnDEL2.Name = "btnDEL2"
        Me.btnDEL2.Size = New System.Drawing.Size(47, 20)
        Me.btnDEL2.TabIndex = 148
        Me.btnDEL2.Text = "解除"
        Me.btnDEL2.UseVisualStyleBackColor = True
        '
        'txtPIC
        '
        Me.txtPIC.Location = New System.Drawing.Point(10, 411)
        Me.txtPIC.Name = "txtPIC"
        Me.txtPIC.Size = New System.Drawing.Size(84, 19)
        Me.txtPIC.TabIndex = 150
        '
        'chkNG
        '
        Me.chkNG.AutoSize = True
        Me.chkNG.Location = New System.Drawing.Point(10, 299)
        Me.chkNG.Name = "chkNG"
        Me.chkNG.Size = New System.Drawing.Size(48, 16)
        Me.chkNG.TabIndex = 147
        Me.chkNG.Text = "失敗"
        Me.chkNG.UseVisualStyleBackColor = True
        '
        'chkOK
        '
        Me.chkOK.AutoSize = True
        Me.chkOK.Location = New System.Drawing.Point(10, 217)
        Me.chkOK.Name = "chkOK"
        Me.chkOK.Size = New System.Drawing.Size(48, 16)
        Me.chkOK.TabIndex = 146
        Me.chkOK.Text = "成功"
        Me.chkOK.UseVisualStyleBackColor = True
        '
        'cmbEVT
        '
        Me.cmbEVT.FormattingEnabled = True
        Me.cmbEVT.Location = New System.Drawing.Point(6, 18)
        Me.cmbEVT.Name = "cmbEVT"
        Me.cmbEVT.Size = New System.Drawing.Size(120, 20)
        Me.cmbEVT.TabIndex = 145
        '
        'btnUPD
        '
        Me.btnUPD.Location = New System.Drawing.Point(10, 482)
        Me.btnUPD.Name = "btnUPD"
        Me.btnUPD.Size = New System.Drawing.Size(47, 20)
        Me.btnUPD.TabIndex = 144
        Me.btnUPD.Text = "設定"
        Me.btnUPD.UseVisualStyleBackColor = True
        '
        'cmbCMD
        '
        Me.cmbCMD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCMD.FormattingEnabled = True
        Me.cmbCMD.Items.AddRange(New Object() {"左", "上", "右", "下", "左上", "右上", "左下", "右下", "ボタン１", "ボタン２", "ボタン３", "射撃"})
        Me.cmbCMD.Location = New System.Drawing.Point(10, 163)
        Me.cmbCMD.Name = "cmbCMD"
        Me.cmbCMD.Size = New System.Drawing.Size(112, 20)
        Me.cmbCMD.TabIndex = 143
        '
        'lstNG
        '
        Me.lstNG.FormattingEnabled = True
        Me.lstNG.ItemHeight = 12
        Me.lstNG.Location = New System.Drawing.Point(10, 321)
        Me.lstNG.Name = "lstNG"
        Me.lstNG.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstNG.Size = New System.Drawing.Size(112, 52)
        Me.lstNG.TabIndex = 142
        '
        'lstOK
        '
        Me.lstOK.FormattingEnabled = True
        Me.lstOK.ItemHeight = 12
        Me.lstOK.Location = New System.Drawing.Point(10, 239)
        Me.lstOK.Name = "lstOK"
        Me.lstOK.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstOK.Size = New System.Drawing.Size(112, 52)
        Me.lstOK.TabIndex = 141
        '
        'lstSCN
        '
        Me.lstSCN.FormattingEnabled = True
        Me.lstSCN.ItemHeight = 12
        Me.lstSCN.Location = New System.Drawing.Point(10, 73)
        Me.lstSCN.Name = "lstSCN"
        Me.lstSCN.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lstSCN.Size = New System.Drawing.Size(112, 52)
        Me.lstSCN.TabIndex = 140
        '
        'chkCMD
        '
        Me.chkCMD.AutoSize = True
        Me.chkCMD.Location = New System.Drawing.Point(56, 217)
        Me.chkCMD.Name = "chkCMD"
        Me.chkCMD.Size = New System.Drawing.Size(76, 16)
        Me.chkCMD.TabIndex = 139
        Me.chkCMD.Text = "押し続ける"
        Me.chkCMD.UseVisualStyleBackColor = True
        Me.chkCMD.Visible = False
        '
        'rdoEVT2
        '
        Me.rdoEVT2.AutoSize = True
        Me.rdoEVT2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoEVT2.Location = New System.Drawing.Point(6, 141)
        Me.rdoEVT2.Name = "rdoEVT2"
        Me.rdoEVT2.Size = New System.Drawing.Size(62, 16)
        Me.rdoEVT2.TabIndex = 138
        Me.rdoEVT2.Text = "コマンド"
        Me.rdoEVT2.UseVisualStyleBackColor = True
        '
        'rdoEVT1
        '
        Me.rdoEVT1.AutoSize = True
        Me.rdoEVT1.Checked = True
        Me.rdoEVT1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.rdoEVT1.Location = New System.Drawing.Point(6, 51)
        Me.rdoEVT1.Name = "rdoEVT1"
        Me.rdoEVT1.Size = New System.Drawing.Size(104, 16)
        Me.rdoEVT1.TabIndex = 137
        Me.rdoEVT1.TabStop = True
        Me.rdoEVT1.Text = "別シーンに移動"
        Me.rdoEVT1.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(132, 192)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(17, 12)
        Me.Label12.TabIndex = 136
        Me.Label12.Text = "秒"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 192)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 12)
        Me.Label11.TabIndex = 135
        Me.Label11.Text = "入力時間"
        '
        'cmbTIM1
        '
        Me.cmbTIM1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTIM1.FormattingEnabled = True
        Me.cmbTIM1.Items.AddRange(New Object() {"00.5", "01.0", "01.5", "02.0", "02.5", "03.0", "03.5", "04.0", "04.5", "05.0", "05.5", "06.0", "06.5", "07.0", "07.5", "08.0", "08.5", "09.0", "09.5", "10.0", "∞"})
        Me.cmbTIM1.Location = New System.Drawing.Point(67, 189)
        Me.cmbTIM1.Name = "cmbTIM1"
        Me.cmbTIM1.Size = New System.Drawing.Size(55, 20)
        Me.cmbTIM1.TabIndex = 134
        '
        'btnMOV7
        '
        Me.btnMOV7.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMOV7.Location = New System.Drawing.Point(594, 522)
        Me.btnMOV7.Name = "btnMOV7"
        Me.btnMOV7.Size = New System.Drawing.Size(24, 20)
        Me.btnMOV7.TabIndex = 85
        Me.btnMOV7.Text = ">"
        Me.btnMOV7.UseVisualStyleBackColor = True
        '
        'btnMOV8
        '
        Me.btnMOV8.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMOV8.Location = New System.Drawing.Point(617, 522)
        Me.btnMOV8.Name = "btnMOV8"
        Me.btnMOV8.Size = New System.Drawing.Size(30, 20)
        Me.btnMOV8.TabIndex = 84
        Me.btnMOV8.Text = ">>"
        Me.btnMOV8.UseVisualStyleBackColor = True
        '
        'btnMOV6
        '
        Me.btnMOV6.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMOV6.Location = New System.Drawing.Point(36, 522)
        Me.btnMOV6.Name = "btnMOV6"
        Me.btnMOV6.Size = New System.Drawing.Size(24, 20)
        Me.btnMOV6.TabIndex = 83
        Me.btnMOV6.Text = "<"
        Me.btnMOV6.UseVisualStyleBackColor = True
        '
        'btnMOV5
        '
        Me.btnMOV5.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMOV5.Location = New System.Drawing.Point(7, 522)
        Me.btnMOV5.Name = "btnMOV5"
        Me.btnMOV5.Size = New System.Drawing.Size(30, 20)
        Me.btnMOV5.TabIndex = 82
        Me.btnMOV5.Text = "<<"
        Me.btnMOV5.UseVisualStyleBackColor = True
        '
        'trkEVT
        '
        Me.trkEVT.AutoSize = False
        Me.trkEVT.Location = New System.Drawing.Point(66, 522)
        Me.trkEVT.Maximum = 60
        Me.trkEVT.Name = "trkEVT"
        Me.trkEVT.Size = New System.Drawing.Size(522, 20)
        Me.trkEVT.TabIndex = 81
        Me.trkEVT.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trkEVT.Value = 10
        '
        'picEVT
        '
        Me.picEVT.BackColor = System.Drawing.Color.Black
        Me.picEVT.Location = New System.Drawing.Point(7, 34)
        Me.picEVT.Name = "picEVT"
        Me.picEVT.Size = New System.Drawing.Size(640, 480)
        Me.picEVT.TabIndex = 80
        Me.picEVT.TabStop = False
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.btnFLE)
        Me.TabPage1.Controls.Add(Me.txtFLE)
        Me.TabPage1.Controls.Add(Me.btnMOV3)
        Me.TabPage1.Controls.Add(Me.btnMOV4)
        Me.TabPage1.Controls.Add(Me.btnMOV2)
        Me.TabPage1.Controls.Add(Me.btnMOV1)
        Me.TabPage1.Controls.Add(Me.trkMOV)
        Me.TabPage1.Controls.Add(Me.picMOV)
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(788, 547)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "映像設定"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.cmbOVR)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.chkVIW)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.cmbZAN)
        Me.GroupBox3.Controls.Add(Me.chkMOS)
        Me.GroupBox3.Location = New System.Drawing.Point(651, 392)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(133, 149)
        Me.GroupBox3.TabIndex = 100
        Me.GroupBox3.TabStop = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(4, 105)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(86, 12)
        Me.Label13.TabIndex = 122
        Me.Label13.Text = "【ゲームオーバー】"
        '
        'cmbOVR
        '
        Me.cmbOVR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOVR.FormattingEnabled = True
        Me.cmbOVR.Location = New System.Drawing.Point(6, 120)
        Me.cmbOVR.Name = "cmbOVR"
        Me.cmbOVR.Size = New System.Drawing.Size(84, 20)
        Me.cmbOVR.TabIndex = 121
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(93, 123)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(38, 12)
        Me.Label17.TabIndex = 120
        Me.Label17.Text = "に移動"
        '
        'chkVIW
        '
        Me.chkVIW.AutoSize = True
        Me.chkVIW.Checked = True
        Me.chkVIW.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkVIW.Location = New System.Drawing.Point(8, 40)
        Me.chkVIW.Name = "chkVIW"
        Me.chkVIW.Size = New System.Drawing.Size(92, 16)
        Me.chkVIW.TabIndex = 99
        Me.chkVIW.Text = "コマンドを表示"
        Me.chkVIW.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 12)
        Me.Label6.TabIndex = 98
        Me.Label6.Text = "残機数"
        '
        'cmbZAN
        '
        Me.cmbZAN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbZAN.FormattingEnabled = True
        Me.cmbZAN.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60", "61", "62", "63", "64", "65", "66", "67", "68", "69", "70", "71", "72", "73", "74", "75", "76", "77", "78", "79", "80", "81", "82", "83", "84", "85", "86", "87", "88", "89", "90", "91", "92", "93", "94", "95", "96", "97", "98", "99"})
        Me.cmbZAN.Location = New System.Drawing.Point(52, 72)
        Me.cmbZAN.Name = "cmbZAN"
        Me.cmbZAN.Size = New System.Drawing.Size(45, 20)
        Me.cmbZAN.TabIndex = 97
        '
        'chkMOS
        '
        Me.chkMOS.AutoSize = True
        Me.chkMOS.Location = New System.Drawing.Point(8, 18)
        Me.chkMOS.Name = "chkMOS"
        Me.chkMOS.Size = New System.Drawing.Size(85, 16)
        Me.chkMOS.TabIndex = 96
        Me.chkMOS.Text = "マウスで操作"
        Me.chkMOS.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.btnEVT)
        Me.GroupBox2.Controls.Add(Me.btnMOD)
        Me.GroupBox2.Controls.Add(Me.btnDEL)
        Me.GroupBox2.Controls.Add(Me.btnADD)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.lstSAV)
        Me.GroupBox2.Controls.Add(Me.cmbTYP)
        Me.GroupBox2.Controls.Add(Me.txtNAM)
        Me.GroupBox2.Controls.Add(Me.lblNOW)
        Me.GroupBox2.Controls.Add(Me.lblALL)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Location = New System.Drawing.Point(651, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(132, 383)
        Me.GroupBox2.TabIndex = 99
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "現在時刻"
        '
        'btnEVT
        '
        Me.btnEVT.Location = New System.Drawing.Point(6, 354)
        Me.btnEVT.Name = "btnEVT"
        Me.btnEVT.Size = New System.Drawing.Size(119, 24)
        Me.btnEVT.TabIndex = 126
        Me.btnEVT.Text = "詳細"
        Me.btnEVT.UseVisualStyleBackColor = True
        '
        'btnMOD
        '
        Me.btnMOD.Location = New System.Drawing.Point(46, 324)
        Me.btnMOD.Name = "btnMOD"
        Me.btnMOD.Size = New System.Drawing.Size(40, 24)
        Me.btnMOD.TabIndex = 125
        Me.btnMOD.Text = "変更"
        Me.btnMOD.UseVisualStyleBackColor = True
        '
        'btnDEL
        '
        Me.btnDEL.Location = New System.Drawing.Point(86, 324)
        Me.btnDEL.Name = "btnDEL"
        Me.btnDEL.Size = New System.Drawing.Size(40, 24)
        Me.btnDEL.TabIndex = 124
        Me.btnDEL.Text = "削除"
        Me.btnDEL.UseVisualStyleBackColor = True
        '
        'btnADD
        '
        Me.btnADD.Location = New System.Drawing.Point(6, 324)
        Me.btnADD.Name = "btnADD"
        Me.btnADD.Size = New System.Drawing.Size(40, 24)
        Me.btnADD.TabIndex = 123
        Me.btnADD.Text = "追加"
        Me.btnADD.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(61, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(12, 12)
        Me.Label1.TabIndex = 111
        Me.Label1.Text = "/"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 74)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 12)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "種類"
        '
        'lstSAV
        '
        Me.lstSAV.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstSAV.AllowDrop = True
        Me.lstSAV.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader0, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lstSAV.FullRowSelect = True
        Me.lstSAV.HideSelection = False
        Me.lstSAV.LabelEdit = True
        Me.lstSAV.Location = New System.Drawing.Point(6, 115)
        Me.lstSAV.MultiSelect = False
        Me.lstSAV.Name = "lstSAV"
        Me.lstSAV.Size = New System.Drawing.Size(119, 203)
        Me.lstSAV.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lstSAV.TabIndex = 120
        Me.lstSAV.UseCompatibleStateImageBehavior = False
        Me.lstSAV.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader0
        '
        Me.ColumnHeader0.Text = "順番"
        Me.ColumnHeader0.Width = 0
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "シーン名"
        Me.ColumnHeader1.Width = 71
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "位置"
        Me.ColumnHeader2.Width = 45
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "種類"
        Me.ColumnHeader3.Width = 42
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "位置（至）"
        Me.ColumnHeader4.Width = 0
        '
        'cmbTYP
        '
        Me.cmbTYP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTYP.FormattingEnabled = True
        Me.cmbTYP.Items.AddRange(New Object() {"コマンド", "ガンシューティング"})
        Me.cmbTYP.Location = New System.Drawing.Point(8, 89)
        Me.cmbTYP.Name = "cmbTYP"
        Me.cmbTYP.Size = New System.Drawing.Size(118, 20)
        Me.cmbTYP.TabIndex = 116
        '
        'txtNAM
        '
        Me.txtNAM.Location = New System.Drawing.Point(8, 52)
        Me.txtNAM.Name = "txtNAM"
        Me.txtNAM.Size = New System.Drawing.Size(118, 19)
        Me.txtNAM.TabIndex = 115
        '
        'lblNOW
        '
        Me.lblNOW.Location = New System.Drawing.Point(6, 15)
        Me.lblNOW.Name = "lblNOW"
        Me.lblNOW.Size = New System.Drawing.Size(61, 12)
        Me.lblNOW.TabIndex = 114
        Me.lblNOW.Text = "000000秒"
        '
        'lblALL
        '
        Me.lblALL.Location = New System.Drawing.Point(73, 15)
        Me.lblALL.Name = "lblALL"
        Me.lblALL.Size = New System.Drawing.Size(53, 12)
        Me.lblALL.TabIndex = 113
        Me.lblALL.Text = "000000秒"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(7, 37)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 12)
        Me.Label3.TabIndex = 112
        Me.Label3.Text = "シーン名"
        '
        'btnFLE
        '
        Me.btnFLE.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnFLE.Location = New System.Drawing.Point(624, 8)
        Me.btnFLE.Name = "btnFLE"
        Me.btnFLE.Size = New System.Drawing.Size(23, 20)
        Me.btnFLE.TabIndex = 98
        Me.btnFLE.Text = "..."
        Me.btnFLE.UseVisualStyleBackColor = True
        '
        'txtFLE
        '
        Me.txtFLE.Location = New System.Drawing.Point(8, 8)
        Me.txtFLE.Name = "txtFLE"
        Me.txtFLE.Size = New System.Drawing.Size(610, 19)
        Me.txtFLE.TabIndex = 97
        '
        'btnMOV3
        '
        Me.btnMOV3.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMOV3.Location = New System.Drawing.Point(594, 521)
        Me.btnMOV3.Name = "btnMOV3"
        Me.btnMOV3.Size = New System.Drawing.Size(24, 20)
        Me.btnMOV3.TabIndex = 96
        Me.btnMOV3.Text = ">"
        Me.btnMOV3.UseVisualStyleBackColor = True
        '
        'btnMOV4
        '
        Me.btnMOV4.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMOV4.Location = New System.Drawing.Point(617, 521)
        Me.btnMOV4.Name = "btnMOV4"
        Me.btnMOV4.Size = New System.Drawing.Size(30, 20)
        Me.btnMOV4.TabIndex = 95
        Me.btnMOV4.Text = ">>"
        Me.btnMOV4.UseVisualStyleBackColor = True
        '
        'btnMOV2
        '
        Me.btnMOV2.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMOV2.Location = New System.Drawing.Point(36, 520)
        Me.btnMOV2.Name = "btnMOV2"
        Me.btnMOV2.Size = New System.Drawing.Size(24, 20)
        Me.btnMOV2.TabIndex = 94
        Me.btnMOV2.Text = "<"
        Me.btnMOV2.UseVisualStyleBackColor = True
        '
        'btnMOV1
        '
        Me.btnMOV1.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnMOV1.Location = New System.Drawing.Point(7, 520)
        Me.btnMOV1.Name = "btnMOV1"
        Me.btnMOV1.Size = New System.Drawing.Size(30, 20)
        Me.btnMOV1.TabIndex = 93
        Me.btnMOV1.Text = "<<"
        Me.btnMOV1.UseVisualStyleBackColor = True
        '
        'trkMOV
        '
        Me.trkMOV.AutoSize = False
        Me.trkMOV.Location = New System.Drawing.Point(66, 520)
        Me.trkMOV.Maximum = 60
        Me.trkMOV.Name = "trkMOV"
        Me.trkMOV.Size = New System.Drawing.Size(522, 20)
        Me.trkMOV.TabIndex = 81
        Me.trkMOV.TickStyle = System.Windows.Forms.TickStyle.None
        Me.trkMOV.Value = 10
        '
        'picMOV
        '
        Me.picMOV.BackColor = System.Drawing.Color.Black
        Me.picMOV.Location = New System.Drawing.Point(7, 34)
        Me.picMOV.Name = "picMOV"
        Me.picMOV.Size = New System.Drawing.Size(640, 480)
        Me.picMOV.TabIndex = 80
        Me.picMOV.TabStop = False
        '
        'tabSET
        '
        Me.tabSET.Controls.Add(Me.TabPage1)
        Me.tabSET.Controls.Add(Me.TabPage2)
        Me.tabSET.Location = New System.Drawing.Point(0, 4)
        Me.tabSET.Multiline = True
        Me.tabSET.Name = "tabSET"
        Me.tabSET.SelectedIndex = 0
        Me.tabSET.Size = New System.Drawing.Size(796, 572)
        Me.tabSET.TabIndex = 11
        '
        'frmSET
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(792, 574)
        Me.Controls.Add(Me.mstMNU)
        Me.Controls.Add(Me.tabSET)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmSET"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SETTING"
        Me.mstMNU.ResumeLayout(False)
        Me.mstMNU.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.picPOS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.trkEVT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEVT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.trkMOV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picMOV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabSET.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents mstMNU As System.Windows.Forms.MenuStrip
    Friend WithEvents ファイルFToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイルを新規作成FToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 設定を開くToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 上書き保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 名前を付けて保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents 閉じるToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイルFToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm開く As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsm保存 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsm閉じる As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents tabSET As System.Windows.Forms.TabControl
    Friend WithEvents lblSCN As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnMOV7 As System.Windows.Forms.Button
    Friend WithEvents btnMOV8 As System.Windows.Forms.Button
    Friend WithEvents btnMOV6 As System.Windows.Forms.Button
    Friend WithEvents btnMOV5 As System.Windows.Forms.Button
    Friend WithEvents trkEVT As System.Windows.Forms.TrackBar
    Friend WithEvents picEVT As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmbOVR As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents chkVIW As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbZAN As System.Windows.Forms.ComboBox
    Friend WithEvents chkMOS As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnFLE As System.Windows.Forms.Button
    Friend WithEvents txtFLE As System.Windows.Forms.TextBox
    Friend WithEvents btnMOV3 As System.Windows.Forms.Button
    Friend WithEvents btnMOV4 As System.Windows.Forms.Button
    Friend WithEvents btnMOV2 As System.Windows.Forms.Button
    Friend WithEvents btnMOV1 As System.Windows.Forms.Button
    Friend WithEvents trkMOV As System.Windows.Forms.TrackBar
    Friend WithEvents picMOV As System.Windows.Forms.PictureBox
    Friend WithEvents picPOS As System.Windows.Forms.PictureBox
    Friend WithEvents btnBAK As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbTIM2 As System.Windows.Forms.ComboBox
    Friend WithEvents btnPIC As System.Windows.Forms.Button
    Friend WithEvents rdoEVT3 As System.Windows.Forms.RadioButton
    Friend WithEvents btnDEL2 As System.Windows.Forms.Button
    Friend WithEvents txtPIC As System.Windows.Forms.TextBox
    Friend WithEvents chkNG As System.Windows.Forms.CheckBox
    Friend WithEvents chkOK As System.Windows.Forms.CheckBox
    Friend WithEvents cmbEVT As System.Windows.Forms.ComboBox
    Friend WithEvents btnUPD As System.Windows.Forms.Button
    Friend WithEvents cmbCMD As System.Windows.Forms.ComboBox
    Friend WithEvents lstNG As System.Windows.Forms.ListBox
    Friend WithEvents lstOK As System.Windows.Forms.ListBox
    Friend WithEvents lstSCN As System.Windows.Forms.ListBox
    Friend WithEvents chkCMD As System.Windows.Forms.CheckBox
    Friend WithEvents rdoEVT2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdoEVT1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbTIM1 As System.Windows.Forms.ComboBox
    Friend WithEvents btnEVT As System.Windows.Forms.Button
    Friend WithEvents btnMOD As System.Windows.Forms.Button
    Friend WithEvents btnDEL As System.Windows.Forms.Button
    Friend WithEvents btnADD As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstSAV As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader0 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmbTYP As System.Windows.Forms.ComboBox
    Friend WithEvents txtNAM As System.Windows.Forms.TextBox
    Friend WithEvents lblNOW As System.Windows.Forms.Label
    Friend WithEvents lblALL As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
