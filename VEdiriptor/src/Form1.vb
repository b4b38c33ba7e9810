' A tabbed script editor: each tab pairs a TabPage with a Footy2Control editor from fixed pools of
' 65 slots built once at load and reused afterwards. Parallel arrays share one slot index: TABc
' marks slots in use, TABs and footy2s hold the page and editor, and TABp holds the file path.
' Each page's Name holds its slot number as text, and handlers turn TCmain.SelectedTab.Name back
' into that index to reach the selected editor. new_tab claims a slot and coloring loads highlight
' words from ini files; Close_TabA frees a slot after an optional save prompt, and nomal_save and
' name_save write files and record paths. A timer keeps a trailing "*" on edited tabs and closes
' the window once no slot is in use.
Option Explicit On

Imports ManagedFooty2

Public Class Form1

    'tab アロケーター
    Private TABc(64) As Boolean
    'Footy2の宣言
    Private footy2s() As Footy2Control
    'Tabの宣言
    Private TABs() As TabPage
    'tabで保存した場合パス
    Private TABp(64) As String
    ''' <summary>
    ''' Caption for the save prompt, the replace count message and the reset confirmation.
    ''' </summary>
    Public TITLE As String = "PrbScript Editor"

    '**********forms用**********
    Private Sub Form1_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles MyBase.DragEnter
        'コントロール内にドラッグされたとき実行される
        'ドロップされたのがファイルなら
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            'ドロップされたすべてのファイル名を取得する
            Dim fileName As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            'すべてのファイルが存在するか調べる
            For Each f As String In fileName
                ' A single path that is not an existing file, such as a folder, leaves Effect at
                ' its default, so the whole drop is refused.
                If Not IO.File.Exists(f) Then
                    'ファイルでない時は受け入れない
                    Return
                End If
            Next

            'コピーとする
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub Form1_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles MyBase.DragDrop
        'コントロール内にドロップされたとき実行される
        'ドロップされたすべてのファイル名を取得する
        Dim filepath As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
        ' When slot 0 is the only one in use and holds an unedited tab with no path (the blank tab
        ' opened at load), it is closed first so the dropped files take its place.
        If Array.LastIndexOf(TABc, True) = 0 And footy2s(0).IsEdited = False And TABp(0) = Nothing Then
            ' Close_TabA always acts on the selected tab, so slot 0 is selected before the call.
            TCmain.SelectedTab = TABs(0)
            Close_TabA()
        End If
        Dim y As Integer = 0
        Dim tabnum As Integer
        ' Covers the whole loop: a file that fails continues with the next one instead of ending
        ' the handler.
        On Error Resume Next
        For y = 0 To filepath.Length - 1
            tabnum = new_tab(IO.Path.GetFileName(filepath(y)))
            ' Cleared per file so Err.Number below reflects only this file's read, highlighting
            ' and selection.
            Err.Clear()
            footy2s(tabnum).ReadFile(filepath(y), Footy2Control.CharSetMode.Automatic)
            ' Highlighting is applied again after the file is loaded, as open_file also does.
            coloring(footy2s(tabnum))
            TCmain.SelectedTab = TABs(tabnum)
            ' Once a path is recorded, later saves of this tab write back to it without a dialog.
            ' A file that could not be read records none, so no save writes over it.
            If Err.Number = 0 Then TABp(tabnum) = filepath(y)
        Next y

    End Sub

    ''' <summary>
    ''' Closes tabs one at a time through Close_TabA, which may prompt to save each edited one.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Dim x As Integer = 0
        Do Until TCmain.TabCount = 0
            x = TCmain.TabCount
            Close_TabA()
            ' An unchanged tab count means the prompt was cancelled, so closing the window is
            ' cancelled as well.
            If x = TCmain.TabCount Then
                e.Cancel = True
                Return
            End If
        Loop
        ' The size is stored only for a normal window; a maximized one just sets BIG, keeping the
        ' earlier normal size for on_load.
        If WindowState <> FormWindowState.Maximized Then
            My.Settings.Xsize = Size.Width
            My.Settings.Ysize = Size.Height
            My.Settings.BIG = False
        Else
            My.Settings.BIG = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every highlight rule of one editor: clears the old ones, adds rules for strings and
    ''' comments, then one rule per word line of seven files in the words folder beside the
    ''' executable, each read as Shift-JIS, and ends with FlushEmphasis. The same PermitLevel p is
    ''' changed between groups, switching off levels 2, then 1, then 3 and 4, then 5, so each group
    ''' is added with the values p holds at that point. A missing word file makes its StreamReader
    ''' constructor throw, which leaves coloring before FlushEmphasis.
    ''' </summary>
    Private Sub coloring(ByVal editor As Footy2Control)
        Dim p As New PermitLevel()
        p.AllowAll()
        editor.ClearEmphasis()
        '文字列
        p(2) = False
        editor.AddEmphasis("""", """", Footy2Control.EmpMode.Force, Footy2Control.EmpType.Uniformed, 1, p, Footy2Control.IndependentFlags.AlwaysCheck, Color.Sienna)
        p(1) = False
        'コメント
        editor.AddEmphasis("'", "", Footy2Control.EmpMode.MeMo, Footy2Control.EmpType.Uniformed, 2, p, Footy2Control.IndependentFlags.AlwaysCheck, Color.ForestGreen)
        'operators.Iniの読み込み
        Dim SR As New IO.StreamReader(Application.StartupPath & "\words\Operators.ini", System.Text.Encoding.GetEncoding("Shift-JIS"))
        p(3) = False
        p(4) = False
        Dim word As String
        Do Until SR.EndOfStream
            word = SR.ReadLine()
            ' Lines starting with an apostrophe are comments and empty lines are skipped; any
            ' other line is taken whole as one word, so "'note" is skipped and "Print" is added.
            If Strings.Left(word, 1) <> "'" And Len(word) <> 0 Then
                'キーワードを色つける。
                editor.AddEmphasis(word, "", Footy2Control.EmpMode.cmtowrd, Footy2Control.EmpType.Camel, 3, p, Footy2Control.IndependentFlags.KeywordAfterCheck, Color.Purple)
            End If
        Loop
        ' Each reader is closed before SR is pointed at the next word file.
        SR.Close()
        'functions.Iniの読み込み
        SR = New IO.StreamReader(Application.StartupPath & "\words\Functions.ini", System.Text.Encoding.GetEncoding("Shift-JIS"))

        Do Until SR.EndOfStream
            word = SR.ReadLine()
            If Strings.Left(word, 1) <> "'" And Len(word) <> 0 Then
                'キーワードを色つける。
                editor.AddEmphasis(word, "", Footy2Control.EmpMode.cmtowrd, Footy2Control.EmpType.Camel, 4, p, Footy2Control.IndependentFlags.FunctionOperatorCheck, Color.SlateBlue)
            End If
        Loop
        SR.Close()
        'statements.Iniの読み込み
        SR = New IO.StreamReader(Application.StartupPath & "\words\Statements.ini", System.Text.Encoding.GetEncoding("Shift-JIS"))
        Do Until SR.EndOfStream
            word = SR.ReadLine()
            If Strings.Left(word, 1) <> "'" And Len(word) <> 0 Then


                editor.AddEmphasis(word, "", Footy2Control.EmpMode.cmtowrd, Footy2Control.EmpType.Camel, 4, p, Footy2Control.IndependentFlags.KeywordAfterCheck, Color.Blue)


            End If
        Loop
        SR.Close()
        'constants.Iniの読み込み
        SR = New IO.StreamReader(Application.StartupPath & "\words\Constants.ini", System.Text.Encoding.GetEncoding("Shift-JIS"))
        Do Until SR.EndOfStream
            word = SR.ReadLine()
            If Strings.Left(word, 1) <> "'" And Len(word) <> 0 Then


                editor.AddEmphasis(word, "", Footy2Control.EmpMode.cmtowrd, Footy2Control.EmpType.Camel, 4, p, Footy2Control.IndependentFlags.IntPreAfterCheck, Color.PaleVioletRed)


            End If
        Loop
        SR.Close()
        'events.Iniの読み込み
        p(5) = False
        SR = New IO.StreamReader(Application.StartupPath & "\words\Events.ini", System.Text.Encoding.GetEncoding("Shift-JIS"))
        Do Until SR.EndOfStream
            word = SR.ReadLine()
            If Strings.Left(word, 1) <> "'" And Len(word) <> 0 Then


                editor.AddEmphasis(word, "", Footy2Control.EmpMode.cmtowrd, Footy2Control.EmpType.Camel, 5, p, Footy2Control.IndependentFlags.AlwaysCheck, Color.Red)


            End If
        Loop
        SR.Close()
        'objects.Iniの読み込み
        SR = New IO.StreamReader(Application.StartupPath & "\words\Objects.ini", System.Text.Encoding.GetEncoding("Shift-JIS"))
        Do Until SR.EndOfStream
            word = SR.ReadLine()
            If Strings.Left(word, 1) <> "'" And Len(word) <> 0 Then


                editor.AddEmphasis(word, "", Footy2Control.EmpMode.cmtowrd, Footy2Control.EmpType.Camel, 3, p, Footy2Control.IndependentFlags.FunctionOperatorCheck, Color.BlueViolet)


            End If
        Loop
        SR.Close()
        'Propertys.Iniの読み込み
        SR = New IO.StreamReader(Application.StartupPath & "\words\Properties.ini", System.Text.Encoding.GetEncoding("Shift-JIS"))
        Do Until SR.EndOfStream
            word = SR.ReadLine()
            If Strings.Left(word, 1) <> "'" And Len(word) <> 0 Then


                editor.AddEmphasis(word, "", Footy2Control.EmpMode.cmtowrd, Footy2Control.EmpType.Camel, 3, p, Footy2Control.IndependentFlags.FunctionOperatorCheck, Color.Brown)


            End If
        Loop
        SR.Close()
        ' Called once, after all rules of every group have been added.
        editor.FlushEmphasis()
    End Sub


    ''' <summary>
    ''' Restores either the maximized state or the saved size, then creates all 65 editors and pages
    ''' with the saved font. Nowhere else in this form are they created, so a slot is reused when
    ''' claimed again and New_footy2 resets its editor with CreateNew.
    ''' </summary>
    Private Sub on_load() Handles MyBase.Load
        If My.Settings.BIG Then
            WindowState = FormWindowState.Maximized
        Else
            Me.Width = My.Settings.Xsize
            Me.Height = My.Settings.Ysize
        End If
        ' Upper bound 64 gives indices 0 to 64, matching TABc and TABp.
        ReDim footy2s(64)
        ReDim TABs(64)

        Dim r As Integer = 0
        Do
            footy2s(r) = New Footy2Control
            footy2s(r).SetFontFace(Footy2Control.FontMode.Text, My.Settings.font_data.Name)
            footy2s(r).SetFontSize(My.Settings.font_data.Size)

            TABs(r) = New TabPage
            TABc(r) = False
            r += 1
        Loop Until r = 65

        ' Opens the blank first tab in slot 0, which open_file and Form1_DragDrop close if it is
        ' still unedited and has no path.
        newfile()
        ' Enabled only after a tab exists, because the tick closes the window when no slot is in
        ' use.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Claims the lowest free slot, adds its page to TCmain, resets its editor and returns the slot
    ''' number, or -1 after a message when all 65 are taken. With slots 0 and 2 in use the next call
    ''' returns 1, so slot numbers need not follow tab order. No return type is declared, so the
    ''' result is an Object holding an Integer.
    ''' </summary>
    Private Function new_tab(Optional ByVal str As String = Nothing)
        Dim num As Integer = Array.IndexOf(TABc, False)
        If num = -1 Then
            MsgBox("タブコントロールの数が規定値を超えました。", MsgBoxStyle.Critical, "Error")
            Return -1
        End If
        TCmain.TabPages.Add(TABs(num))
        TABc(num) = True
        New_footy2(TABs(num), num)
        ' Every handler converts this text back into the slot index, for example Name "1" indexes
        ' footy2s(1).
        TABs(num).Name = num.ToString
        TABs(num).Text = str
        Return num
    End Function

    ''' <summary>
    ''' Fits TCmain to the window with fixed margins and the editors to TCmain: an 800 by 600 window
    ''' gives a 777 by 485 tab control and 770 by 462 editors.
    ''' </summary>
    Private Sub on_move() Handles Me.SizeChanged
        Dim z As Integer
        SuspendLayout()
        TCmain.Width = Width - 23

        TCmain.Height = Height - 115

        ' The left padding grows with the window, pushing the label text right: width 800 gives
        ' 300.
        vp_label.Padding = New Padding(Width - 500, 0, 0, 0)

        ' Runs up to the highest slot in use, so free slots below it are resized too; higher slots
        ' get their size from New_footy2 when claimed.
        For z = 0 To Array.LastIndexOf(TABc, True)
            footy2s(z).Width = TCmain.Width - 7
            footy2s(z).Height = TCmain.Height - 23
        Next z
        ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Closes the selected tab. An edited editor gets a Yes/No/Cancel prompt: Yes saves through
    ''' nomal_save, No discards, Cancel leaves the tab open. Closing frees the TABc slot and clears
    ''' TABp; the editor stays on its removed page, ready for reuse.
    ''' </summary>
    Private Sub Close_TabA(Optional ByVal chk_last As Boolean = False)
        Dim Result As MsgBoxResult

        If footy2s(TCmain.SelectedTab.Name).IsEdited Then
' Saving and cancelling the save dialog comes back here, so the tab closes only once saved,
' discarded or the prompt is cancelled.
DOAGAIN:
            ' The caption drops its last character, the "*" that Timer1_Tick appends to edited tabs.
            Result = MsgBox(Strings.Left(TCmain.SelectedTab.Text, Len(TCmain.SelectedTab.Text) - 1) & "は変更されています。" + vbNewLine & "保存してから閉じますか？", MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Exclamation, TITLE)
            If Result = MsgBoxResult.Yes Then
                If nomal_save(TCmain.SelectedTab) = True Then
                    TABc(TCmain.SelectedTab.Name) = False
                    TABp(TCmain.SelectedTab.Name) = Nothing
                    TCmain.TabPages.Remove(TCmain.SelectedTab)
                Else
                    GoTo DOAGAIN
                End If
            ElseIf Result = MsgBoxResult.No Then
                TABc(TCmain.SelectedTab.Name) = False
                TABp(TCmain.SelectedTab.Name) = Nothing
                TCmain.TabPages.Remove(TCmain.SelectedTab)
            ElseIf Result = MsgBoxResult.Cancel Then
                ' The tab stays open; FormClosing and exit_munu_Click notice this from the
                ' unchanged tab count.
                Return
            End If
        Else
            ' Every closed tab clears its path, so the slot starts empty when it is reused.
            TABc(TCmain.SelectedTab.Name) = False
            TABp(TCmain.SelectedTab.Name) = Nothing
            TCmain.TabPages.Remove(TCmain.SelectedTab)
        End If
    End Sub

    ''' <summary>
    ''' Resets the slot's editor to an empty document, sizes it to TCmain, places it on the page and
    ''' gives it fresh highlight rules.
    ''' </summary>
    Private Sub New_footy2(ByVal tab_name As TabPage, ByVal tab_num As Integer)
        If tab_num > 64 Then
            MsgBox("Footy2コントロールの数が規定値を超えました。", MsgBoxStyle.Critical, "Error")
        Else
            SuspendLayout()
            footy2s(tab_num).CreateNew()
            footy2s(tab_num).Width = TCmain.Width - 7
            footy2s(tab_num).Height = TCmain.Height - 23
            tab_name.Controls.Add(footy2s(tab_num))
            coloring(footy2s(tab_num))
            ResumeLayout(False)
        End If

    End Sub

    Private Sub undo_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles undo_menu.Click
        ' Any error from the command, such as no selected tab, is ignored; the other edit and
        ' clipboard handlers use the same guard.
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Undo()
    End Sub
    Private Sub redo_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles redo_menu.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Redo()
    End Sub
    Private Sub cut_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cut_menu.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Cut()
    End Sub
    Private Sub copy_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles copy_menu.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Copy()
    End Sub
    Private Sub paste_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles paste_menu.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Paste()
    End Sub
    Private Sub del_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles del_menu.Click

        footy2s(TCmain.SelectedTab.Name).DeleteKey()
    End Sub
    Private Sub allselct_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles allselct_menu.Click
        footy2s(TCmain.SelectedTab.Name).SelectAll()
    End Sub
    Private Sub q_search_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles q_search_menu.Click

        ' Search and replace share one Form2 window; the handlers differ only in the page they
        ' select, TabPage1 for search and TabPage2 for replace.
        Form2.Owner = Me
        Form2.Visible = False
        Form2.Show(Me)
        Form2.TabControl1.SelectedTab = Form2.TabPage1
    End Sub
    '検索や置換時にメッセージ表示
    Public Sub f2_sys(ByVal num As Integer, ByVal str As String, Optional ByVal str2 As String = Nothing)
        ' num picks the action on the selected editor: 0 finds the next match of str, 1 the
        ' previous one, 2 searches backwards and replaces the match with str2, 3 searches forwards
        ' and replaces, 4 replaces all. Every search matches case, and a Footy2Exception from a
        ' single search returns before any replacement.
        If num = 0 Then
            Try
                footy2s(TCmain.SelectedTab.Name).SearchText(str, Footy2Control.SearchFlags.MatchCase Or Footy2Control.SearchFlags.FindNext)
            Catch ex As Footy2Exception
                Return
            End Try
        End If
        If num = 1 Then
            Try
                footy2s(TCmain.SelectedTab.Name).SearchText(str, Footy2Control.SearchFlags.MatchCase Or Footy2Control.SearchFlags.ReverseSearch Or Footy2Control.SearchFlags.FindNext)
            Catch ex As Footy2Exception

                Return
            End Try
        End If
        If num = 2 Then
            Try
                footy2s(TCmain.SelectedTab.Name).SearchText(str, Footy2Control.SearchFlags.MatchCase Or Footy2Control.SearchFlags.ReverseSearch Or Footy2Control.SearchFlags.FindNext)
            Catch ex As Footy2Exception

                Return
            End Try
            ' The replacement overwrites the text the search left selected.
            footy2s(TCmain.SelectedTab.Name).SelectedText = str2
        End If

        If num = 3 Then
            Try
                footy2s(TCmain.SelectedTab.Name).SearchText(str, Footy2Control.SearchFlags.MatchCase Or Footy2Control.SearchFlags.FindNext)
            Catch ex As Footy2Exception

                Return
            End Try
            footy2s(TCmain.SelectedTab.Name).SelectedText = str2
        End If
        ' Searches repeatedly without FindNext and replaces each hit, counting them. Code -1 or -8
        ' ends the loop, and only -8 after at least one replacement reports the count, so three
        ' replacements then -8 shows "3個置換えました". Any other exception code does not stop the loop,
        ' and the selection is still replaced and counted.
        If num = 4 Then
            Dim cnt As Integer = 0
            Do
                Try
                    footy2s(TCmain.SelectedTab.Name).SearchText(str, Footy2Control.SearchFlags.MatchCase)
                Catch ex As Footy2Exception
                    If ex.Code = -1 Then
                        Exit Do
                    End If
                    If ex.Code = -8 Then
                        If cnt = 0 Then
                            Exit Do
                        Else
                            MsgBox(cnt.ToString & "個置換えました。", MsgBoxStyle.Information, TITLE)
                            Exit Do
                        End If

                    End If
                End Try
                footy2s(TCmain.SelectedTab.Name).SelectedText = str2
                cnt += 1
            Loop
        End If

    End Sub
    Private Sub q_change_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles q_change_menu.Click
        Form2.Owner = Me
        Form2.Visible = False
        Form2.Show(Me)
        Form2.TabControl1.SelectedTab = Form2.TabPage2
    End Sub
    Private Sub newfile_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles newfile_menu.Click
        newfile()
    End Sub
    ''' <summary>
    ''' Opens an empty tab with a default name and selects it; with no free slot only new_tab's
    ''' message appears.
    ''' </summary>
    Private Sub newfile()
        Dim tabnum As Integer
        tabnum = new_tab("新しいファイル.prbs")
        If tabnum = -1 Then
            Return
        End If
        TCmain.SelectedTab = TABs(tabnum)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Errors are ignored so one failing step, such as reading the line number with no selected
        ' tab, does not stop the rest of the tick.
        On Error Resume Next
        ' With no slot in use the window closes itself, so closing the last tab ends the program
        ' through FormClosing.
        If Array.IndexOf(TABc, True) = -1 Then
            Me.Close()
        End If

        line_show.Text = "Line:" & footy2s(TCmain.SelectedTab.Name).LineNum
        SuspendLayout()
        Dim r As Integer
        ' Adds "*" to an edited tab's caption and removes it once the editor is no longer edited,
        ' so "a.prbs" becomes "a.prbs*" and back.
        For r = 0 To Array.LastIndexOf(TABc, True)
            If Strings.Right(TABs(r).Text, 1) <> "*" Then
                If footy2s(r).IsEdited Then
                    TABs(r).Text = TABs(r).Text & "*"
                End If
            Else
                If footy2s(r).IsEdited = False Then
                    TABs(r).Text = Strings.Left(TABs(r).Text, Len(TABs(r).Text) - 1)
                End If
            End If

        Next r
        ResumeLayout(False)
    End Sub

    Private Sub open_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles open_menu.Click
        open_file()
    End Sub
    ''' <summary>
    ''' Replaces the untouched blank tab the same way Form1_DragDrop does, then loads the chosen
    ''' file into a new slot.
    ''' </summary>
    Private Sub open_file()
        If open_dialog.ShowDialog() = DialogResult.OK Then
            If Array.LastIndexOf(TABc, True) = 0 And footy2s(0).IsEdited = False And TABp(0) = Nothing Then
                TCmain.SelectedTab = TABs(0)
                Close_TabA()
            End If
            Dim tabnum As Integer
            tabnum = new_tab(IO.Path.GetFileName(open_dialog.FileName))
            If tabnum = -1 Then
                Return
            End If
            ' A read failure is not caught here; it leaves the method with the new tab open and no
            ' path recorded.
            footy2s(tabnum).ReadFile(open_dialog.FileName, Footy2Control.CharSetMode.Automatic)
            coloring(footy2s(tabnum))
            TCmain.SelectedTab = TABs(tabnum)
            ' With a recorded path, later saves of this tab write back without a dialog.
            TABp(tabnum) = open_dialog.FileName


        End If
        open_dialog.Dispose()
    End Sub
    Private Sub save_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles save_menu.Click
        nomal_save(TCmain.SelectedTab)
    End Sub
    ''' <summary>
    ''' Saves a tab: with a recorded path it writes straight there, otherwise it asks for a file,
    ''' records that path and renames the tab. Returns True once written and False when the dialog
    ''' is cancelled, which Close_TabA uses to ask again. No return type is declared, so the result
    ''' is an Object holding a Boolean.
    ''' </summary>
    Private Function nomal_save(ByVal tab_name As TabPage)
        ' A cleared path is Nothing, and VB string comparison treats Nothing as equal to "", so
        ' such a tab takes the dialog branch.
        If TABp(tab_name.Name) <> "" Then
            footy2s(tab_name.Name).SaveFile(TABp(tab_name.Name), Footy2Control.CharSetMode.Automatic, Footy2Control.LineMode.Automatic)
            nomal_save = True
        Else
            If save_dialog.ShowDialog() = DialogResult.OK Then

                footy2s(tab_name.Name).SaveFile(save_dialog.FileName, Footy2Control.CharSetMode.Automatic, Footy2Control.LineMode.Automatic)
                TABp(tab_name.Name) = save_dialog.FileName

                ' Renaming drops any trailing "*"; Timer1_Tick adds it back only if the editor
                ' still reports edits.
                TABs(tab_name.Name).Text = IO.Path.GetFileName(save_dialog.FileName)
                nomal_save = True
            Else
                nomal_save = False
            End If
        End If
        save_dialog.Dispose()
    End Function
    ''' <summary>
    ''' Always asks for a file, even when a path is recorded, then saves there and makes it the
    ''' tab's path and caption; a cancelled dialog changes nothing.
    ''' </summary>
    Private Sub name_save(ByVal tab_name As TabPage)
        If save_dialog.ShowDialog() = DialogResult.OK Then

            footy2s(tab_name.Name).SaveFile(save_dialog.FileName, Footy2Control.CharSetMode.Automatic, Footy2Control.LineMode.Automatic)
            TABp(tab_name.Name) = save_dialog.FileName
            TABs(tab_name.Name).Text = IO.Path.GetFileName(save_dialog.FileName)
        End If
        save_dialog.Dispose()
    End Sub

#Region "toolbar_events"
    Private Sub save_button_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles save_button.ButtonClick
        nomal_save(TCmain.SelectedTab)
    End Sub

    Private Sub new_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles new_button.Click
        newfile()
    End Sub

    Private Sub open_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles open_button.Click
        open_file()
    End Sub

    Private Sub msave_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles msave_button.Click
        nomal_save(TCmain.SelectedTab)
    End Sub

    Private Sub cnt_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cnt_button.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Cut()
    End Sub

    Private Sub copy_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles copy_button.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Copy()
    End Sub

    Private Sub paste_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles paste_button.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Paste()
    End Sub

    Private Sub undo_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles undo_button.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Undo()
    End Sub

    Private Sub redo_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles redo_button.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Redo()
    End Sub

    Private Sub search_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles search_button.Click
        Form2.Owner = Me
        Form2.Visible = False
        Form2.Show(Me)
        Form2.TabControl1.SelectedTab = Form2.TabPage1
    End Sub

    Private Sub Change_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Change_button.Click
        Form2.Owner = Me
        Form2.Visible = False
        Form2.Show(Me)
        Form2.TabControl1.SelectedTab = Form2.TabPage2
    End Sub

    Private Sub namesave_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles namesave_button.Click
        name_save(TCmain.SelectedTab)
    End Sub

    Private Sub Asave_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Asave_menu.Click
        name_save(TCmain.SelectedTab)
    End Sub
    Private Sub Allsave_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Allsave_munu.Click
        Allsave()
    End Sub

    Private Sub Allsave_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles allsave_button.Click
        Allsave()
    End Sub
    ''' <summary>
    ''' Every slot in use goes through nomal_save; a slot without a path opens the save dialog.
    ''' </summary>
    Private Sub Allsave()
        Dim r As Integer
        For r = 0 To Array.LastIndexOf(TABc, True)
            ' Free slots below the highest used one are skipped: with slots 0 and 2 open, both are
            ' saved and 1 is passed over.
            If TABc(r) Then nomal_save(TABs(r))
        Next r
    End Sub

    Private Sub closetabA_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles closetabA_button.Click
        Close_TabA()
    End Sub

    Private Sub closetabA_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles closetabA_menu.Click
        Close_TabA()
    End Sub

    Private Sub font_config_Click(ByVal sender As Object, ByVal e As EventArgs) Handles font_config.Click
        ' The dialog opens on the saved font.
        font_dialog.Font = My.Settings.font_data

        ' The font goes to all 65 editors, in use or not, so tabs opened later get it too, and it
        ' is stored for the next start.
        If font_dialog.ShowDialog() = DialogResult.OK Then
            Dim z As Integer = 0
            Do
                footy2s(z).SetFontFace(Footy2Control.FontMode.Text, font_dialog.Font.Name)
                footy2s(z).SetFontSize(font_dialog.Font.Size)
                z += 1
            Loop Until z = 65
            My.Settings.font_data = font_dialog.Font
        End If
        font_dialog.Dispose()
    End Sub

#End Region
#Region "Program_event"
    ''' <summary>
    ''' Runs the selected script through cprb.exe in the program folder, passing its path in quotes
    ''' followed by /p, such as "a.prbs" /p. An empty editor does nothing; an edited one is saved
    ''' first, and if IsEdited is still set afterwards nothing runs.
    ''' </summary>
    Private Sub run_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles run_menu.Click
        If footy2s(TCmain.SelectedTab.Name).Text = "" Then
            Return
        End If
        If footy2s(TCmain.SelectedTab.Name).IsEdited Then
            nomal_save(TCmain.SelectedTab)
            If footy2s(TCmain.SelectedTab.Name).IsEdited Then
                Return
            End If
        End If
        Try
            Process.Start(Application.StartupPath & "\cprb.exe", Chr(34) & TABp(TCmain.SelectedTab.Name) & Chr(34) & " /p")
        Catch ex As Exception
            MsgBox("cprb.exeが起動できませんでした。")
        End Try
    End Sub
#End Region

    Private Sub hp_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles hp_menu.Click
        ' Process.Start with a web or mailto address hands it to the shell, which opens the
        ' default browser or mail program.
        Process.Start("http://author-site.example/")
    End Sub

    Private Sub mailto_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mailto_menu.Click
        Process.Start("mailto:author@author-site.example")
    End Sub

    Private Sub undo_rmenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles undo_rmenu.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Undo()
    End Sub

    Private Sub redo_rmenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles redo_rmenu.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Redo()
    End Sub

    Private Sub cut_rmenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cut_rmenu.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Cut()
    End Sub

    Private Sub copy_rmenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles copy_rmenu.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Copy()
    End Sub

    Private Sub paste_rmenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles paste_rmenu.Click
        On Error Resume Next
        footy2s(TCmain.SelectedTab.Name).Paste()
    End Sub

    Private Sub closeA_rmenu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles closeA_rmenu.Click
        Close_TabA()
    End Sub
    Private Sub help_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles help_menu.Click
        Process.Start("http://author-site.example/prb/")
    End Sub
    ''' <summary>
    ''' After Yes (No is the default button), deletes each folder under the local application data
    ''' author folder whose name starts with "vediriptor", then tries to delete the author folder
    ''' itself.
    ''' </summary>
    Private Sub reset_menu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles reset_menu.Click
        Dim confMsg As MsgBoxResult
        confMsg = MsgBox("このソフトを初期化します。" + vbNewLine + "設定データ等はすべて規定値に戻りますがよろしいですか？" + vbNewLine + "(初期化後強制終了します。)", MsgBoxStyle.Critical Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, TITLE)
        If confMsg = MsgBoxResult.Yes Then
            Dim companyFolder As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\SampleAuthor"
            If IO.Directory.Exists(companyFolder) Then
                Dim dirs() As String = System.IO.Directory.GetDirectories(companyFolder)
                Dim i As Integer = 0
                For i = 0 To (dirs.Length - 1)
                    ' Names shorter than ten characters are compared whole, so they never match.
                    If Strings.Left(IO.Path.GetFileName(dirs(i)), 10) = "vediriptor" Then
                        IO.Directory.Delete(dirs(i), True)
                    End If
                Next

                Try
                    ' Without the recursive flag this throws IOException when other folders
                    ' remain, and that is caught, leaving the author folder in place.
                    IO.Directory.Delete(companyFolder)
                Catch ex As IO.IOException
                    'avoid delete
                End Try
            End If
            End
        End If
    End Sub

    ''' <summary>
    ''' Same steps as run_menu_Click, including the /p argument.
    ''' </summary>
    Private Sub debug_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles debug_button.Click
        If footy2s(TCmain.SelectedTab.Name).Text = "" Then
            Return
        End If
        If footy2s(TCmain.SelectedTab.Name).IsEdited Then
            nomal_save(TCmain.SelectedTab)
            If footy2s(TCmain.SelectedTab.Name).IsEdited Then
                Return
            End If
        End If
        Try
            Process.Start(Application.StartupPath & "\cprb.exe", Chr(34) & TABp(TCmain.SelectedTab.Name) & Chr(34) & " /p")
        Catch ex As Exception
            MsgBox("cprb.exeが起動できませんでした。")
        End Try
    End Sub

    Private Sub help_button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles help_button.Click
        Process.Start("http://author-site.example/prb/")
    End Sub

    Private Sub ToolStripStatusLabel2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripStatusLabel2.Click
        Process.Start("http://www.visualpharm.com/")
    End Sub

    ''' <summary>
    ''' Uses the same close-all loop as FormClosing, stores and saves the window settings here, and
    ''' then ends the process with Environment.Exit.
    ''' </summary>
    Private Sub exit_munu_Click(ByVal sender As Object, ByVal e As EventArgs) Handles exit_munu.Click

        Dim x As Integer = 0
        Do Until TCmain.TabCount = 0
            x = TCmain.TabCount
            Close_TabA()
            ' A cancelled prompt leaves the window open and nothing is saved.
            If x = TCmain.TabCount Then
                Return
            End If
        Loop
        If WindowState <> FormWindowState.Maximized Then
            My.Settings.Xsize = Size.Width
            My.Settings.Ysize = Size.Height

            My.Settings.BIG = False
        Else
            My.Settings.BIG = True
        End If
        ' Written explicitly because Environment.Exit ends the process without FormClosing.
        My.Settings.Save()
        Environment.Exit(0)
    End Sub
End Class
