Imports System.Drawing
Imports System.IO

' What the tests share: the folder the programs run from, the stub store, answers to modal
' dialogs, and what the programs write to standard output.
Module Helpers
    Public ReadOnly Bin As String = AppDomain.CurrentDomain.BaseDirectory
    Public ReadOnly PimFolder As String = Path.Combine(Bin, "pim")
    ' The captions of the dialogs answered so far.
    Public ReadOnly Answered As New List(Of String)
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    ' The dialog answered last, until it hides.
    Private lastDialog As Form
    Private WithEvents answerTimer As New System.Windows.Forms.Timer With {.Interval = 100}

    Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Declare Function dup2 Lib "libc" (ByVal fd As Integer, ByVal fd2 As Integer) As Integer
    Declare Function open Lib "libc" (ByVal path As String, ByVal flags As Integer, ByVal mode As Integer) As Integer
    Declare Function close Lib "libc" (ByVal fd As Integer) As Integer

    ' Empties the store, the programs' files and the refresh flag.
    Sub Reset()
        If Directory.Exists(PimFolder) Then Directory.Delete(PimFolder, True)
        For Each name In {"oid.ini", "contacts.ini", "settings.ini"}
            File.Delete(Path.Combine(Bin, name))
        Next
        Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\Telvotra", False)
    End Sub

    Function RefreshFlag() As Object
        Dim key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Telvotra\WeekPlanner")
        Return If(key Is Nothing, Nothing, key.GetValue("Refresh"))
    End Function

    Sub Store(oid As Integer, kind As String, ParamArray lines() As String)
        Directory.CreateDirectory(PimFolder)
        File.WriteAllLines(Path.Combine(PimFolder, oid & "." & kind), lines)
    End Sub

    Function Stored(oid As Integer, kind As String) As String()
        Return File.ReadAllLines(Path.Combine(PimFolder, oid & "." & kind))
    End Function

    ' A picture file of one colour.
    Function Picture(file As String, width As Integer, height As Integer, colour As Color) As String
        Using bitmap As New Bitmap(width, height), g = Graphics.FromImage(bitmap)
            g.Clear(colour)
            bitmap.Save(file, Imaging.ImageFormat.Jpeg)
        End Using
        Return file
    End Function

    ' Five contacts, Person 1 to 5, each with a mobile number and an e-mail address; all but
    ' Person 3 carry a 72x54 picture.
    Sub Seed()
        For i = 1 To 5
            Store(i, "contact", "FileAs=Person " & i, "MobileTelephoneNumber=+49 (30) 12" & i, "Email1Address=p" & i & "@example.org")
            If i <> 3 Then Picture(Path.Combine(PimFolder, i & ".jpg"), 72, 54, Color.FromArgb(i * 50, 0, 0))
        Next
    End Sub

    ' Answers the next modal dialogs in turn, one action each.
    Sub Answer(ParamArray actions() As Action(Of Form))
        For Each action In actions
            answers.Enqueue(action)
        Next
        answerTimer.Start()
    End Sub

    Private Sub answerTimer_Tick(sender As Object, e As EventArgs) Handles answerTimer.Tick
        If lastDialog IsNot Nothing Then Return
        Dim dialog = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible)
        If dialog Is Nothing Then Return
        lastDialog = dialog
        AddHandler dialog.VisibleChanged, Sub() If Not dialog.Visible Then lastDialog = Nothing
        Answered.Add(dialog.Text)
        answers.Dequeue()(dialog)
        If answers.Count = 0 Then answerTimer.Stop()
    End Sub

    Function AllControls(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control)().SelectMany(Function(c) AllControls(c).Concat({c}))
    End Function

    Function Press(text As String) As Action(Of Form)
        Return Sub(dialog) AllControls(dialog).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = text).PerformClick()
    End Function

    ' Closes the stand-in item dialog after change, if any, has edited the item in its grid.
    Function Edit(Optional change As Action(Of Object) = Nothing) As Action(Of Form)
        Return Sub(dialog)
                   If change IsNot Nothing Then change(AllControls(dialog).OfType(Of PropertyGrid)().First().SelectedObject)
                   dialog.Close()
               End Sub
    End Function

    ' Types a file's path into a file dialog and confirms it, once Mono's dialog has drawn the
    ' thumbnails of the folder: confirming before that can deadlock it.
    Function Choose(file As String, button As String) As Action(Of Form)
        Return Sub(dialog)
                   Pump(Function() False, 2)
                   AllControls(dialog).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                   Press(button)(dialog)
               End Sub
    End Function

    Function Pump(condition As Func(Of Boolean), Optional seconds As Integer = 10) As Boolean
        Dim deadline = Date.Now.AddSeconds(seconds)
        Do Until condition() OrElse Date.Now > deadline
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return condition()
    End Function

    ' What action and the programs it starts write to standard output, until expected shows up.
    Function Output(action As Action, Optional expected As String = "") As String
        Dim file = Path.Combine(Bin, "stdout.txt")
        Dim saved = dup(1)
        Dim fd = open(file, &H241, &O644)
        dup2(fd, 1)
        close(fd)
        Try
            action()
            Pump(Function() IO.File.ReadAllText(file).Contains(expected), 30)
        Finally
            dup2(saved, 1)
            close(saved)
        End Try
        Return IO.File.ReadAllText(file)
    End Function

    ' Starts Picture Phone as the program does, answering its shareware notice.
    Function StartPicturePhone() As Picture_Phone.Form1
        Answer(Press("OK"))
        Dim form As New Picture_Phone.Form1()
        form.Show()
        Return form
    End Function

    ' Selects an entry of a list as a tap does, and waits for Timer1 to show the contact.
    Sub Tap(form As Picture_Phone.Form1, list As ListView, index As Integer)
        list.SelectedItems.Clear()
        list.Items(index).Selected = True
        Pump(Function() Not form.Timer1.Enabled)
    End Sub
End Module
