' Stand-in for the Pocket PC's PIM store, shared by the InTheHand.PocketOutlook and
' Microsoft.WindowsMobile.PocketOutlook stand-ins; not the device's store. Each item is a file
' <OID>.<kind> (appointment, contact, task) in the folder "pim" beside this assembly, with one
' line Name=Value for each of its public properties; a contact's picture is <OID>.jpg beside it.
' OIDs are numbers, unique across kinds. EditInDialog stands in for the device's item dialog.
Imports System.Globalization
Imports System.IO
Imports System.Windows.Forms

Namespace PimStore
    Public MustInherit Class StoreItem
        Implements IDisposable

        Private ReadOnly kind As String
        Friend Oid As Integer

        Protected Sub New(kind As String, oid As Integer)
            Me.kind = kind
            Me.Oid = oid
            If oid = 0 Then Return
            For Each line In File.ReadAllLines(ItemFile)
                Dim pair = line.Split(New Char() {"="c}, 2)
                Dim prop = Me.GetType().GetProperty(pair(0))
                If prop Is Nothing OrElse Not prop.CanWrite Then Continue For
                If prop.PropertyType Is GetType(Date) Then
                    prop.SetValue(Me, Date.Parse(pair(1), CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind))
                Else
                    prop.SetValue(Me, pair(1))
                End If
            Next
        End Sub

        Friend Shared ReadOnly Property Folder As String
            Get
                Dim path = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(StoreItem).Assembly.Location), "pim")
                Directory.CreateDirectory(path)
                Return path
            End Get
        End Property

        ' The OIDs of one kind, oldest first.
        Friend Shared Function Oids(kind As String) As List(Of Integer)
            Return Directory.GetFiles(Folder, "*." & kind).Select(Function(f) CInt(Path.GetFileNameWithoutExtension(f))).OrderBy(Function(o) o).ToList()
        End Function

        Private ReadOnly Property ItemFile As String
            Get
                Return Path.Combine(Folder, Oid & "." & kind)
            End Get
        End Property

        Friend ReadOnly Property PictureFile As String
            Get
                Return Path.Combine(Folder, Oid & ".jpg")
            End Get
        End Property

        ' Kind, OID and FileAs or Subject, whichever the kind has.
        Friend Function Describe() As String
            Dim title = Me.GetType().GetProperty("FileAs")
            If title Is Nothing Then title = Me.GetType().GetProperty("Subject")
            Return kind & " " & Oid & " " & CStr(title.GetValue(Me))
        End Function

        ' Writes the item, giving a new one the next free OID.
        Public Sub Save()
            If Oid = 0 Then Oid = Directory.GetFiles(Folder).Select(Function(f) CInt(Path.GetFileName(f).Split("."c)(0))).DefaultIfEmpty(0).Max() + 1
            Dim lines As New List(Of String)
            For Each prop In Me.GetType().GetProperties()
                If Not prop.CanWrite Then Continue For
                Dim value = prop.GetValue(Me)
                If TypeOf value Is Date Then value = CDate(value).ToString("o", CultureInfo.InvariantCulture)
                lines.Add(prop.Name & "=" & CStr(value))
            Next
            File.WriteAllLines(ItemFile, lines)
        End Sub

        Public Sub Delete()
            File.Delete(ItemFile)
            File.Delete(PictureFile)
        End Sub

        ' A plain modal dialog with a PropertyGrid on the item, which is saved when it closes.
        Protected Sub EditInDialog()
            Using dialog As New Form With {.Text = Describe(), .Width = 320, .Height = 400}
                dialog.Controls.Add(New PropertyGrid With {.Dock = DockStyle.Fill, .SelectedObject = Me})
                dialog.ShowDialog()
            End Using
            Save()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
