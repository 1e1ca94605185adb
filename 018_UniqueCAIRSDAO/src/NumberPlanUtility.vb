''' <summary>
''' The number plan utility (consolidating two number plans, FrmConsolidateNumberPlansMain). Its
''' list shows the number plans that the utility works on, sorted by name.
''' </summary>
Public Class NumberPlanUtility
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim so As New DAOBaseHelper(New Common.Actions.NumberPlanUtility, "Number Plan Utility")
        so.PrimarySortField = Common.Schema.NumberPlanMain.Fields.Number_Plan_Name.ToString
        so.SourceSchema = New Common.Schema.NumberPlanMain
        so.Displays.List = Common.Display.Keys.NumberPlan.List
        Return so
    End Function

End Class
