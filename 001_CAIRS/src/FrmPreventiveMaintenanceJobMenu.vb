' Configures the list window for preventive maintenance jobs: banner, caption, list icons and an
' extra action group for managing job types. It opens FrmPreventiveMaintenanceJobMain as the
' editor for a record. It also exposes the action classes related to a job for security grouping,
' along with the schema used for metadata.
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.Menu
Imports Unique.CoreBase.ActionBase

Public Class FrmPreventiveMaintenanceJobMenu

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        ' GetSettings is shared because it is evaluated inside the MyBase.New argument list,
        ' before the instance exists.
        MyBase.New(GetSettings, e)
        InitializeComponent()
    End Sub

    Private Shared Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim newList As New CAIRSMenuListForm.MenuListHelper(New PreventiveMaintenanceJob())
        newList.BannerImage = My.Resources.Images.Schedule_24
        newList.Caption = "Preventive Maintenance Job"

        'Set Default ImageList for List resources
        Dim imageList As New ImageList()
        imageList.TransparentColor = Color.Transparent
        imageList.Images.Add("add", My.Resources.Images.Add16)
        imageList.Images.Add("delete", My.Resources.Images.delete_16)
        imageList.Images.Add("CellPhoneType", My.Resources.Images.Scheduled_16)
        newList.ImageList = imageList
        ' Indexes 0 and 1 point to the "add" and "delete" images, matching the order in which they
        ' were added above.
        newList.ActionItems.InsertBegin.ImageIndex = 0
        newList.ActionItems.Delete.ImageIndex = 1
        'Add standard menu items for Preventive Maintenance Job Types
        Dim scheduleDaysCodeSet As New ControlUtilities.Generic.UniqueActionSet(New Unique.CAIRS.Common.Actions.PreventiveMaintenanceJobType, Nothing)
        scheduleDaysCodeSet.CustomCaption = "Manage Preventive Maintenance Job Types"
        scheduleDaysCodeSet.ImageForBanner = My.Resources.Images.Schedule_24
        newList.ActionItems.CustomActionGroups.Add(New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionGroup(scheduleDaysCodeSet, 2))


        Return newList

    End Function

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        ' Hands the editor this form's CallBack and ExecuteDeleteRecord as delegates, together
        ' with the current display option.
        Return New FrmPreventiveMaintenanceJobMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

    ''' <summary>
    ''' Groups the job action with six subordinate action classes, each under the label shown.
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim sc As New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New PreventiveMaintenanceJob())
        sc.AddActionClass(New Unique.CAIRS.Common.Actions.PreventiveMaintenanceJobType, "Dropdown Management")
        sc.AddActionClass(New Unique.CAIRS.Common.Actions.PreventiveMaintenanceJobEmail, "Email")
        sc.AddActionClass(New PreventiveMaintenanceJobOrderTemplate, "Order Template")
        sc.AddActionClass(New PreventiveMaintenanceJobProcess, "Process Log")
        sc.AddActionClass(New Unique.CAIRS.Common.Actions.PreventiveMaintenanceJobSchedule, "Schedule")
        sc.AddActionClass(New PreventiveMaintenanceClearNotification, "Notifications")
        Return sc
    End Function

    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata() As IClsDatabaseSchema
        Get
            ' A new schema object is returned on each read of the property.
            Return New Schema.PreventiveMaintenanceJobMain()
        End Get
    End Property

End Class
