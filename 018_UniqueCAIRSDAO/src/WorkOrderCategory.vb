' Configures the work-order category data-access class, which stores its action instance in a
' Shared field set at construction, takes its list display from that action, and uses a literal
' insert/update display key.
Imports Unique.CAIRS.Common.WorkOrders.woDataComponents
Imports Unique.CoreBase

Public Class WorkOrderCategory : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.WorkOrderCategory
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.WorkOrderCategory
        Dim rval As New DAOBaseHelper(m_actionClass, "Work Order Category")
        rval.SourceSchema = New Common.Schema.WorkOrderCategory
        rval.Displays.InsertUpdate = "WorkOrderCategory.InsertUpdate"
        rval.Displays.ListClass = m_actionClass.DisplayList
        Return rval
    End Function

    ''' <summary>
    ''' This only forwards to the base summary list, so summary behavior is exactly that of DAOBase.
    ''' </summary>
    Protected Overrides Sub DoSummaryList(p_modelState As Utilities.ModelState)
        MyBase.DoSummaryList(p_modelState)
    End Sub
End Class
