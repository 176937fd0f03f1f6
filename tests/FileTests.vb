Imports System.IO

''' <summary>
''' Tests of the browse list ListView1 and of the thumbnail list ListViewImagePreview; each test
''' starts Form1 through StartForm1, and Dispose closes it again.
''' </summary>
Public Class FileTests
    Implements IDisposable

    ''' <summary>
    ''' Fills Pictures with three photos whose extensions differ in case and a PNG saved as
    ''' notes.txt, plus a Sub folder holding inner.jpg.
    ''' </summary>
    Private Function StartInPictures(Optional ByVal WorkFiles As String() = Nothing) As Form1
        Dim Form As Form1 = StartForm1({"exif_mm.jpg", MakePicture("UPPER.JPG", Imaging.ImageFormat.Jpeg), MakePicture("mixed.Jpg", Imaging.ImageFormat.Jpeg), MakePicture("notes.txt", Imaging.ImageFormat.Png)}, WorkFiles)
        Directory.CreateDirectory(Path.Combine(Pictures, "Sub"))
        File.Copy(Path.Combine(Data, "exif_ii.jpg"), Path.Combine(Pictures, "Sub", "inner.jpg"))
        ' Sub is made after Form1 has already shown Pictures, so the folder is loaded again to
        ' list it.
        Form.LoadFilesInDirectory(Pictures)
        Return Form
    End Function

    <Fact>
    Public Sub BrowseListsFoldersThenPhotoFilesAndMovesBetweenFolders()
        Dim Form As Form1 = StartInPictures()
        Dim Rows As String() = Names(Form.ListView1)
        ' The up-level row and the folder come first. The files are sorted here because their
        ' order is not asserted, and notes.txt is expected to be left out even though it holds a
        ' picture.
        Assert.Equal({"   Go Up One Level", "Sub"}, Rows.Take(2))
        Assert.Equal({"UPPER.JPG", "exif_mm.jpg", "mixed.Jpg"}, Rows.Skip(2).OrderBy(Function(Name) Name, StringComparer.Ordinal))
        ' Items(2) is the first file row, after the up-level row and Sub.
        Assert.Equal("0", Form.ListView1.Items(2).SubItems(1).Text)

        ' Enters Sub, goes back up to Pictures, then goes up once more to its parent, where
        ' exif_mm.jpg is no longer listed.
        Form.ListView1.Items(1).Selected = True
        Assert.Equal({"   Go Up One Level", "inner.jpg"}, Names(Form.ListView1))
        Form.ListView1.Items(0).Selected = True
        Assert.Equal(Rows.Length, Form.ListView1.Items.Count)
        Form.ListView1.Items(0).Selected = True
        Assert.DoesNotContain("exif_mm.jpg", Names(Form.ListView1))

        Form.ComboBoxSelectLogicalDrive.SelectedItem = Pictures
        Assert.Equal(Rows.Length, Form.ListView1.Items.Count)
    End Sub

    <Fact>
    Public Sub AddCopiesTheSelectedPhotoAndAddAllEveryPhotoFile()
        Dim Form As Form1 = StartInPictures()
        SelectItem(Form.ListView1, "exif_mm.jpg")
        Form.ButtonAddPhoto.PerformClick()
        Assert.Equal({"exif_mm.jpg"}, Directory.GetFiles(WorkFolder()).Select(Function(Name) Path.GetFileName(Name)))

        ' Emptying the work folder lets the next assertion see only what Add All copied, which is
        ' expected to leave out notes.txt and Sub's inner.jpg.
        File.Delete(Path.Combine(WorkFolder(), "exif_mm.jpg"))
        Form.ButtonAddAllPhotos.PerformClick()
        Assert.Equal({"UPPER.JPG", "exif_mm.jpg", "mixed.Jpg"}, Directory.GetFiles(WorkFolder()).Select(Function(Name) Path.GetFileName(Name)).OrderBy(Function(Name) Name, StringComparer.Ordinal))
    End Sub

    <Fact>
    Public Sub ThumbnailsShowEveryWorkFile()
        ' The files go straight into the work folder, so the thumbnails are built from it when the
        ' form starts.
        Dim Form As Form1 = StartForm1(Nothing, {"exif_mm.jpg", MakePicture("plain.png", Imaging.ImageFormat.Png)})
        Assert.Equal({"exif_mm.jpg", "plain.png"}, Names(Form.ListViewImagePreview).OrderBy(Function(Name) Name))
        Assert.Equal(2, Form.ListViewImagePreview.LargeImageList.Images.Count)
        Assert.Equal(New Size(100, 100), Form.ListViewImagePreview.LargeImageList.ImageSize)
    End Sub

    <Fact>
    Public Sub RemoveDeletesTheSelectedThumbnailsFileAndRemoveAllEmptiesTheWorkFolder()
        Dim Form As Form1 = StartForm1(Nothing, {"exif_mm.jpg", "exif_ii.jpg"})
        SelectItem(Form.ListViewImagePreview, "exif_mm.jpg")
        Form.ButtonRemovePhoto.PerformClick()
        Assert.Equal({"exif_ii.jpg"}, Names(Form.ListViewImagePreview))
        Assert.False(File.Exists(Path.Combine(WorkFolder(), "exif_mm.jpg")))

        Form.ButtonRemoveAllPhotos.PerformClick()
        Assert.Empty(Directory.GetFiles(WorkFolder()))
        Assert.Empty(Form.ListViewImagePreview.Items)
    End Sub

    ''' <summary>
    ''' Closing every form here means no form from this test is still open when the next test
    ''' begins.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAllForms()
    End Sub
End Class
