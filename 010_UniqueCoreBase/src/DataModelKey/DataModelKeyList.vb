' Central string constants used as keys for records, local-cache actions, data payloads, paging,
' load-on-demand requests, dropdowns and components. Most values are built from a class-specific
' "Core." prefix, while LoadOnDemand, Dropdown and Data.DataSet use plain literals.
' SpecialAction.LocalCache and Data are declared partial, so members are added to them elsewhere.
Namespace DataModelKey

    Public Class Record
        ''' <summary>
        ''' The value "GUID" is the same column name that DTOAttributeValue.GetPrimaryKeyList falls
        ''' back to when no primary key is marked.
        ''' </summary>
        Public Const GUID As String = "GUID"
        Private Const mc_KeyPrefix As String = "Core."
        Public Const DisplayKey As String = mc_KeyPrefix & "DisplayKey"
        Public Const SpecialKey As String = mc_KeyPrefix & "SpecialKey"
    End Class

    Public Class SpecialAction
        Partial Public Class LocalCache
            ''' <summary>
            ''' Produces values such as "Core.Action.LocalCache.GetValueList", which are distinct
            ''' from the "Core.LocalCache." prefix used by LocalCache.Keys.
            ''' </summary>
            Private Const mc_ClassName As String = "Core.Action.LocalCache."

            Public Const GetValueList As String = mc_ClassName & "GetValueList"
            Public Const GetRecordGroup As String = mc_ClassName & "GetRecordGroup"
        End Class
    End Class

    Partial Public Class Data
        Public Const DataSet As String = "DataSet"
        Public Const DTO As String = "Core.Data.DTO"
    End Class

    'NOTE:  Changing these values has consequences.  Only change if you are prepared to deal with rolling that change out through the system
    Public Class Paging
        Private Const mc_ClassName As String = "Core.Paging."

        Public Const PageNumber As String = mc_ClassName & "PageNumber"
        Public Const PageSize As String = mc_ClassName & "PageSize"
    End Class

    Public Class LoadOnDemand
        ''' <summary>
        ''' These keys carry no "Core." prefix. The constant name can differ from its text:
        ''' StartRowIndex holds "LoadOnDemand_StartRecordNumber".
        ''' </summary>
        Public Const Request As String = "LoadOnDemand_Request"

        Public Const RecordCount As String = "LoadOnDemand_RecordCount"
        Public Const StartRowIndex As String = "LoadOnDemand_StartRecordNumber"

        Public Const SearchString As String = "LoadOnDemand_SearchString"
        Public Const DisplayKeyForSave As String = "LoadOnDemand_DisplayKeyForSave"
        Public Const DisplayKeyForDataFill As String = "LoadOnDemand_DisplayKeyForDataFill"
        Public Const BlockSize As String = "LoadOnDemand_BlockSize"
        Public Const BlockSizeOverwrite As String = "LoadOnDemand_BlockSizeOverwrite"
    End Class

    Public Class Dropdown
        Public Const ValueKey As String = "ValueKEY"
        Public Const DataValue As String = "DataVALUE"
    End Class

    Public Class Core
        Private Const mc_ClassName As String = "Core.Base."
        Public Const Component As String = mc_ClassName & "Component"
    End Class

End Namespace
