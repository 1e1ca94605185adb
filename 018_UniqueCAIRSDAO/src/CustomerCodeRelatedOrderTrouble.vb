''' <summary>
''' Configures DAOBase to list work orders related to a customer code, with the work order main
''' schema as source and a dedicated list display. It sets no parent GUID field, and its DoList
''' override does nothing beyond the base call.
''' </summary>
Public Class CustomerCodeRelatedOrderTrouble
    Inherits DAO.DAOBase

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.CustomerCodeRelatedOrderTrouble
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Unique.CAIRS.Common.Actions.CustomerCodeRelatedOrderTrouble()
        Dim h As New DAOBase.DAOBaseHelper(m_actionClass, "Customer Code Related Order/Trouble")
        Dim r As New Unique.CAIRS.Common.Display.Keys.CustomerCodeRelatedOrderTrouble.DisplayList

        h.SourceSchema = New Unique.CAIRS.Common.Schema.WorkOrderMain
        h.Displays.InsertUpdate = "CustomerCodeRelatedOrderTrouble.InsertUpdate"
        h.Displays.ListClass = r

        Return h
    End Function
    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
        MyBase.DoList(p_modelState)

    End Sub

End Class
