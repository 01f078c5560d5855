Option Strict On
Option Explicit On


Namespace App.Resources

    Partial Friend Module ImageResources

        Friend ReadOnly Property BitmapResource01() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource02() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource03() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource04() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property file_filesearch_24() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage(24)
            End Get
        End Property

        Friend ReadOnly Property BitmapResource05() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource06() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource07() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource08() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource09() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource10() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource11() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource12() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource13() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource14() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource15() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource16() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource17() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource18() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource19() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource20() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource21() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property BitmapResource22() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property

        Friend ReadOnly Property file_voice_large() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage(48)
            End Get
        End Property

        Friend ReadOnly Property BitmapResource23() As System.Drawing.Bitmap
            Get
                Return Global.Assets.ImageResources.BlankImage()
            End Get
        End Property
    End Module
End Namespace
