Imports Microsoft.WindowsMobile.PocketOutlook

Public Class Form4
    ' An SMS to the number nrx.
    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' nrx has to be set before the form loads; the number can still be edited before sending.
        TextBox1.Text = nrx
        If Sprache = 0 Then Exit Sub
        Me.Text = "Send SMS"
        Label1.Text = "Number:"
        Button1.Text = "Send"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Errors in building or sending are passed over and the form closes either way, with no
        ' message.
        On Error Resume Next
        Dim sms As New SmsMessage(TextBox1.Text, TextBox2.Text)
        sms.Send()
        Me.Close()
    End Sub
End Class
