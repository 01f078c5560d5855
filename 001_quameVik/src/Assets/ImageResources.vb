Namespace Assets
''' <summary>
''' Every getter in this module returns Nothing, so callers must check for Nothing before drawing,
''' sizing or disposing a result. Assigning one to a PictureBox.Image simply shows no picture.
''' </summary>
Friend Module ImageResources
    
    ''' <summary>
    ''' Each getter builds nothing and caches nothing, so repeated reads cost nothing and always
    ''' give the same Nothing.
    ''' </summary>
    Friend ReadOnly Property GetBitmap0110() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap029() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    ''' <summary>
    ''' This returns Nothing rather than an empty array, so reading Length or looping over the
    ''' result throws a NullReferenceException unless the caller checks first.
    ''' </summary>
    Friend ReadOnly Property GetBytes() As Byte()
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap03() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap043() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap052() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap06() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap07() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap08() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap092() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap109() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap115() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap122() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap135() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap143() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap15() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap16() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap17() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap182() As System.Drawing.Bitmap
        Get
            Return Nothing
        End Get
    End Property
End Module
End Namespace
