' One short test a job of the program, then the rules that the jobs rest on.
Public Class Tests

    Public Shared Sub Job01_StartWithTrialCheck()
        My.Settings.InstallationDate = "01.01.1980"
        Check(ReadUsageFromFile(), "a first run passes")
        Check(CDate(My.Settings.InstallationDate) = Today, "first run stores today")
        Check(Said(0).Contains("noch 30 Tage"), "days-left message")
        My.Settings.InstallationDate = CStr(Today.AddDays(-31))
        Said.Clear()
        Dim login As New FrmLogin
        login.Show()
        Pump()
        Check(Said(0).Contains("mehr als 30"), "refusal shown")
        Check(Not Application.OpenForms.OfType(Of FrmMain)().Any(), "FrmMain stays closed")
        My.Settings.InstallationDate = CStr(Today.AddDays(-1))
        Said.Clear()
        login = New FrmLogin
        login.Show()
        Pump(600)
        Check(Said.Count = 2 AndAlso Said(1).StartsWith("FrmMain"), "FrmMain opened within the trial")
    End Sub

    Public Shared Sub Trial_LastDayPassesAndTheNextRefuses()
        My.Settings.InstallationDate = CStr(Today.AddDays(-30))
        Check(ReadUsageFromFile(), "day 30 passes")
        My.Settings.InstallationDate = CStr(Today.AddDays(-31))
        Check(Not ReadUsageFromFile(), "day 31 refuses")
    End Sub

End Class
