Namespace ScheduledTask
    ''' <summary>
    ''' Hands the user to the Windows Task Scheduler's own windows through the shell: the Scheduled
    ''' Tasks folder, and its Add Scheduled Task item, which runs the Scheduled Task Wizard.
    ''' </summary>
    Public Class ScheduledTaskWizard
        Private Const ScheduledTasksFolder As String = "::{D6277990-4C6A-11CF-8D87-00AA0060F5BF}"

        Public Sub OpenWizard()
            Process.Start("explorer.exe", """" & ScheduledTasksFolder & "\Add Scheduled Task""")
        End Sub

        Public Sub OpenTasks()
            Process.Start("explorer.exe", ScheduledTasksFolder)
        End Sub
    End Class
End Namespace
