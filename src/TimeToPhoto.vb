Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' The placeholders that a stamp text may hold. Each is replaced by a value of the photo.
''' </summary>
Public Enum StampTypeEnum
    AddPhotoDate
    AddMaker
    AddCameraModel
    AddExposureTime
    AddFNumber
    AddFocalLength
    AddISO
    AddGPSPosition
    AddGPSAltitude
    AddGPSImageDirection
    AddFileName
    AddFileNameWihoutExt
    AddFullFileName
End Enum

''' <summary>
''' One entry of ListOfStampTypes: the placeholder text that its menu item appends.
''' </summary>
Public Class StampType
    Public StampTypesEnum As StampTypeEnum
    Public Stamp As String

    Public Sub New(ByVal StampTypesEnumValue As StampTypeEnum, ByVal StampValue As String)
        StampTypesEnum = StampTypesEnumValue
        Stamp = StampValue
    End Sub
End Class

Public Class TimeToPhoto
    Public ListOfDateFormat As New List(Of String)({"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "dd.MM.yyyy HH:mm", "dd.MM.yyyy", "MM/dd/yyyy"})
    Public CurrentDateFormat As String = ListOfDateFormat(0)

    Public ListOfStampTypes As New List(Of StampType)({
        New StampType(StampTypeEnum.AddPhotoDate, "[PHOTO_DATE]"),
        New StampType(StampTypeEnum.AddMaker, "[MAKER]"),
        New StampType(StampTypeEnum.AddCameraModel, "[CAMERA_MODEL]"),
        New StampType(StampTypeEnum.AddExposureTime, "[EXPOSURE_TIME]"),
        New StampType(StampTypeEnum.AddFNumber, "[F_NUMBER]"),
        New StampType(StampTypeEnum.AddFocalLength, "[FOCAL_LENGTH]"),
        New StampType(StampTypeEnum.AddISO, "[ISO]"),
        New StampType(StampTypeEnum.AddGPSPosition, "[GPS_POSITION]"),
        New StampType(StampTypeEnum.AddGPSAltitude, "[GPS_ALTITUDE]"),
        New StampType(StampTypeEnum.AddGPSImageDirection, "[GPS_IMAGE_DIRECTION]"),
        New StampType(StampTypeEnum.AddFileName, "[FILE_NAME]"),
        New StampType(StampTypeEnum.AddFileNameWihoutExt, "[FILE_NAME_WITHOUT_EXT]"),
        New StampType(StampTypeEnum.AddFullFileName, "[FULL_FILE_NAME]")})

    ''' <summary>
    ''' The work file whose EXIF data and name fill the placeholders.
    ''' </summary>
    Public CurrentFileName As String
    ''' <summary>
    ''' The unstamped picture. SetStampToPicture draws on a copy, so it can be called again on every change.
    ''' </summary>
    Public InstImage As Image
    ''' <summary>
    ''' Where the stamp text starts, in the picture's pixels.
    ''' </summary>
    Public TextOfStampPosition As Point

    ''' <summary>
    ''' Returns a copy of InstImage with the text drawn at TextOfStampPosition, every placeholder
    ''' replaced by its value. The shadow colour is drawn one pixel down and right, under the text.
    ''' </summary>
    Public Function SetStampToPicture(ByVal TextToStamp As String, ByVal StampFont As Font, ByVal StampColor As Color, ByVal ShadowColor As Color) As Image
        If InstImage Is Nothing Then Return Nothing

        Dim FullFileName As String = Path.GetFullPath(CurrentFileName)
        Dim Items As New Dictionary(Of Integer, PropertyItem)
        Dim BigEndian As Boolean
        Try
            ' Under Mono a picture read from a stream carries no EXIF data, so the file is read
            ' again. Mono hands the values over in the byte order of the file's EXIF block.
            Using FileImage As Image = Image.FromFile(FullFileName)
                For Each Item As PropertyItem In FileImage.PropertyItems
                    Items(Item.Id) = Item
                Next
            End Using
            BigEndian = IsBigEndianExif(FullFileName)
        Catch ex As Exception
        End Try

        Dim StampText As String = TextToStamp
        For Each sStampType In ListOfStampTypes
            StampText = StampText.Replace(sStampType.Stamp, StampValue(sStampType.StampTypesEnum, Items, BigEndian, FullFileName))
        Next

        ' An indexed picture such as a GIF cannot be drawn on, so it is copied in full colour.
        Dim StampedImage As Image
        If (InstImage.PixelFormat And PixelFormat.Indexed) = 0 Then
            StampedImage = InstImage.Clone()
        Else
            StampedImage = New Bitmap(InstImage)
        End If
        Using g As Graphics = Graphics.FromImage(StampedImage), ShadowBrush As New SolidBrush(ShadowColor), TextBrush As New SolidBrush(StampColor)
            g.DrawString(StampText, StampFont, ShadowBrush, TextOfStampPosition.X + 1, TextOfStampPosition.Y + 1)
            g.DrawString(StampText, StampFont, TextBrush, TextOfStampPosition.X, TextOfStampPosition.Y)
        End Using
        Return StampedImage
    End Function

    ''' <summary>
    ''' The value of one placeholder, or empty text when the photo lacks it.
    ''' </summary>
    Private Function StampValue(ByVal Stamp As StampTypeEnum, ByVal Items As Dictionary(Of Integer, PropertyItem), ByVal BigEndian As Boolean, ByVal FullFileName As String) As String
        Select Case Stamp
            Case StampTypeEnum.AddPhotoDate
                Dim PhotoDate As Date
                If Date.TryParseExact(ExifText(Items, &H9003), "yyyy:MM:dd HH:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, PhotoDate) Then
                    Return PhotoDate.ToString(CurrentDateFormat)
                End If
            Case StampTypeEnum.AddMaker
                Return ExifText(Items, &H10F)
            Case StampTypeEnum.AddCameraModel
                Return ExifText(Items, &H110)
            Case StampTypeEnum.AddExposureTime
                If Items.ContainsKey(&H829A) Then
                    Dim Numerator As Long = ExifUnsigned(Items(&H829A).Value, 0, 4, BigEndian)
                    Dim Denominator As Long = ExifUnsigned(Items(&H829A).Value, 4, 4, BigEndian)
                    ' Shorter than a second is written as a fraction, for example 1/250.
                    If Numerator > 0 And Numerator < Denominator Then Return "1/" & Math.Round(Denominator / Numerator)
                    Return ExifRational(Items(&H829A), 0, BigEndian)
                End If
            Case StampTypeEnum.AddFNumber
                If Items.ContainsKey(&H829D) Then Return ExifRational(Items(&H829D), 0, BigEndian)
            Case StampTypeEnum.AddFocalLength
                If Items.ContainsKey(&H920A) Then Return ExifRational(Items(&H920A), 0, BigEndian)
            Case StampTypeEnum.AddISO
                If Items.ContainsKey(&H8827) Then Return ExifUnsigned(Items(&H8827).Value, 0, 2, BigEndian)
            Case StampTypeEnum.AddGPSPosition
                ' Latitude and longitude in degrees, minutes and seconds, for example 50°30'0"N 14°15'0"E.
                Return (GpsCoordinate(Items, &H2, &H1, BigEndian) & " " & GpsCoordinate(Items, &H4, &H3, BigEndian)).Trim()
            Case StampTypeEnum.AddGPSAltitude
                If Items.ContainsKey(&H6) Then
                    ' Reference 1 means below sea level.
                    If Items.ContainsKey(&H5) AndAlso Items(&H5).Value(0) = 1 Then Return -ExifRational(Items(&H6), 0, BigEndian)
                    Return ExifRational(Items(&H6), 0, BigEndian)
                End If
            Case StampTypeEnum.AddGPSImageDirection
                If Items.ContainsKey(&H11) Then Return ExifRational(Items(&H11), 0, BigEndian)
            Case StampTypeEnum.AddFileName
                Return Path.GetFileName(FullFileName)
            Case StampTypeEnum.AddFileNameWihoutExt
                Return Path.GetFileNameWithoutExtension(FullFileName)
            Case StampTypeEnum.AddFullFileName
                Return FullFileName
        End Select
        Return ""
    End Function

    Private Function GpsCoordinate(ByVal Items As Dictionary(Of Integer, PropertyItem), ByVal ValueId As Integer, ByVal RefId As Integer, ByVal BigEndian As Boolean) As String
        If Not Items.ContainsKey(ValueId) Then Return ""
        Dim Item As PropertyItem = Items(ValueId)
        Return ExifRational(Item, 0, BigEndian) & "°" & ExifRational(Item, 1, BigEndian) & "'" & ExifRational(Item, 2, BigEndian) & """" & ExifText(Items, RefId)
    End Function

    Private Function ExifText(ByVal Items As Dictionary(Of Integer, PropertyItem), ByVal Id As Integer) As String
        If Not Items.ContainsKey(Id) Then Return ""
        Return System.Text.Encoding.ASCII.GetString(Items(Id).Value).TrimEnd(ChrW(0)).Trim()
    End Function

    ''' <summary>
    ''' The Index-th unsigned rational of the item, rounded to two places.
    ''' </summary>
    Private Function ExifRational(ByVal Item As PropertyItem, ByVal Index As Integer, ByVal BigEndian As Boolean) As Double
        Return Math.Round(ExifUnsigned(Item.Value, Index * 8, 4, BigEndian) / ExifUnsigned(Item.Value, Index * 8 + 4, 4, BigEndian), 2)
    End Function

    Private Function ExifUnsigned(ByVal Value As Byte(), ByVal Offset As Integer, ByVal Size As Integer, ByVal BigEndian As Boolean) As Long
        Dim Result As Long = 0
        For i As Integer = 0 To Size - 1
            Result = Result * 256 + Value(Offset + If(BigEndian, i, Size - 1 - i))
        Next
        Return Result
    End Function

    ''' <summary>
    ''' True when the file's EXIF block, found by its header near the start of the file, is in
    ''' Motorola ("MM") rather than Intel ("II") byte order.
    ''' </summary>
    Private Function IsBigEndianExif(ByVal FileName As String) As Boolean
        Dim Head(65535) As Byte
        Dim Count As Integer
        Using fs As New FileStream(FileName, FileMode.Open, FileAccess.Read)
            Count = fs.Read(Head, 0, Head.Length)
        End Using
        Dim HeadText As String = System.Text.Encoding.GetEncoding(28591).GetString(Head, 0, Count)
        Dim Motorola As Integer = HeadText.IndexOf("MM" & ChrW(0) & ChrW(42))
        Dim Intel As Integer = HeadText.IndexOf("II" & ChrW(42) & ChrW(0))
        Return Motorola >= 0 And (Intel < 0 Or Motorola < Intel)
    End Function
End Class
