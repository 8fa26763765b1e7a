Imports System.Drawing
Imports System.IO

' Picture Phone's jobs, through Form1 as the program builds it, on the seeded store.
Public Class PicturePhoneTests
    Private ReadOnly contactsIni As String = Path.Combine(Bin, "contacts.ini")

    ''' <summary>
    ''' Each test gets a new instance, so each starts from the five seeded contacts, of which Person
    ''' 3 has no picture, and with no ini files.
    ''' </summary>
    Public Sub New()
        Reset()
        Seed()
    End Sub

    Private Shared Function Names(form As Picture_Phone.Form1) As String()
        Return form.ListView1.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text).ToArray()
    End Function

    <Fact>
    Public Sub StartListsThreeContactsWithPictures()
        Dim form = StartPicturePhone()
        Assert.Equal({"Shareware..."}, Answered)
        ' The list stops at three, and Person 3 is passed over for lacking a picture, so the
        ' collection positions taken are 0, 1 and 3.
        Assert.Equal({"Person 1", "Person 2", "Person 4"}, Names(form))
        Assert.Equal(3, form.ImageList1.Images.Count)
        Assert.Equal("4|5", form.Label1.Text)
        ' contacts.ini holds the count of positions, the positions, then the contact total: 3,
        ' then 0, 1, 3, then 5.
        Assert.Equal({"3", "0", "1", "3", "5"}, File.ReadAllLines(contactsIni))
    End Sub

    <Fact>
    Public Sub NextStartTakesThePositionsFromContactsIni()
        ' Two saved positions, 4 and 0, with a total of 5.
        File.WriteAllLines(contactsIni, {"2", "4", "0", "5"})
        Dim form = StartPicturePhone()
        ' Listed in the file's order, Person 5 then Person 1, without scanning the store.
        Assert.Equal({"Person 5", "Person 1"}, Names(form))
        Assert.Equal("2|5", form.Label1.Text)
        ' A contact removed while the program is closed makes the saved positions stale.
        form.Close()
        File.Delete(Path.Combine(PimFolder, "1.contact"))
        ' With contact 1 gone the store holds four contacts, Person 2 to 5 at positions 0 to 3, so
        ' the saved positions no longer fit and the expected list is what a new scan gives.
        form = StartPicturePhone()
        Assert.Equal({"Person 2", "Person 4", "Person 5"}, Names(form))
    End Sub

    <Fact>
    Public Sub SelectingAContactShowsPictureSizeAndNumbers()
        ' Rewrites contact 2 without its mobile number and first address, keeping its picture
        ' file.
        Store(2, "contact", "FileAs=Person 2", "BusinessFaxNumber=030 9", "HomeTelephoneNumber=030 8", "Email2Address=b@example.org")
        Dim form = StartPicturePhone()
        Tap(form, form.ListView1, 1)
        Assert.True(form.PictureBox1.Visible)
        Assert.Equal(New Size(72, 54), form.PictureBox1.Image.Size)
        Assert.Equal("72x54", form.Label1.Text)
        ' Only the filled fields are listed, each with the icon index for its kind: 0 business
        ' fax, 1 home phone, 6 second address.
        Assert.Equal({"030 9|0", "030 8|1", "b@example.org|6"}, form.ListView2.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & "|" & i.ImageIndex))
    End Sub

    <Fact>
    Public Sub OpenEditsTheSelectedContact()
        Dim form = StartPicturePhone()
        Tap(form, form.ListView1, 2)
        Answer(Edit(Sub(item) item.FileAs = "Anna"))
        form.MenuItem3.PerformClick()
        ' The caption keeps the old name, as the dialog is titled before the edit; the list entry
        ' shows the new one once it closes.
        Assert.Equal("contact 4 Person 4", Answered.Last())
        Assert.Equal("Anna", form.ListView1.Items(2).Text)
        Assert.Contains("FileAs=Anna", Stored(4, "contact"))
    End Sub

    <Fact>
    Public Sub NewAddsAContactAndThePollRebuildsTheList()
        Dim form = StartPicturePhone()
        Answer(Edit(Sub(item) item.FileAs = "Zoe"))
        form.MenuItem7.PerformClick()
        ' The new contact gets OID 6, one above the five seeded ones, and opens under the name
        ' Neu....
        Assert.Equal("contact 6 Neu...", Answered.Last())
        Assert.Contains("FileAs=Zoe", Stored(6, "contact"))
        ' Only the poll changes the label: the part after the bar follows the live contact count,
        ' now 6; Pump waits up to ten seconds for it.
        Assert.True(Pump(Function() form.Label1.Text = "4|6"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheContactOnlyWhenConfirmed()
        Dim form = StartPicturePhone()
        Tap(form, form.ListView1, 0)
        Answer(Press("No"))
        form.MenuItem6.PerformClick()
        ' Answering No leaves all three entries.
        Assert.Equal(3, form.ListView1.Items.Count)
        Answer(Press("Yes"))
        form.MenuItem6.PerformClick()
        ' Skip(1) leaves out the shareware notice of the start.
        Assert.Equal({"Delete...", "Delete..."}, Answered.Skip(1))
        Assert.False(File.Exists(Path.Combine(PimFolder, "1.contact")))
        ' The entry goes at once; the poll then sees four contacts instead of five and refills the
        ' list with Person 5.
        Assert.Equal({"Person 2", "Person 4"}, Names(form))
        Assert.True(Pump(Function() Names(form).SequenceEqual({"Person 2", "Person 4", "Person 5"})))
    End Sub

    <Fact>
    Public Sub MenuRefreshRescansTheStore()
        ' One saved position, 4, with a total of 5.
        File.WriteAllLines(contactsIni, {"1", "4", "5"})
        Dim form = StartPicturePhone()
        ' Person 3 gets its picture after the start, so only a rescan can list it.
        Picture(Path.Combine(PimFolder, "3.jpg"), 72, 54, Color.Blue)
        form.MenuItem8.PerformClick()
        Assert.Equal({"Person 1", "Person 2", "Person 3"}, Names(form))
        ' Three positions, 0, 1 and 2, then the total 5.
        Assert.Equal({"3", "0", "1", "2", "5"}, File.ReadAllLines(contactsIni))
    End Sub

    <Fact>
    Public Sub ContextRefreshReloadsTheSelectedItem()
        Dim form = StartPicturePhone()
        Tap(form, form.ListView1, 1)
        Store(2, "contact", "FileAs=Bert")
        Picture(Path.Combine(PimFolder, "2.jpg"), 64, 48, Color.Blue)
        ' The context refresh rereads the selected contact: its new name, its new 64x48 picture,
        ' and the image list still at three, so the picture is replaced rather than added.
        form.MenuItem10.PerformClick()
        Assert.Equal("Bert", form.ListView1.Items(1).Text)
        Assert.Equal(New Size(64, 48), form.PictureBox1.Image.Size)
        Assert.Equal(3, form.ImageList1.Images.Count)
    End Sub

    <Fact>
    Public Sub ChangePictureFitsLandscapeAndPortraitFiles()
        Dim form = StartPicturePhone()
        Tap(form, form.ListView1, 0)
        ' A 400x200 blue picture goes into the low-resolution 72x54 size; the pixel at the left
        ' edge halfway down must be blue.
        Answer(Choose(Picture(Path.Combine(Bin, "landscape.jpg"), 400, 200, Color.Blue), "Open"))
        form.MenuItem34.PerformClick()
        Using stored As New Bitmap(Path.Combine(PimFolder, "1.jpg"))
            Assert.Equal(New Size(72, 54), stored.Size)
            Assert.InRange(stored.GetPixel(2, 27).B, 200, 255)
        End Using
        ' Set as Form3's first checkbox would set it, so the next picture is stored at 320x240.
        Picture_Phone.Module2.highResolution = True
        Answer(Choose(Picture(Path.Combine(Bin, "portrait.jpg"), 300, 400, Color.Blue), "Open"))
        form.MenuItem34.PerformClick()
        Using stored As New Bitmap(Path.Combine(PimFolder, "1.jpg"))
            Assert.Equal(New Size(320, 240), stored.Size)
            ' 300x400 scaled to 240 high is 180 wide, centred from x 70 to 250, so x 20 lies
            ' outside the picture and the test expects a red value of 118 to 138 there, and blue
            ' at the centre.
            Assert.InRange(stored.GetPixel(20, 120).R, 118, 138)
            Assert.InRange(stored.GetPixel(160, 120).B, 200, 255)
        End Using
        Assert.Equal(New Size(320, 240), form.PictureBox1.Image.Size)
    End Sub

    <Fact>
    Public Sub SavePictureAsAddsJpgWhereTheNameHasNoDot()
        ' The name has no dot, so the saved file must be this path with .jpg added.
        Dim file = Path.Combine(Path.GetTempPath(), "picturephone-saved")
        ' Clears a file left by an earlier run.
        IO.File.Delete(file & ".jpg")
        Dim form = StartPicturePhone()
        Tap(form, form.ListView1, 0)
        Answer(Choose(file, "Save"))
        form.MenuItem41.PerformClick()
        Using saved As Image = Image.FromFile(file & ".jpg")
            Assert.Equal(Imaging.ImageFormat.Jpeg, saved.RawFormat)
        End Using
    End Sub

    <Fact>
    Public Sub FullPictureShowsTheSelectedContactEachTime()
        Dim form = StartPicturePhone()
        Dim shown As New List(Of Integer)
        Dim look As Action(Of Form) = Sub(dialog)
                                          ' Reads the red of one pixel: Seed gave contact i a red
                                          ' of i*50, so Person 1 gives about 50 and Person 4 about
                                          ' 200, with room for JPEG loss.
                                          shown.Add(CType(CType(dialog, Picture_Phone.Form2).PictureBox1.Image, Bitmap).GetPixel(5, 5).R)
                                          dialog.Close()
                                      End Sub
        Tap(form, form.ListView1, 0)
        Answer(look)
        form.MenuItem32.PerformClick()
        Tap(form, form.ListView1, 2)
        Answer(look)
        form.MenuItem32.PerformClick()
        Assert.InRange(shown(0), 40, 60)
        Assert.InRange(shown(1), 190, 210)
    End Sub

    <Fact>
    Public Sub BeamHandsTheContactToOidExe()
        Dim form = StartPicturePhone()
        Tap(form, form.ListView1, 2)
        ' Beaming writes oid.ini and starts oid.exe, so Output waits until its Infrared line
        ' appears.
        Dim out = Output(Sub() form.MenuItem33.PerformClick(), "Infrared")
        Assert.Equal({"ircont", "4"}, File.ReadAllLines(Path.Combine(Bin, "oid.ini")))
        Assert.Contains("Infrared: contact 4 Person 4", out)
    End Sub

    <Fact>
    Public Sub CallDialsTheSelectedNumberButNoEmail()
        Dim form = StartPicturePhone()
        Tap(form, form.ListView1, 0)
        ' Position 1 of the number list is Person 1's e-mail address, which the call leaves alone.
        Tap(form, form.ListView2, 1)
        Assert.Equal("", Output(Sub() form.MenuItem4.PerformClick()))
        Tap(form, form.ListView2, 0)
        ' The number reaches the phone with its plus, spaces and brackets unchanged.
        Assert.Equal("Phone: call +49 (30) 121", Output(Sub() form.MenuItem4.PerformClick()).Trim())
    End Sub

    <Fact>
    Public Sub DtmfPlaysTheDigitsOfTheNumber()
        Store(1, "contact", "FileAs=Person 1", "MobileTelephoneNumber=+49 (30) 123")
        Dim form = StartPicturePhone()
        Tap(form, form.ListView1, 0)
        Tap(form, form.ListView2, 0)
        Dim tones As New StringWriter()
        Trace.Listeners.Add(New TextWriterTraceListener(tones))
        Answer(Press("Yes"))
        form.MenuItem5.PerformClick()
        ' +49 (30) 123 gives 0 0 4 9 3 0 1 2 3: the plus plays key 0 twice, each digit its own
        ' key, and spaces and brackets no tone; the lines come from DTMFDial's Trace.WriteLine
        ' after the Yes confirms.
        Assert.Equal("0 0 4 9 3 0 1 2 3", tones.ToString().Replace("DTMF ", "").Trim().Replace(vbLf, " "))
    End Sub

    <Fact>
    Public Sub SmsGoesToTheSelectedNumberButNoEmail()
        Dim form = StartPicturePhone()
        Tap(form, form.ListView1, 0)
        Tap(form, form.ListView2, 1)
        ' On the e-mail address the SMS menu opens no form: no answer is queued yet, and Answered
        ' below holds a single Send SMS.
        form.MenuItem39.PerformClick()
        Answer(Sub(dialog)
                   CType(dialog, Picture_Phone.Form4).TextBox2.Text = "Hello"
                   Press("Send")(dialog)
               End Sub)
        Tap(form, form.ListView2, 0)
        ' Form4 starts with the selected number; the queued handler fills in the text and presses
        ' Send.
        Assert.Equal("SMS to +49 (30) 121: Hello", Output(Sub() form.MenuItem39.PerformClick()).Trim())
        Assert.Equal({"Shareware...", "Send SMS"}, Answered)
    End Sub

    <Fact>
    Public Sub ViewSymbolsSurvivesARestart()
        Dim form = StartPicturePhone()
        form.MenuItem37.PerformClick()
        Assert.Equal(View.LargeIcon, form.ListView1.View)
        form.Close()
        ' Resets the field as a new process would have it, so the symbols view must come back from
        ' settings.ini.
        Picture_Phone.Module2.ansicht = 1 ' as in a new process
        form = StartPicturePhone()
        Assert.True(form.MenuItem37.Checked)
        Assert.Equal(View.LargeIcon, form.ListView1.View)
    End Sub

    <Fact>
    Public Sub SettingsSurviveARestart()
        Dim form = StartPicturePhone()
        Answer(Sub(dialog)
                   CType(dialog, Picture_Phone.Form3).CheckBox2.Checked = True
                   Press("OK")(dialog)
               End Sub)
        form.MenuItem38.PerformClick()
        form.Close()
        ' Same for openOnSelect: after the restart the tap opens the contact dialog only if the
        ' setting was read back from the file.
        Picture_Phone.Module2.openOnSelect = False ' as in a new process
        form = StartPicturePhone()
        Answer(Edit())
        Tap(form, form.ListView1, 0)
        ' The Edit answer queued before the tap closes that dialog.
        Assert.Equal("contact 1 Person 1", Answered.Last())
    End Sub

    <Fact>
    Public Sub HelpAndInfoAnswer()
        Dim form = StartPicturePhone()
        Answer(Press("OK"), Press("OK"))
        form.MenuItem16.PerformClick()
        form.MenuItem18.PerformClick()
        ' The notice at start, then one message box each for help and info.
        Assert.Equal({"Shareware...", "Help...", "Info..."}, Answered)
    End Sub

    <Fact>
    Public Sub EmailAndWebPageGoToTheDesktopsOpener()
        Dim opener = Directory.CreateDirectory(Path.Combine(Bin, "opener")).FullName
        ' An xdg-open script at the front of PATH that echoes its argument, since Shellx hands
        ' addresses it cannot start to xdg-open.
        File.WriteAllText(Path.Combine(opener, "xdg-open"), "#!/bin/sh" & vbLf & "echo opened $1" & vbLf)
        Process.Start("chmod", "+x " & Path.Combine(opener, "xdg-open")).WaitForExit()
        Environment.SetEnvironmentVariable("PATH", opener & ":" & Environment.GetEnvironmentVariable("PATH"))
        Dim form = StartPicturePhone()
        Assert.StartsWith("opened mailto:", Output(Sub() form.MenuItem19.PerformClick(), "opened"))
        Assert.StartsWith("opened http", Output(Sub() form.MenuItem20.PerformClick(), "opened"))
    End Sub

    <Fact>
    Public Sub StartMenuItemsShowTheSharewareNotice()
        Dim form = StartPicturePhone()
        For Each item In {form.MenuItem28, form.MenuItem14, form.MenuItem12, form.MenuItem21, form.MenuItem29, form.MenuItem30}
            Answer(Press("OK"))
            item.PerformClick()
        Next
        ' Seven notices: the one at start and one for each of the six items.
        Assert.Equal(Enumerable.Repeat("Shareware...", 7), Answered)
    End Sub

    <Fact>
    Public Sub ExitSavesThePositions()
        File.WriteAllLines(contactsIni, {"2", "4", "0", "5"})
        Dim form = StartPicturePhone()
        Tap(form, form.ListView1, 0)
        Answer(Press("Yes"))
        ' Deletes Person 5, at position 0 of the saved list.
        form.MenuItem6.PerformClick()
        form.MenuItem1.PerformClick()
        ' Exit closes and disposes the form.
        Assert.True(form.IsDisposed)
        Assert.Equal({"1", "0", "5"}, File.ReadAllLines(contactsIni))
    End Sub
End Class
