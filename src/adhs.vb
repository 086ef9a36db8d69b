' Checks the archive store of a David server for missing storage files and writes what it finds to
' a report box and to .\adhs.log. On load, AutoKonfig locates the server root through the DvApi32
' COM API and falls back to the registry. If that fails, the check stays locked. Starting the
' check runs bgwScan, which walks the archive tree on a worker thread and collects every folder
' holding an archive.dat into dtArchive. When the scan completes, Untersuchung opens each of those
' folders through the API and tests whether each item's files exist on disk. StopCheck then
' appends the report to the log.
Imports DvApi32
Imports System.IO
Imports System.ComponentModel
Imports System.Runtime.InteropServices
Imports System.Windows.Forms.Application

Public Class adhs
    Private WithEvents bgwScan As New System.ComponentModel.BackgroundWorker
    Private WithEvents bgwMigrate As New System.ComponentModel.BackgroundWorker
    ''' <summary>
    ''' Total item count over all folders in dtArchive. Untersuchung sets it before the check loop
    ''' and uses it as the denominator of the progress percentage.
    ''' </summary>
    Public GesamtObj As Integer
    Private INIFile As String
    Private DvRoot As String
    Private KerioPrg As String
    Private KerioMail As String
    Private KerioDomain As String
    Private FehlerInfo As String
    ''' <summary>
    ''' Set only by the /debug command-line switch. When true, the collected folder list is written
    ''' to .\Archive.xml after the scan.
    ''' </summary>
    Private Debug As Boolean = False
    Dim dtScanjob As New DataTable("Scanjob")
    ''' <summary>
    ''' Holds one "File" column of folder paths relative to DvRoot\archive, for example "user\mail".
    ''' SearchArchive rebuilds it and ScanDir fills it.
    ''' </summary>
    Dim dtArchive As New DataTable("Archive")
    Dim dtResult As New DataTable("Result")
    Dim dtAnhanced As New DataTable("Anhanced")

    Private Declare Function GetPrivateProfileString Lib "kernel32" Alias _
      "GetPrivateProfileStringA" (ByVal lpApplicationName As String, _
      ByVal lpKeyName As String, ByVal lpDefault As String, _
      ByVal lpReturnedString As String, ByVal nSize As Int32, _
      ByVal lpFileName As String) As Int32

    Private Declare Function WritePrivateProfileString _
                             Lib "kernel32" _
                             Alias "WritePrivateProfileStringA" _
                             (ByVal lpApplicationName As String, _
                              ByVal lpKeyName As String, _
                              ByVal lpString As String, _
                              ByVal lpFileName As String) As Int32

    Private Declare Function DVEmlFromMailItem Lib "DvApi32" (ByVal oMailItem As DvApi32.MailItem, ByVal strFileName As String) As Long

    ''' <summary>
    ''' Puts the form in its start state, with the help button, the options page and the report
    ''' buttons locked. It then runs AutoKonfig, which decides whether the check can be started.
    ''' </summary>
    Private Sub adhs_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = ProductName
        Label113.Text = ProductName & " " & Version()
        Label114.Text = "(C) 2013-2019 by Beispiel Software"
        Label115.Text = "Max Mustermann"
        ToolStripStatusLabel1.Text = ""
        ToolStripStatusLabel2.Text = ""

        Button101.Enabled = False
        TabPage2.Enabled = False
        Button301.Enabled = False
        Button302.Enabled = False
        Button303.Enabled = False

        ProgressBar501.Minimum = 0
        ProgressBar501.Maximum = 100

        RichTextBox501.Text = "Überprüfungsbericht" & vbLf
        FehlerInfo = "Zusammenfassung der Fehler" & vbLf

        bgwScan.WorkerReportsProgress = True
        bgwScan.WorkerSupportsCancellation = True
        bgwMigrate.WorkerReportsProgress = True
        bgwMigrate.WorkerSupportsCancellation = True

        ' The manual is looked up relative to the current working directory, so the help button is
        ' only enabled when adhs.pdf sits there.
        If File.Exists(".\adhs.pdf") Then
            Button101.Enabled = True
        End If

        ' Arguments are trimmed and lower-cased before matching, so " /DEBUG" also turns on debug
        ' output.
        For Each oParams In My.Application.CommandLineArgs
            Select Case Trim(LCase(oParams))
                Case "/debug" : Debug = True
            End Select
        Next

        ToolStripStatusLabel1.Text = "Bitte haben Sie Geduld ..."
        Me.Refresh()

        ' Called after the status text and Refresh, so the wait message is painted before the
        ' blocking COM logon.
        AutoKonfig()
    End Sub

    Private Sub Button101_Click(sender As Object, e As EventArgs) Handles Button101.Click
        If Not File.Exists(".\adhs.pdf") Then
            ToolStripStatusLabel1.Text = "adhs.pdf nicht gefunden"
            Exit Sub
        End If

        Try
            System.Diagnostics.Process.Start(".\adhs.pdf")
        Catch ex As Exception
            ToolStripStatusLabel1.Text = "Kein PDF Reader vorhanden"
        End Try
    End Sub

    ''' <summary>
    ''' Unlocks the options page only here, after AutoKonfig has left the form in its success state.
    ''' </summary>
    Private Sub Button102_Click(sender As Object, e As EventArgs) Handles Button102.Click
        TabPage2.Enabled = True
        TabControl1.SelectedTab = TabPage2
        Button201.Select()
    End Sub

    ''' <summary>
    ''' Disables the start button and the six folder filters before the scan begins. ScanDir reads
    ''' the checkbox states from the worker thread, so they must not change mid-scan.
    ''' </summary>
    Private Sub Button201_Click(sender As Object, e As EventArgs) Handles Button201.Click
        ToolStripStatusLabel1.Text = "Prüfe ... "
        Button101.Enabled = False
        Button102.Enabled = False
        Button201.Enabled = False
        CheckBox221.Enabled = False
        CheckBox222.Enabled = False
        CheckBox223.Enabled = False
        CheckBox224.Enabled = False
        CheckBox225.Enabled = False
        CheckBox226.Enabled = False

        ' Re-adds the results page when the tab control holds fewer than three pages, then shows
        ' it.
        If TabControl1.TabCount < 3 Then
            TabControl1.TabPages.Add(TabPage3)
        End If
        TabControl1.SelectedTab = TabPage3

        SearchArchive()
    End Sub

    Private Sub RichTextBox501_TextChanged(sender As Object, e As EventArgs) Handles RichTextBox501.TextChanged
    End Sub

    Private Sub Button301_Click(sender As Object, e As EventArgs) Handles Button301.Click
        Try
            ' Reads the Wordpad executable path from the FriendlyTypeName value of the
            ' Wordpad.Document.1 class key and strips the quotes. A missing key raises an
            ' exception, which the handler reports as Wordpad not found.
            Dim Wordpad As String = Replace(My.Computer.Registry.ClassesRoot.OpenSubKey("Wordpad.Document.1").GetValue("FriendlyTypeName", ""), Chr(34), "")
            ' Skips the first character and keeps text up to the end of ".EXE". With ".EXE"
            ' starting at position p, Mid takes characters 2 through p+3.
            Wordpad = Mid(Wordpad, 2, InStr(Wordpad, ".EXE") + 2)
            If File.Exists(Wordpad) And File.Exists(".\adhs.log") Then Shell(Wordpad & " .\adhs.log", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MsgBox("Wordpad nicht im System gefunden!", MsgBoxStyle.Information, "Info")
        End Try
    End Sub

    ''' <summary>
    ''' End terminates the whole process at once, without further form events.
    ''' </summary>
    Private Sub Button302_Click(sender As Object, e As EventArgs) Handles Button302.Click
        End
    End Sub

    ''' <summary>
    ''' Finds the server root and fills the site and product boxes. Only the API path with a
    ''' readable DvRoot\code\david.usr sets Erfolg. Every other outcome ends in the abort branch,
    ''' which leaves TabPage2 disabled.
    ''' </summary>
    Private Sub AutoKonfig()
        Dim adhsRoot, adhsVal, Info, KerioTask As String
        Dim Erfolg As Boolean = False
        KerioDomain = ""
        Info = ""

        Try
            RichTextBox501.Text &= "Suche David Server via dvapi32" & vbLf
            Dim oDvApi As DvApi32.DvISEAPI
            ' Late-bound COM creation. If the class is not registered or Logon fails, control
            ' jumps to the registry fallback below.
            oDvApi = CreateObject("DVOBJAPILib.DvISEAPI")
            Dim oAccount As DvApi32.Account
            oAccount = oDvApi.Logon
            ' DvRoot is kept lower-case. Untersuchung compares it against lower-cased item file
            ' names with StartsWith, which is case-sensitive.
            DvRoot = LCase(oAccount.DavidRoot)

            KerioTask = Trim(oAccount.ProductName)

            TextBox213.Text = oAccount.SiteInformation.SiteID
            TextBox214.Text = oAccount.SiteInformation.SiteEnvironment
            TextBox215.Text = oAccount.SiteInformation.SiteReg
            TextBox201.Text = oAccount.Product.ToString
            TextBox202.Text = oAccount.ProductName

            If File.Exists(DvRoot & "\code\david.usr") Then
                Try
                    Info = KerioTask & ":Gefunden, Zugriff möglich."
                    RichTextBox501.Text &= Info & vbLf
                    ' Splits a UNC root into server and share. For "\\srv\dv", Mid(DvRoot,3) is
                    ' "srv\dv" and the first "\" is at 4, so TextBox211 gets "srv". TextBox212
                    ' gets Mid(DvRoot,7), which is "dv".
                    TextBox211.Text = Mid(DvRoot, 3, InStr(Mid(DvRoot, 3), "\") - 1)
                    TextBox212.Text = Mid(DvRoot, InStr(Mid(DvRoot, 3), "\") + 3)
                    Erfolg = True
                Catch ex As Exception
                    Info = KerioTask & ":Gefunden, es bestehen Zugriffsprobleme. Rechte?"
                    RichTextBox501.Text &= Info & vbLf
                End Try
            Else
                Info = KerioTask & ":Gefunden, Zugriff nur über API möglich. Rechte?"
                RichTextBox501.Text &= Info & vbLf
            End If
        Catch ex As Exception
            ' The registry fallback reads the active server name, then that server's ArchiveRoot.
            ' It only reports what it finds, never sets Erfolg, and so always ends in the abort
            ' branch.
            Try
                RichTextBox501.Text &= "Suche David Server via Registry" & vbLf

                adhsRoot = "Software\Tobit\Tobit InfoCenter\Servers"
                adhsVal = My.Computer.Registry.CurrentUser.OpenSubKey(adhsRoot).GetValue("ActiveServer", "")
                adhsVal = My.Computer.Registry.CurrentUser.OpenSubKey(adhsRoot & "\" & adhsVal).GetValue("ArchiveRoot", "")
                ' Drops the last nine characters of ArchiveRoot to get the root. An empty value
                ' makes Len-9 negative, which Mid rejects, and the exception is caught as a
                ' registry error.
                DvRoot = LCase(Mid(adhsVal, 1, Len(adhsVal) - 9))

                If File.Exists(DvRoot & "\code\david.usr") Then
                    Info = "David:Gefunden, kein API Zugriff möglich"
                    RichTextBox501.Text &= Info & vbLf
                Else
                    If DvRoot <> "" Then
                        Info = "David:Freigabe nicht erreichbar, sowie kein API Zugriff möglich"
                        RichTextBox501.Text &= Info & vbLf
                    End If
                End If
            Catch exreg As Exception
                RichTextBox501.Text &= "Fehler beim Zugriff auf David Registry Werte" & vbLf
            End Try
        End Try

        ' Leaves only the exit button usable and shows the report page, so a check can never start
        ' without a confirmed root.
        If Erfolg = False Then
            RichTextBox501.Text &= "Abbruch, David nicht verfügbar!" & vbLf
            ToolStripStatusLabel1.Text = "Abbruch, David nicht verfügbar!"
            If TabControl1.TabCount < 3 Then
                TabControl1.TabPages.Add(TabPage3)
            End If
            TabControl1.SelectedTab = TabPage3
            TabPage2.Enabled = False
            Button302.Enabled = True
            Exit Sub
        End If

        ToolStripStatusLabel1.Text = "Autokonfiguration / " & Info
        Button102.Select()
    End Sub

    ''' <summary>
    ''' Clears dtArchive, rebuilds its single column, and starts the recursive scan on bgwScan. The
    ''' result is handled in bgwScan_RunWorkerCompleted. A missing archive folder ends the program
    ''' after the message.
    ''' </summary>
    Private Sub SearchArchive()
        If DvRoot <> "" And Directory.Exists(DvRoot & "\archive") Then
            ' Reset drops columns as well as rows, so the column is added again on every run.
            dtArchive.Reset()
            dtArchive.Columns.Add("File", Type.GetType("System.String"))

            ' Passes a non-empty path, so DoWork takes the single-directory branch.
            bgwScan.RunWorkerAsync(DvRoot & "\archive")
        Else
            MsgBox("David Archive nicht gefunden, Zugriffsrechte?", 0, "Fehler")
            End
        End If
    End Sub

    ''' <summary>
    ''' An empty argument, or Nothing, which VB compares equal to "", scans each path in the first
    ''' column of dtScanjob. Any other argument is scanned as one root.
    ''' </summary>
    Private Sub bgwScan_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwScan.DoWork
        If e.Argument = "" Then
            For Each oScan In dtScanjob.Rows
                ScanDir(oScan(0))
            Next
        Else
            ScanDir(e.Argument)
        End If
    End Sub

    Private Sub bgwScan_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles bgwMigrate.ProgressChanged
    End Sub

    ''' <summary>
    ''' Raised on the thread that started the worker. StartCheck, and with it Untersuchung,
    ''' therefore runs there rather than on the worker.
    ''' </summary>
    Private Sub bgwScan_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwScan.RunWorkerCompleted
        If Debug = True Then dtArchive.WriteXml(".\Archive.xml")
        StartCheck()
    End Sub

    ''' <summary>
    ''' Recursively walks oDir depth-first and adds the relative path of every folder containing
    ''' archive.dat to dtArchive, unless a checked filter excludes it. Errors while listing files or
    ''' subfolders are swallowed, so unreadable branches are silently skipped.
    ''' </summary>
    Private Sub ScanDir(oDir As String)
        Dim oAF As String : oAF = ""
        Dim oDI As System.IO.DirectoryInfo = New DirectoryInfo(oDir)
        Dim oSubDI As DirectoryInfo

        Try
            For Each oDF As FileInfo In oDI.GetFiles("archive.dat")
                oAF = LCase(Mid(oDF.FullName, Len(DvRoot) + 10))
                oAF = Mid(oAF, 1, Len(oAF) - 12)
                ' Each checked box excludes paths by prefix, so they match any path starting with
                ' that text. For example, the news filter also drops "newsletter\…".
                If Not (CheckBox221.Checked And oAF.StartsWith("faxbox")) Then
                    If Not (CheckBox222.Checked And oAF.StartsWith("media")) Then
                        If Not (CheckBox223.Checked And oAF.StartsWith("news")) Then
                            If Not (CheckBox224.Checked And oAF.StartsWith("resource")) Then
                                If Not (CheckBox225.Checked And oAF.StartsWith("system")) Then
                                    If Not (CheckBox226.Checked And oAF.StartsWith("www")) Then
                                        dtArchive.Rows.Add(oAF)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
        End Try

        Try
            ' Recursion continues even after the current folder matched, so nested archives are
            ' collected as well.
            For Each oSubDI In oDI.GetDirectories()
                ScanDir(oSubDI.FullName)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Adds a blank line and repaints before the long Untersuchung loop, then finalizes the report.
    ''' </summary>
    Private Sub StartCheck()
        RichTextBox501.Text &= vbLf
        Me.Refresh()

        Untersuchung()

        StopCheck()
    End Sub

    ''' <summary>
    ''' Forces the progress to 100% and appends the report box to adhs.log. Untersuchung has already
    ''' rewritten that log with its header and summary, so this append follows them. Log write
    ''' errors are ignored.
    ''' </summary>
    Private Sub StopCheck()
        ProgressBar501.Value = 100
        Label503.Text = "100%"
        ToolStripStatusLabel1.Text = "Abgeschlossen"
        ToolStripStatusLabel2.Text = ""
        RichTextBox501.Text &= vbLf
        RichTextBox501.Text &= "Abgeschlossen" & vbLf
        RichTextBox501.Text &= vbLf
        Try
            ' Uses file number 1, which Untersuchung closed at its end, so the number is free
            ' again here.
            FileOpen(1, ".\adhs.log", OpenMode.Append)
            PrintLine(1, "")
            PrintLine(1, RichTextBox501.Text)
            FileClose(1)

        Catch ex As Exception
        End Try
        ' The log viewer and exit buttons become usable only once the log has been written.
        Button301.Enabled = True
        Button302.Enabled = True
    End Sub

    Private Sub bgwMigrate_DoWork(sender As Object, e As DoWorkEventArgs) Handles bgwMigrate.DoWork
        Untersuchung()
    End Sub

    ''' <summary>
    ''' UserState is expected to be a two-element string array of archive path and display name,
    ''' passed through to ShowStatus.
    ''' </summary>
    Private Sub bgwMigrate_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles bgwMigrate.ProgressChanged
        Dim oUserState As String() = e.UserState
        ShowStatus(e.ProgressPercentage, oUserState(0), oUserState(1))
    End Sub

    Private Sub bgwMigrate_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles bgwMigrate.RunWorkerCompleted
        StopCheck()
    End Sub

    Private Sub Label112_Click(sender As Object, e As EventArgs) Handles Label112.Click

    End Sub

    ''' <summary>
    ''' Sets the progress bar and percentage label. The status text changes only when Archive is
    ''' non-empty, so per-item calls with "" keep the current folder name shown. Prozent must lie
    ''' within the bar's 0–100 range.
    ''' </summary>
    Private Sub ShowStatus(Prozent As Integer, Archive As String, Showname As String)
        If Archive <> "" Then
            ToolStripStatusLabel2.Text = Showname
        End If

        ProgressBar501.Value = Prozent
        Label503.Text = Str(Prozent) & "%"
    End Sub

    ''' <summary>
    ''' Core check, run after the scan. It logs on through the API, sums all item counts for the
    ''' progress denominator, then visits each item of each folder. Each missing file or folder
    ''' notice is reported in RichTextBox501 and counted in R, and the folder list and total go to
    ''' adhs.log.
    ''' </summary>
    Private Sub Untersuchung()
        dtResult.Reset()
        dtResult.Columns.Add("Archive", Type.GetType("System.String"))
        dtResult.Columns.Add("Filename", Type.GetType("System.String"))
        dtResult.Rows.Add("")

        dtAnhanced.Reset()
        dtAnhanced.Columns.Add("Absender", Type.GetType("System.String"))
        dtAnhanced.Columns.Add("AbsenderMail", Type.GetType("System.String"))
        dtAnhanced.Columns.Add("EmpfaengerMail", Type.GetType("System.String"))
        dtAnhanced.Columns.Add("Betreff", Type.GetType("System.String"))
        dtAnhanced.Columns.Add("Datum", Type.GetType("System.String"))
        dtAnhanced.Columns.Add("Archive/Win", Type.GetType("System.String"))
        dtAnhanced.Columns.Add("Archive.dat", Type.GetType("System.String"))
        dtAnhanced.Columns.Add("Status", Type.GetType("System.String"))
        dtAnhanced.Rows.Add("")

        Dim oDvApi As DvApi32.DvISEAPI
        Dim oAccount As DvApi32.Account
        Dim oArchive As DvApi32.Archive
        Dim oItems As DvApi32.MessageItems
        Dim oItem As DvApi32.MessageItem2
        Dim oFields As DvApi32.Fields
        Dim oAddressBook As DvApi32.AddressBook
        Dim oAddressItem As DvApi32.AddressItem
        Dim ShowName, ArchiveText, Archivename, sFilename, LastArcEx, LastArchive As String
        Dim GroupID, I, R As Integer

        ' With no collected folders, nothing is checked and the log is left as it was.
        If dtArchive.Rows.Count > 0 Then
            oDvApi = CreateObject("DVOBJAPILib.DvISEAPI")
            oAccount = oDvApi.Logon
            ' FileClose without arguments closes every file opened with FileOpen, so file number 1
            ' can be reopened below.
            FileClose()

            ' Output mode truncates adhs.log, so each check starts a fresh log.
            FileOpen(1, ".\adhs.log", OpenMode.Output)
            PrintLine(1, "Start der Überprüfung von " & Trim(oAccount.ProductName))
            PrintLine(1, Date.Now)
            PrintLine(1, "")
            PrintLine(1, "Aufstellung der überprüften Ordner")

            ' First pass only counts items so that the percentage in the second pass spans all
            ' folders together.
            GesamtObj = 0
            For Each oArchiveEntry In dtArchive.Rows
                ' Bezug auf ArchiveObjekt david & Archivename nehmen
                oArchive = oAccount.ArchiveFromID(DvRoot + "\archive\" + oArchiveEntry(0))
                GesamtObj = GesamtObj + oArchive.AllItems.Count
            Next

            ' Second pass: the folder is resolved from its full path, and its name is written to
            ' the log before its items are checked.
            For Each oArchiveEntry In dtArchive.Rows
                ArchiveText = oArchiveEntry(0)
                ' Bezug auf ArchiveObjekt david & Archivename nehmen
                Archivename = DvRoot & "\archive\" & ArchiveText
                PrintLine(1, ArchiveText)
                oArchive = oAccount.ArchiveFromID(Archivename)

                ShowName = oArchive.DisplayName
                oItems = oArchive.AllItems
                oAddressBook = oArchive.AddressBook
                ShowStatus(I, ArchiveText, ShowName)
                If oArchive.AllItems.Count > 0 Then
                    GroupID = I
                    For J = 0 To oArchive.AllItems.Count - 1
                        ' Example with folders of 50 and 150 items (GesamtObj 200): the first
                        ' folder reaches Int(0+49/200*100)=24. The second starts at GroupID 24 and
                        ' reaches Int(24+149/200*100)=98.
                        I = Int(GroupID + (J / GesamtObj) * 100)
                        ShowStatus(I, "", "")
                        Try
                            ' Address items are skipped here. Any exception in this block, such as
                            ' a missing StatusTime field or a failed lookup, falls through to the
                            ' address-book branch for the same index J.
                            If Not oItems.Item(J).Type = DvItemTypes.dvAddressItem Then
                                oItem = oArchive.GetArchiveEntryByID(oItems.Item(J)._ID)
                                oFields = oItem.Fields
                                ' Reading StatusTime raises an exception when the field is absent
                                ' or not a date, and that routes the item to the catch branch.
                                Dim LastUpdate As Date = oFields.Item("StatusTime").Value
                                If oItem.Type = DvItemTypes.dvMailItem Or oItem.Type = DvItemTypes.dvDocumentItem _
                                    Or oItem.Type = DvItemTypes.dvIsdnItem Or oItem.Type = DvItemTypes.dvTiffItem Or oItem.Type = DvItemTypes.dvOLEMediaItem Or oItem.Type = DvItemTypes.dvLinkedFileItem Or oItem.Type = DvItemTypes.dvPostboxNote Then
                                    sFilename = LCase(oFields.Item("FileName").Value)
                                    ' The file lies inside the folder being checked. A packed
                                    ' folder, marked by archive.pck, is reported once instead of
                                    ' testing each ".001" file.
                                    If sFilename.StartsWith(Archivename) Then
                                        If File.Exists(Archivename & "\archive.pck") Then
                                            ' LastArchive keeps the packed-folder notice to one
                                            ' line, and one error count, per folder.
                                            If LastArchive <> ArchiveText Then
                                                LastArchive = ArchiveText
                                                RichTextBox501.Text &= "Der Ordner '" & ArchiveText & "' ist komprimiert." & vbLf
                                                R = R + 1
                                            End If

                                        ElseIf Not File.Exists(sFilename & ".001") Then
                                            ' For an unpacked folder, the item's body is expected
                                            ' at its FileName plus ".001".
                                            RichTextBox501.Text &= "Fehler " & oItem.Type.ToString & " " & sFilename & ".001" & vbLf
                                            R = R + 1
                                        End If

                                        ' For mail items, attachment K is expected at FileName
                                        ' plus ".$" and two hex digits. Attachment 10, for
                                        ' example, is "….$0A".
                                        If oItem.Type = DvItemTypes.dvMailItem Then
                                            If oItems.Item(J).Attachments.Count > 0 Then
                                                For K = 0 To oItems.Item(J).Attachments.Count - 1
                                                    ' Attachment counts come from the list entry
                                                    ' oItems.Item(J), not from the item fetched by ID.
                                                    If Not File.Exists(sFilename & ".$" & FileExt(K)) Then
                                                        RichTextBox501.Text &= "Fehler Mailanhang " & sFilename & " Nr." & K & vbLf
                                                        R = R + 1
                                                    End If
                                                Next K
                                            End If
                                        End If

                                    ElseIf sFilename.StartsWith(DvRoot & "\archive\system\david\errlog") Then
                                        ' Error-log entries live under system\david\errlog and are
                                        ' checked only for their ".001" file, without an
                                        ' attachment test.
                                        If Not File.Exists(sFilename & ".001") Then
                                            RichTextBox501.Text &= "Fehler ErrLog " & oItem.Type.ToString & " " & sFilename & ".001" & vbLf
                                            R = R + 1
                                        End If

                                    ElseIf sFilename.StartsWith(DvRoot) Then
                                        ' Files elsewhere under DvRoot are linked from another
                                        ' folder. They get the same ".001" and attachment tests,
                                        ' reported as link errors.
                                        If Not File.Exists(sFilename & ".001") Then
                                            RichTextBox501.Text &= "Fehler Verknüpfung " & oItem.Type.ToString & " " & sFilename & ".001" & vbLf
                                            R = R + 1
                                        End If
                                        If oItem.Type = DvItemTypes.dvMailItem Then
                                            If oItems.Item(J).Attachments.Count > 0 Then
                                                For K = 0 To oItems.Item(J).Attachments.Count - 1
                                                    If Not File.Exists(sFilename & ".$" & FileExt(K)) Then
                                                        RichTextBox501.Text &= "Fehler Verknüpfung Mailanhang " & sFilename & " Nr." & K & vbLf
                                                        R = R + 1
                                                    End If
                                                Next K
                                            End If
                                        End If
                                    ElseIf LastArcEx <> ArchiveText Then
                                        ' A file outside DvRoot is reported once per folder as a
                                        ' hint to run ArcUtil on it, tracked through LastArcEx.
                                        LastArcEx = ArchiveText
                                        RichTextBox501.Text &= "ArcUtil anwenden auf " & ArchiveText & vbLf
                                        R = R + 1
                                    End If
                                End If
                            End If

                        Catch ex As Exception
                            ' Fallback for items the block above could not handle. It reads entry
                            ' J of the folder's address book, which assumes address-book indices
                            ' line up with AllItems indices. Any failure here is ignored.
                            Try
                                ' Only address entries are tested. Their file name comes from the
                                ' "Filename" field and is lower-cased for the prefix tests.
                                If oAddressBook.Item(J).AddressItem.Type = DvItemTypes.dvAddressItem Then
                                    oAddressItem = oAddressBook.Item(J).AddressItem
                                    sFilename = LCase(oAddressItem.GetField("Filename"))

                                    ' Address entries get the same checks as mail: ".001" for the
                                    ' body and ".$XX" per attachment, separated into own-folder
                                    ' and linked cases. Files outside DvRoot are not reported
                                    ' here.
                                    If sFilename.StartsWith(Archivename) Then
                                        If Not File.Exists(sFilename & ".001") Then
                                            RichTextBox501.Text &= "Fehler " & oAddressBook.Item(J).AddressItem.Type.ToString & " " & sFilename & ".001" & vbLf
                                            R = R + 1
                                        End If
                                        If oAddressItem.Attachments.Count > 0 Then
                                            For K = 0 To oAddressItem.Attachments.Count - 1
                                                If Not File.Exists(sFilename & ".$" & FileExt(K)) Then
                                                    RichTextBox501.Text &= "Fehler Adressanhang " & sFilename & " Nr." & K & vbLf
                                                    R = R + 1
                                                End If
                                            Next K
                                        End If

                                    ElseIf sFilename.StartsWith(DvRoot) Then
                                        If Not File.Exists(sFilename & ".001") Then
                                            RichTextBox501.Text &= "Fehler Verknüpfung " & oAddressBook.Item(J).AddressItem.Type.ToString & " " & sFilename & ".001" & vbLf
                                            R = R + 1
                                        End If
                                        If oAddressItem.Attachments.Count > 0 Then
                                            For K = 0 To oAddressItem.Attachments.Count - 1
                                                If Not File.Exists(sFilename & ".$" & FileExt(K)) Then
                                                    RichTextBox501.Text &= "Fehler Verknüpfung Adressanhang " & sFilename & " Nr." & K & vbLf
                                                    R = R + 1
                                                End If
                                            Next K
                                        End If
                                    End If
                                End If
                            Catch ex2 As Exception
                            End Try
                        End Try
                    Next J
                End If
            Next
            PrintLine(1, "")
            ' R counts every reported line, including the packed-folder and ArcUtil notices, not
            ' only missing files.
            PrintLine(1, "Überprüfung abgeschlossen (" & GesamtObj & " Objekte, " & R & " Fehler)")
            PrintLine(1, Date.Now)
            FileClose(1)
        End If
    End Sub
    ''' <summary>
    ''' Builds the two-character upper-case hex suffix of an attachment file. 0 gives "00" and 10
    ''' gives "0A". Values above 255 keep only the last two digits, so 300 (hex 12C) gives "2C".
    ''' </summary>
    Private Function FileExt(Wert As Integer) As String
        Return Strings.Right("00" & Hex(Wert), 2)
    End Function

    ''' <summary>
    ''' Builds the displayed version from ProductVersion by stripping trailing ".0" parts. It then
    ''' adds " Beta" or " RC" when the file version's minor part is 9, split by build number.
    ''' </summary>
    Private Function Version() As String
        ' Information zu ausführbarer Datei auslesen
        Dim Versions As FileVersionInfo =
            FileVersionInfo.GetVersionInfo(ExecutablePath)

        ' Produktversion übernehmen und unnötige Nullen am Ende entfernen
        Version = ProductVersion
        Do While Strings.Right(Version, 2) = ".0" And Len(Version) > 4
            Version = Mid(Version, 1, Len(Version) - 2)
        Loop

        ' Gegebenenfalls Zusätze Beta- und RC-Version anhängen
        If Versions.FileMinorPart = 9 And Versions.FileBuildPart < 7 Then
            ' Builds 0–6 of a minor version 9 count as Beta and builds 7 and above as RC. For
            ' example, "2.9.3" with file build 3 shows "2.9.3 Beta".
            Version = Version & " Beta"
        ElseIf Versions.FileMinorPart = 9 And Versions.FileBuildPart >= 7 Then
            Version = Version & " RC"
        End If
    End Function

End Class
