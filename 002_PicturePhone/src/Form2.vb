Imports Microsoft.WindowsMobile.PocketOutlook

Public Class Form2
    ' The picture of the contact at pid, loaded each time the form is shown. A click closes it.
    Private Sub Form2_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        On Error Resume Next
        If Not Me.Visible Then Exit Sub
        If Sprache = 1 Then Me.Text = "Picture"
        Dim outlook As New OutlookSession()
        PictureBox1.Image = outlook.Contacts.Items(pid).Picture
        outlook.Dispose()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        Me.Close()
    End Sub
End Class
