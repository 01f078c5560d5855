Option Strict On
Option Explicit On


Namespace Assets
Partial Module ImageResources

    Friend ReadOnly Property ImageResource01() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource02() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource03() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource04() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource05() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource06() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource07() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource08() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource09() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource10() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property photo_chk_true() As System.Drawing.Bitmap
        Get
            Return BlankImage(16)
        End Get
    End Property

    Friend ReadOnly Property ImageResource11() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource12() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource13() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property BinaryResource01() As Byte()
        Get
            Return Nothing
        End Get
    End Property

    Friend ReadOnly Property ImageResource14() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource15() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource16() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource17() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource18() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource19() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource20() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource21() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource22() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource23() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property file_filesearch_small() As System.Drawing.Bitmap
        Get
            Return BlankImage(16)
        End Get
    End Property

    Friend ReadOnly Property ImageResource24() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource25() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource26() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource27() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource28() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource29() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource30() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource31() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource32() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource33() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource34() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource35() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource36() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource37() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource38() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource39() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource40() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource41() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource42() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource43() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource44() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource45() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource46() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property tvw_wallpaper_2() As System.Drawing.Bitmap
        Get
            Return BlankImage(16)
        End Get
    End Property

    Friend ReadOnly Property ImageResource47() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource48() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource49() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource50() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource51() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource52() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource53() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource54() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource55() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource56() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource57() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource58() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource59() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource60() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource61() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource62() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource63() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource64() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource65() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource66() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property file_fileshortcut_small() As System.Drawing.Bitmap
        Get
            Return BlankImage(16)
        End Get
    End Property

    Friend ReadOnly Property ImageResource67() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource68() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource69() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property btn_photo_delete_one() As System.Drawing.Bitmap
        Get
            Return BlankImage(24)
        End Get
    End Property

    Friend ReadOnly Property ImageResource70() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource71() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource72() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource73() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property wallpaper_default_ipad() As System.Drawing.Bitmap
        Get
            Return BlankImage(768, 1024)
        End Get
    End Property

    Friend ReadOnly Property ImageResource74() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource75() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource76() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource77() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource78() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property file_folder_24() As System.Drawing.Bitmap
        Get
            Return BlankImage(24)
        End Get
    End Property

    Friend ReadOnly Property ImageResource79() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource80() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource81() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource82() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource83() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource84() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource85() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource86() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource87() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property BinaryResource02() As Byte()
        Get
            Return Nothing
        End Get
    End Property

    Friend ReadOnly Property ImageResource88() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource89() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource90() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource91() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource92() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource93() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource94() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource95() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource96() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource97() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource98() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource99() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource100() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource101() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource102() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource103() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource104() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource105() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource106() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

    Friend ReadOnly Property ImageResource107() As System.Drawing.Bitmap
        Get
            Return BlankImage()
        End Get
    End Property

End Module
End Namespace
