''' <summary>
''' Marks the pictures that Start saves while the program is not activated.
''' </summary>
Module SetDemoStamp

    ''' <summary>
    ''' Draws the word DEMO across the middle of the picture unless My.Settings.LicenseKey passes
    ''' CheckLicenseKey.IsCorrectLicenseKey. An indexed picture such as a GIF cannot be drawn on,
    ''' so it is first replaced by a full colour copy.
    ''' </summary>
    Public Sub ApplyDemoStamp(ByRef Picture As Image)
        If CheckLicenseKey.IsCorrectLicenseKey(My.Settings.LicenseKey) Then Exit Sub

        If (Picture.PixelFormat And Imaging.PixelFormat.Indexed) <> 0 Then
            Picture = New Bitmap(Picture)
        End If
        Using g As Graphics = Graphics.FromImage(Picture), DemoFont As New Font(FontFamily.GenericSansSerif, Math.Max(Picture.Height \ 4, 1), GraphicsUnit.Pixel), Centre As New StringFormat()
            Centre.Alignment = StringAlignment.Center
            Centre.LineAlignment = StringAlignment.Center
            g.DrawString("DEMO", DemoFont, Brushes.Red, New RectangleF(0, 0, Picture.Width, Picture.Height), Centre)
        End Using
    End Sub

End Module
