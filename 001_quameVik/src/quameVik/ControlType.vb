Namespace quameVik


    Public Enum ControlType
        '标签
        Label = 0
        '多行文本,单行文本
        TextBox
        '下拉列表
        ComboBox
        '日期时间
        DateTimePicker
        '删除移除
        DelBtn
        '添加
        AddBtn
        ''' <summary>
        ''' City continues the count after AddBtn, so City is 6 and Country is 9.
        ''' </summary>
        City
        Province
        PostalCode
        Country
    End Enum


End Namespace
