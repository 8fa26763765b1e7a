' Stand-in for Microsoft.WindowsMobile.PocketOutlook, the device's Pocket Outlook library: the
' members that Picture Phone calls, over the stub store in PimStore.vb, so its contacts are the ones
' oid.exe finds by OID. ShowDialog is the stand-in item dialog; SmsMessage stands in for the phone's
' SMS and writes one line a message to standard output.
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.IO
Imports PimStore

Namespace Microsoft.WindowsMobile.PocketOutlook
    Public Class ItemId
        Private ReadOnly oid As Integer

        Friend Sub New(oid As Integer)
            Me.oid = oid
        End Sub

        Public Overrides Function ToString() As String
            Return oid.ToString()
        End Function
    End Class

    Public MustInherit Class PimItem
        Inherits StoreItem

        Protected Sub New(kind As String, oid As Integer)
            MyBase.New(kind, oid)
        End Sub

        Public ReadOnly Property ItemId As ItemId
            Get
                Return New ItemId(Oid)
            End Get
        End Property

        Public Sub ShowDialog()
            EditInDialog()
        End Sub
    End Class

    Public Class Contact
        Inherits PimItem

        Public Sub New()
            MyBase.New("contact", 0)
        End Sub

        Friend Sub New(oid As Integer)
            MyBase.New("contact", oid)
        End Sub

        Public Property FileAs As String
        Public Property BusinessTelephoneNumber As String
        Public Property Business2TelephoneNumber As String
        Public Property BusinessFaxNumber As String
        Public Property AssistantTelephoneNumber As String
        Public Property CarTelephoneNumber As String
        Public Property CompanyTelephoneNumber As String
        Public Property HomeTelephoneNumber As String
        Public Property Home2TelephoneNumber As String
        Public Property HomeFaxNumber As String
        Public Property PagerNumber As String
        Public Property MobileTelephoneNumber As String
        Public Property RadioTelephoneNumber As String
        Public Property Email1Address As String
        Public Property Email2Address As String
        Public Property Email3Address As String

        ' The stored picture, or Nothing where the contact has none.
        Public ReadOnly Property Picture As Bitmap
            Get
                If Not File.Exists(PictureFile) Then Return Nothing
                ' A copy made in memory: Mono's PictureBox only redraws at once for such a bitmap.
                Using loaded As New Bitmap(New MemoryStream(File.ReadAllBytes(PictureFile)))
                    Return New Bitmap(loaded)
                End Using
            End Get
        End Property

        Public Sub SetPicture(path As String)
            Using source As New Bitmap(path)
                source.Save(PictureFile, ImageFormat.Jpeg)
            End Using
        End Sub
    End Class

    Public Class ContactCollection
        Private ReadOnly oids As List(Of Integer) = StoreItem.Oids("contact")

        Public ReadOnly Property Count As Integer
            Get
                Return oids.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As Contact
            Get
                Return New Contact(oids(index))
            End Get
        End Property

        Public Sub Add(item As Contact)
            item.Save()
            oids.Add(item.Oid)
        End Sub
    End Class

    Public Class ContactFolder
        Public ReadOnly Property Items As ContactCollection
            Get
                Return New ContactCollection()
            End Get
        End Property
    End Class

    Public Class OutlookSession
        Implements IDisposable

        Public ReadOnly Property Contacts As New ContactFolder()

        ''' <summary>
        ''' Empty in this stub, so nothing is released; the library's OutlookSession frees its
        ''' Pocket Outlook session on Dispose.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class SmsMessage
        Private ReadOnly number As String
        Private ReadOnly body As String

        Public Sub New(number As String, body As String)
            Me.number = number
            Me.body = body
        End Sub

        Public Sub Send()
            Console.WriteLine("SMS to " & number & ": " & body)
        End Sub
    End Class
End Namespace
