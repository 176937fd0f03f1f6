' Browses folders for photo files, copies chosen photos into a per-user work folder under the
' application data directory, previews one of them with a text stamp, and then stamps every file
' in that folder in place on a background worker. LoadFilesInDirectory fills the browser list from
' CurrentDirectory, and the selection handler walks up or down from there. The add buttons copy
' from CurrentDirectory into the work folder, and ListViewImagePreviewRefresh then rebuilds the
' thumbnails from disk. Selecting a thumbnail loads it into InstTimeToPhoto, whose state the text,
' font, colour, date-format and click handlers reuse to re-stamp the preview. ButtonStart_Click
' copies those settings into the Bulk fields before starting the worker, which overwrites each
' work file and refreshes the thumbnails when it completes.
Imports System.IO
Public Class Form1
    ''' <summary>
    ''' Preview font and colour. The font-family and font-size handlers replace InstFont with a new
    ''' Font object rather than changing this one, so a reference copied into BulkFont keeps its
    ''' values.
    ''' </summary>
    Dim InstFont As New Font("Arial", 12)
    Dim InstFontColor As Color = Color.Black

    ''' <summary>
    ''' Decides by extension alone, whatever the file actually holds. For example, "IMG_01.JPG"
    ''' gives ".jpg" and returns True, "notes.txt" returns False, and a name with no extension gives
    ''' an empty extension and returns False. Both the folder listing and the add-all button filter
    ''' through this method.
    ''' </summary>
    Public Function IsPhotoFileExtension(ByVal FileName As String) As Boolean
        ' Lowered first, so that a mixed-case name such as ".Jpg" matches too.
        Dim fext As String = Path.GetExtension(FileName).ToLowerInvariant()
        ' Exactly five extensions count as photos. A file with any other extension is neither
        ' listed nor copied by the add-all button.
        If fext = ".png" Or fext = ".jpg" Or fext = ".jpeg" Or fext = ".bmp" Or fext = ".gif" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Load list files with photo extensions in picture directory
    ''' </summary>
    Public Sub LoadFilesInDirectory(ByVal currentDirectoryValue As String)
        ' Item 0 is always the go-up entry, because the list is cleared and that entry is added
        ' before anything else. The selection handler relies on this and treats a selected index 0
        ' as a request to move to the parent folder.
        Me.ListView1.Items.Clear()
        ListView1.Items.Add("   Go Up One Level")
        ' CurrentDirectory is set before the folder is read. If the read fails, the list keeps
        ' only the go-up entry, and CurrentDirectory still points at the folder that failed.
        Me.CurrentDirectory = currentDirectoryValue
        Dim subDirectory As DirectoryInfo, subDirectoryArray() As DirectoryInfo
        Dim file As FileInfo, fileArray() As FileInfo
        Dim dirInfo As DirectoryInfo

        Try
            dirInfo = New DirectoryInfo(Me.CurrentDirectory)
            'Array for all sub-dirs
            subDirectoryArray = dirInfo.GetDirectories()

            'Array for all files
            fileArray = dirInfo.GetFiles()

        Catch ex As Exception
            ' Any failure to read the folder, whether from permissions or a missing path, ends up
            ' here. The method then returns without listing any folders or files.
            MessageBox.Show("Error. File forbiden. Check filesystem permissions.", "Filesystem permission error.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        'First list only dirs        
        For Each subDirectory In subDirectoryArray
            ' Subfolders are listed by bare name, before the files. The selection handler later
            ' joins that name onto CurrentDirectory to open the folder.
            ListView1.Items.Add(subDirectory.Name)
        Next

        'Second list only photo files
        For Each file In fileArray
            If IsPhotoFileExtension(file.Name) Then
                Dim newitem As New ListViewItem
                newitem.Text = file.Name
                ' The second column shows the size in decimal megabytes, rounded to two places.
                ' For example, 2,345,678 bytes / 1,000,000 = 2.345678, which rounds to 2.35.
                newitem.SubItems.Add(Math.Round(file.Length / 1000000, 2))
                ListView1.Items.Add(newitem)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs after Form1_Load has filled the font boxes. It opens the Pictures folder, offers drives
    ''' and special folders as start points, makes sure the work folder exists, checks the license,
    ''' and selects the first date format.
    ''' </summary>
    Private Sub Form1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        LoadFilesInDirectory(My.Computer.FileSystem.SpecialDirectories.MyPictures)

        ' Drives that report no directory, such as an empty removable drive, are left out. The Try
        ' around each check keeps one failing drive from stopping the others.
        For Each sItem As String In System.IO.Directory.GetLogicalDrives()
            Try
                If System.IO.Directory.Exists(sItem) Then
                    ComboBoxSelectLogicalDrive.Items.Add(sItem)
                End If
            Catch ex As Exception
            End Try
        Next

        Try
            If System.IO.Directory.Exists(My.Computer.FileSystem.SpecialDirectories.Desktop) Then
                ComboBoxSelectLogicalDrive.Items.Add(My.Computer.FileSystem.SpecialDirectories.Desktop)
            End If
        Catch ex As Exception
        End Try

        Try
            If System.IO.Directory.Exists(My.Computer.FileSystem.SpecialDirectories.MyDocuments) Then
                ComboBoxSelectLogicalDrive.Items.Add(My.Computer.FileSystem.SpecialDirectories.MyDocuments)
            End If
        Catch ex As Exception
        End Try

        Try
            If System.IO.Directory.Exists(My.Computer.FileSystem.SpecialDirectories.MyPictures) Then
                ComboBoxSelectLogicalDrive.Items.Add(My.Computer.FileSystem.SpecialDirectories.MyPictures)
            End If
        Catch ex As Exception
        End Try

        ' Every method builds the work folder path the same way: CurrentUserApplicationData, then
        ' "\", then WorkDirectory. Creating it here lets the refresh and the worker list its files
        ' without first checking that it exists.
        If Not My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory) Then
            Try
                My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory)
            Catch ex As Exception
                MessageBox.Show("Error. Program can't create work directory. Check permissions.", "Filesystem error.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

        ' When the stored key fails the check, the activation form opens without blocking this
        ' form, and the code continues below.
        If Not CheckLicenseKey.IsCorrectLicenseKey(My.Settings.LicenseKey) Then
            FormActivate.Show()
        End If

        ButtonPositionBottomRight.FlatStyle = FlatStyle.Flat

        ' This matches the flat bottom-right button set just above. Before this assignment the
        ' field holds 0, which is not a member of the enum.
        PositionStampRelevant = PositionStampRelevantVariants.BottomRight

        ListViewImagePreviewRefresh()
        ' ListOfDateFormat must not be empty, or setting index 0 throws. Setting the index fires
        ' ComboBoxDateFormat_SelectedIndexChanged, which gives InstTimeToPhoto its first date
        ' format.
        ComboBoxDateFormat.Items.AddRange(InstTimeToPhoto.ListOfDateFormat.ToArray())
        ComboBoxDateFormat.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' This initializer runs when the form is built. Form1_Shown then replaces the value with the
    ''' Pictures folder through LoadFilesInDirectory.
    ''' </summary>
    Private CurrentDirectory As String = System.IO.Directory.GetCurrentDirectory()

    ''' <summary>
    ''' Each entry is a full path, either a drive root such as "C:\" or a special folder, so its
    ''' text can be loaded directly.
    ''' </summary>
    Private Sub ComboBoxSelectLogicalDrive_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSelectLogicalDrive.SelectedIndexChanged
        LoadFilesInDirectory(ComboBoxSelectLogicalDrive.SelectedItem.ToString())
    End Sub

    Private Sub ListView1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListView1.SelectedIndexChanged
        If Not ListView1.SelectedItems.Count = 0 Then
            ' Index 0 is the go-up entry added first by LoadFilesInDirectory, so selecting it
            ' moves to the parent folder.
            If ListView1.Items(0).Selected Then
                Dim dir As DirectoryInfo = New DirectoryInfo(Me.CurrentDirectory)

                ' At a drive root Parent is Nothing, so the selection does nothing and the list
                ' stays as it is.
                If Not dir.Parent Is Nothing Then
                    LoadFilesInDirectory(dir.Parent.FullName)
                End If
            Else
                Dim sDir As String = ListView1.SelectedItems(0).Text
                ' Selected file names fail this test, so clicking a photo does not navigate. Only
                ' subfolder names lead to a reload.
                If System.IO.Directory.Exists(Me.CurrentDirectory + "\" + sDir) Then
                    ' "C:\" already ends in a backslash, so the name is appended directly. For
                    ' example, "C:\" plus "Users" gives "C:\Users" rather than "C:\\Users".
                    If Me.CurrentDirectory = "C:\" Then
                        LoadFilesInDirectory(Me.CurrentDirectory + sDir)
                    Else
                        LoadFilesInDirectory(Me.CurrentDirectory + "\" + sDir)
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The name of the folder under the per-user application data directory where copied photos are
    ''' kept and stamped.
    ''' </summary>
    Const WorkDirectory As String = "WorkDirectory"

    Private Sub LinkLabelOpenWorkDirectory_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelOpenWorkDirectory.LinkClicked
        If Not My.Computer.FileSystem.DirectoryExists(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory) Then
            Try
                My.Computer.FileSystem.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory)
            Catch ex As Exception
                MessageBox.Show("Error. Program can't create work directory. Check permissions.", "Filesystem error.", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
        Try
            Process.Start(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory)
        Catch ex As Exception
            MessageBox.Show("Error. Program can't open work directory. Check permissions.", "Filesystem error.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the thumbnail list from whatever files are in the work folder at the moment it
    ''' runs. Every add, remove and finished run calls it, so the thumbnails follow the disk and not
    ''' earlier list contents.
    ''' </summary>
    Private Sub ListViewImagePreviewRefresh()
        Dim FileImage As ImageList = New ImageList
        FileImage.ColorDepth = ColorDepth.Depth24Bit

        ListViewImagePreview.Clear()

        Dim i As Integer = 0
        ' All files are listed, not only those with photo extensions. A file that is not an image
        ' makes FromStream throw, and the empty Catch skips it.
        For Each sItem As String In My.Computer.FileSystem.GetFiles(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory, FileIO.SearchOption.SearchTopLevelOnly, "*")
            Try
                ' An image keeps its stream for its lifetime. This stream holds the file's bytes in
                ' memory, so no handle stays open on the work file.
                Dim fs As New System.IO.MemoryStream(My.Computer.FileSystem.ReadAllBytes(sItem))
                Dim img As Image = System.Drawing.Image.FromStream(fs)
                ' Every image is scaled to a 100 by 100 thumbnail when it is added to the list.
                FileImage.ImageSize = New Size(100, 100)
                FileImage.Images.Add(img)
                ListViewImagePreview.Items.Add(New ListViewItem(My.Computer.FileSystem.GetName(sItem)))
                ' i advances only after a successful add, so each item's ImageIndex matches its
                ' image's slot even when files in between were skipped.
                ListViewImagePreview.Items(i).ImageIndex = i
                i = i + 1
            Catch ex As Exception
            End Try
        Next sItem

        ' The list gets its image list only after all thumbnails are in place.
        ListViewImagePreview.LargeImageList = FileImage
    End Sub

    ''' <summary>
    ''' Copies each selected entry from CurrentDirectory into the work folder under the same name.
    ''' Any exception from a copy jumps to the outer Catch, so the items after it are not copied,
    ''' and the thumbnails are refreshed either way.
    ''' </summary>
    Private Sub ButtonAddPhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddPhoto.Click
        Try
            For Each lvItem As ListViewItem In ListView1.SelectedItems()
                ' When a file of the same name is already in the work folder, the user chooses
                ' whether to replace it. Answering No skips only that item.
                If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory & "\" & lvItem.Text) Then
                    If MessageBox.Show("Coping file """ & lvItem.Text & """ exist. Replace exist file?", "Replace exist file.", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Try
                            My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory & "\" & lvItem.Text)
                        Catch ex As Exception
                            ' If the delete fails, the copy below still runs. CopyFile without
                            ' overwrite throws when the target exists, so control then reaches the
                            ' outer Catch.
                            MessageBox.Show("Error. Program can't delete exist photo in work directory. Check permissions.", "Filesystem error.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Else
                        Continue For
                    End If
                End If
                ' The go-up entry and folder names can also be selected. Copying one of them fails
                ' and ends the loop through the outer Catch.
                My.Computer.FileSystem.CopyFile(Me.CurrentDirectory & "\" & lvItem.Text, My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory & "\" & lvItem.Text)
            Next lvItem
        Catch ex As Exception
            MessageBox.Show("Error. Program can't copy photo to work directory. Check permissions.", "Filesystem error.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ListViewImagePreviewRefresh()
    End Sub

    ''' <summary>
    ''' Copies every file with a photo extension from CurrentDirectory into the work folder, whether
    ''' or not it is selected. It asks the same replace question for each name that already exists
    ''' there.
    ''' </summary>
    Private Sub ButtonAddAllPhotos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddAllPhotos.Click
        Try
            Dim sItem As String
            ' The full paths are cut down to bare names so that each one can be joined to both the
            ' source folder and the work folder.
            For Each sItem In My.Computer.FileSystem.GetFiles(Me.CurrentDirectory, FileIO.SearchOption.SearchTopLevelOnly, "*")
                sItem = My.Computer.FileSystem.GetName(sItem)
                If Not IsPhotoFileExtension(sItem) Then
                    Continue For
                End If

                If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory & "\" & sItem) Then
                    If MessageBox.Show("Coping file """ & sItem & """ exist. Replace exist file?", "Replace exist file.", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                        Try
                            My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory & "\" & sItem)
                        Catch ex As Exception
                            MessageBox.Show("Error. Program can't delete exist photo in work directory. Check permissions.", "Filesystem error.", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End Try
                    Else
                        Continue For
                    End If
                End If

                ' As in ButtonAddPhoto_Click, a failed copy ends the whole loop through the outer
                ' Catch.
                My.Computer.FileSystem.CopyFile(Me.CurrentDirectory & "\" & sItem, My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory & "\" & sItem)
            Next
        Catch ex As Exception
            MessageBox.Show("Error. Program can't copy photo to work directory. Check permissions.", "Filesystem error.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ListViewImagePreviewRefresh()
    End Sub

    ''' <summary>
    ''' Removes the thumbnail last selected, by the name stored in
    ''' LastSelectedItemNameInListViewImagePreview, not by the current selection. The list and the
    ''' main preview are emptied first, and the refresh then rebuilds the list from what is left on
    ''' disk.
    ''' </summary>
    Private Sub ButtonRemovePhoto_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemovePhoto.Click
        ListViewImagePreview.Clear()
        ListViewImagePreview.Items.Clear()
        ListViewImagePreview.LargeImageList = Nothing
        If Not PictureBoxMainPreview.Image Is Nothing Then
            PictureBoxMainPreview.Image = Nothing
        End If
        Try
            ' The file goes to the Recycle Bin. UIOption.OnlyErrorDialogs shows a system dialog
            ' only on error, and any exception that still comes out is ignored.
            FileIO.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory & "\" & LastSelectedItemNameInListViewImagePreview, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
        Catch ex As Exception
        End Try
        ListViewImagePreviewRefresh()
    End Sub

    ''' <summary>
    ''' Sends every file in the work folder to the Recycle Bin. The first exception ends the loop,
    ''' so later files stay in the folder and still appear after the refresh.
    ''' </summary>
    Private Sub ButtonRemoveAllPhotos_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRemoveAllPhotos.Click
        ListViewImagePreview.Clear()
        ListViewImagePreview.Items.Clear()
        ListViewImagePreview.LargeImageList = Nothing
        If Not PictureBoxMainPreview.Image Is Nothing Then
            PictureBoxMainPreview.Image = Nothing
        End If

        Try
            For Each sItem As String In My.Computer.FileSystem.GetFiles(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory, FileIO.SearchOption.SearchTopLevelOnly, "*")
                ' Each file goes through the same recycle call used for a single photo.
                FileIO.FileSystem.DeleteFile(sItem, FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
            Next
        Catch ex As Exception
        End Try
        ListViewImagePreviewRefresh()
    End Sub

    ''' <summary>
    ''' Sets all four position buttons back to standard style, so after a click only the chosen
    ''' corner shows as flat.
    ''' </summary>
    Private Sub CleanPositionStamp()
        ButtonPositionTopLeft.FlatStyle = FlatStyle.Standard
        ButtonPositionTopRight.FlatStyle = FlatStyle.Standard
        ButtonPositionBottomLeft.FlatStyle = FlatStyle.Standard
        ButtonPositionBottomRight.FlatStyle = FlatStyle.Standard
    End Sub

    ''' <summary>
    ''' Numbering starts at 1, so the field's default of 0 matches no corner until a value is
    ''' assigned.
    ''' </summary>
    Enum PositionStampRelevantVariants
        TopLeft = 1
        TopRight = 2
        BottomLeft = 3
        BottomRight = 4
    End Enum

    ''' <summary>
    ''' Tracks which corner button is shown flat. Each position click and Form1_Shown set it.
    ''' </summary>
    Dim PositionStampRelevant As PositionStampRelevantVariants

    Private Sub ButtonPositionTopLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPositionTopLeft.Click
        CleanPositionStamp()
        ButtonPositionTopLeft.FlatStyle = FlatStyle.Flat
        PositionStampRelevant = PositionStampRelevantVariants.TopLeft
    End Sub

    Private Sub ButtonPositionTopRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPositionTopRight.Click
        CleanPositionStamp()
        ButtonPositionTopRight.FlatStyle = FlatStyle.Flat
        PositionStampRelevant = PositionStampRelevantVariants.TopRight
    End Sub

    Private Sub ButtonPositionBottomLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPositionBottomLeft.Click
        CleanPositionStamp()
        ButtonPositionBottomLeft.FlatStyle = FlatStyle.Flat
        PositionStampRelevant = PositionStampRelevantVariants.BottomLeft
    End Sub

    Private Sub ButtonPositionBottomRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonPositionBottomRight.Click
        CleanPositionStamp()
        ButtonPositionBottomRight.FlatStyle = FlatStyle.Flat
        PositionStampRelevant = PositionStampRelevantVariants.BottomRight
    End Sub

    ''' <summary>
    ''' The name of the thumbnail last selected. It builds the path given to InstTimeToPhoto and
    ''' chooses the file that ButtonRemovePhoto_Click deletes.
    ''' </summary>
    Dim LastSelectedItemNameInListViewImagePreview As String


    ''' <summary>
    ''' A change that leaves nothing selected also raises this event. The Count test ignores that
    ''' case, so the previous preview stays.
    ''' </summary>
    Private Sub ListViewImagePreview_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListViewImagePreview.SelectedIndexChanged
        If ListViewImagePreview.SelectedItems.Count > 0 Then
            Try
                LastSelectedItemNameInListViewImagePreview = ListViewImagePreview.SelectedItems(0).Text
                ' The image keeps a stream of the file's bytes in memory, as in ListViewImagePreviewRefresh.
                Dim fs As New System.IO.MemoryStream(My.Computer.FileSystem.ReadAllBytes(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory & "\" & LastSelectedItemNameInListViewImagePreview))
                PictureBoxMainPreview.Image = System.Drawing.Image.FromStream(fs)
            Catch ex As Exception
                ' A file that can't be read leaves the preview empty, not the previous picture.
                PictureBoxMainPreview.Image = Nothing
            End Try

            ' The path is set before stamping so that SetStampToPicture has the current file when
            ' it builds the stamp.
            InstTimeToPhoto.CurrentFileName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory & "\" & LastSelectedItemNameInListViewImagePreview
            InstTimeToPhoto.InstImage = PictureBoxMainPreview.Image
            ' The date-format, text, click and font handlers call SetStampToPicture without
            ' setting InstImage, so they stamp the picture stored here.
            PictureBoxMainPreview.Image = InstTimeToPhoto.SetStampToPicture(TextBoxTextToPhoto.Text, InstFont, InstFontColor, InstFontColor)
            PictureBoxMainPreview.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' The preview handlers' instance. The background worker stamps through its own, BulkTimeToPhoto.
    ''' </summary>
    Dim InstTimeToPhoto As New TimeToPhoto

    ''' <summary>
    ''' Set by ButtonStart_Click before the worker starts: the worker's own TimeToPhoto, and the text,
    ''' font and colour as they were then. Changes made while it runs reach only the preview.
    ''' </summary>
    Dim BulkTimeToPhoto As TimeToPhoto
    Dim BulkTextToPhoto As String, BulkFont As Font, BulkFontColor As Color

    ''' <summary>
    ''' Each menu handler appends the Stamp text of every ListOfStampTypes entry whose enum matches.
    ''' If no entry matches, the text stays unchanged, and if several match, all of them are
    ''' appended.
    ''' </summary>
    Private Sub ToolStripMenuItemAddPhotoDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddPhotoDate.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddPhotoDate Then
                ' Changing the text raises TextBoxTextToPhoto_TextChanged, which redraws the
                ' preview, so the menu handlers need no redraw of their own.
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItemAddMaker_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddMaker.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddMaker Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItemAddCameraModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddCameraModel.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddCameraModel Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItemAddExposureTime_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddExposureTime.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddExposureTime Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItemAddFNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddFNumber.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddFNumber Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItemAddFocalLength_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddFocalLength.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddFocalLength Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub
    Private Sub ToolStripMenuItemAddISO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddISO.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddISO Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItemAddGPSPosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddGPSPosition.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddGPSPosition Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItemAddGPSAltitude_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddGPSAltitude.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddGPSAltitude Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItemAddGPSImageDirection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddGPSImageDirection.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddGPSImageDirection Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItemAddFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddFileName.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddFileName Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItemAddFileNameWihoutExt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddFileNameWihoutExt.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddFileNameWihoutExt Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    Private Sub ToolStripMenuItemAddFullFileName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddFullFileName.Click
        For Each sStampType In InstTimeToPhoto.ListOfStampTypes
            If sStampType.StampTypesEnum = StampTypeEnum.AddFullFileName Then
                TextBoxTextToPhoto.Text &= sStampType.Stamp
            End If
        Next
    End Sub

    ''' <summary>
    ''' SelectedItem is Nothing when no item is selected, and ToString would then throw. Setting
    ''' SelectedIndex in Form1_Shown calls this handler with item 0.
    ''' </summary>
    Private Sub ComboBoxDateFormat_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxDateFormat.SelectedIndexChanged
        InstTimeToPhoto.CurrentDateFormat = ComboBoxDateFormat.SelectedItem.ToString()
        PictureBoxMainPreview.Image = InstTimeToPhoto.SetStampToPicture(TextBoxTextToPhoto.Text, InstFont, InstFontColor, InstFontColor)
        PictureBoxMainPreview.Refresh()
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and on each menu insertion, re-stamping from InstTimeToPhoto's
    ''' stored image.
    ''' </summary>
    Private Sub TextBoxTextToPhoto_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxTextToPhoto.TextChanged
        PictureBoxMainPreview.Image = InstTimeToPhoto.SetStampToPicture(TextBoxTextToPhoto.Text, InstFont, InstFontColor, InstFontColor)
        PictureBoxMainPreview.Refresh()
    End Sub

    ''' <summary>
    ''' The click point is given in PictureBox coordinates. TranslateZoomMousePosition receives it
    ''' along with the image and the box's height and width, and its result becomes the stamp
    ''' position before the preview is redrawn.
    ''' </summary>
    Private Sub PictureBoxMainPreview_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBoxMainPreview.MouseClick
        InstTimeToPhoto.TextOfStampPosition = DeterminingThePositionForPictureBox.TranslateZoomMousePosition(e.Location, PictureBoxMainPreview.Image, Me.PictureBoxMainPreview.Height, Me.PictureBoxMainPreview.Width)
        PictureBoxMainPreview.Image = InstTimeToPhoto.SetStampToPicture(TextBoxTextToPhoto.Text, InstFont, InstFontColor, InstFontColor)
        PictureBoxMainPreview.Refresh()
    End Sub

    ''' <summary>
    ''' The thumbnails and preview are emptied before the check below, so a click during a run still
    ''' clears them. The completion handler rebuilds them when the run ends.
    ''' </summary>
    Private Sub ButtonStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStart.Click
        ToolStripProgressBar1.Value = 0
        ListViewImagePreview.Clear()
        ListViewImagePreview.Items.Clear()
        ListViewImagePreview.LargeImageList = Nothing
        If Not PictureBoxMainPreview.Image Is Nothing Then
            PictureBoxMainPreview.Image = Nothing
        End If
        ' While a run is in progress, a click only shows this notice, and the Bulk fields keep the
        ' values the running worker uses.
        If BackgroundWorkerBulkProcessPictures.IsBusy Then
                MessageBox.Show("Pictures processing.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' The worker gets its own TimeToPhoto, with only the date format and stamp
                ' position copied. Clicks or format changes during the run then touch
                ' InstTimeToPhoto and not the instance the worker is using.
                BulkTimeToPhoto = New TimeToPhoto With {.CurrentDateFormat = InstTimeToPhoto.CurrentDateFormat, .TextOfStampPosition = InstTimeToPhoto.TextOfStampPosition}
                BulkTextToPhoto = TextBoxTextToPhoto.Text
                ' A reference copy is enough here because the font handlers always replace
                ' InstFont with a new object. Color is a structure, so its value is copied.
                BulkFont = InstFont
                BulkFontColor = InstFontColor
                BackgroundWorkerBulkProcessPictures.RunWorkerAsync()
            End If
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and reads only the Bulk fields and the work folder. An exception
    ''' ends the whole run and reaches RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub BackgroundWorkerBulkProcessPictures_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerBulkProcessPictures.DoWork
        ' Counts all files, images or not, so that the progress reaches 100 on the last one. With
        ' no files the loop below never runs, so the count is never used as a divisor.
        Dim NumberOfPictures As Integer = My.Computer.FileSystem.GetFiles(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory, FileIO.SearchOption.SearchTopLevelOnly, "*").Count
        Dim ProcessedPictures As Integer = 0
        For Each sItem As String In My.Computer.FileSystem.GetFiles(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\" & WorkDirectory, FileIO.SearchOption.SearchTopLevelOnly, "*")
            ProcessedPictures += 1
            ' The Double result is converted to Integer with banker's rounding. For example, 3 of
            ' 8 files gives 37.5, which becomes 38, and 1 of 3 gives 33.33, which becomes 33.
            BackgroundWorkerBulkProcessPictures.ReportProgress((ProcessedPictures / NumberOfPictures) * 100)
            ' The image keeps a stream of the file's bytes in memory, so the file is free when Save
            ' writes back to the same path.
            Dim fs As New System.IO.MemoryStream(My.Computer.FileSystem.ReadAllBytes(sItem))
            BulkTimeToPhoto.InstImage = System.Drawing.Image.FromStream(fs)
            ' The loaded image goes to SetDemoStamp.ApplyDemoStamp before the text stamp is
            ' applied.
            SetDemoStamp.ApplyDemoStamp(BulkTimeToPhoto.InstImage)
            BulkTimeToPhoto.CurrentFileName = sItem
            BulkTimeToPhoto.InstImage = BulkTimeToPhoto.SetStampToPicture(BulkTextToPhoto, BulkFont, BulkFontColor, BulkFontColor)
            ' Overwrites the work file at the same path. This works because the image holds a copy
            ' of the bytes in memory and not an open handle on the file.
            BulkTimeToPhoto.InstImage.Save(sItem)
        Next sItem
    End Sub

    ''' <summary>
    ''' Raised on the UI thread, so the progress bar can be set here directly.
    ''' </summary>
    Private Sub BackgroundWorkerBulkProcessPictures_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerBulkProcessPictures.ProgressChanged
        Try
            ' Setting Value outside the bar's Minimum to Maximum range throws, and the empty Catch
            ' ignores that.
            ToolStripProgressBar1.Value = e.ProgressPercentage
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BackgroundWorkerBulkProcessPictures_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerBulkProcessPictures.RunWorkerCompleted
        ' Resets the bar and rebuilds the thumbnails from the stamped files, then tells of an error
        ' that ended the run.
        ToolStripProgressBar1.Value = 0
        ListViewImagePreviewRefresh()
        If e.Error IsNot Nothing Then
            MessageBox.Show("Error. Program can't stamp all photos in work directory. " & e.Error.Message, "Processing error.", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' e.Location is relative to the button, which matches the control-relative overload of Show,
    ''' so the menu opens at the click point.
    ''' </summary>
    Private Sub ButtonStampTypes_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ButtonStampTypes.MouseClick
        ContextMenuStrip1.Show(ButtonStampTypes, e.Location)
    End Sub

    ''' <summary>
    ''' The item text is converted with CSng, so "14" gives a 14.0 point font in the current family.
    ''' Text that is not a number throws.
    ''' </summary>
    Private Sub ComboBoxFontSize_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFontSize.SelectedIndexChanged
        InstFont = New Font(InstFont.FontFamily, CSng(ComboBoxFontSize.SelectedItem.ToString()))
        PictureBoxMainPreview.Image = InstTimeToPhoto.SetStampToPicture(TextBoxTextToPhoto.Text, InstFont, InstFontColor, InstFontColor)
    End Sub

    Private Sub ComboBoxFontFamily_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFontFamily.SelectedIndexChanged
        InstFont = New Font(ComboBoxFontFamily.SelectedItem.ToString(), InstFont.Size)
        PictureBoxMainPreview.Image = InstTimeToPhoto.SetStampToPicture(TextBoxTextToPhoto.Text, InstFont, InstFontColor, InstFontColor)
    End Sub

    Private Sub ComboBoxFontColor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFontColor.SelectedIndexChanged
        ' The colour is looked up by name, so the items must be color names that Color.FromName
        ' knows, such as "Red".
        InstFontColor = Color.FromName(ComboBoxFontColor.SelectedItem.ToString())
        PictureBoxMainPreview.Image = InstTimeToPhoto.SetStampToPicture(TextBoxTextToPhoto.Text, InstFont, InstFontColor, InstFontColor)
    End Sub

    ''' <summary>
    ''' Runs before Form1_Shown. It lists every installed family that has a regular style, then
    ''' selects the first size, family and colour.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fonts As New Drawing.Text.InstalledFontCollection
        For Each thisFamily As FontFamily In fonts.Families
            If thisFamily.IsStyleAvailable(FontStyle.Regular) Then
                ComboBoxFontFamily.Items.Add(thisFamily.Name)
            End If
        Next
        ' Each SelectedIndex assignment fires its handler, which replaces InstFont or
        ' InstFontColor, so the starting preview settings come from the combo boxes rather than
        ' the field defaults. The size box must hold at least two items for index 1 to be valid.
        ComboBoxFontSize.SelectedIndex = 1
        ComboBoxFontFamily.SelectedIndex = 0
        ComboBoxFontColor.SelectedIndex = 0
    End Sub
End Class
