''' <summary>
''' A dialog form that collects check-in comment text and records how it was dismissed: getcomment
''' reads the text box, Button2 sets a flag of 5 before closing, Button1 only closes, and escaper
''' closes the form and reports the flag.
''' </summary>
Public Class CheckinComment
    Dim cmt_box As String
    ''' <summary>
    ''' Starts at 0, and only Button2_Click changes it, to 5, so escaper returns 0 after Button1 or
    ''' any other way of closing.
    ''' </summary>
    Dim flag As Integer = 0

    Public Function getcomment() As String
        Return comment_box.Text
    End Function
    ''' <summary>
    ''' Closes the form itself, then returns 5 only if Cancel was clicked; Ok or closing the window
    ''' leaves 0.
    ''' </summary>
    Public Function escaper() As Integer
        Me.Close()
        Return flag
    End Function
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        flag = 5
        Me.Close()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub comment_box_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles comment_box.TextChanged

    End Sub

    Private Sub CheckinComment_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CheckBox1_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class
