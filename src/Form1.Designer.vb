Partial Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナーで必要です。
        InitializeComponent()
        'InitializeComponent() 呼び出しの後で初期化を追加します。
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuFileMenu As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelpMenu As System.Windows.Forms.MenuItem
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents MenuP21Open As System.Windows.Forms.MenuItem
    Friend WithEvents LayerNameList As System.Windows.Forms.ListBox
    Friend WithEvents Bt_sansyou As System.Windows.Forms.Button
    Friend WithEvents LB_Lay As System.Windows.Forms.ListBox
    Friend WithEvents LB_bikou As System.Windows.Forms.ListBox
    Friend WithEvents Lab_kizon As System.Windows.Forms.Label
    Friend WithEvents Lab_kijyun As System.Windows.Forms.Label
    Friend WithEvents LB_henkanA As System.Windows.Forms.ListBox
    Friend WithEvents BT_tuika As System.Windows.Forms.Button
    Friend WithEvents RB_S As System.Windows.Forms.RadioButton
    Friend WithEvents RB_D As System.Windows.Forms.RadioButton
    Friend WithEvents RB_C As System.Windows.Forms.RadioButton
    Friend WithEvents RB_M As System.Windows.Forms.RadioButton
    Friend WithEvents BT_sakujyo As System.Windows.Forms.Button
    Friend WithEvents Lab_sentaku As System.Windows.Forms.Label
    Friend WithEvents BT_kizFilOpen As System.Windows.Forms.Button
    Friend WithEvents BT_jikkou As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents BT_ALLtuika As System.Windows.Forms.Button
    Friend WithEvents BT_ALLsakujyo As System.Windows.Forms.Button
    Friend WithEvents MenuP21end As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelpUsage As System.Windows.Forms.MenuItem
    Friend WithEvents MenuHelpVersion As System.Windows.Forms.MenuItem
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents Lab_Bun As System.Windows.Forms.Label
    Friend WithEvents Lab_kizonFileName As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuFileMenu = New System.Windows.Forms.MenuItem
        Me.MenuP21Open = New System.Windows.Forms.MenuItem
        Me.MenuP21end = New System.Windows.Forms.MenuItem
        Me.MenuHelpMenu = New System.Windows.Forms.MenuItem
        Me.MenuHelpUsage = New System.Windows.Forms.MenuItem
        Me.MenuHelpVersion = New System.Windows.Forms.MenuItem
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.LayerNameList = New System.Windows.Forms.ListBox
        Me.Bt_sansyou = New System.Windows.Forms.Button
        Me.LB_Lay = New System.Windows.Forms.ListBox
        Me.LB_bikou = New System.Windows.Forms.ListBox
        Me.Lab_kizon = New System.Windows.Forms.Label
        Me.Lab_kijyun = New System.Windows.Forms.Label
        Me.LB_henkanA = New System.Windows.Forms.ListBox
        Me.BT_tuika = New System.Windows.Forms.Button
        Me.RB_S = New System.Windows.Forms.RadioButton
        Me.RB_D = New System.Windows.Forms.RadioButton
        Me.RB_C = New System.Windows.Forms.RadioButton
        Me.RB_M = New System.Windows.Forms.RadioButton
        Me.BT_sakujyo = New System.Windows.Forms.Button
        Me.Lab_sentaku = New System.Windows.Forms.Label
        Me.BT_kizFilOpen = New System.Windows.Forms.Button
        Me.BT_jikkou = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.BT_ALLtuika = New System.Windows.Forms.Button
        Me.BT_ALLsakujyo = New System.Windows.Forms.Button
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.Lab_kizonFileName = New System.Windows.Forms.Label
        Me.Lab_Bun = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuFileMenu, Me.MenuHelpMenu})
        '
        'MenuFileMenu
        '
        Me.MenuFileMenu.Index = 0
        Me.MenuFileMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuP21Open, Me.MenuP21end})
        Me.MenuFileMenu.Text = "ファイル(&F)"
        '
        'MenuP21Open
        '
        Me.MenuP21Open.Index = 0
        Me.MenuP21Open.Text = "開く"
        '
        'MenuP21end
        '
        Me.MenuP21end.Index = 1
        Me.MenuP21end.Text = "終了"
        '
        'MenuHelpMenu
        '
        Me.MenuHelpMenu.Index = 1
        Me.MenuHelpMenu.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuHelpUsage, Me.MenuHelpVersion})
        Me.MenuHelpMenu.Text = "ヘルプ(&H)"
        '
        'MenuHelpUsage
        '
        Me.MenuHelpUsage.Index = 0
        Me.MenuHelpUsage.Text = "使用方法"
        '
        'MenuHelpVersion
        '
        Me.MenuHelpVersion.Index = 1
        Me.MenuHelpVersion.Text = "バージョン情報"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "SXF形式(*.P21)|*.p21"
        '
        'LayerNameList
        '
        Me.LayerNameList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LayerNameList.ItemHeight = 12
        Me.LayerNameList.Location = New System.Drawing.Point(16, 72)
        Me.LayerNameList.Name = "LayerNameList"
        Me.LayerNameList.Size = New System.Drawing.Size(184, 456)
        Me.LayerNameList.TabIndex = 0
        '
        'Bt_sansyou
        '
        Me.Bt_sansyou.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Bt_sansyou.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Bt_sansyou.Location = New System.Drawing.Point(448, 40)
        Me.Bt_sansyou.Name = "Bt_sansyou"
        Me.Bt_sansyou.Size = New System.Drawing.Size(104, 24)
        Me.Bt_sansyou.TabIndex = 1
        Me.Bt_sansyou.Text = "図面種類参照"
        '
        'LB_Lay
        '
        Me.LB_Lay.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LB_Lay.ItemHeight = 12
        Me.LB_Lay.Location = New System.Drawing.Point(224, 72)
        Me.LB_Lay.Name = "LB_Lay"
        Me.LB_Lay.Size = New System.Drawing.Size(112, 456)
        Me.LB_Lay.TabIndex = 2
        '
        'LB_bikou
        '
        Me.LB_bikou.BackColor = System.Drawing.Color.White
        Me.LB_bikou.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LB_bikou.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LB_bikou.ItemHeight = 12
        Me.LB_bikou.Location = New System.Drawing.Point(336, 72)
        Me.LB_bikou.Name = "LB_bikou"
        Me.LB_bikou.Size = New System.Drawing.Size(216, 456)
        Me.LB_bikou.TabIndex = 3
        '
        'Lab_kizon
        '
        Me.Lab_kizon.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Lab_kizon.Location = New System.Drawing.Point(16, 48)
        Me.Lab_kizon.Name = "Lab_kizon"
        Me.Lab_kizon.Size = New System.Drawing.Size(128, 16)
        Me.Lab_kizon.TabIndex = 4
        Me.Lab_kizon.Text = "ファイルが未選択です"
        '
        'Lab_kijyun
        '
        Me.Lab_kijyun.Location = New System.Drawing.Point(224, 48)
        Me.Lab_kijyun.Name = "Lab_kijyun"
        Me.Lab_kijyun.Size = New System.Drawing.Size(216, 16)
        Me.Lab_kijyun.TabIndex = 5
        Me.Lab_kijyun.Text = "図面種類を選択してください"
        '
        'LB_henkanA
        '
        Me.LB_henkanA.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.LB_henkanA.ItemHeight = 12
        Me.LB_henkanA.Location = New System.Drawing.Point(600, 72)
        Me.LB_henkanA.Name = "LB_henkanA"
        Me.LB_henkanA.Size = New System.Drawing.Size(272, 456)
        Me.LB_henkanA.TabIndex = 6
        '
        'BT_tuika
        '
        Me.BT_tuika.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BT_tuika.Enabled = False
        Me.BT_tuika.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_tuika.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BT_tuika.Location = New System.Drawing.Point(560, 144)
        Me.BT_tuika.Name = "BT_tuika"
        Me.BT_tuika.Size = New System.Drawing.Size(32, 32)
        Me.BT_tuika.TabIndex = 7
        Me.BT_tuika.Text = ">"
        '
        'RB_S
        '
        Me.RB_S.Location = New System.Drawing.Point(600, 40)
        Me.RB_S.Name = "RB_S"
        Me.RB_S.Size = New System.Drawing.Size(48, 24)
        Me.RB_S.TabIndex = 8
        Me.RB_S.Text = "測量"
        '
        'RB_D
        '
        Me.RB_D.Location = New System.Drawing.Point(648, 40)
        Me.RB_D.Name = "RB_D"
        Me.RB_D.Size = New System.Drawing.Size(48, 24)
        Me.RB_D.TabIndex = 9
        Me.RB_D.Text = "設計"
        '
        'RB_C
        '
        Me.RB_C.Checked = True
        Me.RB_C.Location = New System.Drawing.Point(696, 40)
        Me.RB_C.Name = "RB_C"
        Me.RB_C.Size = New System.Drawing.Size(48, 24)
        Me.RB_C.TabIndex = 10
        Me.RB_C.TabStop = True
        Me.RB_C.Text = "施工"
        '
        'RB_M
        '
        Me.RB_M.Location = New System.Drawing.Point(744, 40)
        Me.RB_M.Name = "RB_M"
        Me.RB_M.Size = New System.Drawing.Size(72, 24)
        Me.RB_M.TabIndex = 11
        Me.RB_M.Text = "維持管理"
        '
        'BT_sakujyo
        '
        Me.BT_sakujyo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BT_sakujyo.Enabled = False
        Me.BT_sakujyo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_sakujyo.Font = New System.Drawing.Font("MS UI Gothic", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BT_sakujyo.Location = New System.Drawing.Point(560, 192)
        Me.BT_sakujyo.Name = "BT_sakujyo"
        Me.BT_sakujyo.Size = New System.Drawing.Size(32, 32)
        Me.BT_sakujyo.TabIndex = 12
        Me.BT_sakujyo.Text = "<<"
        '
        'Lab_sentaku
        '
        Me.Lab_sentaku.Location = New System.Drawing.Point(224, 24)
        Me.Lab_sentaku.Name = "Lab_sentaku"
        Me.Lab_sentaku.Size = New System.Drawing.Size(352, 16)
        Me.Lab_sentaku.TabIndex = 13
        '
        'BT_kizFilOpen
        '
        Me.BT_kizFilOpen.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BT_kizFilOpen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_kizFilOpen.Location = New System.Drawing.Point(144, 40)
        Me.BT_kizFilOpen.Name = "BT_kizFilOpen"
        Me.BT_kizFilOpen.Size = New System.Drawing.Size(56, 23)
        Me.BT_kizFilOpen.TabIndex = 14
        Me.BT_kizFilOpen.Text = "ファイル"
        '
        'BT_jikkou
        '
        Me.BT_jikkou.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BT_jikkou.Enabled = False
        Me.BT_jikkou.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_jikkou.Location = New System.Drawing.Point(816, 40)
        Me.BT_jikkou.Name = "BT_jikkou"
        Me.BT_jikkou.Size = New System.Drawing.Size(72, 23)
        Me.BT_jikkou.TabIndex = 15
        Me.BT_jikkou.Text = "変換実行"
        '
        'BT_ALLtuika
        '
        Me.BT_ALLtuika.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BT_ALLtuika.Enabled = False
        Me.BT_ALLtuika.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_ALLtuika.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BT_ALLtuika.Location = New System.Drawing.Point(560, 96)
        Me.BT_ALLtuika.Name = "BT_ALLtuika"
        Me.BT_ALLtuika.Size = New System.Drawing.Size(32, 32)
        Me.BT_ALLtuika.TabIndex = 17
        Me.BT_ALLtuika.Text = ">>"
        '
        'BT_ALLsakujyo
        '
        Me.BT_ALLsakujyo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BT_ALLsakujyo.Enabled = False
        Me.BT_ALLsakujyo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BT_ALLsakujyo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.BT_ALLsakujyo.Location = New System.Drawing.Point(560, 240)
        Me.BT_ALLsakujyo.Name = "BT_ALLsakujyo"
        Me.BT_ALLsakujyo.Size = New System.Drawing.Size(32, 32)
        Me.BT_ALLsakujyo.TabIndex = 18
        Me.BT_ALLsakujyo.Text = "<<"
        '
        'HelpProvider1
        '
        Me.HelpProvider1.HelpNamespace = "HELP.chm"
        '
        'Lab_kizonFileName
        '
        Me.Lab_kizonFileName.Location = New System.Drawing.Point(16, 24)
        Me.Lab_kizonFileName.Name = "Lab_kizonFileName"
        Me.Lab_kizonFileName.Size = New System.Drawing.Size(168, 16)
        Me.Lab_kizonFileName.TabIndex = 19
        '
        'Lab_Bun
        '
        Me.Lab_Bun.Location = New System.Drawing.Point(224, 8)
        Me.Lab_Bun.Name = "Lab_Bun"
        Me.Lab_Bun.Size = New System.Drawing.Size(352, 16)
        Me.Lab_Bun.TabIndex = 20
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(896, 537)
        Me.Controls.Add(Me.Lab_Bun)
        Me.Controls.Add(Me.Lab_kizonFileName)
        Me.Controls.Add(Me.BT_ALLsakujyo)
        Me.Controls.Add(Me.BT_ALLtuika)
        Me.Controls.Add(Me.LB_henkanA)
        Me.Controls.Add(Me.BT_jikkou)
        Me.Controls.Add(Me.BT_kizFilOpen)
        Me.Controls.Add(Me.Lab_sentaku)
        Me.Controls.Add(Me.BT_sakujyo)
        Me.Controls.Add(Me.RB_M)
        Me.Controls.Add(Me.RB_C)
        Me.Controls.Add(Me.RB_D)
        Me.Controls.Add(Me.RB_S)
        Me.Controls.Add(Me.BT_tuika)
        Me.Controls.Add(Me.Lab_kijyun)
        Me.Controls.Add(Me.Lab_kizon)
        Me.Controls.Add(Me.LB_bikou)
        Me.Controls.Add(Me.LB_Lay)
        Me.Controls.Add(Me.Bt_sansyou)
        Me.Controls.Add(Me.LayerNameList)
        Me.HelpButton = True
        Me.HelpProvider1.SetHelpKeyword(Me, "he")
        Me.HelpProvider1.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.HelpProvider1.SetHelpString(Me, "test")
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.HelpProvider1.SetShowHelp(Me, True)
        Me.Text = "レイヤー名称適正化ツール"
        Me.ResumeLayout(False)

    End Sub

End Class
