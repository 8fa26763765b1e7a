' Stand-in for InTheHand.PocketOutlook, the device's Pocket Outlook library: the members that
' oid.exe calls, over the stub store in PimStore.vb. Display is the stand-in item dialog; the
' infrared folder stands in for the infrared port and writes a line per item to standard output.
Imports PimStore

Namespace InTheHand.PocketOutlook
    Public Enum ItemType
        ITAppointment = 1
        ITContact = 2
        ITTask = 3
    End Enum

    Public Enum Folders
        Infrared
    End Enum

    Public MustInherit Class PimItem
        Inherits StoreItem

        Protected Sub New(kind As String, oid As Integer)
            MyBase.New(kind, oid)
        End Sub

        Public Sub Display()
            EditInDialog()
        End Sub
    End Class

    Public Class Appointment
        Inherits PimItem

        Friend Sub New(Optional oid As Integer = 0)
            MyBase.New("appointment", oid)
        End Sub

        Public Property Subject As String
        Public Property Start As Date
        Public Property [End] As Date
    End Class

    Public Class Contact
        Inherits PimItem

        Friend Sub New(Optional oid As Integer = 0)
            MyBase.New("contact", oid)
        End Sub

        Public Property FileAs As String
    End Class

    Public Class Task
        Inherits PimItem

        Friend Sub New(Optional oid As Integer = 0)
            MyBase.New("task", oid)
        End Sub

        Public Property Subject As String
        Public Property StartDate As Date
        Public Property DueDate As Date
    End Class

    Public Class OutlookApplication
        Implements IDisposable

        Public Function CreateAppointment() As Appointment
            Return New Appointment()
        End Function

        Public Function CreateContact() As Contact
            Return New Contact()
        End Function

        Public Function CreateTask() As Task
            Return New Task()
        End Function

        Public Function GetItemFromOid(oid As Integer, type As ItemType) As PimItem
            Select Case type
                Case ItemType.ITAppointment
                    Return New Appointment(oid)
                Case ItemType.ITContact
                    Return New Contact(oid)
                Case Else
                    Return New Task(oid)
            End Select
        End Function

        ''' <summary>
        ''' The folder argument is ignored and each call gives a new empty folder, where InTheHand's
        ''' GetDefaultFolder returns the folder that was asked for.
        ''' </summary>
        Public Function GetDefaultFolder(folder As Folders) As Folder
            Return New Folder()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class Folder
        Implements IDisposable

        Private ReadOnly queued As New List(Of String)

        Public Sub AddItemToInfraredFolder(type As ItemType, item As PimItem)
            queued.Add(item.Describe())
        End Sub

        Public Sub SendToInfrared()
            For Each line In queued
                Console.WriteLine("Infrared: " & line)
            Next
            queued.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
