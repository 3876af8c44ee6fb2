' The program's pictures. The art is not here: each is a blank placeholder of the button size.
Namespace My.Resources

    ''' <summary>
    ''' Each property hands out one Bitmap, made once when the module is first used and returned on
    ''' every later read, so drawing on it or disposing it changes it for every caller.
    ''' </summary>
    Friend Module Resources
        ''' <summary>
        ''' Every picture here is a new 48 by 48 bitmap with nothing drawn on it, so it is fully
        ''' transparent whatever its name suggests.
        ''' </summary>
        Friend ReadOnly Property create1 As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property F5 As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property dateil_nummerirung As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property bild_left As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property bild_right As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property Labelpicx_logo As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property bild_fenster As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property bild As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property back As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property detail As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property Delete1 As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property renamed5 As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property search_481 As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property liste As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property kacheln As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property zoomIn As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property zoomOut As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property vorn As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property UP_48 As New System.Drawing.Bitmap(48, 48)
        Friend ReadOnly Property Background As New System.Drawing.Bitmap(48, 48)
    End Module

End Namespace
