' Lists the Pocket Outlook contacts that have a picture, with thumbnails, and shows the picture,
' phone numbers and e-mail addresses of the selected contact, with actions to call, dial as DTMF
' tones, send SMS, edit, delete, change the picture and beam the contact. kontakte scans the
' ContactCollection into ListView1 and ImageList1 and stores each contact's collection position
' and ItemId in subitems; the handlers use that position to look the contact up again in a new
' OutlookSession. The positions and the contact count are cached in contacts.ini by savelist and
' readlist, and Timer2 polls the count to rebuild the list. Power is False while a scan runs, and
' Timer1 checks it before loading details. Share caps the list at three pictures and routes the
' menu items that start external programs to msgShare.
Option Strict Off
Option Explicit On

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Collections
Imports Microsoft.WindowsMobile
Imports Microsoft.WindowsMobile.Pocketoutlook
Imports Microsoft.WindowsMobile.Pocketoutlook.MessageInterception
Imports Microsoft.WindowsMobile.Status
Imports Microsoft.WindowsMobile.Forms

Public Class Form1
    Inherits System.Windows.Forms.Form
#Region " Vom Windows Form Designer generierter Code "

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für Windows Form Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem Aufruf von InitializeComponent() hinzu.

    End Sub

#End Region

    ''' <summary>
    ''' Saving on close lets the next start rebuild the list from the stored positions instead of
    ''' scanning every contact.
    ''' </summary>
    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        savelist()
    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        app = "Picture Phone.Net"
        ver = "1.3"
        exe = "Picture Phone.exe"
        ' With Share True, each scan stops after three pictures, and the menu items that start
        ' external programs only call msgShare.
        Share = True
        ' Pfad must be set before the settings and the saved list are read. The form is shown and
        ' painted before the scan so the progress bar is visible. readlist must run before
        ' kontakte, which reads savedPositions.
        Pfad = apath()
        initsprache()
        lesenx()
        vgax()
        Me.Show()
        Me.Refresh()
        readlist()
        kontakte()
        msgShare()
    End Sub

    Sub vgax()
        Dim iconSize As System.Drawing.Size
        ' On a VGA screen the preview box grows to 64x64 and ImageList2 uses 32x32 icons;
        ' otherwise the designer sizes stay.
        If vga() = True Then
            PictureBox2.Width = 64
            PictureBox2.Height = 64
            iconSize.Width = 32
            iconSize.Height = 32
            ImageList2.ImageSize = iconSize
        End If
    End Sub

    Sub initsprache()
        readSprache()
        ' Sprache 0 keeps the menu texts set in the designer; any other value replaces them with
        ' the English texts below.
        If Sprache = 0 Then Exit Sub
        MenuItem1.Text = "Exit"
        MenuItem2.Text = "Menu"
        MenuItem15.Text = "Help"
        MenuItem16.Text = "Help"
        MenuItem8.Text = "Refresh"
        MenuItem28.Text = "Call History..."
        MenuItem14.Text = "Phone..."
        MenuItem12.Text = "Contacts..."
        MenuItem24.Text = "All"
        MenuItem23.Text = "Private"
        MenuItem25.Text = "Business"
        MenuItem27.Text = "Choice..."
        MenuItem35.Text = "View"
        MenuItem36.Text = "List"
        MenuItem37.Text = "Symbols"
        MenuItem38.Text = "Settings..."
        MenuItem7.Text = "New"
        MenuItem3.Text = "Open"
        MenuItem6.Text = "Delete"
        MenuItem34.Text = "Picture change..."
        MenuItem40.Text = "Picture..."
        MenuItem41.Text = "Picture save as..."
        MenuItem33.Text = "Beam per IR/BT..."
        MenuItem32.Text = "Complete picture"
        MenuItem10.Text = "Refresh"
        MenuItem4.Text = "Call..."
        MenuItem5.Text = "Call as DTMF Tone..."
        MenuItem39.Text = "Send SMS..."
    End Sub

    Sub kontakte()
        ' With On Error Resume Next, a failing statement is skipped and the scan continues, for
        ' example when a saved position no longer exists.
        On Error Resume Next
        mouse(11)
        Power = False
        Timer2.Enabled = False
        Dim outlook As New OutlookSession()
        Dim ct As ContactCollection = outlook.Contacts.Items
        Dim ii As Integer = -1
        Dim dx As Integer
        Dim rest As Object
        Dim cr As Object
        Dim countx As Object = ct.Count
        ' The positions from contacts.ini stand only while the contact count saved with them is
        ' the live count. Timer2 compares the live count with this value every 2000 ms.
        If countx <> maxcount Then ReDim savedPositions(0)
        maxcount = countx
        Dim text1 As Object
        Dim index1 As Integer, j1 As Object

        ' ImageList1 and ListView1 are cleared together so image indexes and item indexes both
        ' restart at 0 and stay in step.
        ImageList1.Images.Clear()
        ListView1.Items.Clear()
        ListView1.Visible = False
        ListView2.Visible = False
        PictureBox1.Visible = False
        Me.Refresh()

        ' savedPositions holds the collection positions read from contacts.ini. readlist makes it
        ' one slot larger than the saved count, so Length - 1 equals that count. ReDim
        ' savedPositions(0) gives Length 1 and j1 = 0, which forces the full scan below. Example: a
        ' file listing 5 positions gives savedPositions(5), Length 6, j1 = 5.
        j1 = savedPositions.Length - 1
        If j1 <= 0 Then
            For index1 = 0 To countx - 1
                ' The bar is only set on whole percentages. With 4 contacts, cr is 25, 50, 75 and
                ' 100, and each sets the bar. With 3 contacts, cr is 33.33 and 66.67 (Mod 1 is not
                ' 0, so they are skipped), and then 100.
                cr = (index1 + 1) * 100 / countx
                rest = cr Mod 1
                If rest = 0 Then
                    ProgressBar1.Value = cr
                    ProgressBar1.Refresh()
                End If
                ' Only contacts whose Picture is set get a list entry; ii counts these, not all
                ' contacts.
                Dim photox As Object = ct(index1).Picture
                If photox <> Nothing Then
                    Dim ianzeige = ct(index1).FileAs
                    ii = ii + 1
                    Label1.Text = CStr(ii + 1) & "|" & countx
                    Label1.Refresh()
                    ' ii is incremented before this test, so under Share the loop ends when the
                    ' fourth picture is found and only three items (ii 0 to 2) are added.
                    If Share = True And ii >= 3 Then Exit For
                    Dim ix As New ListViewItem
                    ListView1.Items.Add(ix)
                    ix.Text = ianzeige
                    ImageList1.Images.Add(ct(index1).Picture)
                    ' The picture was appended to ImageList1 just before, in the same order as the
                    ' items, so ii is its index.
                    ix.ImageIndex = ii
                    Dim oid As String = ct(index1).ItemId.ToString
                    ' SubItems(1) holds the collection position that the handlers pass to
                    ' Contacts.Items, and SubItems(2) holds the ItemId string used by MenuItem33.
                    ix.SubItems.Add(index1)
                    ix.SubItems.Add(oid)
                End If
            Next index1
            ' Writes the positions just found, so the next call with an unchanged contact count
            ' takes the faster branch below.
            savelist()
        Else
            ' Reads only the contacts at the saved positions. It does not check Picture again and
            ' does not call savelist, so the file stays as it was.
            For index1 = 0 To j1 - 1
                cr = (index1 + 1) * 100 / j1
                rest = cr Mod 1
                If rest = 0 Then
                    ProgressBar1.Value = cr
                End If
                ' dx is the stored collection position, and the item keeps it in SubItems(1)
                ' exactly as a full scan would.
                dx = savedPositions(index1)
                text1 = ct(dx).FileAs
                ii = ii + 1
                Label1.Text = CStr(ii + 1) & "|" & countx
                Label1.Refresh()
                If Share = True And ii >= 3 Then Exit For

                Dim ix As New ListViewItem
                ListView1.Items.Add(ix)
                ix.Text = text1
                ImageList1.Images.Add(ct(dx).Picture)
                ix.ImageIndex = ii
                Dim oid As String = ct(dx).ItemId.ToString
                ix.SubItems.Add(dx)
                ix.SubItems.Add(oid)
            Next index1
        End If
        ' Power and Timer2 are restored only after the list is complete, so Timer1 and the count
        ' polling do not run against a half-built list.
        Label1.Text = CStr(ii + 1) & "|" & countx
        ProgressBar1.Value = 100
        Power = True
        ListView1.Visible = True
        Timer2.Enabled = True
        mouse(0)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        On Error Resume Next
        Dim ind As Object
        Dim position As Object
        Dim outlook As New OutlookSession()
        Dim myContact As Contact
        ' Reopens the contact by the position in SubItems(1), shows the Outlook dialog, and then
        ' copies the possibly edited picture and FileAs back into the preview and the list item.
        ind = ListView1.SelectedIndices(0)
        position = ListView1.Items(ind).SubItems(1).Text
        myContact = outlook.Contacts.Items(position)
        myContact.ShowDialog()
        Me.Refresh()
        PictureBox1.Image = myContact.Picture
        ListView1.Items(ind).Text = myContact.FileAs
        Dim bildx As Object = myContact.Picture
        If bildx = Nothing Then Exit Sub

    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        ' The details are loaded later by Timer1, not in this event. Timer1 turns itself off on
        ' its first tick, so each change in selection gives one load.
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        On Error Resume Next
        Timer1.Enabled = False
        ' Power is False during scans, deletion and image rebuilds, so a tick in that time does
        ' nothing.
        If Power = False Then Exit Sub
        Panel1.Visible = False
        ProgressBar1.Left = ListView2.Left
        ProgressBar1.Width = ListView2.Width
        Dim ind As Object
        Dim position As Object
        Dim outlook As New OutlookSession()
        Dim myContact As Contact
        ind = ListView1.SelectedIndices(0)
        position = ListView1.Items(ind).SubItems(1).Text
        myContact = outlook.Contacts.Items(position)
        ' The preview is shown first, then the picture size goes to Label1 as width x height.
        PictureBox1.Image = myContact.Picture

        Label1.Text = CStr(myContact.Picture.Width) & "x" & CStr(myContact.Picture.Height)

        ListView2.Items.Clear()
        Dim txt As String
        ' The second argument of list2 is the icon index and marks the kind of entry: 0 fax, 1
        ' home, 2 business/assistant/company, 3 car, 4 pager, 5 mobile/radio, 6 e-mail. The call,
        ' DTMF and SMS handlers skip index 6.
        txt = myContact.BusinessTelephoneNumber
        If Not txt = "" Then list2(txt, 2)
        txt = myContact.Business2TelephoneNumber
        If Not txt = "" Then list2(txt, 2)
        txt = myContact.BusinessFaxNumber
        If Not txt = "" Then list2(txt, 0)
        txt = myContact.AssistantTelephoneNumber
        If Not txt = "" Then list2(txt, 2)
        txt = myContact.CarTelephoneNumber
        If Not txt = "" Then list2(txt, 3)
        txt = myContact.CompanyTelephoneNumber
        If Not txt = "" Then list2(txt, 2)
        txt = myContact.HomeTelephoneNumber
        If Not txt = "" Then list2(txt, 1)
        txt = myContact.Home2TelephoneNumber
        If Not txt = "" Then list2(txt, 1)
        txt = myContact.HomeFaxNumber
        If Not txt = "" Then list2(txt, 0)
        txt = myContact.PagerNumber
        If Not txt = "" Then list2(txt, 4)
        txt = myContact.MobileTelephoneNumber
        If Not txt = "" Then list2(txt, 5)
        txt = myContact.RadioTelephoneNumber
        If Not txt = "" Then list2(txt, 5)
        txt = myContact.Email1Address
        If Not txt = "" Then list2(txt, 6)
        txt = myContact.Email2Address
        If Not txt = "" Then list2(txt, 6)
        txt = myContact.Email3Address
        If Not txt = "" Then list2(txt, 6)
        ListView2.Visible = True
        PictureBox1.Visible = True
        ' When openOnSelect is set, selecting a contact also opens its Outlook dialog.
        If openOnSelect = True Then
            myContact.ShowDialog()
        End If
        myContact = Nothing
        outlook.Dispose()
    End Sub

    ''' <summary>
    ''' Adds one line to ListView2; the icon index is also how the entry's kind is read back later.
    ''' </summary>
    Sub list2(ByVal textx As String, ByVal index As Integer)
        Dim ix As New ListViewItem
        ListView2.Items.Add(ix)
        ix.Text = textx
        ix.ImageIndex = index
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        On Error Resume Next
        Dim ind As Object, index As Object
        ind = ListView2.SelectedIndices(0)
        Dim nr As Object = ListView2.Items(ind).Text
        index = ListView2.Items(ind).ImageIndex
        If Sprache = 0 Then
            ' E-mail entries (icon index 6) are never dialled. The prompt text follows the
            ' language setting.
            If index <> 6 Then OpenNETCF.Phone.Phone.MakeCall(nr, True, "Anruf...")
        End If
        If Sprache = 1 Then
            If index <> 6 Then OpenNETCF.Phone.Phone.MakeCall(nr, True, "Call...")
        End If
        ' Under On Error Resume Next, a failed MakeCall leaves Err.Number nonzero, and that is the
        ' only sign used to show the message.
        If Err.Number Then
            If Sprache = 0 Then MsgBox("Die Nummer konnte nicht gewählt werden. Sie benötigen ein Pocket PC Phone Edition mit integriertem Handy.", MsgBoxStyle.Information, "Fehler...")
            If Sprache = 1 Then MsgBox("Can not call this number. You need a Pocket PC Phone Edition with internal cell phone.", MsgBoxStyle.Information, "Error...")
        End If
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        On Error Resume Next
        Dim ind As Object
        Dim position As Object
        Dim outlook As New OutlookSession()
        Dim myContact As Contact
        ind = ListView1.SelectedIndices(0)
        ' With nothing selected, SelectedIndices(0) raises an error, and the handler leaves before
        ' it asks anything.
        If Err.Number Then Exit Sub
        position = ListView1.Items(ind).SubItems(1).Text
        Dim txt As Object = ListView1.Items(ind).Text
        Dim yn As Object
        If Sprache = 0 Then yn = MsgBox("Wollen Sie den Eintrag '" & txt & "' wirklich löschen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Löschen...")
        If Sprache = 1 Then yn = MsgBox("Would you like delete this entry: '" & txt & "' ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Delete...")
        ' The contact is only removed when the user did not choose No in the dialog.
        If yn = vbNo Then Exit Sub
        ' Power stays False while the contact and the list item are removed, so Timer1 cannot load
        ' details of a contact being deleted.
        Power = False
        myContact = outlook.Contacts.Items(position)
        myContact.Delete()
        ' Deleting changes the contact count, so on Timer2's next tick the saved positions are
        ' reset and the list is rebuilt by a full scan.
        ListView1.Items.RemoveAt(ind)
        ListView2.Visible = False
        PictureBox1.Visible = False
        PictureBox1.Image = Nothing
        Power = True
    End Sub

    ''' <summary>
    ''' Rescans all contacts and writes the new position of each contact with a picture into
    ''' SubItems(1) of the list item with the same index, in order. It relies on ListView1 holding
    ''' the picture contacts in collection order.
    ''' </summary>
    Sub refreshID()
        On Error Resume Next
        Me.Refresh()
        mouse(11)
        Power = False
        Dim outlook As New OutlookSession()
        Dim ct As ContactCollection = outlook.Contacts.Items
        Dim index1 As Integer, j1 As Integer
        Dim cr As Object
        Dim countx As Object
        Dim photox As Object


        j1 = -1
        countx = ct.Count
        For index1 = 0 To countx - 1
            cr = (index1 + 1) * 100 / countx
            ProgressBar1.Value = cr
            photox = ct(index1).Picture
            If photox <> Nothing Then
                j1 = j1 + 1
                ListView1.Items(j1).SubItems(1).Text = index1
            End If
        Next index1

        Power = True
        ListView1.Visible = True
        mouse(0)
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        ' Timer2 is stopped while the new-contact dialog is open, so adding the contact does not
        ' start a rescan under the dialog. After it is re-enabled, the next tick sees the changed
        ' count and rebuilds the list.
        Timer2.Enabled = False
        Dim outlook As New OutlookSession()
        Dim myContact As New Contact()
        ' The placeholder FileAs is set before Add so the stored item has a name even if the
        ' dialog is left unchanged.
        myContact.FileAs = "Neu..."
        outlook.Contacts.Items.Add(myContact)
        myContact.ShowDialog()
        Timer2.Enabled = True
    End Sub


    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Panel1.Visible = True
        Me.Refresh()
        ' Shrinking savedPositions to one slot makes kontakte do a full scan instead of using the
        ' contacts.ini positions.
        ReDim savedPositions(0)
        kontakte()
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        On Error Resume Next
        Me.Refresh()
        refreshItem()
    End Sub

    Sub refreshitem2(ByVal index As Integer)
        On Error Resume Next
        Power = False
        mouse(11)
        Dim a1 As Object
        ImageList3.Images.Clear()
        ' Copies every thumbnail into ImageList3, putting the current preview in place of the one
        ' at index, and then copies them back into ImageList1 in the same order, so the ImageIndex
        ' of every item stays valid.
        For a1 = 0 To ListView1.Items.Count - 1
            If index = a1 Then
                ImageList3.Images.Add(PictureBox1.Image)
            Else
                ImageList3.Images.Add(ImageList1.Images(a1))
            End If
        Next
        ImageList1.Images.Clear()
        For a1 = 0 To ListView1.Items.Count - 1
            ImageList1.Images.Add(ImageList3.Images(a1))
        Next
        ImageList3.Images.Clear()
        ListView1.Refresh()
        Power = True
        mouse(0)
        ' Timer1 reloads the selected contact's details after the rebuild.
        Timer1.Enabled = True
    End Sub

    ''' <summary>
    ''' Reloads every thumbnail by a full scan (under Share, at most three) and then refreshes the
    ''' selected item's picture and name from its saved position. List text and subitems other than
    ''' the selected item are left as they are.
    ''' </summary>
    Sub refreshItem()
        On Error Resume Next
        mouse(11)
        Power = False
        Dim i As Integer
        Dim ind As Object = ListView1.SelectedIndices(0)
        Dim index As Integer = ListView1.Items(ind).SubItems(1).Text
        Dim outlook As New OutlookSession()
        Dim ct As ContactCollection = outlook.Contacts.Items
        Dim ii As Integer = -1
        Dim countx As Object = ct.Count
        Dim cr As Object
        Dim rest As Object
        ImageList1.Images.Clear()
        For i = 0 To countx - 1
            cr = (i + 1) * 100 / countx
            rest = cr Mod 1
            If rest = 0 Then ProgressBar1.Value = cr
            Dim pic As Object = ct(i).Picture
            If pic <> Nothing Then
                ii = ii + 1

                ' The same cap as in kontakte, so ImageList1 keeps the same count and order as the
                ' list items.
                If Share = True And ii >= 3 Then Exit For
                ImageList1.Images.Add(ct(i).Picture)
            End If
        Next i

        Power = True
        ListView1.Refresh()
        ' index is the collection position from SubItems(1), not the list index held in ind.
        PictureBox1.Image = ct(index).Picture
        ListView1.Items(ind).Text = ct(index).FileAs
        ProgressBar1.Value = 100
        mouse(0)
        Timer1.Enabled = True
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Close()
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        Programminfo()
    End Sub

    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        ' Under Share, each of these menu items only shows msgShare instead of starting the
        ' external program.
        If Share = True Then
            msgShare()
        Else
            Shellx("callhistory.exe", "")
        End If
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        If Share = True Then
            msgShare()
        Else
            Dim nx As String = "\windows\addrbook.lnk"
            shellY(nx)
        End If
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        If Share = True Then
            msgShare()
        Else
            Shellx("cprog.exe", "")
        End If
    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        If Share = True Then
            msgShare()
        Else
            Shellx("tmail.exe", "")
        End If
    End Sub

    Private Sub MenuItem29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem29.Click
        If Share = True Then
            msgShare()
        Else
            Shellx("instmsgr.exe", "")
        End If
    End Sub

    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        If Share = True Then
            msgShare()
        Else
            ' Both executable paths are passed to Shellx one after the other.
            Shellx("\windows\simmanager.exe", "")
            Shellx("\windows\sim_mgr.exe", "")
        End If
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        On Error Resume Next
        ' Runs every 2000 ms. The session is disposed right after reading the count, because only
        ' the count is needed here.
        Dim outlook As New OutlookSession()
        Dim ct As ContactCollection = outlook.Contacts.Items
        Dim countx As Object = ct.Count
        outlook.Dispose()
        ' A changed count means the cached positions can point at the wrong contacts, so they are
        ' dropped and kontakte does a full scan.
        If countx <> maxcount Then
            ReDim savedPositions(0)
            kontakte()
        End If
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        On Error Resume Next
        Dim ind As Object, index As Object
        Dim yn As Object
        Me.Refresh()
        ind = ListView2.SelectedIndices(0)
        Dim nr As Object = ListView2.Items(ind).Text
        index = ListView2.Items(ind).ImageIndex
        ' E-mail entries (icon index 6) end the handler before any prompt.
        If index <> 6 Then
            If Sprache = 0 Then yn = MsgBox("Möchten Sie diese Nummer: " & nr & " als DTMF Ton wählen?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "DTMF Wahl...")
            If Sprache = 1 Then yn = MsgBox("Would you like dial this number: " & nr & " as DTMF Tone?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "DTMF Call...")
        Else
            Exit Sub
        End If
        If yn = vbNo Then Exit Sub
        Dim sleeptime As Object
        ' The number is normalised before dialling: brackets are removed and "+" becomes "00". For
        ' example "+49 (30) 12-34" becomes "0049 30 12-34" and dials 0,0,4,9,3,0,1,2,3,4. Spaces,
        ' dashes and other characters match no Case and are skipped.
        nr = Replace(nr, "(", "")
        nr = Replace(nr, ")", "")
        nr = Replace(nr, "+", "00")
        sleeptime = 100
        Dim ixa As Object, ixai As Object
        For ixa = 1 To Len(nr)
            ixai = LCase(Mid(nr, ixa, 1))
            ' Digits map to their own tone code, "#" to 10, "*" to 11, "r" to 12 and "s" to 13;
            ' LCase lets "R" and "S" match too. Each tone is followed by a 100 ms pause.
            Select Case ixai
                Case "0", "1", "2", "3", "4", "5", "6", "7", "8", "9"
                    DTMFDial(CInt(ixai))
                    Sleep(sleeptime)
                Case "#"
                    DTMFDial(10)
                    Sleep(sleeptime)
                Case "*"
                    DTMFDial(11)
                    Sleep(sleeptime)
                Case "r"
                    DTMFDial(12)
                    Sleep(sleeptime)
                Case "s"
                    DTMFDial(13)
                    Sleep(sleeptime)
                ' A comma dials nothing and waits 2000 ms.
                Case ","
                    Sleep(2000)
            End Select
        Next
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        mailTorvirel()
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        wwwTorvirel()
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        ' msg is a line break, and two in a row separate the paragraphs of the help text.
        Dim msg As Object = vbCrLf
        Dim hf As Object
        If Sprache = 0 Then
            hf = "Das Programm 'filtert' die Kontakte (Outlook) heraus, wo ein Bild hinlegt ist. "
            hf += "Wenn Sie ein vorhandenen Kontakt in diesem Programm anzeigen möchten, dann öffnen Sie die originalen "
            hf += "Kontakte und fügen zu dem gewünschten Kontakt ein Bild hinzu. Anschließen drücken Sie im Programm '" & app & "' "
            hf += "Menü > Aktualisieren. " & msg & msg

            hf += "Anrufen: Klick auf einen Kontakt. Oben in der Listbox länger mit dem Stift auf eine Telefonnummer drücken > Anrufen oder als DTMF Ton wählen. " & msg & msg
            hf += "Neu, Öfnen (auch Bearbeiten, Anrufen), Löschen, Bild ändern, Übertragen: Drücken Sie länger mit dem Stift auf einen Eintag in der Bild-Kontakt-Liste." & msg & msg
            hf += "Bild ändern: Normalerweise werden Bilder in den Kontakten im Format 72x54 Pixel gespeichert. Sie können aber auch eine höhere Auflösung wählen "
            hf += "(Einstellungen). Das ist vorteilhaft, wenn Sie die Vorschaufunktion nutzen und eine hohe Bildqualität wünschen . "
            hf += "Bild groß anzeigen (Vorschau): Klick auf das Bild links, oben. Es wird die max. Bildschirmauflösung genutzt. Dabei wird der Bildschirm gedreht." & msg & msg
            hf += "DTML Wahl: Benutzen Sie diese Funktion um lange Nummern mit einem Festnetztelefon zu wählen. Halten Sie den Lausprecher des Pocket PCs an den Hörer (Mikrofon) des anderen Telefones. " & msg & msg
            hf += "SMS Senden: Hier ist ein extra Fomular eingebaut, so dass Sie auch an z.B. Festnetznummern eine SMS senden können. Die SMS landet nicht im Ordner 'Gesendete Objekte'." & msg & msg
            hf += "Übertragen: wählen Sie diesen Menüpunkt um den kompletten Kontakt per Infrarot oder Bluetooth zu senden. Bluetooth funktioniert nur auf Geräten mit Microsoft BT Stack." & msg & msg
            hf += "Löschen: Achtung! Hier wird der komplette Kontakt aus Outlook gelöscht." & msg & msg
            hf += "Das Programm funktioniert nur auf WM 5 Geräten oder höher. Es ist vorteilhaft ein Pocket PC Phone Edtion Gerät zu verwenden, da man hier Telefonnummern wählen und SMS versenden kann. "
            hf += "Das Programm basiert auf dem .Net Compact Framework 2.0. Auf den ganz neuen Geräten ist dies schon vorhanden und braucht nicht nachinstalliert werden."
            MsgBoxB(hf, MsgBoxStyle.Question, "Hilfe...")
        Else
            hf += "The program filtrate the contacts out of Outlook, where is deposit a picture."
            hf += "If you want to show an available contact in this program than open the original."

            hf += "contacts and add to desired contact a picture. Subsequently you push '" & app & "' in the program."
            hf += "Menu > Refresh." & msg & msg
            hf += "Call: Click on a contact. Push longer with the pencil on a telephone number at the top of the list box > Call or choose as DTMF sound. " & msg & msg
            hf += "New, Open (also edit, call), delete, modify picture, Transfer: You push longer with the pencil on an entry in the picture-contact list." & msg & msg
            hf += "Modify picture: Naturally pictures were saved for contacts in size of 72x54 pixel, but you can choose a higher resolution."
            hf += "(options). That’s advantageously, if you want to use the preview function and desire a high quality of images."
            hf += "Viewing huge image (Preview): Click on the above picture. The max. image-resolution is used. Near by is turning the display." & msg & msg

            hf += "DTMF-Dialing: Use this function for dialing long numbers with a landline telephone. Keep the speaker from the Pocket PC at the handset (microphone) of the other telephone. " & msg & msg
            hf += "Sending SMS: Therefore is assembled an extra blank, so you can send SMS to landline numbers, too. The SMS isn’t saved in the folder 'Sent Objects'." & msg & msg
            hf += "Transfer: You choose this menu item to send the complete contact by infrared or Bluetooth. Bluetooth is working only on devices with Microsoft BT Stack." & msg & msg
            hf += "Delete: Attention! The complete contact is deleted in Outlook." & msg & msg
            hf += "The program is working only on WM 5 devices or higher. We recommend using a Pocket PC Phone Edition, because of dialing telephone numbers and sending SMS."
            hf += "The program is based on .Net Compact Framework 2.0. This exists on the brand-new devices and you needn’t reinstall it."

            MsgBoxB(hf, MsgBoxStyle.Question, "Help...")
        End If
    End Sub

    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        picture()
    End Sub

    Sub picture()
        On Error Resume Next


        ' pid gets the selected item's collection position before Form2 is shown as a modal
        ' dialog.
        Dim ind As Object = ListView1.SelectedIndices(0)
        pid = ListView1.Items(ind).SubItems(1).Text
        Form2.ShowDialog()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        picture()
    End Sub

    Private Sub MenuItem33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        On Error Resume Next
        Dim ind As Object = ListView1.SelectedIndices(0)
        ' The ItemId from SubItems(2) is written to oid.ini under an "ircont" line, and the file
        ' is closed before oid.exe in the program folder is started.
        Dim oid As Object = ListView1.Items(ind).SubItems(2).Text
        Dim nx As Object = Pfad & "oid.ini"
        Dim p1 As System.IO.StreamWriter = System.IO.File.CreateText(nx)
        p1.WriteLine("ircont")
        p1.WriteLine(oid)
        p1.Flush()
        p1.Close()
        Shellx(Pfad & "oid.exe", "")
    End Sub

    Private Sub MenuItem34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem34.Click
        On Error Resume Next
        Dim myContact As Contact
        Dim index As Integer
        Dim outlook As New OutlookSession()
        index = ListView1.SelectedIndices(0)
        ' Leaves when no contact is selected, since SelectedIndices(0) then raised an error.
        If Err.Number Then Exit Sub
        Dim position = ListView1.Items(index).SubItems(1).Text
        myContact = outlook.Contacts.Items(position)
        Dim myPictureDialog As New SelectPictureDialog()
        myPictureDialog.ShowDialog()
        Dim fileName As String = myPictureDialog.FileName.ToString
        ' An empty file name means no picture was chosen, and the contact stays unchanged.
        If Not fileName = "" Then
            Me.Refresh()
            mouse(11)
            Dim bm1 As New Bitmap(fileName)
            Dim theSolidBrush As SolidBrush
            Dim sourceWidth As Object = bm1.Width
            Dim sourceHeight As Object = bm1.Height
            Dim aspect As Object = sourceWidth / sourceHeight
            Dim targetWidth As Object
            Dim targetHeight As Object
            ' The target is 320x240 when highResolution is True, otherwise 72x54.
            If highResolution = True Then
                targetWidth = 320
                targetHeight = 240
            Else
                targetWidth = 72
                targetHeight = 54
            End If
            Dim bm2 As New Bitmap(CInt(targetWidth), CInt(targetHeight))
            Dim Source_Rectangle As New Rectangle(0, 0, bm1.Width, bm1.Height)
            Dim Displayed_Rectangle As Rectangle
            ' Wider-than-tall sources are stretched to fill the whole target. Others keep their
            ' aspect: they are scaled to full height and centred between grey bars. For example a
            ' 100x100 source on 72x54 gives width 54 and X 9. A 480x640 source (aspect 0.75) gives
            ' width 40.5 and X 15.75, which the Integer fields round to 40 and 16.
            If aspect > 1 Then
                Displayed_Rectangle.X = 0
                Displayed_Rectangle.Y = 0
                Displayed_Rectangle.Width = targetWidth
                Displayed_Rectangle.Height = targetHeight
            Else
                Displayed_Rectangle.X = (targetWidth - (targetHeight * aspect)) / 2
                Displayed_Rectangle.Y = 0
                Displayed_Rectangle.Width = targetHeight * aspect
                Displayed_Rectangle.Height = targetHeight
            End If


            Dim tempFile As String = Pfad & "temp.jpg"
            PictureBox1.Image = bm2
            Dim graphic As Graphics = Graphics.FromImage(bm2)
            theSolidBrush = New SolidBrush(Color.Gray)
            ' The grey fill provides the side bars in the centred case; in the stretched case it
            ' is fully covered.
            graphic.FillRectangle(theSolidBrush, 0, 0, targetWidth, targetHeight)
            graphic.DrawImage(bm1, Displayed_Rectangle, Source_Rectangle, GraphicsUnit.Pixel)
            theSolidBrush.Dispose()
            graphic.Dispose()

            ' The resized bitmap is saved as JPEG to temp.jpg in the program folder, and
            ' SetPicture reads it from that file.
            PictureBox1.Image.Save(tempFile, System.Drawing.Imaging.ImageFormat.Jpeg)

            myContact.SetPicture(tempFile)
            Me.Refresh()
            bm2.Dispose()
            bm1.Dispose()
            graphic = Nothing
            ' bm2 was disposed above, so the preview is loaded again from the saved file rather
            ' than keeping a disposed bitmap.
            PictureBox1.Image = New Bitmap(tempFile)
            ' index is the list index, which is also the thumbnail's index in ImageList1.
            refreshitem2(index)
            mouse(0)
        End If
    End Sub

    Private Sub MenuItem37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        MenuItem37.Checked = True
        MenuItem36.Checked = False
        ' ansicht 2 is the icon view and 1 is the list view; speichern stores the choice, and
        ' lesen reads it back at start.
        ansicht = 2
        ansichtx()
        speichern()
        ListView1.Refresh()
    End Sub

    Private Sub MenuItem36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem36.Click
        MenuItem36.Checked = True
        MenuItem37.Checked = False
        ansicht = 1
        ansichtx()
        speichern()
        ListView1.Refresh()
    End Sub

    Private Sub MenuItem38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        Dim Form3 As New Form3()
        Form3.ShowDialog()
    End Sub

    Sub lesenx()
        lesen()
        ' The check mark follows the saved view before ansichtx applies the layout.
        If ansicht = 1 Then MenuItem36.Checked = True Else MenuItem37.Checked = True
        ansichtx()
    End Sub

    Sub ansichtx()
        Dim size1 As System.Drawing.Size
        Dim iconHeight As Object
        ' Thumbnail height is 32 in list view and 48 in icon view (42 when quer reports
        ' landscape), doubled on VGA; width is height times 1.3. For example VGA icon view in
        ' portrait gives 96 high and 124.8, stored as 125, wide.
        If ansicht = 1 Then
            Dim fnt As New Font("Tahoma", 14, FontStyle.Bold)
            ListView1.Font = fnt
            ListView1.View = View.Details
            iconHeight = 32
        Else
            Dim fnt As New Font("Tahoma", 8, FontStyle.Bold)
            ListView1.Font = fnt
            ListView1.View = View.LargeIcon
            iconHeight = 48
            If quer() = True Then iconHeight = 42
        End If
        If vga() = True Then
            iconHeight = iconHeight * 2
        End If
        size1.Height = iconHeight
        size1.Width = iconHeight * 1.3
        ImageList1.ImageSize = size1
        ' ImageList3 gets the same size as ImageList1, because refreshitem2 copies images through
        ' it.
        ImageList3.ImageSize = size1
        ' The columns fill the form width minus a margin, 24 + 8 pixels, or 48 + 8 on VGA;
        ' ListView2 also leaves room for the preview box.
        ListView1.Columns(0).Width = Me.Width - 24 - 8
        ListView2.Columns(0).Width = Me.Width - PictureBox1.Width - 24 - 8
        If vga() = True Then
            ListView1.Columns(0).Width = Me.Width - 48 - 8
            ListView2.Columns(0).Width = Me.Width - PictureBox1.Width - 48 - 8
        End If
    End Sub

    Private Sub ListView2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView2.SelectedIndexChanged
    End Sub

    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Re-running the layout on resize keeps the thumbnail size and column widths matched to
        ' the current orientation.
        ansichtx()
    End Sub

    Private Sub MenuItem39_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem39.Click
        On Error Resume Next
        Dim ind As Object = ListView2.SelectedIndices(0)
        ' nrx holds the number when Form4 opens; e-mail entries (icon index 6) end the handler
        ' first.
        nrx = ListView2.Items(ind).Text
        Dim index As Object = ListView2.Items(ind).ImageIndex
        If index = 6 Then Exit Sub
        Dim Form4 As New Form4()
        Form4.ShowDialog()
    End Sub

    Sub savelist()
        On Error Resume Next
        Dim Writer As System.IO.StreamWriter
        ' The count is taken from the list, so under Share at most three positions are written.
        Dim itemCount As Object = ListView1.Items.Count
        Pfad = apath()
        Dim nx As Object = Pfad & "contacts.ini"
        ' contacts.ini holds the item count on the first line, then one collection position per
        ' line, then the contact count of the scan. An empty list writes 0, which readlist turns
        ' into savedPositions(0), so the next start does a full scan.
        Writer = System.IO.File.CreateText(nx)
        Writer.WriteLine(itemCount)
        Dim i As Integer
        For i = 0 To itemCount - 1
            Writer.WriteLine(ListView1.Items(i).SubItems(1).Text)
        Next
        Writer.WriteLine(maxcount)
        Writer.Flush()
        Writer.Close()
    End Sub

    Sub readlist()
        On Error Resume Next
        ' The positions are read in the order savelist wrote them, and the last line restores
        ' maxcount.
        Pfad = apath()
        Dim Reader As System.IO.StreamReader
        Dim itemCount As Object
        Dim nx As Object = Pfad & "contacts.ini"
        Reader = System.IO.File.OpenText(nx)
        itemCount = Reader.ReadLine
        Dim i As Integer
        ' One slot more than the count, so savedPositions.Length - 1 in kontakte yields the count.
        ReDim savedPositions(itemCount)
        For i = 0 To itemCount - 1
            savedPositions(i) = Reader.ReadLine
        Next
        maxcount = Reader.ReadLine
        Reader.Close()
    End Sub

    Private Sub MenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        On Error Resume Next
        SaveFileDialog1.Filter = "*.jpg|*.jpg"
        SaveFileDialog1.ShowDialog()
        Dim fileName As String = SaveFileDialog1.FileName
        If Not fileName = "" Then
            If InStr(fileName, ".") = 0 Then fileName += ".jpg"
            PictureBox1.Image.Save(fileName, System.Drawing.Imaging.ImageFormat.Jpeg)
        End If
    End Sub

    Sub bildloeschen()
        Dim outlook As New OutlookSession()
        ' Asks before removing, then sets the contact's picture from the file "\leer.jpg".
        Dim ix As Object = ListView1.SelectedIndices(0)
        Dim position As Object = ListView1.Items(ix).SubItems(1).Text
        Dim yn As Object
        If Sprache = 0 Then yn = MsgBox("Wollen Sie das Bild löschen?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Bild löschen...")
        If Sprache = 1 Then yn = MsgBox("Would you like delete this picture?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Delete Picture...")
        If yn = vbNo Then Exit Sub
        Dim myContact As Contact
        myContact = outlook.Contacts.Items(position)
        myContact.SetPicture("\leer.jpg")
        Me.Refresh()
        ' The cached positions are dropped, so kontakte rebuilds the list by a full scan that
        ' reads each contact's current picture.
        ReDim savedPositions(0)
        kontakte()
    End Sub

End Class
