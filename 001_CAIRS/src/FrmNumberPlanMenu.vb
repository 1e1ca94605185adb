Imports Unique.CAIRS.Common
Imports Unique.CAIRS.ClientFacade.Models.Field_Assignment
Imports Unique.CAIRS.Common.Helpers.Table
Imports Unique.CAIRS.Common.Actions
Public Class FrmNumberPlanMenu
    Inherits CAIRSMenuTreeForm

    ''' <summary>
    ''' Create an instance of the Numbering Plan menu form.
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub New(e As NewCAIRSMenuFormEventArgs)
        ' GetSettings is Shared because it runs as the argument to MyBase.New, before any
        ' instance member can be used.
        MyBase.New(GetSettings(), e)
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shadows makes this form's caption, banner, images and action keys replace any base
    ''' member of the same name when called through this class.
    ''' </summary>
    Public Shared Shadows Function GetSettings() As CAIRSMenuListForm.MenuListHelper
        Dim returnVal As New CAIRSMenuListForm.MenuListHelper
        returnVal.BannerImage = My.Resources.Images.dial_plan_16
        returnVal.Caption = "Directory Number Management - NNX"

        Dim il As New ImageList
        il.TransparentColor = Color.Transparent
        il.Images.Add("add", My.Resources.Images.dial_plan_16)
        il.Images.Add("delete", My.Resources.Images.dial_plan_16)
        il.Images.Add("select", My.Resources.Images.dial_plan_16)
        returnVal.ImageList = il

        ' These action key strings must stay in step with the action classes registered in
        ' RelatedActions below.
        With returnVal.ActionItems
            .Delete = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("NumberPlan.DELETE", 1, Nothing)
            .Insert = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("NumberPlan.INSERT", -1, Nothing)
            .InsertBegin = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("NumberPlan.INSERT.BEGIN", 0, Nothing)
            .List = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("NumberPlan.LIST", -1, Nothing)
            .SelectRecord = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("NumberPlan.SELECT", 2, Nothing)
            .Update = New CAIRSMenuListForm.MenuListHelper.MenuActions.ActionItem("NumberPlan.UPDATE", -1, Nothing)
        End With
        Return returnVal
    End Function

    ''' <summary>
    ''' Determine the set of actions available based on this instance of this form
    ''' </summary>
    ''' <returns>Return the action security group for this form</returns>
    ''' <remarks>
    ''' Because this object is shared and not instantiated, this function solely uses
    ''' static elements and does not access any class variables or properties.
    ''' </remarks>
    Public Shared Function RelatedActions() As Unique.Utilities.Menu.IActionSecurityGroup
        ' Use the NumberPlan class, the common class that defines all of the glyphs
        ' associated with the 'NumberPlan' object. Ensure that the actionItems & button
        ' settings match the actionItems above.
        Dim asg As New ActionSecurityGroup(New NumberPlan)
        ' FormLayout and FormSharedLayout are both registered under the same "Form Layout"
        ' label.
        asg.AddActionClass(New NumberPlanListing, "Listings")
        asg.AddActionClass(New FormLayout, "Form Layout")
        asg.AddActionClass(New FormSharedLayout, "Form Layout")
        Return asg
    End Function

#Region " Display Methods "
    ''' <summary>
    ''' The edit form is given this menu's callback and delete routine, so edits and deletes
    ''' made in it are routed back through this menu.
    ''' </summary>
    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New FrmNumberPlanMain(AddressOf CallBack, DisplayOptionForForm, AddressOf ExecuteDeleteRecord)
    End Function

#End Region
#Region " Metadata "
    ''' <summary>
    ''' Each read returns a new NumberPlanMain schema instance.
    ''' </summary>
    Public Overrides ReadOnly Property PrimaryRecordSchemaForMetadata As Schema.IClsDatabaseSchema
        Get
            Return New Schema.NumberPlanMain
        End Get
    End Property
#End Region

End Class
