''' <summary>
''' Dialog that collects a comment: after it closes, the caller reads the typed text through
''' getcomment, whether Button1 confirmed it through escaper, and the checkbox state through
''' titleupdate.
''' </summary>
Public Class CheckoutComment
    Dim cmt_box As String
    Dim flag As Integer = 0
    Private titlesync As Boolean = False
    Public Function getcomment() As String
        Return comment_box.Text
    End Function
    Public Function titleupdate() As Integer
        ' Visual Basic converts True to -1 here, so a checked box returns -1 and an unchecked one
        ' 0.
        Return titlesync
    End Function
    Public Function escaper() As Integer
        Me.Close()
        Return flag
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only this button sets flag to 1, so closing by Button2 leaves escaper returning 0.
        flag = 1
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()

    End Sub

    Private Sub comment_box_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comment_box.TextChanged

    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        titlesync = CheckBox1.Checked
    End Sub
End Class
