' Reads an operation keyword, an item id and two dates from oid.ini beside the executable, then
' creates, opens or infrared-sends a Pocket Outlook appointment, contact or task to match.
' readSprache runs first because the Sprache value it sets picks the placeholder caption for new
' items. For opened items, key fields are read before and after Display. Creating an item, or any
' change in those fields, sets a Refresh DWORD under the WeekPlanner registry key. apath supplies
' the folder used to find the ini file.
Imports System.Reflection
Imports InTheHand.PocketOutlook
Imports InTheHand.Win32
Imports System.IO
Module Module1
''' <summary>
''' Returns the user's LANGID; only its low byte is used, in readSprache.
''' </summary>
Declare Function GetUserDefaultLangID Lib "Coredll" () As Integer
''' <summary>
''' 0 selects the "Neu..." captions and 1 the "New..." captions; main reads it after readSprache has
''' set it.
''' </summary>
Public Sprache As Integer
    Sub main()
        ' Any failing statement is skipped and execution goes on, for example when the ini file is
        ' missing, a date fails to parse, or Dispose is called on item variables the chosen branch
        ' never assigned.
        On Error Resume Next
        readSprache()
        Dim appPath As String = apath()
        ' The ini file holds four lines in order: the operation keyword, the item id, the start
        ' date and the end date; only the new-appointment branch uses the two dates.
        Dim Inifile As String = appPath & "oid.ini"
        Dim sr As StreamReader = File.OpenText(Inifile)
        Dim TypeofOp As String
        Dim uid As Integer
        Dim Start As Date
        Dim Ende As Date
        TypeofOp = sr.ReadLine()
        ' Each line is converted implicitly from String to Integer or Date, so the date text must
        ' parse under the device's current culture.
        uid = sr.ReadLine
        Start = sr.ReadLine
        Ende = sr.ReadLine
        sr.Close()

        Dim refresh As Object
        ' Becomes True only in the create branches or when a watched field differs after Display;
        ' the infrared branches leave it False.
        refresh = False
        Dim ol As New OutlookApplication
        Dim app As Appointment
        Dim cts As Contact
        Dim tsk As Task
        Select Case TypeofOp

            Case "new", "newapp"
                Dim subj As String
                If Sprache = 0 Then
                    subj = "Neu..."
                Else
                    subj = "New..."
                End If
                app = ol.CreateAppointment
                app.Subject = subj
                app.Start = Start
                app.End = Ende
                app.Save()
                ' Saved before Display, so the user edits an item that is already stored.
                app.Display()

                refresh = True
            Case "newcon"
                Dim Name As String
                If Sprache = 0 Then
                    Name = "Neu..."
                Else
                    Name = "New..."
                End If
                cts = ol.CreateContact()
                cts.FileAs = Name
                cts.Save()
                cts.Display()
                refresh = True
            Case "newtas"
                Dim Subj As String
                If Sprache = 0 Then
                    Subj = "Neu..."
                Else
                    Subj = "New..."
                End If
                tsk = ol.CreateTask()
                tsk.Subject = Subj
                tsk.Save()
                tsk.Display()
                refresh = True
            Case "open", "app"
                Dim Sta
                Dim End1
                Dim Sta1
                Dim End2
                Dim Subj
                Dim Subj1
                ' Start, End and Subject are captured here and read again after Display to detect
                ' edits.
                app = ol.GetItemFromOid(uid, ItemType.ITAppointment)
                Sta = app.Start
                End1 = app.End
                Subj = app.Subject
                app.Display()
                Sta1 = app.Start
                End2 = app.End
                Subj1 = app.Subject
                ' Not binds tighter than Or, so this is true when any one of the three values
                ' differs.
                If Not Sta = Sta1 Or Not End1 = End2 Or Not Subj = Subj1 Then
                    refresh = True
                End If
            Case "con"
                Dim Name1, Name2
                ' Contacts are compared on FileAs alone.
                cts = ol.GetItemFromOid(uid, ItemType.ITContact)
                'modifs 08.01.09
                Name1 = cts.FileAs 'fait comme les rendez vous, car à part StartDate-DueDate c pareil
                cts.Display()
                Name2 = cts.FileAs 'fin
                If Not Name1 = Name2 Then
                    refresh = True
                End If
            Case "tas"
                Dim sTask, eTask
                Dim sTask1, eTask1, Subj, Subj1
                tsk = ol.GetItemFromOid(uid, ItemType.ITTask)
                sTask = tsk.StartDate
                eTask = tsk.DueDate
                Subj = tsk.Subject
                tsk.Display()
                sTask1 = tsk.StartDate
                eTask1 = tsk.DueDate
                Subj1 = tsk.Subject
                If Not sTask = sTask1 Or Not eTask = eTask1 Or Not Subj = Subj1 Then
                    refresh = True
                End If
            Case "ir"
                app = ol.GetItemFromOid(uid, ItemType.ITAppointment)
                ' The item is queued in the infrared folder and sent at once; the folder object is
                ' disposed afterwards.
                Dim dir1 As Folder = ol.GetDefaultFolder(Folders.Infrared) 'folder of objects to send
                dir1.AddItemToInfraredFolder(ItemType.ITAppointment, app) 'can add n objects
                dir1.SendToInfrared() 'send all object to infrared
                dir1.Dispose()
            Case "ircont"
                cts = ol.GetItemFromOid(uid, ItemType.ITContact)
                Dim dir2 As Folder = ol.GetDefaultFolder(Folders.Infrared)
                dir2.AddItemToInfraredFolder(ItemType.ITContact, cts)
                dir2.SendToInfrared()
                dir2.Dispose()
        End Select
        app.Dispose()
        cts.Dispose()
        tsk.Dispose()
        ol.Dispose()
        ' actualiser WeekPlanner
        If refresh = True Then
            ' Each CreateSubKey makes sure the next path level exists before OpenSubKey opens it
            ' for writing; the keys are then closed innermost first.
            Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software", True)
            regKey.CreateSubKey("Telvotra")
            Dim regKey1 As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Telvotra", True)
            regKey1.CreateSubKey("WeekPlanner")
            Dim regKey2 As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Telvotra\WeekPlanner", True)
            regKey2.SetValue("Refresh", 1, RegistryValueKind.DWord)
            regKey2.Close()
            regKey1.Close()
            regKey.Close()
        End If


    End Sub

    ''' <summary>
    ''' Returns the executing assembly's directory with exactly one trailing backslash, for example
    ''' "\Program Files\App" becomes "\Program Files\App\", while a path already ending in "\" is
    ''' kept as it is.
    ''' </summary>
    Public Function apath() As String
        Dim aFile As String
        Dim bFile As Object
        Dim cFile As String
        aFile = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

        ' Prüfung ob letztes Zeichen "\" als Pfadende
        bFile = Mid(aFile, Len(aFile))
        If bFile = "\" Then cFile = aFile

        If Not bFile = "\" Then cFile = aFile & "\"
        ' Rückgabe 
        apath = cFile
    End Function

    Public Sub readSprache()
        On Error Resume Next
        Dim lang As Object
        lang = GetUserDefaultLangID()
        ' Keeps the primary-language byte, for example &H807 And 255 gives 7, which sets Sprache
        ' to 0.
        lang = lang And 255

        If lang = 7 Then
            Sprache = 0
        Else
            Sprache = 1
        End If
    End Sub
End Module
