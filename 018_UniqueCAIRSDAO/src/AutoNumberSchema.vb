' Sets up the data access object for auto-number setup records. A shared settings builder gives
' the base constructor the action class, the schema, the insert/update display key and the list
' display. Selecting a record also loads the cycle plan model for the unofficial account type into
' the model state under "Billing_CyclePlan". A separate shared helper reads an auto-number
' component from the model state and writes back, under "ReturnValue", whether auto-numbering is
' enabled for it.
Imports Unique.CAIRS.Common.Display.Keys.AutoNumberSetup
Imports Unique.CAIRS.Common.Schema
Imports Unique.Framework.AutoNumber
Imports Unique.Utilities
Imports Unique.Framework.ClassicBilling.CyclePlan
Imports Unique.DTO.Table.BillingAccount

Public Class AutoNumberSchema
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub


#Region "Helper Settings"

    ''' <summary>
    ''' Runs before the instance exists because its result goes to MyBase.New. It also stores the
    ''' action class in the shared field, so each construction replaces the previous one.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.AutoNumberSchema()
        Dim helper As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Auto Number Setup")
        helper.SourceSchema = New CAIRS.Common.Schema.AutoNumberSchema
        helper.Displays.InsertUpdate = "AutoNumberSetup.InsertUpdate"
        helper.Displays.ListClass = New DisplayList
        Return helper
    End Function

#End Region

#Region "Data Function"
    Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
        MyBase.DoSelect(p_modelState)
        ' The Using block disposes the loader as soon as the loaded model has been stored in the
        ' model state.
        Using o As New Unique.Framework.ClassicBilling.CyclePlan.Data.LoadByAccountType
            p_modelState.HashTable("Billing_CyclePlan") = o.LoadModel(AccountType.Unofficial) 'always use Customer cycleplan
        End Using

    End Sub

    Friend Shared Sub GetAutoNumberEnabledSetting(modstate As ModelState)
        Dim at As Unique.DTO.Table.AutoNumberSchema.Component
        ' The caller must put the component under "AutoNumberType" before calling; a value of
        ' another type makes CType throw.
        at = CType(modstate.HashTable.Item("AutoNumberType"), Unique.DTO.Table.AutoNumberSchema.Component)
        Dim isEnabled As Boolean
        isEnabled = Unique.Framework.AutoNumber.Data.StandardActions.IsAutoNumberEnabled(at)
        modstate.HashTable.Add("ReturnValue", isEnabled)
    End Sub

#End Region

    Private Shared m_actionClass As Common.Actions.AutoNumberSchema
End Class
