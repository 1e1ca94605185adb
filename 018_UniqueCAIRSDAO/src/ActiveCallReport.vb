''' <summary>
''' Active call reports of the billing call records menu (FrmActiveCallReportMenu). Its list shows
''' the call records, the records of that menu's grid, in the call record list display.
''' </summary>
Public Class ActiveCallReport
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim so As New DAOBaseHelper(New Common.Actions.ActiveCallReport, "Active Call Reports")
        so.SourceSchema = New Common.Schema.CallRecord
        so.Displays.List = Common.Display.Keys.CallRecord.List
        Return so
    End Function

End Class
