' Stand-in for OpenNETCF.Phone, the device's phone: writes one line a call to standard output.
Namespace OpenNETCF.Phone
    Public NotInheritable Class Phone
        Public Shared Sub MakeCall(number As String, prompt As Boolean, calledParty As String)
            Console.WriteLine("Phone: call " & number)
        End Sub
    End Class
End Namespace
