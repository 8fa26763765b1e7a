Imports System.IO

' oid.exe's jobs, run through Module1.main with an oid.ini beside the program.
Public Class OidTests
    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts with an empty store, no
    ''' oid.ini, contacts.ini or settings.ini, and no Refresh value.
    ''' </summary>
    Public Sub New()
        Reset()
    End Sub

    ''' <summary>
    ''' The lines become oid.ini: the job, the OID, and for newapp the start and end; main then runs
    ''' in this process, so its dialogs reach Answer.
    ''' </summary>
    Private Sub RunOid(ParamArray lines() As String)
        File.WriteAllLines(Path.Combine(Bin, "oid.ini"), lines)
        OID.Module1.main()
    End Sub

    <Fact>
    Public Sub NewAppointmentIsStoredShownAndFlagged()
        Answer(Edit())
        RunOid("newapp", "0", "2026-12-14 09:00", "2026-12-14 10:30")
        Assert.Equal({"appointment 1 New..."}, Answered)
        ' Sorted because Save writes the properties in reflection order; dates come back in the
        ' round-trip format with seven fraction digits.
        Assert.Equal({"End=2026-12-14T10:30:00.0000000", "Start=2026-12-14T09:00:00.0000000", "Subject=New..."}, Stored(1, "appointment").OrderBy(Function(l) l))
        Assert.Equal(1, RefreshFlag())
    End Sub

    <Fact>
    Public Sub NewContactIsStoredShownAndFlagged()
        ' The task file at OID 4 makes the new contact 5: Save takes the highest number among all
        ' files in the folder, of any kind, plus one.
        Store(4, "task", "Subject=Older")
        Answer(Edit())
        RunOid("newcon", "0", "", "")
        Assert.Equal({"contact 5 New..."}, Answered)
        Assert.Equal({"FileAs=New..."}, Stored(5, "contact"))
        Assert.Equal(1, RefreshFlag())
    End Sub

    <Fact>
    Public Sub NewTaskIsStoredShownAndFlagged()
        Answer(Edit())
        RunOid("newtas", "0", "", "")
        Assert.Equal({"task 1 New..."}, Answered)
        Assert.Contains("Subject=New...", Stored(1, "task"))
        Assert.Equal(1, RefreshFlag())
    End Sub

    <Fact>
    Public Sub OpenAppointmentFlagsOnlyAChange()
        Store(7, "appointment", "Subject=Meeting", "Start=2026-12-14T09:00:00", "End=2026-12-14T10:00:00")
        Answer(Edit())
        RunOid("app", "7", "", "")
        ' The item dialog rewrites the file even when nothing was edited, yet an unchanged close
        ' must leave Refresh unset.
        Assert.Null(RefreshFlag())
        ' End moves from 10:00 to 11:00, which the stored line below checks.
        Answer(Edit(Sub(item) item.End = item.End.AddHours(1)))
        RunOid("open", "7", "", "")
        Assert.Equal({"appointment 7 Meeting", "appointment 7 Meeting"}, Answered)
        Assert.Contains("End=2026-12-14T11:00:00.0000000", Stored(7, "appointment"))
        Assert.Equal(1, RefreshFlag())
    End Sub

    <Fact>
    Public Sub OpenContactFlagsOnlyAChangedFileAs()
        Store(3, "contact", "FileAs=Anna")
        Answer(Edit())
        RunOid("con", "3", "", "")
        Assert.Null(RefreshFlag())
        Answer(Edit(Sub(item) item.FileAs = "Anna Berg"))
        RunOid("con", "3", "", "")
        ' Both captions read Anna, as Describe titles the dialog before the grid edits FileAs.
        Assert.Equal({"contact 3 Anna", "contact 3 Anna"}, Answered)
        Assert.Equal({"FileAs=Anna Berg"}, Stored(3, "contact"))
        Assert.Equal(1, RefreshFlag())
    End Sub

    <Fact>
    Public Sub OpenTaskFlagsOnlyAChange()
        Store(2, "task", "Subject=Report", "StartDate=2026-12-14T00:00:00", "DueDate=2026-12-18T00:00:00")
        Answer(Edit())
        RunOid("tas", "2", "", "")
        Assert.Null(RefreshFlag())
        Answer(Edit(Sub(item) item.DueDate = #12/21/2026#))
        RunOid("tas", "2", "", "")
        Assert.Equal({"task 2 Report", "task 2 Report"}, Answered)
        Assert.Contains("DueDate=2026-12-21T00:00:00.0000000", Stored(2, "task"))
        Assert.Equal(1, RefreshFlag())
    End Sub

    <Fact>
    Public Sub IrBeamsTheAppointment()
        Store(4, "appointment", "Subject=Meeting")
        Store(5, "appointment", "Subject=Other")
        ' Only the appointment named by OID 4 is beamed, although 5 is stored too.
        Assert.Equal("Infrared: appointment 4 Meeting", Output(Sub() RunOid("ir", "4")).Trim())
        Assert.Null(RefreshFlag())
    End Sub

    <Fact>
    Public Sub IrcontBeamsTheContact()
        Store(6, "contact", "FileAs=Anna")
        Assert.Equal("Infrared: contact 6 Anna", Output(Sub() RunOid("ircont", "6")).Trim())
    End Sub

    <Fact>
    Public Sub WithoutOidIniNothingHappens()
        OID.Module1.main()
        ' The store folder is created on any access to the store, so its absence shows main never
        ' touched it.
        Assert.False(Directory.Exists(PimFolder))
        Assert.Null(RefreshFlag())
    End Sub
End Class
