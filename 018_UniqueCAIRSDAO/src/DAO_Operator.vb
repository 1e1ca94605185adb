' Configures five data-access classes on DAOBase by handing each base constructor a DAOBaseHelper
' built in a Shared Settings function, which sets the action class, a display name, the source
' schema and the display keys. Settings runs before the base constructor and also stores the
' action instance in a Shared field, so each new instance replaces the action object that all
' instances of that class read. OperatorDSN adds one custom list action. The work-order report
' class replaces listing with a report generator.
Imports Unique.CoreBase

Public Class OperatorDSN : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.OperatorDSN
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    ''' <summary>
    ''' Settings is evaluated as the argument to MyBase.New, so m_actionClass is assigned before any
    ''' instance method such as DoListEditable can read it.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.OperatorDSN
        Dim rval As New DAOBaseHelper(m_actionClass, "DSN")
        rval.SourceSchema = New Common.Schema.OperatorDSN
        ' The sibling classes use literal insert/update keys, but this one takes its key from the
        ' action class's own insert/update display object.
        rval.Displays.InsertUpdate = m_actionClass.DisplayInsertUpdate.DisplayKey
        rval.Displays.ListClass = m_actionClass.DisplayList
        Return rval
    End Function
    ''' <summary>
    ''' Only the editable-list key is handled here, and every other key falls through to the base
    ''' handling, so unknown keys behave as they do in DAOBase.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "OperatorDSN.LIST.Editable"
                DoListEditable(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    Private Sub DoListEditable(ByVal p_modelState As Utilities.ModelState)
        ' Rows are listed with the insert/update display instead of the list display, so they come
        ' back in the editable layout; the False flag is passed to the base DoList unchanged.
        Dim disp As Common.Display.Interfaces.DisplayItemBase = m_actionClass.DisplayInsertUpdate
        DoList(p_modelState, disp, False)
    End Sub
End Class

Public Class PhoneBookSection : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.PhoneBookSection
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.PhoneBookSection
        Dim rval As New DAOBaseHelper(m_actionClass, "Directory")
        rval.SourceSchema = New Common.Schema.PhoneBookSection
        rval.Displays.InsertUpdate = "PhoneBookSection.InsertUpdate"
        rval.Displays.ListClass = m_actionClass.DisplayList
        Return rval
    End Function
End Class

Public Class OperatorState : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.OperatorState
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.OperatorState
        Dim rval As New DAOBaseHelper(m_actionClass, "State")
        rval.SourceSchema = New Common.Schema.OperatorState
        rval.Displays.InsertUpdate = "OperatorState.InsertUpdate"
        rval.Displays.ListClass = m_actionClass.DisplayList
        Return rval
    End Function
End Class

Public Class OperatorRegion : Inherits DAOBase
    Private Shared m_actionClass As Common.Actions.OperatorRegion
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.OperatorRegion
        Dim rval As New DAOBaseHelper(m_actionClass, "Region")
        rval.SourceSchema = New Common.Schema.OperatorRegion
        rval.Displays.InsertUpdate = "OperatorRegion.InsertUpdate"
        rval.Displays.ListClass = m_actionClass.DisplayList
        Return rval
    End Function
End Class

Public Class WorkOrderEquipmentServiceCategoryReport : Inherits DAOBase
	Private Shared m_actionClass As Common.Actions.WorkOrderEquipmentServiceCategoryReport
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
		m_actionClass = New Common.Actions.WorkOrderEquipmentServiceCategoryReport
		' Only the action class and the name are set, with no schema or display keys, because
		' listing is replaced below by report generation.
		Dim rval As New DAOBaseHelper(m_actionClass, "Work Order Equipment Service Category Report")
        Return rval
    End Function

    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
        ' The generator gets the request state and the user's privileges from the base class, and
        ' it builds the report itself instead of running a base list query.
        Dim generator As New Common.Helpers.DAOCore.WorkOrder.Report.EquipmentCategory.ReportGenerator(p_modelState, m_UserPrivs)
        generator.GenerateReport()
    End Sub

    ''' <summary>
    ''' Summary requests produce the same report as full list requests.
    ''' </summary>
    Protected Overrides Sub DoSummaryList(p_modelState As Utilities.ModelState)
        DoList(p_modelState)
    End Sub
End Class
