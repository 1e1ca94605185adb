' Decides whether a billed assignment account change log entry is a billing action, both for one
' DTO in memory and as a search filter for queries. The DTO check goes through the enum overload
' to the byte overload, so a single Select Case decides every in-memory case. The filter group
' must list exactly the types that this Select Case accepts.
Imports Unique.DTO.Table
Imports Unique.DTO.Table.BilledAssignmentAccountChange
Imports Unique.Utilities.Search

Namespace Helpers.DAOCore.Billing.DynamicBilling.Support
Public Class ChangeLogActionTypeHelper

    ''' <summary>
    ''' Only Billing counts as a billing change. Keep this in step with
    ''' CreateSearchForBillingLogActionTypes.
    ''' </summary>
    Public Shared Function IsDTOForBillingLogActionType(dto As BilledAssignmentAccountChange.DTOBasic) As Boolean
        Return IsLogActionTypeForBilling(dto.LogActionType)
    End Function

    Public Shared Function IsLogActionTypeForBilling(logActionType As LogActionType) As Boolean
        ' The enum is converted to a byte so that enum values and raw stored bytes share the same
        ' test.
        Return IsLogActionTypeForBilling(CByte(logActionType))
    End Function

    Public Shared Function IsLogActionTypeForBilling(logActionType As Byte) As Boolean

        Select Case logActionType
            ' Only Billing returns True; any other byte, including one that matches no defined
            ' enum member, returns False.
            Case BilledAssignmentAccountChange.LogActionType.Billing
                Return True

            Case Else
                Return False

        End Select

    End Function

    Public Shared Function CreateSearchForBillingLogActionTypes() As Group

        ' The search is an OR group that holds one item; a new billing type must be added both
        ' here and in the Select Case above.
        Dim result As New Group(SearchOperator.[OR])
        Dim fieldName As String = BilledAssignmentAccountChange.SchemaDef.FdLogActionType

        result.AddItemToSearch(CreateLogActionTypeSearchItem(fieldName, LogActionType.Billing))

        Return result

    End Function

    Private Shared Function CreateLogActionTypeSearchItem(fnLogActionType As String, logActionType As BilledAssignmentAccountChange.LogActionType) As Item
        ' The value is compared as a byte with DbType.Byte, matching the byte form that the
        ' in-memory check uses.
        Return New Item(fnLogActionType, "=", CByte(logActionType), DbType.Byte)
    End Function

End Class
End Namespace
