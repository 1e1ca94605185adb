''' <summary>
''' Groups string constants and the three-valued CrossConnectFormatType enum; nothing here executes,
''' the constants being compile-time strings that callers compare or look up by.
''' </summary>
Public Class ImportConstants


    Public Const CrossConnect As String = "ImportConstant_CrossConnect"
    Public Const OrganizationGUID As String = "OrganizationGUID"
    Public Const CrossConnectFormat As String = "CrossConnectFormat"
    Public Enum CrossConnectFormatType
        Standard
        Spiral
        Mixed
    End Enum

    Public Const AutoGenerateTerminalPosition As String = "AutoGenerateTerminalPosition"
    Public Const LastRecordAssignedBuilding As String = "LastRecordAssignedBuilding"

End Class
