Imports System.Drawing
Imports System.IO
Imports System.Media

Module Module2
    ' Power False makes Timer1 ignore selection changes while the list is rebuilt. Share marks the
    ' shareware version: at most three contacts listed, the Start menu locked.
    Public Power As Boolean
    Public Share As Boolean
    ' The program's folder, ending in "\".
    Public Pfad As String
    ' Collection positions read from contacts.ini, one slot more than the saved count.
    Public savedPositions() As Integer
    ' The contact count of the last scan, or the one saved with contacts.ini until kontakte runs.
    ' Timer2 compares it with the live count.
    Public maxcount As Integer
    Public app As String
    Public ver As String
    Public exe As String
    ' The settings: 1 list, 2 symbols; highResolution pictures at 320x240 instead of 72x54;
    ' openOnSelect the contact's dialog opens when it is selected.
    Public ansicht As Integer = 1
    Public highResolution As Boolean
    Public openOnSelect As Boolean
    ' The collection position whose picture Form2 shows, and the number Form4 sends to.
    Public pid As Integer
    Public nrx As String

    ' Row and column frequencies of the DTMF keys 0 to 9, 10 '#' and 11 '*'. 12 'r' and 13 's'
    ' have no standard pair, so they take the fourth column's A and B.
    Private ReadOnly dtmfRow() As Integer = {941, 697, 697, 697, 770, 770, 770, 852, 852, 852, 941, 941, 697, 770}
    Private ReadOnly dtmfColumn() As Integer = {1336, 1209, 1336, 1477, 1209, 1336, 1477, 1209, 1336, 1477, 1477, 1209, 1633, 1633}

    ' settings.ini beside the program holds ansicht, highResolution and openOnSelect, a value a
    ' line. A missing file keeps the defaults.
    Sub lesen()
        On Error Resume Next
        Dim Reader As StreamReader = File.OpenText(Pfad & "settings.ini")
        ansicht = Reader.ReadLine
        highResolution = Reader.ReadLine
        openOnSelect = Reader.ReadLine
        Reader.Close()
    End Sub

    Sub speichern()
        On Error Resume Next
        Dim Writer As StreamWriter = File.CreateText(Pfad & "settings.ini")
        Writer.WriteLine(ansicht)
        Writer.WriteLine(highResolution)
        Writer.WriteLine(openOnSelect)
        Writer.Close()
    End Sub

    ' VGA devices run at 192 dpi; the forms are laid out at 96.
    Function vga() As Boolean
        Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            Return g.DpiX >= 192
        End Using
    End Function

    Function quer() As Boolean
        Return Screen.PrimaryScreen.Bounds.Width > Screen.PrimaryScreen.Bounds.Height
    End Function

    ' 11 shows the wait cursor, 0 the default one.
    Sub mouse(ByVal cursor As Integer)
        If cursor = 11 Then
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Else
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End If
    End Sub

    Sub Shellx(ByVal file As String, ByVal args As String)
        On Error Resume Next
        ' Mono maps "\" where it opens a file, not in the path that a started program is given.
        Process.Start(file.Replace("\", Path.DirectorySeparatorChar), args)
        ' Mono opens no address or document through the shell: the desktop's opener gets those.
        If Err.Number <> 0 Then Process.Start("xdg-open", file)
    End Sub

    Sub shellY(ByVal link As String)
        Shellx(link, "")
    End Sub

    Sub Sleep(ByVal ms As Integer)
        Threading.Thread.Sleep(ms)
    End Sub

    ' Plays the tone of key n: 150 ms of its two frequencies as 16-bit PCM at 8000 Hz.
    Sub DTMFDial(ByVal n As Integer)
        Const rate As Integer = 8000, samples As Integer = 1200
        Dim wave As New MemoryStream()
        Dim w As New BinaryWriter(wave)
        w.Write("RIFF".ToCharArray())
        w.Write(36 + samples * 2)
        w.Write("WAVEfmt ".ToCharArray())
        w.Write(16)
        w.Write(CShort(1))
        w.Write(CShort(1))
        w.Write(rate)
        w.Write(rate * 2)
        w.Write(CShort(2))
        w.Write(CShort(16))
        w.Write("data".ToCharArray())
        w.Write(samples * 2)
        For i = 0 To samples - 1
            w.Write(CShort(8000 * (Math.Sin(2 * Math.PI * dtmfRow(n) * i / rate) + Math.Sin(2 * Math.PI * dtmfColumn(n) * i / rate))))
        Next
        wave.Position = 0
        Trace.WriteLine("DTMF " & n)
        Using player As New SoundPlayer(wave)
            player.PlaySync()
        End Using
    End Sub

    Sub msgShare()
        If Sprache = 0 Then
            MsgBox("Dies ist die Shareware-Version von " & app & ": Es werden nur drei Kontakte angezeigt, und das Start-Menü ist gesperrt.", MsgBoxStyle.Information, "Shareware...")
        Else
            MsgBox("This is the shareware version of " & app & ": only three contacts are listed, and the Start menu is locked.", MsgBoxStyle.Information, "Shareware...")
        End If
    End Sub

    Sub Programminfo()
        MsgBox(app & " " & ver, MsgBoxStyle.Information, "Info...")
    End Sub

    Function MsgBoxB(ByVal text As String, ByVal style As MsgBoxStyle, ByVal title As String) As MsgBoxResult
        Return MsgBox(text, style, title)
    End Function

    Sub mailTorvirel()
        Shellx("mailto:info@torvirel.com", "")
    End Sub

    Sub wwwTorvirel()
        Shellx("http://www.torvirel.com", "")
    End Sub
End Module
