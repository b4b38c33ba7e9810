''' <summary>
''' The search and replace window. Form1 shows it with itself as owner; each button hands its
''' action to the owner's f2_sys: 0 find next, 1 find previous, 2 replace previous, 3 replace next,
''' 4 replace all.
''' </summary>
Public Class Form2

    Private Sub find_prev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles find_prev.Click
        CType(Owner, Form1).f2_sys(1, search_text.Text)
    End Sub

    Private Sub find_next_Click(ByVal sender As Object, ByVal e As EventArgs) Handles find_next.Click
        CType(Owner, Form1).f2_sys(0, search_text.Text)
    End Sub

    Private Sub replace_prev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles replace_prev.Click
        CType(Owner, Form1).f2_sys(2, replace_search_text.Text, replace_text.Text)
    End Sub

    Private Sub replace_next_Click(ByVal sender As Object, ByVal e As EventArgs) Handles replace_next.Click
        CType(Owner, Form1).f2_sys(3, replace_search_text.Text, replace_text.Text)
    End Sub

    Private Sub replace_all_Click(ByVal sender As Object, ByVal e As EventArgs) Handles replace_all.Click
        CType(Owner, Form1).f2_sys(4, replace_search_text.Text, replace_text.Text)
    End Sub
End Class
