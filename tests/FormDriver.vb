Imports System.IO
Imports System.Threading
Imports Microsoft.VisualBasic.FileIO

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 as the program does, through its default instance, in a private folder, so that
''' no test touches a user's pictures, work folder or settings.
''' </summary>
Module FormDriver
    Public ReadOnly Root As String = Path.Combine(Path.GetTempPath(), "TimeToPhotoTests" & Process.GetCurrentProcess().Id)
    Public ReadOnly Pictures As String = Path.Combine(Root, "Pictures")
    Public ReadOnly Data As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data")

    Public Function WorkFolder() As String
        Return Path.Combine(SpecialDirectories.CurrentUserApplicationData, "WorkDirectory")
    End Function

    ''' <summary>
    ''' Empties the pictures and work folders, puts the given files into them, then shows Form1 and
    ''' waits for its Shown handler.
    ''' </summary>
    Public Function StartForm1(Optional ByVal PictureFiles As String() = Nothing, Optional ByVal WorkFiles As String() = Nothing) As Form1
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(Root, "config"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(Root, "data"))
        Environment.SetEnvironmentVariable("XDG_PICTURES_DIR", Pictures)
        For Each Folder As String In {Pictures, WorkFolder()}
            If Directory.Exists(Folder) Then Directory.Delete(Folder, True)
            Directory.CreateDirectory(Folder)
        Next
        CopyInto(Pictures, PictureFiles)
        CopyInto(WorkFolder(), WorkFiles)
        ' BackgroundWorker reports back through this context, on the test's own thread.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim Form As Form1 = Global.TimeToPhoto.My.Forms.Form1
        Form.Show()
        Pump(Function() Form.ComboBoxDateFormat.SelectedIndex = 0)
        Return Form
    End Function

    Private Sub CopyInto(ByVal Folder As String, ByVal Files As String())
        If Files Is Nothing Then Exit Sub
        For Each FileName As String In Files
            File.Copy(If(File.Exists(FileName), FileName, Path.Combine(Data, FileName)), Path.Combine(Folder, Path.GetFileName(FileName)))
        Next
    End Sub

    ''' <summary>
    ''' Handles the form's messages until Done is true, for ten seconds at most.
    ''' </summary>
    Public Sub Pump(ByVal Done As Func(Of Boolean))
        Dim Limit As Date = Now.AddSeconds(10)
        Do Until Done() Or Now > Limit
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
        Assert.True(Done(), "timed out")
    End Sub

    Public Sub CloseAllForms()
        For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
            OpenForm.Close()
        Next
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs Action and closes every message box that it opens; returns how many it closed.
    ''' </summary>
    Public Function CloseMessageBoxes(ByVal Action As Action) As Integer
        Dim Closed As Integer = 0
        Using Closer As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler Closer.Tick, Sub()
                                        For Each OpenForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                            If Not TypeOf OpenForm Is Form1 And Not TypeOf OpenForm Is FormActivate Then
                                                OpenForm.Close()
                                                Closed += 1
                                            End If
                                        Next
                                    End Sub
            Closer.Start()
            Action()
        End Using
        Return Closed
    End Function

    ''' <summary>
    ''' Writes a white picture without EXIF data into the root folder and returns its path.
    ''' </summary>
    Public Function MakePicture(ByVal FileName As String, ByVal Format As Imaging.ImageFormat) As String
        Dim FullName As String = Path.Combine(Root, FileName)
        Directory.CreateDirectory(Root)
        Using Picture As New Bitmap(200, 60), g As Graphics = Graphics.FromImage(Picture)
            g.Clear(Color.White)
            Picture.Save(FullName, Format)
        End Using
        Return FullName
    End Function

    ''' <summary>
    ''' The work file stamped with Text through a TimeToPhoto of its own, in the font and colour
    ''' that Form1's lists show.
    ''' </summary>
    Public Function Stamped(ByVal Form As Form1, ByVal FileName As String, ByVal Text As String, Optional ByVal Position As Point = Nothing) As Image
        Dim Stamp As New TimeToPhoto With {.CurrentFileName = Path.Combine(WorkFolder(), FileName), .TextOfStampPosition = Position}
        Using fs As New FileStream(Stamp.CurrentFileName, FileMode.Open)
            Stamp.InstImage = Image.FromStream(fs)
        End Using
        Dim StampColor As Color = Color.FromName(Form.ComboBoxFontColor.SelectedItem)
        Return Stamp.SetStampToPicture(Text, New Font(Form.ComboBoxFontFamily.SelectedItem.ToString(), CSng(Form.ComboBoxFontSize.SelectedItem)), StampColor, StampColor)
    End Function

    Public Function SamePixels(ByVal A As Image, ByVal B As Image) As Boolean
        If A.Size <> B.Size Then Return False
        Dim BitmapA As New Bitmap(A), BitmapB As New Bitmap(B)
        For x As Integer = 0 To A.Width - 1
            For y As Integer = 0 To A.Height - 1
                If BitmapA.GetPixel(x, y) <> BitmapB.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Whether the picture file has a pixel that Matches, for example one of the stamp's colour.
    ''' </summary>
    Public Function HasPixel(ByVal FileName As String, ByVal Matches As Func(Of Color, Boolean)) As Boolean
        Using Picture As New Bitmap(FileName)
            For x As Integer = 0 To Picture.Width - 1
                For y As Integer = 0 To Picture.Height - 1
                    If Matches(Picture.GetPixel(x, y)) Then Return True
                Next
            Next
        End Using
        Return False
    End Function

    ''' <summary>
    ''' Raises Target's MouseClick event as a click of the left button at Location would.
    ''' </summary>
    Public Sub ClickAt(ByVal Target As Control, ByVal Location As Point)
        GetType(Control).GetMethod("OnMouseClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Target, {New MouseEventArgs(MouseButtons.Left, 1, Location.X, Location.Y, 0)})
    End Sub

    Public Sub SelectItem(ByVal List As ListView, ByVal Text As String)
        List.Items.Cast(Of ListViewItem).First(Function(Item) Item.Text = Text).Selected = True
    End Sub

    ''' <summary>
    ''' Clicks Start, runs WhileRunning at once, and waits until the thumbnails are rebuilt from the
    ''' stamped work files.
    ''' </summary>
    Public Sub RunStart(ByVal Form As Form1, Optional ByVal WhileRunning As Action = Nothing)
        Dim Count As Integer = Form.ListViewImagePreview.Items.Count
        Form.ButtonStart.PerformClick()
        If WhileRunning IsNot Nothing Then WhileRunning()
        Pump(Function() Not Form.BackgroundWorkerBulkProcessPictures.IsBusy And Form.ListViewImagePreview.Items.Count = Count)
    End Sub

    Public Function Names(ByVal List As ListView) As String()
        Return List.Items.Cast(Of ListViewItem).Select(Function(Item) Item.Text).ToArray()
    End Function
End Module
