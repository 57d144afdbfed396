Public Class ScreenNumberForm
    Private Sub LabScreenNum_Click(sender As Object, e As EventArgs) Handles LabScreenNum.Click
        ForEachOpenClose()
    End Sub
    Private Sub ScreenNumberForm_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        ForEachOpenClose()
    End Sub
    Private Sub ForEachOpenClose()
        For Each frm As Form In My.Application.OpenForms.Cast(Of Form).ToArray()
            ' Matches the designer-set Name, so every screen's number is closed whichever one was
            ' clicked.
            If frm.Name.Contains("ScreenNumberForm") Then
                ' Closing removes the form from OpenForms, so the loop runs over a copy of it.
                frm.Close()
            End If
        Next
        My.Forms.MultiBackground.ButScreenNums.Text = "Open screen numbering"
    End Sub
    Private Sub ScreenNumberForm_Load(sender As Object, e As EventArgs)

    End Sub
End Class
