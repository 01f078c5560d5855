Namespace Assets

    Partial Friend Module ImageResources

        Friend ReadOnly Property file_tbtui_24() As System.Drawing.Bitmap
            Get
                Return BlankImage(24)
            End Get
        End Property

        Friend Function GetBitmap012() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap037() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap042() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap0510() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap064() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap073() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap0810() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap09() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap108() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap11() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap124() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap134() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBytes14() As Byte()
            Return Nothing
        End Function

        Friend Function GetBitmap152() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap164() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap174() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap183() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap19() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap20() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap212() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend ReadOnly Property file_tbtui_small() As System.Drawing.Bitmap
            Get
                Return BlankImage(16)
            End Get
        End Property

        Friend Function GetBitmap22() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap232() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap242() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap252() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap262() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap27() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap283() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap293() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap30() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap312() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetText32() As String
            Return Nothing
        End Function

        Friend Function GetBitmap334() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap342() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap352() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap36() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap37() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend ReadOnly Property file_plist_large() As System.Drawing.Bitmap
            Get
                Return BlankImage(48)
            End Get
        End Property

        Friend Function GetBitmap382() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetText39() As String
            Return Nothing
        End Function

        Friend ReadOnly Property file_pdf_75() As System.Drawing.Bitmap
            Get
                Return BlankImage(75)
            End Get
        End Property

        Friend Function GetBitmap403() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap412() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap422() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap434() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap44() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap452() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBytes46() As Byte()
            Return Nothing
        End Function

        Friend Function GetBitmap472() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap483() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap492() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap502() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap514() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap524() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend ReadOnly Property file_unfind_large() As System.Drawing.Bitmap
            Get
                Return BlankImage(48)
            End Get
        End Property

        Friend Function GetBitmap533() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap54() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap55() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap564() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap572() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap584() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap593() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap602() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap612() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap62() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap632() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend ReadOnly Property file_video_24() As System.Drawing.Bitmap
            Get
                Return BlankImage(24)
            End Get
        End Property

        Friend Function GetBitmap644() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap652() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap662() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap674() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend ReadOnly Property file_word_16() As System.Drawing.Bitmap
            Get
                Return BlankImage(16)
            End Get
        End Property

        Friend ReadOnly Property backup_save_16() As System.Drawing.Bitmap
            Get
                Return BlankImage(16)
            End Get
        End Property

        Friend Function GetBitmap683() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap693() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap704() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap710() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap722() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap732() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap742() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap754() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap76() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap774() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap79() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap804() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap812() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap820() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap834() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap844() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap85() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap862() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap872() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap882() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap893() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap90() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap913() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend ReadOnly Property file_documents_large() As System.Drawing.Bitmap
            Get
                Return BlankImage(48)
            End Get
        End Property

        Friend Function GetBitmap924() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap930() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap942() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap952() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap960() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend ReadOnly Property tvw_video_2() As System.Drawing.Bitmap
            Get
                Return BlankImage(16)
            End Get
        End Property

        Friend Function GetBitmap97() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap982() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap99() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap1002() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap1012() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap1024() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap1030() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap1042() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap105() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap1060() As System.Drawing.Bitmap
            Return BlankImage()
        End Function

        Friend Function GetBitmap1072() As System.Drawing.Bitmap
            Return BlankImage()
        End Function
    End Module
End Namespace
