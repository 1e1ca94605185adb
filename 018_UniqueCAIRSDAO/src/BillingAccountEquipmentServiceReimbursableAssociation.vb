' Configures data access for billing-account equipment or service reimbursable overrides as a
' child list keyed by the display list's parent GUID field. Updates bypass MyBase.DoUpdate and
' call DoUpdate_UpdateData with True.
Imports Actions = Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common

Public Class BillingAccountEquipmentServiceReimbursableAssociation
    Inherits DAOBase

    Private Shared m_actionClass As Actions.BillingAccountEquipmentServiceReimbursableAssociation

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.BillingAccountEquipmentServiceReimbursableAssociation
        Dim daos As New DAOBaseHelper(m_actionClass, "Billing Account equipment or service reimbursable type override")
        ' Parent linkage uses the field name declared by the display list, so a change there
        ' changes which column filters the children.
        daos.ParentGuidFieldName = m_actionClass.DisplayList.ParentGUIDFieldName

        daos.SourceSchema = New Common.Schema.BillingAccountEquipmentServiceReimbursableAssociation
        daos.Displays.ListClass = m_actionClass.DisplayList

        Return daos
    End Function

    ''' <summary>
    ''' Runs only DoUpdate_UpdateData with True; no base DoUpdate logic runs before or after it.
    ''' </summary>
    Protected Overrides Sub DoUpdate(p_modelState As Utilities.ModelState)
        Me.DoUpdate_UpdateData(p_modelState, True)
    End Sub

End Class
