' Declares one enum whose three members take the implicit values 0, 1 and 2.
Namespace quameVik
    Public Enum AndroidPhotoFormType
        Photo
        Video
        WechatMedia
    End Enum

End Namespace
