Option Strict On
Option Explicit On

Namespace Assets

    Partial Friend Module ImageResources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property backup_callhistory_16() As System.Drawing.Bitmap
            Get
                Return BlankImage(16)
            End Get
        End Property

        Friend Function GetBitmap01() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap02() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap036() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap04() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_filesystem_16() As System.Drawing.Bitmap
            Get
                Return BlankImage(16)
            End Get
        End Property

        Friend Function GetBytes012() As Byte()
            Return Nothing
        End Function

        Friend Function GetBitmap05() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap06() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap0710() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_file_small() As System.Drawing.Bitmap
            Get
                Return BlankImage(16)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property backup_weixin_16() As System.Drawing.Bitmap
            Get
                Return BlankImage(16)
            End Get
        End Property

        Friend Function GetBitmap082() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap0910() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetIcon01() As System.Drawing.Icon
            Return BlankIcon()
        End Function

        Friend Function GetBitmap10() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap114() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_txt_75() As System.Drawing.Bitmap
            Get
                Return BlankImage(75)
            End Get
        End Property

        Friend Function GetBitmap12() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap13() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap14() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap154() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_myfavorite_largel() As System.Drawing.Bitmap
            Get
                Return BlankImage(48)
            End Get
        End Property

        Friend Function GetBitmap162() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap173() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap185() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap193() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap202() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap21() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap224() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap23() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap243() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBytes022() As Byte()
            Return Nothing
        End Function

        Friend Function GetBitmap254() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap26() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap272() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap284() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap292() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap304() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap31() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap32() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap33() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap344() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap35() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap362() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap372() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap383() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap39() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap402() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap414() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap423() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap43() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap444() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap45() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap462() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap474() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap484() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap494() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap50() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap512() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap52() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap532() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap544() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap553() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap563() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap574() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap582() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_unfind_small() As System.Drawing.Bitmap
            Get
                Return BlankImage(16)
            End Get
        End Property

        Friend Function GetBitmap594() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap603() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap61() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetIcon02() As System.Drawing.Icon
            Return BlankIcon()
        End Function

        Friend Function GetBitmap622() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap634() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap643() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap65() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap66() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap673() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon.
        '''</summary>
        Friend ReadOnly Property quameVik() As System.Drawing.Icon
            Get
                Return BlankIcon()
            End Get
        End Property

        Friend Function GetBitmap682() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap694() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap703() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap71() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap72() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property backup_notes_75() As System.Drawing.Bitmap
            Get
                Return BlankImage(75)
            End Get
        End Property

        Friend Function GetBitmap73() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap74() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap753() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap764() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap773() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap78() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBytes79() As Byte()
            Return Nothing
        End Function

        Friend Function GetBitmap794() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap802() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap813() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_documents_small() As System.Drawing.Bitmap
            Get
                Return BlankImage(16)
            End Get
        End Property

        Friend Function GetBitmap822() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap83() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap842() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap852() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap86() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_ppt_75() As System.Drawing.Bitmap
            Get
                Return BlankImage(75)
            End Get
        End Property

        Friend Function GetBitmap873() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap88() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property file_excel_75() As System.Drawing.Bitmap
            Get
                Return BlankImage(75)
            End Get
        End Property

        Friend Function GetBitmap894() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap902() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap914() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap922() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap93() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap943() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap954() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap963() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap972() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap98() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap994() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap1004() As System.Drawing.Bitmap
            Return BlankImage()
        End Function
    End Module
End Namespace
