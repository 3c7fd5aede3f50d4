''' <summary>
''' Checks that settings reach a fresh MySettings instance, both after explicit saves and after the
''' application closes its main window.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub SavedSettingsAreReadByTheNextRun()
        ' Unique values keep data from earlier runs from passing the checks.
        Dim run = Guid.NewGuid().ToString()
        Dim first As New My.MySettings()
        first.ProgramPath = "path-" & run
        first.Program = "program-" & run
        first.TextFilePath = "file-" & run
        first.CheckTime = "time-" & run
        first.CheckProgram = "check-" & run
        first.CheckFile = "x"
        first.Save()
        ' Clearing and saving again checks that an empty value overwrites the stored one.
        first.CheckFile = ""
        first.Save()

        Dim nextRun As New My.MySettings()
        Assert.Equal("path-" & run, nextRun.ProgramPath)
        Assert.Equal("program-" & run, nextRun.Program)
        Assert.Equal("file-" & run, nextRun.TextFilePath)
        Assert.Equal("time-" & run, nextRun.CheckTime)
        Assert.Equal("check-" & run, nextRun.CheckProgram)
        Assert.Equal("", nextRun.CheckFile)
    End Sub

    <Fact>
    Public Sub ClosingTheMainWindowSavesTheSettings()
        Dim run = Guid.NewGuid().ToString()
        My.Settings.Program = run
        ' When the message loop goes idle, close the main window so Run returns.
        AddHandler Application.Idle, Sub() Application.OpenForms(0).Close()
        My.Application.Run(New String() {})

        Assert.Equal(run, New My.MySettings().Program)
    End Sub
End Class
