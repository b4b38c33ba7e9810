<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.search_label = New System.Windows.Forms.Label()
        Me.search_text = New System.Windows.Forms.TextBox()
        Me.find_prev = New System.Windows.Forms.Button()
        Me.find_next = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.replace_search_label = New System.Windows.Forms.Label()
        Me.replace_search_text = New System.Windows.Forms.TextBox()
        Me.replace_label = New System.Windows.Forms.Label()
        Me.replace_text = New System.Windows.Forms.TextBox()
        Me.replace_prev = New System.Windows.Forms.Button()
        Me.replace_next = New System.Windows.Forms.Button()
        Me.replace_all = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.search_label)
        Me.TabPage1.Controls.Add(Me.search_text)
        Me.TabPage1.Controls.Add(Me.find_prev)
        Me.TabPage1.Controls.Add(Me.find_next)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "検索"
        '
        'search_label
        '
        Me.search_label.AutoSize = True
        Me.search_label.Location = New System.Drawing.Point(8, 12)
        Me.search_label.Name = "search_label"
        Me.search_label.Text = "検索する文字列:"
        '
        'search_text
        '
        Me.search_text.Location = New System.Drawing.Point(110, 9)
        Me.search_text.Name = "search_text"
        Me.search_text.Size = New System.Drawing.Size(230, 19)
        Me.search_text.TabIndex = 0
        '
        'find_prev
        '
        Me.find_prev.Location = New System.Drawing.Point(130, 70)
        Me.find_prev.Name = "find_prev"
        Me.find_prev.Size = New System.Drawing.Size(100, 23)
        Me.find_prev.TabIndex = 1
        Me.find_prev.Text = "前を検索"
        '
        'find_next
        '
        Me.find_next.Location = New System.Drawing.Point(240, 70)
        Me.find_next.Name = "find_next"
        Me.find_next.Size = New System.Drawing.Size(100, 23)
        Me.find_next.TabIndex = 2
        Me.find_next.Text = "次を検索"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.replace_search_label)
        Me.TabPage2.Controls.Add(Me.replace_search_text)
        Me.TabPage2.Controls.Add(Me.replace_label)
        Me.TabPage2.Controls.Add(Me.replace_text)
        Me.TabPage2.Controls.Add(Me.replace_prev)
        Me.TabPage2.Controls.Add(Me.replace_next)
        Me.TabPage2.Controls.Add(Me.replace_all)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "置換"
        '
        'replace_search_label
        '
        Me.replace_search_label.AutoSize = True
        Me.replace_search_label.Location = New System.Drawing.Point(8, 12)
        Me.replace_search_label.Name = "replace_search_label"
        Me.replace_search_label.Text = "検索する文字列:"
        '
        'replace_search_text
        '
        Me.replace_search_text.Location = New System.Drawing.Point(110, 9)
        Me.replace_search_text.Name = "replace_search_text"
        Me.replace_search_text.Size = New System.Drawing.Size(230, 19)
        Me.replace_search_text.TabIndex = 0
        '
        'replace_label
        '
        Me.replace_label.AutoSize = True
        Me.replace_label.Location = New System.Drawing.Point(8, 40)
        Me.replace_label.Name = "replace_label"
        Me.replace_label.Text = "置換後の文字列:"
        '
        'replace_text
        '
        Me.replace_text.Location = New System.Drawing.Point(110, 37)
        Me.replace_text.Name = "replace_text"
        Me.replace_text.Size = New System.Drawing.Size(230, 19)
        Me.replace_text.TabIndex = 1
        '
        'replace_prev
        '
        Me.replace_prev.Location = New System.Drawing.Point(20, 70)
        Me.replace_prev.Name = "replace_prev"
        Me.replace_prev.Size = New System.Drawing.Size(100, 23)
        Me.replace_prev.TabIndex = 2
        Me.replace_prev.Text = "前を置換"
        '
        'replace_next
        '
        Me.replace_next.Location = New System.Drawing.Point(130, 70)
        Me.replace_next.Name = "replace_next"
        Me.replace_next.Size = New System.Drawing.Size(100, 23)
        Me.replace_next.TabIndex = 3
        Me.replace_next.Text = "次を置換"
        '
        'replace_all
        '
        Me.replace_all.Location = New System.Drawing.Point(240, 70)
        Me.replace_all.Name = "replace_all"
        Me.replace_all.Size = New System.Drawing.Size(100, 23)
        Me.replace_all.TabIndex = 4
        Me.replace_all.Text = "すべて置換"
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(360, 130)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "Form2"
        Me.Text = "検索と置換"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents search_label As System.Windows.Forms.Label
    Friend WithEvents search_text As System.Windows.Forms.TextBox
    Friend WithEvents find_prev As System.Windows.Forms.Button
    Friend WithEvents find_next As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents replace_search_label As System.Windows.Forms.Label
    Friend WithEvents replace_search_text As System.Windows.Forms.TextBox
    Friend WithEvents replace_label As System.Windows.Forms.Label
    Friend WithEvents replace_text As System.Windows.Forms.TextBox
    Friend WithEvents replace_prev As System.Windows.Forms.Button
    Friend WithEvents replace_next As System.Windows.Forms.Button
    Friend WithEvents replace_all As System.Windows.Forms.Button
End Class
