' Form1 shown as the program shows it, under Xvfb, driven through its own menus, toolbar and
' controls. The runner is started from this folder, so Application.StartupPath finds words\ and
' cprb.exe here, as it does beside vediriptor.exe.
Public Class EditorTests

    ''' <summary>Form1, and the drop of files a user makes with the mouse.</summary>
    Private Class DropForm
        Inherits VEdiriptor.Form1

        ''' <summary>
        ''' Builds the drag event a mouse drop would raise, with the paths as a FileDrop DataObject
        ''' and Effect starting at None, and hands it to Form1's OnDragEnter so its handler sets
        ''' Effect; callers read Effect afterwards, and a folder among the paths leaves it at None.
        ''' </summary>
        Public Function Enter(ParamArray paths As String()) As DragEventArgs
            Dim e As New DragEventArgs(New DataObject(DataFormats.FileDrop, paths), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
            OnDragEnter(e)
            Return e
        End Function

        ''' <summary>
        ''' Goes through Enter first, so OnDragDrop receives the same event Form1 accepted. The Copy
        ''' assertion stops a test from dropping something the form would refuse.
        ''' </summary>
        Public Sub Drop(ParamArray paths As String())
            Dim e As DragEventArgs = Enter(paths)
            Assert.Equal(DragDropEffects.Copy, e.Effect)
            OnDragDrop(e)
        End Sub
    End Class

    ''' <summary>
    ''' Test files are written in code page 932 with no byte-order mark. An ASCII-only script has
    ''' the same bytes under UTF-8, so it reads back unchanged whichever encoding the editor picks.
    ''' </summary>
    Private Shared ReadOnly ShiftJis As Encoding = Encoding.GetEncoding(932)

    ''' <summary>
    ''' Generic, so a DropForm comes back as a DropForm. Pumping for 100 ms after Show lets Load and
    ''' the first layout run before any assertion.
    ''' </summary>
    Private Shared Function Shown(Of T As VEdiriptor.Form1)(ByVal form As T) As T
        form.Show()
        Pump(100)
        Return form
    End Function

    ''' <summary>
    ''' Runs the message loop for at least the given time, in 10 ms steps. Timers, such as Form1's
    ''' periodic update and the closer in Answering, fire on this thread only while messages are
    ''' pumped.
    ''' </summary>
    Private Shared Sub Pump(ByVal milliseconds As Integer)
        Dim stopAt As Date = Date.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop Until Date.Now > stopAt
    End Sub

    ''' <summary>Runs the action, pressing the button captioned answer in each modal window that it
    ''' opens (a message box or a file dialog), and returns how many windows there were.</summary>
    Private Shared Function Answering(ByVal answer As String, ByVal action As Action) As Integer
        Dim windows As Integer = 0
        ' A WinForms Timer ticks on the UI thread. A modal message box or dialog runs its own
        ' message loop, so the tick still reaches it while action() is blocked inside that window.
        Using closer As New Timer With {.Interval = 100}
            AddHandler closer.Tick,
                Sub()
                    ' ToList copies the modal forms, because PerformClick closes them and changes
                    ' OpenForms during the loop. First throws when no button bears the caption.
                    For Each open As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Modal).ToList()
                        windows += 1
                        open.Controls.OfType(Of Button)().First(Function(b) b.Text = answer).PerformClick()
                    Next
                End Sub
            closer.Start()
            ' The action runs synchronously. Disposing the timer when it returns means no later
            ' window is answered.
            action()
        End Using
        Return windows
    End Function

    Private Shared Function Editor(ByVal form As VEdiriptor.Form1) As Footy2Control
        ' Each tab holds its editor as its first control; this returns the editor of the selected
        ' tab.
        Return CType(form.TCmain.SelectedTab.Controls(0), Footy2Control)
    End Function

    Private Shared Function NewFile(ByVal text As String, Optional ByVal name As String = "robot.prbs") As String
        ' A fresh folder per call lets one test make the same file name twice, as the default
        ' robot.prbs is made at 136 and 138 and again at 146 and 154.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "editor-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, name)
        IO.File.WriteAllText(file, text, ShiftJis)
        Return file
    End Function

    <Fact>
    Public Sub StartShowsOneBlankTabAtTheSavedSize()
        Using form As VEdiriptor.Form1 = Shown(New VEdiriptor.Form1())
            Assert.Equal(New Size(VEdiriptor.My.MySettings.Default.Xsize, VEdiriptor.My.MySettings.Default.Ysize), form.Size)
            Assert.Equal(1, form.TCmain.TabCount)
            Assert.Equal("新しいファイル.prbs", form.TCmain.SelectedTab.Text)
            Assert.Equal("", Editor(form).Text)
        End Using
    End Sub

    <Fact>
    Public Sub NewTabFromTheMenu()
        Using form As VEdiriptor.Form1 = Shown(New VEdiriptor.Form1())
            form.newfile_menu.PerformClick()
            Assert.Equal(2, form.TCmain.TabCount)
            Assert.Same(form.TCmain.TabPages(1), form.TCmain.SelectedTab)
            Assert.Equal("新しいファイル.prbs", form.TCmain.SelectedTab.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DroppedFilesReplaceTheBlankTabAndShowTheirKeywordsColoured()
        Using form As DropForm = Shown(New DropForm())
            ' The first dropped file takes the untouched blank tab and the second opens a new tab.
            ' The new tab ends up selected, which is why Editor(form) shows "Wait 5".
            form.Drop(NewFile("Motor 1, 2 ' go", "a.prbs"), NewFile("Wait 5", "b.prbs"))
            Assert.Equal({"a.prbs", "b.prbs"}, form.TCmain.TabPages.Cast(Of TabPage)().Select(Function(t) t.Text))
            Dim first As Footy2Control = CType(form.TCmain.TabPages(0).Controls(0), Footy2Control)
            Assert.Equal("Motor 1, 2 ' go", first.Text)
            Assert.Equal("Wait 5", Editor(form).Text)
            ' In "Motor 1, 2 ' go", the keyword Motor spans 0 to 4 (length 5). The comment starts
            ' at index 11 and runs to the end of the line (length 4).
            first.Select(0, 5)
            Assert.Equal(Color.SlateBlue, first.SelectionColor)
            first.Select(11, 4)
            Assert.Equal(Color.ForestGreen, first.SelectionColor)
        End Using
    End Sub

    <Fact>
    Public Sub AFolderIsNotTakenAndAnEditedBlankTabStays()
        Using form As DropForm = Shown(New DropForm())
            ' One folder among the paths is enough for the whole drop to be refused.
            Assert.Equal(DragDropEffects.None, form.Enter(NewFile("Wait 5"), Path.GetTempPath()).Effect)
            ' Typing into the blank tab makes it edited, so the next drop opens beside it instead
            ' of replacing it.
            Editor(form).SelectedText = "Wait 1"
            form.Drop(NewFile("Wait 5"))
            Assert.Equal({"新しいファイル.prbs", "robot.prbs"}, form.TCmain.TabPages.Cast(Of TabPage)().Select(Function(t) t.Text))
        End Using
    End Sub

    <Fact>
    Public Sub SaveWritesTheEditedTabBackToItsFile()
        Using form As DropForm = Shown(New DropForm())
            Dim file As String = NewFile("' 前進" & vbCrLf & "Motor 1, 1" & vbCrLf)
            form.Drop(file)
            ' The caret sits at 0 after the drop. The editor holds line ends as LF, and saving
            ' turns each one into this file's CRLF, so the expected bytes use CRLF throughout.
            Editor(form).SelectedText = "Wait 9" & vbLf
            form.save_menu.PerformClick()
            Assert.Equal(ShiftJis.GetBytes("Wait 9" & vbCrLf & "' 前進" & vbCrLf & "Motor 1, 1" & vbCrLf), IO.File.ReadAllBytes(file))

            ' Save all passes over the closed slot between the two files, so no dialog opens.
            form.newfile_menu.PerformClick()
            Dim second As String = NewFile("Wait 1")
            form.Drop(second)
            form.TCmain.SelectedIndex = 1
            form.closetabA_menu.PerformClick()
            CType(form.TCmain.TabPages(1).Controls(0), Footy2Control).SelectedText = "Wait 2 "
            ' Zero windows means the save ran without a dialog; Cancel would only have dismissed
            ' one if it had appeared.
            Assert.Equal(0, Answering("Cancel", Sub() form.Allsave_munu.PerformClick()))
            Assert.Equal("Wait 2 Wait 1", IO.File.ReadAllText(second, ShiftJis))
        End Using
    End Sub

    <Fact>
    Public Sub SaveAsksForAPathWhereTheTabHoldsNoFile()
        Using form As DropForm = Shown(New DropForm())
            ' A new tab in the slot of an edited file closed with No
            Dim closed As String = NewFile("Motor 1, 1")
            form.newfile_menu.PerformClick()
            form.Drop(closed)
            Editor(form).SelectedText = "Wait 1"
            Assert.Equal(1, Answering("No", Sub() form.closetabA_menu.PerformClick()))
            form.newfile_menu.PerformClick()
            Editor(form).SelectedText = "Wait 2"
            ' This tab has no path, so saving opens a file dialog. Cancel leaves the tab unsaved.
            Assert.Equal(1, Answering("Cancel", Sub() form.save_menu.PerformClick()))
            ' A dropped file that could not be read
            Dim locked As String = NewFile("Motor 2, 2")
            ' FileShare.None makes Form1's read of the file fail. The tab it leaves has no file
            ' behind it, so saving asks for a path and the locked file keeps its content.
            Using New FileStream(locked, FileMode.Open, FileAccess.Read, FileShare.None)
                form.Drop(locked)
            End Using
            Editor(form).SelectedText = "Wait 3"
            Assert.Equal(1, Answering("Cancel", Sub() form.save_menu.PerformClick()))
            Assert.Equal("Motor 1, 1", IO.File.ReadAllText(closed, ShiftJis))
            Assert.Equal("Motor 2, 2", IO.File.ReadAllText(locked, ShiftJis))
        End Using
    End Sub

    <Fact>
    Public Sub EachSecondTheCaptionsMarkEditedTabsAndTheStatusBarShowsTheLine()
        Using form As DropForm = Shown(New DropForm())
            form.Drop(NewFile("Motor 1, 1" & vbCrLf))
            Editor(form).Select(11, 0)
            Editor(form).SelectedText = "Wait 9"
            ' 1200 ms gives the once-a-second caption and status update at least one run.
            Pump(1200)
            Assert.Equal("robot.prbs*", form.TCmain.SelectedTab.Text)
            Assert.Equal("Line:2", form.line_show.Text)
            ' Saving clears IsEdited, so the next update drops the star from the caption.
            form.save_button.PerformButtonClick()
            Pump(1200)
            Assert.Equal("robot.prbs", form.TCmain.SelectedTab.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheLastTabClosesTheWindowAndStoresItsSize()
        ' No Using here: closing the last tab disposes the form itself.
        Dim form As VEdiriptor.Form1 = Shown(New VEdiriptor.Form1())
        form.newfile_menu.PerformClick()
        form.closetabA_menu.PerformClick()
        Assert.Equal(1, form.TCmain.TabCount)
        form.Size = New Size(700, 500)
        ' The tab closed here is the only one left, so the window closes and stores its 700 by 500
        ' size in the settings.
        form.closetabA_button.PerformClick()
        Pump(1500)
        Assert.True(form.IsDisposed)
        Assert.Equal(700, VEdiriptor.My.MySettings.Default.Xsize)
        Assert.Equal(500, VEdiriptor.My.MySettings.Default.Ysize)
    End Sub

    <Fact>
    Public Sub CutAndPasteThroughTheMenu()
        Using form As VEdiriptor.Form1 = Shown(New VEdiriptor.Form1())
            Editor(form).SelectedText = "abc"
            ' Selects "b". Cut leaves "ac", and pasting at offset 2, the end, gives "acb".
            Editor(form).Select(1, 1)
            form.cut_menu.PerformClick()
            Assert.Equal("ac", Editor(form).Text)
            Editor(form).Select(2, 0)
            form.paste_menu.PerformClick()
            Assert.Equal("acb", Editor(form).Text)
        End Using
    End Sub

    <Fact>
    Public Sub SearchAndReplaceThroughForm2()
        Using form As VEdiriptor.Form1 = Shown(New VEdiriptor.Form1())
            Editor(form).SelectedText = "ab ab ab"
            Editor(form).Select(0, 0)
            form.q_search_menu.PerformClick()
            ' The search window opens owned by Form1, which is how OwnedForms finds it.
            Dim search As VEdiriptor.Form2 = CType(form.OwnedForms.Single(), VEdiriptor.Form2)
            search.search_text.Text = "ab"
            ' "ab ab ab" has matches at 0, 3 and 6. The first press selects 0..2. The second
            ' searches past that selection and lands on 3. find_prev then searches backward from
            ' before 3 and returns to 0.
            search.find_next.PerformClick()
            search.find_next.PerformClick()
            Assert.Equal(3, Editor(form).SelectionStart)
            Assert.Equal(2, Editor(form).SelectionLength)
            search.find_prev.PerformClick()
            Assert.Equal(0, Editor(form).SelectionStart)

            Editor(form).Select(0, 0)
            form.q_change_menu.PerformClick()
            search.replace_search_text.Text = "ab"
            search.replace_text.Text = "X"
            ' Starting from the caret at 0, only the first "ab" is replaced.
            search.replace_next.PerformClick()
            Assert.Equal("X ab ab", Editor(form).Text)
            ' Replace all shows one message box, answered with OK.
            Assert.Equal(1, Answering("OK", Sub() search.replace_all.PerformClick()))
            Assert.Equal("X X X", Editor(form).Text)
            search.Close()
        End Using
    End Sub

    <Fact>
    Public Sub RunStartsCprbWhichSendsTheSavedScript()
        ' An empty file in a fresh folder, with HID_DEVICES naming that folder. The variable is
        ' set on this process, so the program started by run inherits it.
        Dim devices As String = Path.GetDirectoryName(NewFile("", "2431_0311_robot"))
        Environment.SetEnvironmentVariable("HID_DEVICES", devices)
        Using form As DropForm = Shown(New DropForm())
            form.Drop(NewFile("Motor 10, 20" & vbCrLf))
            form.run_menu.PerformClick()
            Dim reports As String = ""
            ' Polls for up to 600 × 100 ms, about 60 seconds, until a report is written into the
            ' device file.
            For i As Integer = 1 To 600
                Pump(100)
                reports = IO.File.ReadAllText(Path.Combine(devices, "2431_0311_robot"))
                If reports.Length > 0 Then Exit For
            Next
            Assert.StartsWith("000100002000000000010A1400FFFFFFFF", reports)
        End Using
    End Sub
End Class
