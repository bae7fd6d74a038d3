' Runs a one-time update check when the form's timer first fires. It lists upgrade files through
' GoogleStorageHelper and compares the remote "CalraRix Pro.exe" timestamp with the local copy. If
' the remote file is newer and the user agrees, it closes other running instances, starts the
' upgrader and ends the process. On every other path the form simply closes.
Imports System.IO
Imports System.Net.Mail
Public Class CheckForUpdatesForm
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Disabled first so the check runs only once, even when the message boxes below stay open
        ' longer than the timer interval.
        Timer1.Enabled = False

        FileHelper.SetupProgramDirectories()

        Dim l As New List(Of String)
        Dim l2 = GoogleStorageHelper.GetListOfUpgradeFiles()
        For Each googleBucketFile In l2
            ' Keys carry the folder prefix, so stripping it leaves the bare file name. Only a key
            ' directly under that folder can match the exact name below.
            Dim f = googleBucketFile.Key.Replace("CoreV5/UpgradeSolriNo/", "")
            If f = "CalraRix Pro.exe" Then
                Dim existingFile As String = FileHelper.ProgramFolder & f
                Dim googleFileDateTime = Convert.ToDateTime(googleBucketFile.LastModified)
                Dim existingFileInfo As New IO.FileInfo(existingFile)
                ' There is a 30-minute grace window. If the local file was written at 10:20, the
                ' threshold is 10:50: a remote time of 10:45 is ignored, but 11:00 prompts. A
                ' missing local file reports a very early write time, so it always prompts.
                If googleFileDateTime > existingFileInfo.LastWriteTime.AddMinutes(30) Then
                    If MsgBox("The current version is out of date. Do you want to upgrade to the latest version of the CalraRix Pro?", MsgBoxStyle.YesNo, "Out of date") = vbYes Then
                        Dim p As New Process
                        ' If the upgrader is absent, nothing is launched and execution falls
                        ' through to closing the form.
                        If File.Exists(FileHelper.ProgramFolder & "solrinoupgrade.exe") Then
                            Try
                                CheckRunningProcesses()
                                Process.Start(FileHelper.ProgramFolder & "solrinoupgrade.exe", "")
                                ' Application.Exit asks the forms to close, and End then stops the
                                ' process at once, so no code after the launch runs.
                                Application.Exit()
                                End
                            Catch ex As Exception
                                ' Failures from killing other instances or from starting the
                                ' upgrader land here. The loop then continues and the form closes.
                                MsgBox("The upgrade could not be started: " & ex.Message, MsgBoxStyle.Exclamation, "Upgrade failed")
                            End Try
                        End If
                    End If
                End If

            End If
        Next

        Me.Close()
    End Sub

    ''' <summary>
    ''' Prompts once for each other "CalraRix Pro" process. The current process is excluded by Id.
    ''' </summary>
    Public Sub CheckRunningProcesses()
        Dim processes As Process() = Process.GetProcesses()

        For Each proc As Process In processes
            ' ProcessName has no ".exe" extension, which is why the bare name is compared.
            If (proc.ProcessName = "CalraRix Pro") And (Not proc.Id = Process.GetCurrentProcess().Id) Then
                If MsgBox("CalraRix Pro is already running. Do you want to close the program?", MsgBoxStyle.YesNo, "Close Program?") = vbYes Then
                    proc.Kill()
                End If
            End If
        Next
    End Sub

End Class
