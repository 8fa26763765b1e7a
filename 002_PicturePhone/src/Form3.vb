''' <summary>
''' Shows highResolution and openOnSelect as checkboxes, captioned in English when Sprache is not 0;
''' OK copies them back and writes settings.ini through speichern, while closing any other way
''' changes nothing.
''' </summary>
Public Class Form3
    ' The settings highResolution and openOnSelect, saved with speichern.
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CheckBox1.Checked = highResolution
        CheckBox2.Checked = openOnSelect
        If Sprache = 0 Then Exit Sub
        Me.Text = "Settings"
        CheckBox1.Text = "Save pictures at 320x240"
        CheckBox2.Text = "Open the contact when selected"
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        highResolution = CheckBox1.Checked
        openOnSelect = CheckBox2.Checked
        speichern()
        Me.Close()
    End Sub
End Class
