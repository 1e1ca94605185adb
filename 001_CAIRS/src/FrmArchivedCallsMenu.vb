' Shows archived call records in a read-only summary grid. The shared Settings function builds the
' list helper before the instance exists. That helper supplies the action set, banner, caption and
' the selectable views, and it goes to the base constructor ahead of InitializeComponent. After
' data loads, summary handling and call-duration formatting are handed to
' FrmActiveCallsMenu.CallSummaryManager. Editing only shows a message, and deletion, default
' actions and row-selection handling are switched off.
Imports Unique.CAIRS.Common
Imports Unique.Utilities.Menu
Imports Infragistics.Win.UltraWinGrid

Public Class FrmArchivedCallsMenu
    Inherits CAIRSMenuSummaryTreeForm


#Region "Declarations"

    ''' <summary>
    ''' The same constant is added to the view list in Settings and returned by SimpleListKey, so
    ''' both refer to one view name.
    ''' </summary>
    Private Const mc_SimpleView As String = "Simple View"

#End Region


    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        ' Settings is Shared, so it can run here before the instance is built; its helper goes to
        ' the base together with the event arguments.
        MyBase.New(Settings, e)

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub New()
        ' Passes Nothing for both settings and event arguments; being Private, it can only be
        ' called from inside this class.
        MyBase.New(Nothing, Nothing)

        'This call is required by the designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

#Region "overridables"
    Protected Overrides ReadOnly Property SimpleListKey() As String
        Get
            Return mc_SimpleView
        End Get
    End Property

    ''' <summary>
    ''' Builds a new helper on every call, tied to the ArchivedCalls action set.
    ''' </summary>
    Private Shared Function Settings() As CAIRSMenuListForm.MenuListHelper
        'Basic Settings
        Dim listSettings As New CAIRSMenuListForm.MenuListHelper(New Unique.CAIRS.Common.Actions.ArchivedCalls)
        listSettings.BannerImage = My.Resources.Images.Archive_Call_24
        listSettings.Caption = "Archived Calls"

        'Available Views
        With listSettings.ViewList
            ' ToString on an enum value gives its member name, e.g. Fields.Date_Called becomes
            ' "Date_Called"; views appear in the order they are added.
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Number, Schema.View.CallRecordArchiveList.Fields).ToString)
            .Add(mc_SimpleView)
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Date_Called, Schema.View.CallRecordArchiveList.Fields).ToString)
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Subscriber, Schema.View.CallRecordArchiveList.Fields).ToString)
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Called_Number, Schema.View.CallRecordArchiveList.Fields).ToString)
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Site, Schema.View.CallRecordArchiveList.Fields).ToString)
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Call_Date, Schema.View.CallRecordArchiveList.Fields).ToString)
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Call_Type, Schema.View.CallRecordArchiveList.Fields).ToString)
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Organization, Schema.View.CallRecordArchiveList.Fields).ToString)
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Jurisdiction, Schema.View.CallRecordArchiveList.Fields).ToString)
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Call_Disconnected_Time_Of_Day, Schema.View.CallRecordArchiveList.Fields).ToString)
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Billed, Schema.View.CallRecordArchiveList.Fields).ToString)
            .Add(CType(Schema.View.CallRecordArchiveList.Fields.Call_Disconnected_Time_Of_Day, Schema.View.CallRecordArchiveList.Fields).ToString)
        End With

        Return listSettings
    End Function

    Protected Overrides Sub AfterTreeDataLoaded()
        ' Reuses the active-calls summary logic, passing whether the view just loaded is a summary
        ' view.
        FrmActiveCallsMenu.CallSummaryManager.ManageSummary(m_UltraGrid, Me.IsViewASummary(m_lastViewLoaded))
    End Sub

    Protected Overrides Sub TreeControllerAfterDataLoaded(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs)
        ' The base handler runs first; then the duration column name is resolved through Fn on a
        ' fresh schema instance and handed to the formatter.
        MyBase.TreeControllerAfterDataLoaded(sender, e)
        Dim callListingSchema As Schema.View.CallRecordArchiveList = New Schema.View.CallRecordArchiveList
        'setting the call duration column formatting
        Dim CallDurationColumn As String = callListingSchema.Fn(Schema.View.CallRecordArchiveList.Fields.Call_Duration)

        FrmActiveCallsMenu.CallSummaryManager.ManageCallDurationField(Me.TreeControllerForForm, CallDurationColumn)
    End Sub

    Public Overrides ReadOnly Property DeleteSupported() As Boolean
        Get
            ' No delete, in line with EditSelectedRecord treating archived records as read-only.
            Return False
        End Get
    End Property

    Protected Overrides Sub EditSelectedRecord()
        ' Instead of opening the record, only an informational message is shown.
        DisplayMessage.ShowMessage("This record is read-only.", MsgBoxStyle.Information, Nothing)
    End Sub

    Public Overrides ReadOnly Property IncludeSimpleView() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

    Public Overrides Function NewRecordManager() As CAIRSMenuActionHelper
        ' Returns a plain helper with no record-specific setup.
        Return New CAIRSMenuActionHelper()
    End Function


    ''' <summary>
    ''' Empty and does not call the base, so no default actions are set here.
    ''' </summary>
    Public Overrides Sub SetDefaultActions()
        'Noop
    End Sub

    ''' <summary>
    ''' Empty override, so the base selection handling does not run for this form.
    ''' </summary>
    Protected Overrides Sub RowsSelectedEvent(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs)
        'not to do any thing
    End Sub

    Public Shared Function RelatedActions() As IActionSecurityGroup
        ' Built from the same ArchivedCalls action type used in Settings.
        Return New Actions.ActionSecurityGroup(New Actions.ArchivedCalls)
    End Function


    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As Unique.CAIRS.Common.Schema.IClsDatabaseSchema
        Get
            ' Returns a new schema instance on every access.
            Return New Schema.CallRecordArchive
        End Get
    End Property


    Public Overrides ReadOnly Property IncludeBasicView() As Boolean
        Get
            ' Like IncludeSimpleView, this view option is turned off for this form.
            Return False
        End Get
    End Property

End Class
