Namespace Assets

    Partial Friend NotInheritable Class ImageResources

        Friend Shared ReadOnly Property file_tbtui_24() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend Shared Function GetBitmap012() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap02() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap037() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap042() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap0510() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap064() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap073() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap0810() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap09() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap108() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap11() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap124() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap134() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBytes14() As Byte()
            Return Nothing
        End Function

        Friend Shared Function GetBitmap152() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap164() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap174() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap183() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap19() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap20() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap212() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared ReadOnly Property file_tbtui_small() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend Shared Function GetBitmap22() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap232() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap242() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap252() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap262() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap27() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap283() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap293() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap30() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap312() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetText32() As String
            Return Nothing
        End Function

        Friend Shared Function GetBitmap334() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap342() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap352() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap36() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap37() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared ReadOnly Property file_plist_large() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend Shared Function GetBitmap382() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetText39() As String
            Return Nothing
        End Function

        Friend Shared ReadOnly Property file_pdf_75() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend Shared Function GetBitmap403() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap412() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap422() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap434() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap44() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap452() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBytes46() As Byte()
            Return Nothing
        End Function

        Friend Shared Function GetBitmap472() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap483() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap492() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap502() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap514() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap524() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared ReadOnly Property file_unfind_large() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend Shared Function GetBitmap533() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap54() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap55() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap564() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap572() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap584() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap593() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap602() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap612() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap62() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap632() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared ReadOnly Property file_video_24() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend Shared Function GetBitmap644() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap652() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap662() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap674() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared ReadOnly Property file_word_16() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend Shared ReadOnly Property backup_save_16() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend Shared Function GetBitmap683() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap693() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap704() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap710() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap722() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap732() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap742() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap754() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap76() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap774() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap78() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap79() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap804() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap812() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap820() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap834() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap844() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap85() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap862() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap872() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap882() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap893() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap90() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap913() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared ReadOnly Property file_documents_large() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend Shared Function GetBitmap924() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap930() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap942() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap952() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap960() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared ReadOnly Property tvw_video_2() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property

        Friend Shared Function GetBitmap97() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap982() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap99() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap1002() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap1012() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap1024() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap1030() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap1042() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap105() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap1060() As System.Drawing.Bitmap
            Return Nothing
        End Function

        Friend Shared Function GetBitmap1072() As System.Drawing.Bitmap
            Return Nothing
        End Function
    End Class
End Namespace
