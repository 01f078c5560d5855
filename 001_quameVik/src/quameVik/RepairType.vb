' Declares three enums. ToolsType's bracketed names are ordinary identifiers numbered 0 to 4, and
' the repair enums fix every value explicitly.
Namespace quameVik

    Public Enum ToolsType
        [RepairAuthorize]
        [ClearRubbish]
        [RepairSpringboard]
        [Authorization]
        ClearErrorIcon
    End Enum

#Region "Repair Payment"
    ''' <summary>
    ''' 修复付费所用到的窗体
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum RepairFormType
        Repair = 0
        RepairPayment = 1
    End Enum

    Public Enum RepairPaymentStatus
        Loading = 0
        Description = 1
        NoRecord = 2
        Record = 3
        RecordRepair = 4
        InstallTui = 5
    End Enum

#End Region

End Namespace
