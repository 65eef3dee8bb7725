' Prepares the form for a command-line run by reading the data folder and serial number stored for
' each user hive in the registry. It then requires that every folder found is the same, that at
' least one stored key passes Check_Key, that the mobile option flag is set and that a connection
' file exists in the folder, before setting DATA_PATH and calling Get_Names. Any failure writes
' one message to an error log and ends the process. CheckForBrisatraSync compares a sync service
' executable beside the program folder with a setup program inside it, and offers an install or
' update depending on OPT_FLAG(4), so set_Optflags must have run first.
Imports System.IO.Ports
Imports System.Web
Imports Microsoft.SqlServer.Management.Smo
Imports Microsoft.SqlServer.Management.Common
Imports Microsoft.Win32
Imports System.Text



Partial Public Class frmMenu
    Inherits System.Windows.Forms.Form

    Private Sub preparefor_cmdline()

        Dim folder As String = ""

        Get_Config()
        Dim infolder As String = "Folder for Data Files"
        Dim innumber As String = "Serial Number"
        folder = "" : Dim serno As String = folder

        Dim folderlist As New ArrayList()
        Dim serlist As New ArrayList()
        Dim vk As String

        folderlist.Clear()
        serlist.Clear()

        Dim errmess As String = ""

        Dim validkey As Boolean = False

        ' Each subkey of HKEY_USERS is a loaded user hive, and the app key is opened read-only
        ' under each one. A user counts only when its folder value is non-empty and exists on
        ' disk; its serial number, possibly empty, is then added at the same list position.
        For Each vk In Registry.Users.GetSubKeyNames
            Dim regKey As RegistryKey
            regKey = Registry.Users.OpenSubKey(vk & "\\" & REG_KEY, False)
            If Not regKey Is Nothing Then
                folder = regKey.GetValue(infolder, "")
                serno = regKey.GetValue(innumber, "")
                ' Check folder exists 
                If folder <> "" Then
                    If My.Computer.FileSystem.DirectoryExists(folder) Then
                        folderlist.Add(folder)
                        serlist.Add(serno)
                    End If
                End If
                regKey.Close()
            End If
        Next

        ' With no qualifying user, every later check is skipped and the error is logged.
        If folderlist.Count = 0 Then
            errmess = "No Active " & APP_NAME & " users on this PC!"
            GoTo abort2
        End If

        Dim j As Integer = 0
        ' The first folder is the reference and the comparison is case-insensitive, so "c:\data\"
        ' and "C:\DATA\" agree, while any real mismatch aborts. serno is cleared here so it can
        ' hold the key found below.
        folder = UCase(folderlist(0)) : serno = ""
        For Each ent In folderlist
            If UCase(ent) <> folder Then j = j + 1
        Next
        If j > 0 Then
            errmess = "Users on this PC point to different data locations!"
            GoTo abort2
        End If

        ' The first non-empty serial that passes Check_Key is kept; once validkey is set, later
        ' entries are ignored even if they are also valid.
        For Each ent In serlist
            If validkey = False Then
                If ent <> "" Then
                    If Check_Key(ent, APP_NO, APP_NO) = True Then
                        validkey = True
                        serno = ent
                    End If
                End If
            End If
        Next
        If validkey = False Then
            errmess = "PC has no valid licence keys!"
            GoTo abort2
        End If

        If errmess = "" Then
            If Check_Key(serno, APP_NO, APP_NO) = True Then
                ' OPT_FLAG must be filled by set_Optflags before flag 4 is read.
                ' CheckForBrisatraSync also reads flag 4.
                set_Optflags(serno)
                If OPT_FLAG(4) = 0 Then errmess = "Not licensed for mobile App!"
            Else
                errmess = "User has an invalid license key!"
            End If
        End If

        If errmess = "" Then
            ' DATA_PATH receives the upper-cased folder. The connection file name is appended
            ' directly, so the file is found only when the stored folder ends with a backslash.
            DATA_PATH = folder
            If My.Computer.FileSystem.FileExists(folder & "Brisatra.udl") = False Then errmess = "No SQL connection file!"
        End If

abort2:

        ' On any error, the log file is overwritten (append is False) with one ASCII line, and End
        ' stops the application at once, so Get_Names runs only when every check has passed.
        If errmess <> "" Then
            If My.Computer.FileSystem.DirectoryExists("C:\tmp") = False Then
                My.Computer.FileSystem.CreateDirectory("C:\tmp")
            End If
            Dim sw As System.IO.StreamWriter
            sw = My.Computer.FileSystem.OpenTextFileWriter("C:\tmp\" & APP_NAME & "errlog.txt", False, Encoding.ASCII)
            sw.WriteLine(APP_NAME & ": " & errmess)
            sw.Close() : sw.Dispose()
            End
        End If
        Get_Names()
    End Sub

    Private Sub CheckForBrisatraSync()
        'Check for Brisatra Sync program. 
        '-----------------------------------
        Dim HProgDir As String = Strings.Left(Prog_Dir, InStrRev(Prog_Dir, "\", Len(Prog_Dir) - 1))
        ' With Prog_Dir "C:\Apps\Brisatra\", HProgDir is "C:\Apps\", so the service is looked for
        ' beside the program folder. The installer is looked for inside it.
        Dim SyncDir As String = HProgDir & "\BrisatraSync\"
        Dim SyncFileExe As String = SyncDir & "BrisatraSyncService.exe"
        Dim SyncFileSetup As String = Prog_Dir & "BrisatraSyncsetup.exe"
        ' The service counts as present only when both its folder and its executable exist.
        Dim SyncPresent As Boolean = My.Computer.FileSystem.DirectoryExists(SyncDir) AndAlso My.Computer.FileSystem.FileExists(SyncFileExe)

        If SyncPresent Then
            If OPT_FLAG(4) = 0 Then
                MessageBox.Show("The Brisatra Sync Service for the Mobile App " & vbCrLf &
                                "is present on this system but the application " & vbCrLf &
                                "is not licensed to use it!" & vbCrLf &
                                "We recommend you un-install the service in order to " & vbCrLf &
                                "stop this message appearing in the future.", "Brisatra Licensing Issue",
                                MessageBoxButtons.OK)
            Else
                If My.Computer.FileSystem.FileExists(SyncFileSetup) Then
                    Dim fvOldSetup As FileVersionInfo = FileVersionInfo.GetVersionInfo(SyncFileSetup)
                    Dim fvOldExe As FileVersionInfo = FileVersionInfo.GetVersionInfo(SyncFileExe)
                    Dim OldExeBuildNo As Integer = fvOldExe.FileBuildPart
                    If OldExeBuildNo = 0 Then OldExeBuildNo = fvOldExe.FilePrivatePart
                    Dim Newer = fvOldSetup.FileMajorPart > fvOldExe.FileMajorPart OrElse
                        (fvOldSetup.FileMajorPart = fvOldExe.FileMajorPart AndAlso
                        (fvOldSetup.FileMinorPart > fvOldExe.FileMinorPart OrElse
                        (fvOldSetup.FileMinorPart = fvOldExe.FileMinorPart AndAlso
                        fvOldSetup.FileBuildPart > OldExeBuildNo)))
                    If Newer Then ' New version needs checking
                        If MessageBox.Show("There is an updated Brisatra Sync Service for the Mobile App " & vbCrLf &
                                        "available to install on this system." & vbCrLf & vbCrLf &
                                        "Install it now?", "Brisatra Sync Service Update",
                                        MessageBoxButtons.YesNo) = DialogResult.Yes Then
                            ' The path is wrapped in quotes so that spaces inside it do not split
                            ' it, and Process.Start returns without waiting for the setup to
                            ' finish.
                            Process.Start(Chr(34) & SyncFileSetup & Chr(34))
                        End If
                    End If
                End If
            End If
        Else
            ' When the service is absent, an install is offered only if the mobile flag is set and
            ' the setup file exists; an unlicensed PC without the service sees no message.
            If OPT_FLAG(4) <> 0 AndAlso My.Computer.FileSystem.FileExists(SyncFileSetup) Then
                If MessageBox.Show("The Brisatra Sync Service for the Mobile App " & vbCrLf &
                                "is available to install on this system." & vbCrLf & vbCrLf &
                                "Install it now?", "Brisatra Sync Service Install",
                                MessageBoxButtons.YesNo) = DialogResult.Yes Then
                    Process.Start(Chr(34) & SyncFileSetup & Chr(34))
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Clicking flips the menu item's checked state and does nothing else here.
    ''' </summary>
    Private Sub TSM_UseLegacy_Click(sender As Object, e As EventArgs) Handles TSM_UseLegacy.Click
        TSM_UseLegacy.Checked = Not TSM_UseLegacy.Checked
    End Sub


End Class
