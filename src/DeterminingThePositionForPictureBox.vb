''' <summary>
''' Converts a mouse point on a control into a pixel position on the image it shows, with one method
''' for each drawing mode: centred, stretched to fill, or zoomed with the aspect ratio kept. Each
''' method takes the point, the image and the control's height and width. It returns the point
''' unchanged when there is no image, and otherwise undoes that mode's offset or scaling. The
''' methods share no state. Points outside the drawn image map outside the image's range, since
''' nothing is clamped.
''' </summary>
Public Class DeterminingThePositionForPictureBox

#Region " Image dans PictureBox"
    ' Centrer l'image
    Protected Function TranslateCenterImageMousePosition(ByVal coordinates As Point, _
                                                         ByVal Image As Image, _
                                                         ByVal Height As Integer, _
                                                         ByVal Width As Integer) As Point

        If (Image Is Nothing) Then Return coordinates

        ' This is the spare space on each axis. It is negative when the image is larger than the
        ' control, and the subtraction then shifts the point forward. For example, a control 200
        ' wide and an image 100 wide give 50 after halving, so mouse X 60 maps to 10.
        Dim streachWidth As Integer = (Width - Image.Width)
        Dim streachHeight As Integer = (Height - Image.Height)

        ' Just divide by two because it's always centered
        streachWidth \= 2
        ' Integer division truncates as the centred drawing does, so 3 \ 2 gives 1.
        streachHeight \= 2

        coordinates.X = coordinates.X - streachWidth
        coordinates.Y = coordinates.Y - streachHeight

        Return coordinates

    End Function

    ' Faire rempir l'image à la picturebox
    Public Function TranslateStretchImageMousePosition(ByVal coordinates As Point, _
                                                            ByVal Image As Image, _
                                                            ByVal Height As Integer, _
                                                            ByVal Width As Integer) As Point
        If (Image Is Nothing) Then Return coordinates
        ' A zero-sized control would make the ratios below divide by zero.
        If (Width = 0 OrElse Height = 0) Then Return coordinates

        Dim decimalPointX As Single
        Dim decimalPointY As Single

        ' Get the ratio
        Dim ratioWidth As Single = Image.Width / Width
        ' This gives image pixels per control pixel. An image 400 wide in a control 200 wide gives
        ' a ratio of 2, so mouse X 50 maps to 100.
        Dim ratioHeight As Single = Image.Height / Height

        decimalPointX = coordinates.X
        decimalPointY = coordinates.Y

        decimalPointX *= ratioWidth
        decimalPointY *= ratioHeight

        Return New Point(Math.Truncate(decimalPointX), Math.Truncate(decimalPointY))
    End Function

    ' Faire Keep ratio 

    Public Shared Function TranslateZoomMousePosition(ByVal coordinates As Point, _
                                                       ByVal Image As Image, _
                                                       ByVal Height As Integer, _
                                                       ByVal Width As Integer) As Point
        If (Image Is Nothing) Then Return coordinates

        ' A zero size on either side would divide by zero in the ratios.
        If (Width = 0 OrElse Height = 0 OrElse Image.Width = 0 OrElse Image.Height = 0) Then Return coordinates

        Dim ratioImage As Single = (Image.Width / Image.Height)
        Dim ratioCanvas As Single = (Width / Height)

        Dim decimalPointX As Single = coordinates.X
        Dim decimalPointY As Single = coordinates.Y

        ' An image relatively wider than the control fills its width and leaves equal bands above
        ' and below. Otherwise it fills the height and leaves bands at the left and right.
        If (ratioImage > ratioCanvas) Then
            Dim ratioWidth As Single = Image.Width / Width

            decimalPointX *= ratioWidth

            Dim heightScale As Single = Width / Image.Width
            Dim imageHeightScale As Single = heightScale * Image.Height
            Dim blankCanvasHeight As Single = Height - imageHeightScale

            blankCanvasHeight /= 2

            ' For a 400x200 image on a 200x200 control, the drawn height is 100 and each band is
            ' 50. Mouse Y 75 becomes 25, then 50 after dividing by 0.5.
            decimalPointY -= blankCanvasHeight
            decimalPointY /= heightScale
        Else
            Dim ratioHeight As Single = Image.Height / Height

            decimalPointY *= ratioHeight

            Dim widthScale As Single = Height / Image.Height
            Dim imageWidthScale As Single = widthScale * Image.Width
            Dim blankCanvasWidth As Single = Width - imageWidthScale

            blankCanvasWidth /= 2

            decimalPointX -= blankCanvasWidth
            decimalPointX /= widthScale
        End If

        ' Truncation drops any fraction toward zero.
        Return New Point(Math.Truncate(decimalPointX), Math.Truncate(decimalPointY))

    End Function

#End Region

End Class
