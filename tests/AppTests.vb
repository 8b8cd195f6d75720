''' <summary>
''' Starts the application, closes its first open form once the message loop goes idle, and asserts
''' settings were saved exactly once.
''' </summary>
Public Class AppTests
    <Xunit.Fact>
    Public Sub ClosingTheMainFormSavesSettingsOnce()
        Dim saves = 0
        AddHandler Global.My.Settings.SettingsSaving, Sub() saves += 1
        ' Closing from Idle waits until Run has started the message loop and shown the form.
        AddHandler System.Windows.Forms.Application.Idle, Sub() Global.My.Application.OpenForms(0).Close()
        Global.My.Application.Run(New String() {})
        Xunit.Assert.Equal(1, saves)
    End Sub
End Class
