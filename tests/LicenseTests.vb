Imports System.IO

Public Class LicenseTests
    Implements IDisposable

    ''' <summary>
    ''' With the key saved empty, StartForm1 is expected to show FormActivate. The trailing space
    ''' makes the first key fail because keys are checked exactly as typed.
    ''' </summary>
    <Fact>
    Public Sub UnlicensedStartOpensFormActivateWhichRefusesWrongAndEmptyKeys()
        StartForm1()
        Dim Activate As FormActivate = Global.TimeToPhoto.My.Forms.FormActivate
        Assert.True(Activate.Visible)

        For Each Key As String In {"LICENSE_KEY_0001 ", ""}
            Activate.TextBoxLicenseKey.Text = Key
            ' Each refusal must open exactly one error box.
            Assert.Equal(1, CloseMessageBoxes(Sub() Activate.ButtonActivate.PerformClick()))
            Assert.Equal("", Global.TimeToPhoto.My.Settings.LicenseKey)
            Assert.True(Activate.Visible)
        Next
    End Sub

    <Fact>
    Public Sub StartOnAnUnlicensedProgramLeavesTheDemoMarkInTheSavedFile()
        ' With the text empty and the picture white, red pixels can come only from the DEMO mark.
        Dim Form As Form1 = StartForm1(Nothing, {MakePicture("plain.png", Imaging.ImageFormat.Png)})
        Form.TextBoxTextToPhoto.Text = ""
        RunStart(Form)
        Assert.True(HasPixel(Path.Combine(WorkFolder(), "plain.png"), Function(Pixel) Pixel.R > 180 And Pixel.G < 80 And Pixel.B < 80))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAllForms()
    End Sub
End Class
