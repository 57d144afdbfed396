Public Class ScreenNumberForm
    Private Sub LabScreenNum_Click(sender As Object, e As EventArgs) Handles LabScreenNum.Click
        ForEachOpenClose()
    End Sub
    Private Sub ScreenNumberForm_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        ForEachOpenClose()
    End Sub
    Private Sub ForEachOpenClose()
        For Each frm As Form In My.Application.OpenForms
            ' Matches the designer-set Name, so every screen's number is hidden whichever one was
            ' clicked.
            If frm.Name.Contains("ScreenNumberForm") Then
                ' Hide keeps the form in OpenForms; closing it here would change the collection
                ' while the loop is enumerating it.
                frm.Hide()
            End If
        Next
        My.Forms.MultiBackground.ButScreenNums.Text = "Open screen numbering"
    End Sub
    Private Sub ScreenNumberForm_Load(sender As Object, e As EventArgs)

    End Sub
End Class
