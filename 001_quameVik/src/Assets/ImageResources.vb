' Supplies the program's named image and byte resources as read-only module properties that
' compute their value again on every read. All bitmap getters hand off to the shared BlankImage
' helper, so any change to image size or look belongs there and not in each getter. GetBytes is
' the one getter that yields no data, so its callers need their own Nothing check.
Namespace Assets
''' <summary>
''' No art ships with the program, so every image getter returns a new blank (transparent) image of
''' a plausible size (16 px square unless its name tells another); the binary and text getters
''' return Nothing.
''' </summary>
Friend Module ImageResources
    
    ''' <summary>
    ''' Each getter builds a new image and caches nothing, so the caller owns and may dispose it.
    ''' </summary>
    Friend ReadOnly Property GetBitmap0110() As System.Drawing.Bitmap
        Get
            ' Each read allocates a bitmap, so a caller that needs the same image many times
            ' should read the property once into a local rather than in a loop or paint handler.
            Return BlankImage()
        End Get
    End Property
    
    ''' <summary>
    ''' The digits in these getter names select nothing; this getter and every getter below return
    ''' the same result from BlankImage.
    ''' </summary>
    Friend ReadOnly Property GetBitmap029() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBytes() As Byte()
        Get
            ' This is Nothing and not an empty array, so code that reads GetBytes.Length or loops
            ' over it throws NullReferenceException unless it checks for Nothing first.
            Return Nothing
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap03() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap043() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap052() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap07() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap08() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap092() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap109() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap115() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap122() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap135() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap143() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap15() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap16() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap17() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property
    
    Friend ReadOnly Property GetBitmap182() As System.Drawing.Bitmap
        Get
            ' Two results compare unequal by reference even though both come from BlankImage, so
            ' compare pixels rather than references.
            Return BlankImage()
        End Get
    End Property
End Module
End Namespace
