' Schema contract for charge tables. The Fn properties return field name strings and the DbField
' properties return DBField objects for GUID, charge and organization.
Imports Unique.Utilities

Namespace Schema
Public Interface IBilledAssignmentItemChargeBase
    Inherits IClsDatabaseSchema
    Inherits IClsDataDefinition

    ReadOnly Property DbFieldGuid() As DBField
    ReadOnly Property FnGuid() As String

    ReadOnly Property DbFieldCharge() As DBField

    ReadOnly Property FnChargeAmount() As String
    ReadOnly Property FnBilledAssignmentItemGUID() As String
    ReadOnly Property FnBilledHistoryGUID() As String


    ReadOnly Property FnOrgGUID() As String
    ReadOnly Property DbFieldOrgGuid() As DBField
    ''' <summary>
    ''' Takes the System.Data.Rule values applied on delete and on update of the related GUID.
    ''' </summary>
    Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)

End Interface
End Namespace
