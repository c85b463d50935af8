''' <summary>
''' Runs the application, closes its first open form when idle, and checks that the settings-saving
''' event fired exactly once.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub ClosingTheMainFormSavesSettingsOnce()
        Dim saves = 0
        AddHandler My.Settings.SettingsSaving, Sub() saves += 1
        Assert.Same(My.MySettings.Default, My.Settings)
        ' Closing a form from the Idle handler drives shutdown without user input.
        AddHandler System.Windows.Forms.Application.Idle, Sub() System.Windows.Forms.Application.OpenForms(0).Close()
        My.MyProject.Application.Run(New String() {})
        Assert.Equal(1, saves)
    End Sub
End Class
