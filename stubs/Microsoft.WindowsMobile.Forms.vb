' Stand-in for Microsoft.WindowsMobile.Forms' picture picker: wraps the framework's OpenFileDialog.
Imports System.Windows.Forms

Namespace Microsoft.WindowsMobile.Forms
    Public Class SelectPictureDialog
        Private ReadOnly dialog As New OpenFileDialog With {.Filter = "Pictures|*.jpg;*.jpeg;*.png;*.bmp;*.gif|*.*|*.*"}

        Public ReadOnly Property FileName As String
            Get
                Return dialog.FileName
            End Get
        End Property

        Public Function ShowDialog() As DialogResult
            Return dialog.ShowDialog()
        End Function
    End Class
End Namespace
