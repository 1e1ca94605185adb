' Work order form of the custom report data load: it passes the work order and template GUIDs to
' the shared base and gives its own action key. Because it derives from LoadReportDataCommandBase,
' the Excel export command picks it up as the data source.
Namespace CustomReport.Instance.WorkOrder.CoreCommand
Friend Class LoadReportDataCommand

    Inherits CustomReport.CoreCommand.LoadReportDataCommandBase

    'Constructors
    Public Sub New(ByVal p_workOrderGUID As Guid, ByVal p_templateGUID As Guid)
        MyBase.New(p_workOrderGUID, p_templateGUID)
    End Sub

    'Methods
    Protected Overrides Sub DoDispose()
    End Sub

    'Properties
    Public Overrides ReadOnly Property FriendlyDisplayProgressText() As String
        Get
            Return "Loading work order custom report data"
        End Get
    End Property

    Public Overrides ReadOnly Property ActionKey() As String
        Get
            Return "WorkOrderMain.SELECT.GenerateCustomReportGetData"
        End Get
    End Property

End Class
End Namespace
