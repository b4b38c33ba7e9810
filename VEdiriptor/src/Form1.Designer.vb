<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.line_show = New System.Windows.Forms.ToolStripStatusLabel()
        Me.vp_label = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ファイルToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.newfile_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.open_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.save_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Asave_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.Allsave_munu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.closetabA_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.exit_munu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.reset_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.編集ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.undo_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.redo_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.cut_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.copy_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.paste_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.del_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.allselct_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.q_search_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.q_change_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.font_config = New System.Windows.Forms.ToolStripMenuItem()
        Me.実行RToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.run_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ヘルプHToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.help_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.hp_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mailto_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.new_button = New System.Windows.Forms.ToolStripButton()
        Me.open_button = New System.Windows.Forms.ToolStripButton()
        Me.closetabA_button = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.save_button = New System.Windows.Forms.ToolStripSplitButton()
        Me.msave_button = New System.Windows.Forms.ToolStripMenuItem()
        Me.namesave_button = New System.Windows.Forms.ToolStripMenuItem()
        Me.allsave_button = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.cnt_button = New System.Windows.Forms.ToolStripButton()
        Me.copy_button = New System.Windows.Forms.ToolStripButton()
        Me.paste_button = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.undo_button = New System.Windows.Forms.ToolStripButton()
        Me.redo_button = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.search_button = New System.Windows.Forms.ToolStripButton()
        Me.Change_button = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.debug_button = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.help_button = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.TCmain = New System.Windows.Forms.TabControl()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.open_dialog = New System.Windows.Forms.OpenFileDialog()
        Me.save_dialog = New System.Windows.Forms.SaveFileDialog()
        Me.font_dialog = New System.Windows.Forms.FontDialog()
        Me.right_menu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.undo_rmenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.redo_rmenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.cut_rmenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.copy_rmenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.paste_rmenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.closeA_rmenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.right_menu.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.line_show, Me.vp_label, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 420)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(624, 22)
        Me.StatusStrip1.TabIndex = 0
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'line_show
        '
        Me.line_show.Name = "line_show"
        Me.line_show.Size = New System.Drawing.Size(32, 17)
        Me.line_show.Text = "Line:"
        '
        'vp_label
        '
        Me.vp_label.Name = "vp_label"
        Me.vp_label.Size = New System.Drawing.Size(185, 17)
        Me.vp_label.Text = "The icons made by Visual Pharm : "
        Me.vp_label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.IsLink = True
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(166, 17)
        Me.ToolStripStatusLabel2.Text = "http://www.visualpharm.com/"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(69, 17)
        Me.ToolStripStatusLabel3.Text = "Version:1.00"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ファイルToolStripMenuItem, Me.編集ToolStripMenuItem, Me.実行RToolStripMenuItem, Me.ヘルプHToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(624, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ファイルToolStripMenuItem
        '
        Me.ファイルToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.newfile_menu, Me.open_menu, Me.ToolStripSeparator4, Me.save_menu, Me.Asave_menu, Me.Allsave_munu, Me.ToolStripSeparator5, Me.closetabA_menu, Me.exit_munu, Me.ToolStripSeparator12, Me.reset_menu})
        Me.ファイルToolStripMenuItem.Name = "ファイルToolStripMenuItem"
        Me.ファイルToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.ファイルToolStripMenuItem.Text = "ファイル(&F)"
        '
        'newfile_menu
        '
        Me.newfile_menu.Image = CType(resources.GetObject("newfile_menu.Image"), System.Drawing.Image)
        Me.newfile_menu.Name = "newfile_menu"
        Me.newfile_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.newfile_menu.Size = New System.Drawing.Size(222, 22)
        Me.newfile_menu.Text = "新しいファイル(&N)"
        '
        'open_menu
        '
        Me.open_menu.Image = CType(resources.GetObject("open_menu.Image"), System.Drawing.Image)
        Me.open_menu.Name = "open_menu"
        Me.open_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.open_menu.Size = New System.Drawing.Size(222, 22)
        Me.open_menu.Text = "ファイルを開く(&O)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(219, 6)
        '
        'save_menu
        '
        Me.save_menu.Image = CType(resources.GetObject("save_menu.Image"), System.Drawing.Image)
        Me.save_menu.Name = "save_menu"
        Me.save_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.save_menu.Size = New System.Drawing.Size(222, 22)
        Me.save_menu.Text = "上書き保存(&S)"
        '
        'Asave_menu
        '
        Me.Asave_menu.Image = CType(resources.GetObject("Asave_menu.Image"), System.Drawing.Image)
        Me.Asave_menu.Name = "Asave_menu"
        Me.Asave_menu.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.Asave_menu.Size = New System.Drawing.Size(222, 22)
        Me.Asave_menu.Text = "名前をつけて保存(&A)"
        '
        'Allsave_munu
        '
        Me.Allsave_munu.Image = CType(resources.GetObject("Allsave_munu.Image"), System.Drawing.Image)
        Me.Allsave_munu.Name = "Allsave_munu"
        Me.Allsave_munu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.Allsave_munu.Size = New System.Drawing.Size(222, 22)
        Me.Allsave_munu.Text = "すべて保存(&L)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(219, 6)
        '
        'closetabA_menu
        '
        Me.closetabA_menu.Image = CType(resources.GetObject("closetabA_menu.Image"), System.Drawing.Image)
        Me.closetabA_menu.Name = "closetabA_menu"
        Me.closetabA_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.closetabA_menu.Size = New System.Drawing.Size(222, 22)
        Me.closetabA_menu.Text = "現在のタブを閉じる(&X)"
        '
        'exit_munu
        '
        Me.exit_munu.Image = CType(resources.GetObject("exit_munu.Image"), System.Drawing.Image)
        Me.exit_munu.Name = "exit_munu"
        Me.exit_munu.ShortcutKeys = CType(((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.Delete), System.Windows.Forms.Keys)
        Me.exit_munu.Size = New System.Drawing.Size(222, 22)
        Me.exit_munu.Text = "終了(&E)"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(219, 6)
        '
        'reset_menu
        '
        Me.reset_menu.Image = CType(resources.GetObject("reset_menu.Image"), System.Drawing.Image)
        Me.reset_menu.Name = "reset_menu"
        Me.reset_menu.Size = New System.Drawing.Size(222, 22)
        Me.reset_menu.Text = "初期化(&R)"
        '
        '編集ToolStripMenuItem
        '
        Me.編集ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.undo_menu, Me.redo_menu, Me.ToolStripSeparator1, Me.cut_menu, Me.copy_menu, Me.paste_menu, Me.del_menu, Me.ToolStripSeparator3, Me.allselct_menu, Me.ToolStripSeparator2, Me.q_search_menu, Me.q_change_menu, Me.ToolStripSeparator13, Me.font_config})
        Me.編集ToolStripMenuItem.Name = "編集ToolStripMenuItem"
        Me.編集ToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.編集ToolStripMenuItem.Text = "編集(&E)"
        '
        'undo_menu
        '
        Me.undo_menu.Image = CType(resources.GetObject("undo_menu.Image"), System.Drawing.Image)
        Me.undo_menu.Name = "undo_menu"
        Me.undo_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.undo_menu.Size = New System.Drawing.Size(189, 22)
        Me.undo_menu.Text = "元に戻す（&U）"
        '
        'redo_menu
        '
        Me.redo_menu.Image = CType(resources.GetObject("redo_menu.Image"), System.Drawing.Image)
        Me.redo_menu.Name = "redo_menu"
        Me.redo_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.redo_menu.Size = New System.Drawing.Size(189, 22)
        Me.redo_menu.Text = "やり直し(&R)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(186, 6)
        '
        'cut_menu
        '
        Me.cut_menu.Image = CType(resources.GetObject("cut_menu.Image"), System.Drawing.Image)
        Me.cut_menu.Name = "cut_menu"
        Me.cut_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.cut_menu.Size = New System.Drawing.Size(189, 22)
        Me.cut_menu.Text = "切り取り(&T)"
        '
        'copy_menu
        '
        Me.copy_menu.Image = CType(resources.GetObject("copy_menu.Image"), System.Drawing.Image)
        Me.copy_menu.Name = "copy_menu"
        Me.copy_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.copy_menu.Size = New System.Drawing.Size(189, 22)
        Me.copy_menu.Text = "コピー(&C)"
        '
        'paste_menu
        '
        Me.paste_menu.Image = CType(resources.GetObject("paste_menu.Image"), System.Drawing.Image)
        Me.paste_menu.Name = "paste_menu"
        Me.paste_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.paste_menu.Size = New System.Drawing.Size(189, 22)
        Me.paste_menu.Text = "貼り付け(&P)"
        '
        'del_menu
        '
        Me.del_menu.Image = CType(resources.GetObject("del_menu.Image"), System.Drawing.Image)
        Me.del_menu.Name = "del_menu"
        Me.del_menu.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.del_menu.Size = New System.Drawing.Size(189, 22)
        Me.del_menu.Text = "削除(&D)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(186, 6)
        '
        'allselct_menu
        '
        Me.allselct_menu.Image = CType(resources.GetObject("allselct_menu.Image"), System.Drawing.Image)
        Me.allselct_menu.Name = "allselct_menu"
        Me.allselct_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.allselct_menu.Size = New System.Drawing.Size(189, 22)
        Me.allselct_menu.Text = "すべて選択(&A)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(186, 6)
        '
        'q_search_menu
        '
        Me.q_search_menu.Image = CType(resources.GetObject("q_search_menu.Image"), System.Drawing.Image)
        Me.q_search_menu.Name = "q_search_menu"
        Me.q_search_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F), System.Windows.Forms.Keys)
        Me.q_search_menu.Size = New System.Drawing.Size(189, 22)
        Me.q_search_menu.Text = "クイック検索(&S)"
        '
        'q_change_menu
        '
        Me.q_change_menu.Image = CType(resources.GetObject("q_change_menu.Image"), System.Drawing.Image)
        Me.q_change_menu.Name = "q_change_menu"
        Me.q_change_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.q_change_menu.Size = New System.Drawing.Size(189, 22)
        Me.q_change_menu.Text = "クイック置換(&R)"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(186, 6)
        '
        'font_config
        '
        Me.font_config.Image = CType(resources.GetObject("font_config.Image"), System.Drawing.Image)
        Me.font_config.Name = "font_config"
        Me.font_config.Size = New System.Drawing.Size(189, 22)
        Me.font_config.Text = "フォント...(&F)"
        '
        '実行RToolStripMenuItem
        '
        Me.実行RToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.run_menu})
        Me.実行RToolStripMenuItem.Name = "実行RToolStripMenuItem"
        Me.実行RToolStripMenuItem.Size = New System.Drawing.Size(58, 20)
        Me.実行RToolStripMenuItem.Text = "転送(&R)"
        '
        'run_menu
        '
        Me.run_menu.Image = CType(resources.GetObject("run_menu.Image"), System.Drawing.Image)
        Me.run_menu.Name = "run_menu"
        Me.run_menu.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.run_menu.Size = New System.Drawing.Size(141, 22)
        Me.run_menu.Text = "転送...(&R)"
        '
        'ヘルプHToolStripMenuItem
        '
        Me.ヘルプHToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.help_menu, Me.ToolStripSeparator15, Me.hp_menu, Me.mailto_menu})
        Me.ヘルプHToolStripMenuItem.Name = "ヘルプHToolStripMenuItem"
        Me.ヘルプHToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ヘルプHToolStripMenuItem.Text = "ヘルプ(&H)"
        '
        'help_menu
        '
        Me.help_menu.Image = CType(resources.GetObject("help_menu.Image"), System.Drawing.Image)
        Me.help_menu.Name = "help_menu"
        Me.help_menu.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.help_menu.Size = New System.Drawing.Size(209, 22)
        Me.help_menu.Text = "オンラインヘルプ(&H)"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(206, 6)
        '
        'hp_menu
        '
        Me.hp_menu.Image = CType(resources.GetObject("hp_menu.Image"), System.Drawing.Image)
        Me.hp_menu.Name = "hp_menu"
        Me.hp_menu.Size = New System.Drawing.Size(209, 22)
        Me.hp_menu.Text = "作者のホームページへ...(&W)"
        '
        'mailto_menu
        '
        Me.mailto_menu.Image = CType(resources.GetObject("mailto_menu.Image"), System.Drawing.Image)
        Me.mailto_menu.Name = "mailto_menu"
        Me.mailto_menu.Size = New System.Drawing.Size(209, 22)
        Me.mailto_menu.Text = "作者へメール...(&M)"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.new_button, Me.open_button, Me.closetabA_button, Me.ToolStripSeparator6, Me.save_button, Me.ToolStripSeparator7, Me.cnt_button, Me.copy_button, Me.paste_button, Me.ToolStripSeparator8, Me.undo_button, Me.redo_button, Me.ToolStripSeparator9, Me.search_button, Me.Change_button, Me.ToolStripSeparator10, Me.debug_button, Me.ToolStripSeparator11, Me.help_button, Me.ToolStripSeparator18})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(624, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'new_button
        '
        Me.new_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.new_button.Image = CType(resources.GetObject("new_button.Image"), System.Drawing.Image)
        Me.new_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.new_button.Name = "new_button"
        Me.new_button.Size = New System.Drawing.Size(23, 22)
        Me.new_button.Text = "新しいファイル..."
        '
        'open_button
        '
        Me.open_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.open_button.Image = CType(resources.GetObject("open_button.Image"), System.Drawing.Image)
        Me.open_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.open_button.Name = "open_button"
        Me.open_button.Size = New System.Drawing.Size(23, 22)
        Me.open_button.Text = "ファイルを開く..."
        '
        'closetabA_button
        '
        Me.closetabA_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.closetabA_button.Image = CType(resources.GetObject("closetabA_button.Image"), System.Drawing.Image)
        Me.closetabA_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.closetabA_button.Name = "closetabA_button"
        Me.closetabA_button.Size = New System.Drawing.Size(23, 22)
        Me.closetabA_button.Text = "現在のタブを閉じる..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'save_button
        '
        Me.save_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.save_button.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.msave_button, Me.namesave_button, Me.allsave_button})
        Me.save_button.Image = CType(resources.GetObject("save_button.Image"), System.Drawing.Image)
        Me.save_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.save_button.Name = "save_button"
        Me.save_button.Size = New System.Drawing.Size(32, 22)
        Me.save_button.Text = "上書き保存..."
        '
        'msave_button
        '
        Me.msave_button.Image = CType(resources.GetObject("msave_button.Image"), System.Drawing.Image)
        Me.msave_button.Name = "msave_button"
        Me.msave_button.Size = New System.Drawing.Size(174, 22)
        Me.msave_button.Text = "上書き保存(&S)"
        '
        'namesave_button
        '
        Me.namesave_button.Image = CType(resources.GetObject("namesave_button.Image"), System.Drawing.Image)
        Me.namesave_button.Name = "namesave_button"
        Me.namesave_button.Size = New System.Drawing.Size(174, 22)
        Me.namesave_button.Text = "名前をつけて保存(&A)"
        '
        'allsave_button
        '
        Me.allsave_button.Image = CType(resources.GetObject("allsave_button.Image"), System.Drawing.Image)
        Me.allsave_button.Name = "allsave_button"
        Me.allsave_button.Size = New System.Drawing.Size(174, 22)
        Me.allsave_button.Text = "すべて保存(&L)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'cnt_button
        '
        Me.cnt_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.cnt_button.Image = CType(resources.GetObject("cnt_button.Image"), System.Drawing.Image)
        Me.cnt_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cnt_button.Name = "cnt_button"
        Me.cnt_button.Size = New System.Drawing.Size(23, 22)
        Me.cnt_button.Text = "切り取り..."
        '
        'copy_button
        '
        Me.copy_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.copy_button.Image = CType(resources.GetObject("copy_button.Image"), System.Drawing.Image)
        Me.copy_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.copy_button.Name = "copy_button"
        Me.copy_button.Size = New System.Drawing.Size(23, 22)
        Me.copy_button.Text = "コピー..."
        '
        'paste_button
        '
        Me.paste_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.paste_button.Image = CType(resources.GetObject("paste_button.Image"), System.Drawing.Image)
        Me.paste_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.paste_button.Name = "paste_button"
        Me.paste_button.Size = New System.Drawing.Size(23, 22)
        Me.paste_button.Text = "貼り付け..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'undo_button
        '
        Me.undo_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.undo_button.Image = CType(resources.GetObject("undo_button.Image"), System.Drawing.Image)
        Me.undo_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.undo_button.Name = "undo_button"
        Me.undo_button.Size = New System.Drawing.Size(23, 22)
        Me.undo_button.Text = "元に戻す..."
        '
        'redo_button
        '
        Me.redo_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.redo_button.Image = CType(resources.GetObject("redo_button.Image"), System.Drawing.Image)
        Me.redo_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.redo_button.Name = "redo_button"
        Me.redo_button.Size = New System.Drawing.Size(23, 22)
        Me.redo_button.Text = "やり直し..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'search_button
        '
        Me.search_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.search_button.Image = CType(resources.GetObject("search_button.Image"), System.Drawing.Image)
        Me.search_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.search_button.Name = "search_button"
        Me.search_button.Size = New System.Drawing.Size(23, 22)
        Me.search_button.Text = "クイック検索..."
        '
        'Change_button
        '
        Me.Change_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Change_button.Image = CType(resources.GetObject("Change_button.Image"), System.Drawing.Image)
        Me.Change_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.Change_button.Name = "Change_button"
        Me.Change_button.Size = New System.Drawing.Size(23, 22)
        Me.Change_button.Text = "クイック置換..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'debug_button
        '
        Me.debug_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.debug_button.Image = CType(resources.GetObject("debug_button.Image"), System.Drawing.Image)
        Me.debug_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.debug_button.Name = "debug_button"
        Me.debug_button.Size = New System.Drawing.Size(23, 22)
        Me.debug_button.Text = "転送..."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'help_button
        '
        Me.help_button.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.help_button.Image = CType(resources.GetObject("help_button.Image"), System.Drawing.Image)
        Me.help_button.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.help_button.Name = "help_button"
        Me.help_button.Size = New System.Drawing.Size(23, 22)
        Me.help_button.Text = "ToolStripButton1"
        Me.help_button.ToolTipText = "オンラインヘルプ"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 25)
        '
        'TCmain
        '
        Me.TCmain.Location = New System.Drawing.Point(5, 52)
        Me.TCmain.Name = "TCmain"
        Me.TCmain.SelectedIndex = 0
        Me.TCmain.Size = New System.Drawing.Size(414, 331)
        Me.TCmain.TabIndex = 3
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'open_dialog
        '
        Me.open_dialog.FileName = "*.prbs"
        Me.open_dialog.Filter = "PrbScriptファイル(*.prbs)|*.prbs|テキストファイル(*.txt)|*.txt|すべてのファイル(*.*" & _
            ")|*.*"
        '
        'save_dialog
        '
        Me.save_dialog.FileName = "*.prbs"
        Me.save_dialog.Filter = "PrbScriptファイル(*.prbs)|*.prbs|テキストファイル(*.txt)|*.txt|すべてのファイル(*.*" & _
            ")|*.*"
        '
        'right_menu
        '
        Me.right_menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.undo_rmenu, Me.redo_rmenu, Me.ToolStripSeparator19, Me.cut_rmenu, Me.copy_rmenu, Me.paste_rmenu, Me.ToolStripSeparator20, Me.closeA_rmenu})
        Me.right_menu.Name = "right_menu"
        Me.right_menu.Size = New System.Drawing.Size(181, 148)
        '
        'undo_rmenu
        '
        Me.undo_rmenu.Image = CType(resources.GetObject("undo_rmenu.Image"), System.Drawing.Image)
        Me.undo_rmenu.Name = "undo_rmenu"
        Me.undo_rmenu.Size = New System.Drawing.Size(180, 22)
        Me.undo_rmenu.Text = "元に戻す(&U)"
        '
        'redo_rmenu
        '
        Me.redo_rmenu.Image = CType(resources.GetObject("redo_rmenu.Image"), System.Drawing.Image)
        Me.redo_rmenu.Name = "redo_rmenu"
        Me.redo_rmenu.Size = New System.Drawing.Size(180, 22)
        Me.redo_rmenu.Text = "やり直し(&R)"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(177, 6)
        '
        'cut_rmenu
        '
        Me.cut_rmenu.Image = CType(resources.GetObject("cut_rmenu.Image"), System.Drawing.Image)
        Me.cut_rmenu.Name = "cut_rmenu"
        Me.cut_rmenu.Size = New System.Drawing.Size(180, 22)
        Me.cut_rmenu.Text = "切り取り(&T)"
        '
        'copy_rmenu
        '
        Me.copy_rmenu.Image = CType(resources.GetObject("copy_rmenu.Image"), System.Drawing.Image)
        Me.copy_rmenu.Name = "copy_rmenu"
        Me.copy_rmenu.Size = New System.Drawing.Size(180, 22)
        Me.copy_rmenu.Text = "コピー(&C)"
        '
        'paste_rmenu
        '
        Me.paste_rmenu.Image = CType(resources.GetObject("paste_rmenu.Image"), System.Drawing.Image)
        Me.paste_rmenu.Name = "paste_rmenu"
        Me.paste_rmenu.Size = New System.Drawing.Size(180, 22)
        Me.paste_rmenu.Text = "貼り付け(&P)"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(177, 6)
        '
        'closeA_rmenu
        '
        Me.closeA_rmenu.Image = CType(resources.GetObject("closeA_rmenu.Image"), System.Drawing.Image)
        Me.closeA_rmenu.Name = "closeA_rmenu"
        Me.closeA_rmenu.Size = New System.Drawing.Size(180, 22)
        Me.closeA_rmenu.Text = "現在のタブを閉じる(&X)"
        '
        'Form1
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(624, 442)
        Me.ContextMenuStrip = Me.right_menu
        Me.Controls.Add(Me.TCmain)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.Text = "PrbScript Editor"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.right_menu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents TCmain As System.Windows.Forms.TabControl
    Friend WithEvents ファイルToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 編集ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents undo_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents redo_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cut_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents copy_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents paste_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents del_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents allselct_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents q_search_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents q_change_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 実行RToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプHToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents newfile_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents open_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents save_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Asave_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Allsave_munu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents closetabA_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents line_show As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents open_dialog As System.Windows.Forms.OpenFileDialog
    Friend WithEvents save_dialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents new_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents open_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents save_button As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents msave_button As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents namesave_button As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents allsave_button As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cnt_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents copy_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents paste_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents undo_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents redo_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents search_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents Change_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents debug_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents exit_munu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents closetabA_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents font_dialog As System.Windows.Forms.FontDialog
    Friend WithEvents run_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents help_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents hp_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mailto_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents right_menu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents undo_rmenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents redo_rmenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cut_rmenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents copy_rmenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents paste_rmenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents closeA_rmenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents font_config As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents reset_menu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents help_button As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents vp_label As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel

End Class
