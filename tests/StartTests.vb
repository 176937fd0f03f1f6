Imports System.IO

Public Class StartTests
    Implements IDisposable

    <Fact>
    Public Sub StartFillsTheListsAndMakesTheWorkFolder()
        ' One photo is placed in Pictures and none in the work folder, which Form1 is expected to
        ' create.
        Dim Form As Form1 = StartForm1({"exif_mm.jpg"})

        Assert.True(Form.ComboBoxFontFamily.Items.Count > 0)
        Assert.Equal("12", Form.ComboBoxFontSize.SelectedItem)
        Assert.Equal("Black", Form.ComboBoxFontColor.SelectedItem)
        Assert.Equal(New TimeToPhoto().ListOfDateFormat.Count, Form.ComboBoxDateFormat.Items.Count)
        ' StartForm1 points XDG_PICTURES_DIR at Pictures, so that folder is expected among the
        ' drive choices.
        Assert.Contains(Pictures, Form.ComboBoxSelectLogicalDrive.Items.Cast(Of String))
        Assert.True(Directory.Exists(WorkFolder()))
        ' No subfolders exist, so only the up-level row comes before the file.
        Assert.Equal({"   Go Up One Level", "exif_mm.jpg"}, Names(Form.ListView1))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAllForms()
    End Sub
End Class
