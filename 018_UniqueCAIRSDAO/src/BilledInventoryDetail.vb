' Sets up the data access object for the billed inventory report view and widens its summary list
' query with summed charge columns. Settings runs inside the constructor's call to the base
' constructor and also stores the action class in the shared field.
' DoSummaryList_SelectClauseOverrideFields keeps the base select text and appends one SUM per
' charge field, each built by SumForField.
Imports Unique.Utilities
Imports Unique.CAIRS.Common

Public Class BilledInventoryDetail
    Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.BilledInventoryDetail
    Public Sub New()
        MyBase.New(Settings())

    End Sub

    ''' <summary>
    ''' Shared so it can run before the base constructor; each new instance replaces the shared
    ''' m_actionClass with a fresh action object.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.BilledInventoryDetail
        Dim helper As New DAOBaseHelper(m_actionClass, "Billed Inventory Report")
        helper.SourceSchema = New Common.Schema.View.BilledInventoryDetail()
        helper.Displays.ListClass = m_actionClass.DisplayList
        Return helper
    End Function

    Protected Overrides Function DoSummaryList_SelectClauseOverrideFields(p_modelState As ModelState, groupByFields As String, displayKey As String) As String
        Dim baseSelect As String = MyBase.DoSummaryList_SelectClauseOverrideFields(p_modelState, groupByFields, displayKey)

        Dim viewSchema As CAIRS.Common.Schema.View.BilledInventoryDetail = m_actionClass.DisplayList.SchemaRef

        Return baseSelect & "," &
            SumForField(Common.Schema.View.BilledInventoryDetail.Fields.BasicFixedMRC) & "," &
            SumForField(Common.Schema.View.BilledInventoryDetail.Fields.CustomFixedMRC) & "," &
            SumForField(Common.Schema.View.BilledInventoryDetail.Fields.UsageTotal) & "," &
            SumForField(Common.Schema.View.BilledInventoryDetail.Fields.Credits) & "," &
            SumForField(Common.Schema.View.BilledInventoryDetail.Fields.RCAmount)
    End Function

    ''' <summary>
    ''' The enum member name is both the summed column and its alias, so Fields.Credits gives
    ''' "SUM(Credits) AS Credits" and the grouped result keeps the view's column names.
    ''' </summary>
    Private Function SumForField(whichField As Common.Schema.View.BilledInventoryDetail.Fields) As String
        Dim fieldName As String = whichField.ToString
        Return "SUM(" & fieldName & ") AS " & fieldName
    End Function

End Class
