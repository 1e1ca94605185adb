Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Menu
Imports Unique.CoreBase

Public Class FrmPaymentHistoryMenu

    Inherits CAIRSMenuTreeForm

    ''' <summary>
    ''' Shared Settings builds the menu items before the base constructor runs.
    ''' </summary>
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        'Standard call that adds initialized components.
        'Call primary "Settings" method to return the collection of menu items, associated actions, security decriptions, etc
        'relevant to this object and instance.
        MyBase.New(Settings(), e)

        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Parameterless constructor that passes no settings or event arguments to the base.
    ''' </summary>
    Private Sub New()

        MyBase.New(Nothing, Nothing)

        'Standard call that adds initialized components.
        InitializeComponent()

    End Sub

    'Setting is declared as public because this is the definitive definition of the menu item(s) relevant to this instance. 
    'It is used for specific purposes via reflection. This is declared at the top of the calling menu form.
    'This method declares the menu item(s) to be shown or hidden based on the capabilities of the object instance.
    Public Shared Function Settings() As MenuListHelper
        ' The menu items come from the BillingAccountFunding action class.
        Dim menuSetupHelper As MenuListHelper = New MenuListHelper(New Unique.CAIRS.Common.Actions.BillingAccountFunding())

        Return menuSetupHelper
    End Function

    'RelatedActions is declared as Public because this is the definitive definition of the related / associated ("Follow") action(s) relevant to this instance. 
    'It is used for specific purposes via reflection. We should make sure this calls is decared at the top of the parent form.
    'This method declares the actions which should have links displayed on the Follow menu 
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Return New ActionSecurityGroup(CType(New Unique.CAIRS.Common.Actions.BillingAccountFunding, ActionBase.IActionClass))
    End Function


#Region "Create Form"

    Protected Overrides Function CreateTreeController(ByVal listActionKey As String) As ControlUtilities.GridTreeController.UniqueGridTreeController

        ' The incoming key is always replaced, so this tree lists payment summaries whatever the
        ' caller passes.
        listActionKey = "BillingAccountFunding.LIST.PaymentSummary"
        Return MyBase.CreateTreeController(listActionKey)
    End Function

    Protected Overrides Sub CreateTreeControllerChildBands(ByVal treeController As ControlUtilities.GridTreeController.UniqueGridTreeController)
        MyBase.CreateTreeControllerChildBands(treeController)

        Dim bafl As New BillingAccountFundingList
        Dim banner As ControlUtilities.GridTreeController.ZenleMexBand

        ' Each summary row gets a child band loaded from the Summary list action.
        banner = treeController.PrimaryBand.AddChildBand(New ControlUtilities.Generic.UniqueActionSet("BillingAccountFunding.LIST.Summary", Nothing, Nothing, Nothing, Nothing, Nothing), False)

        ' Child rows are fetched by the parent row's payment ID and billing account ID.
        banner.ParentRowSearchColumns.Add(New UniqueModelStateItem(bafl.Fn(BillingAccountFundingList.Fields.GUID)))
        banner.ParentRowSearchColumns.Add(New UniqueModelStateItem(bafl.Fn(BillingAccountFundingList.Fields.BillingAccountGUID)))
        ' A fixed string value is also sent with the child search under this key name.
        banner.ParentRowSearchColumns.Add(New UniqueModelStateItem("LoadOnDemand_DisplayKeyForSave", _
                                                                           "BillingAccountFunding.List.PaymentSummary", DbType.String, False))

    End Sub

#End Region

#Region "UI Events"
    Protected Overrides Sub EditSelectedRecord()

        ' Records here are read-only. Trying to edit only shows this message.
        DisplayMessage.ShowMessage("This information is not editable.", MsgBoxStyle.Information, Nothing)

    End Sub


#End Region

    'There are no custom actions at the moment. but should they exist, they would be described in this method.
    Public Overrides Sub SetDefaultActions()

    End Sub
End Class
