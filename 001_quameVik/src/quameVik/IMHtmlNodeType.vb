' Declares one enum of six node kinds, numbered 0 to 5 in order.
Namespace quameVik
    Public Enum IMHtmlNodeType
        IMHtmlNode_Text
        IMHtmlNode_Image
        IMHtmlNode_Voice
        IMHtmlNode_Media
        IMHtmlNode_Video
        IMHtmlNode_SystemTip
    End Enum
End Namespace
