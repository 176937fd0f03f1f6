Imports System.IO

Public Class StampTests
    Implements IDisposable

    ''' <summary>
    ''' Puts one file into the work folder and selects its thumbnail, so PictureBoxMainPreview shows
    ''' it stamped.
    ''' </summary>
    Private Function PreviewOf(ByVal FileName As String) As Form1
        Dim Form As Form1 = StartForm1(Nothing, {FileName})
        SelectItem(Form.ListViewImagePreview, Path.GetFileName(FileName))
        Return Form
    End Function

    <Fact>
    Public Sub PlaceholderMenuOpensAndEachItemAppendsItsStamp()
        Dim Form As Form1 = StartForm1()
        ' Clicks near the button's corner to open the placeholder menu, then closes the menu
        ' before its items are clicked.
        ClickAt(Form.ButtonStampTypes, New Point(2, 2))
        Assert.True(Form.ContextMenuStrip1.Visible)
        Form.ContextMenuStrip1.Close()

        Dim Appended As New List(Of String)
        For Each Item As ToolStripMenuItem In Form.ContextMenuStrip1.Items.OfType(Of ToolStripMenuItem)()
            ' Resetting the text for each item makes every entry hold exactly one appended
            ' placeholder, compared in the order of ListOfStampTypes.
            Form.TextBoxTextToPhoto.Text = "x"
            Item.PerformClick()
            Appended.Add(Form.TextBoxTextToPhoto.Text)
        Next
        Assert.Equal(New TimeToPhoto().ListOfStampTypes.Select(Function(Type) "x" & Type.Stamp), Appended)
    End Sub

    <Fact>
    Public Sub SelectingAThumbnailPreviewsThePhotoWithItsValues()
        Dim Form As Form1 = PreviewOf("exif_mm.jpg")
        ' The expected picture is drawn by a separate TimeToPhoto in the form's font and colour.
        ' The default text is expected to yield this line for exif_mm.jpg, and an empty stamp must
        ' not match.
        Assert.True(SamePixels(Stamped(Form, "exif_mm.jpg", "2024-05-06 07:08:09 My sign"), Form.PictureBoxMainPreview.Image))
        Assert.False(SamePixels(Stamped(Form, "exif_mm.jpg", ""), Form.PictureBoxMainPreview.Image))

        ' F number and altitude are turned into text by ToString, so the decimal separator follows
        ' the current culture, as the Double from ExifRational does in StampValue. Exposure takes
        ' the 1/250 form because its numerator is below its denominator.
        Dim Values As New Dictionary(Of String, String) From {
            {"[MAKER]", "Canon"}, {"[CAMERA_MODEL]", "EOS 5"}, {"[EXPOSURE_TIME]", "1/250"}, {"[F_NUMBER]", 2.8.ToString()},
            {"[FOCAL_LENGTH]", "50"}, {"[ISO]", "200"}, {"[GPS_POSITION]", "50°30'0""N 14°15'0""E"}, {"[GPS_ALTITUDE]", 250.5.ToString()},
            {"[GPS_IMAGE_DIRECTION]", "90"}, {"[FILE_NAME]", "exif_mm.jpg"}, {"[FILE_NAME_WITHOUT_EXT]", "exif_mm"},
            {"[FULL_FILE_NAME]", Path.Combine(WorkFolder(), "exif_mm.jpg")}}
        For Each Value In Values
            Form.TextBoxTextToPhoto.Text = Value.Key
            Assert.True(SamePixels(Stamped(Form, "exif_mm.jpg", Value.Value), Form.PictureBoxMainPreview.Image), Value.Key)
        Next
    End Sub

    <Fact>
    Public Sub ValuesOfAnIntelOrderedPhotoAndOfAPhotoWithoutExif()
        ' The same values from a file in Intel byte order show that ExifUnsigned reads both byte
        ' orders.
        Dim Form As Form1 = PreviewOf("exif_ii.jpg")
        Form.TextBoxTextToPhoto.Text = "[ISO] [EXPOSURE_TIME]"
        Assert.True(SamePixels(Stamped(Form, "exif_ii.jpg", "200 1/250"), Form.PictureBoxMainPreview.Image))
        CloseAllForms()

        ' Without EXIF data each EXIF placeholder becomes empty text, so only x is left.
        Form = PreviewOf(MakePicture("plain.png", Imaging.ImageFormat.Png))
        Form.TextBoxTextToPhoto.Text = "[MAKER]x[PHOTO_DATE][GPS_POSITION]"
        Assert.True(SamePixels(Stamped(Form, "plain.png", "x"), Form.PictureBoxMainPreview.Image))
    End Sub

    <Fact>
    Public Sub AnotherDateFormatChangesTheWrittenDate()
        Dim Form As Form1 = PreviewOf("exif_mm.jpg")
        ' The same photo date, 2024-05-06, is expected to be written as 06.05.2024 once this
        ' format is chosen.
        Form.ComboBoxDateFormat.SelectedItem = "dd.MM.yyyy"
        Assert.True(SamePixels(Stamped(Form, "exif_mm.jpg", "06.05.2024 My sign"), Form.PictureBoxMainPreview.Image))
    End Sub

    <Fact>
    Public Sub FontSizeAndColourChangeTheDrawing()
        Dim Form As Form1 = PreviewOf("exif_mm.jpg")
        ' Each change must redraw the preview to match a fresh stamp and differ from the picture
        ' shown before it.
        For Each Change As Action In {Sub() Form.ComboBoxFontSize.SelectedItem = "20", Sub() Form.ComboBoxFontColor.SelectedItem = "Red"}
            Dim Before As Image = Form.PictureBoxMainPreview.Image
            Change()
            Assert.True(SamePixels(Stamped(Form, "exif_mm.jpg", "2024-05-06 07:08:09 My sign"), Form.PictureBoxMainPreview.Image))
            Assert.False(SamePixels(Before, Form.PictureBoxMainPreview.Image))
        Next
    End Sub

    <Fact>
    Public Sub AClickOnThePreviewMovesTheStamp()
        Dim Form As Form1 = PreviewOf("exif_mm.jpg")
        Dim Box As PictureBox = Form.PictureBoxMainPreview
        ' The centre of the box is turned into picture pixels by the same translation, and the
        ' click is expected to move the stamp there.
        Dim Position As Point = DeterminingThePositionForPictureBox.TranslateZoomMousePosition(New Point(Box.Width \ 2, Box.Height \ 2), Box.Image, Box.Height, Box.Width)
        ClickAt(Box, New Point(Box.Width \ 2, Box.Height \ 2))
        Assert.True(SamePixels(Stamped(Form, "exif_mm.jpg", "2024-05-06 07:08:09 My sign", Position), Box.Image))
    End Sub

    <Fact>
    Public Sub StartStampsEveryWorkFileAndRebuildsTheThumbnails()
        ' The GIF is an indexed picture, which cannot be drawn on directly.
        Dim Form As Form1 = StartForm1(Nothing, {"exif_mm.jpg", MakePicture("plain.png", Imaging.ImageFormat.Png), MakePicture("plain.gif", Imaging.ImageFormat.Gif)})
        ' The text as it was at Start is stamped, though the box is emptied while the run goes on.
        RunStart(Form, Sub() Form.TextBoxTextToPhoto.Text = "")

        ' After the run the progress bar is reset and each file has a thumbnail again. On the
        ' white pictures, dark pixels can only come from the black stamp.
        Assert.Equal(0, Form.ToolStripProgressBar1.Value)
        Assert.Equal(3, Form.ListViewImagePreview.LargeImageList.Images.Count)
        For Each FileName As String In Directory.GetFiles(WorkFolder())
            Assert.True(HasPixel(FileName, Function(Pixel) Pixel.R < 80 And Pixel.G < 80 And Pixel.B < 80), FileName)
        Next

        ' A file that is no picture ends the run with a message.
        File.WriteAllText(Path.Combine(WorkFolder(), "notes.jpg"), "no picture")
        ' CloseMessageBoxes closes the box from its timer, so RunStart can go on waiting.
        Assert.Equal(1, CloseMessageBoxes(Sub() RunStart(Form)))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAllForms()
    End Sub
End Class
