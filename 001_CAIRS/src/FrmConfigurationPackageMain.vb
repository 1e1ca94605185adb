' Hosts the edit window for one configuration package of a single package type, with a ribbon that
' switches between general details, sites, organizations, related inventory and related fields.
' The type passed to the constructor is kept in m_displayOption and handed to the detail form, the
' item and field sub-forms, and the default value of the Package_Type field. Each sub-form is
' created lazily on its first ribbon click, parented to this MDI form and reused afterwards.
' SaveAll then saves the details first and each sub-form in a fixed order, stopping at the first
' failure.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Public Class FrmConfigurationPackageMain

#Region "Declarations"
    ''' <summary>
    ''' Each of these four fields stays Nothing until its ribbon button is first clicked, and is
    ''' reset to Nothing if loading fails.
    ''' </summary>
    Private m_frmSites As FrmGenericSiteListAssoc
    Private m_frmOrganizationList As FrmGenericOrgListAssoc
    Private m_frmItems As FrmConfigurationPackageItems
    Private m_frmFields As FrmConfigurationPackageFields

    Private m_displayOption As ConfigurationPackage.PackageType

#End Region

    ''' <summary>
    ''' GetSettings is Shared because arguments to MyBase.New cannot use instance members. The Long
    ''' is narrowed with CByte, so a value such as 2 becomes PackageType 2, while anything outside 0
    ''' to 255 throws an OverflowException.
    ''' </summary>
    Public Sub New(ByVal p_callBack As Callback, ByVal displayOption As Long, Optional ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate = Nothing)
        MyBase.New(p_callBack, New Actions.ConfigurationPackage, FrmConfigurationPackageMain.GetSettings(displayOption), deleteFunction)
        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        m_displayOption = CType(CByte(displayOption), ConfigurationPackage.PackageType)

    End Sub

    ''' <summary>
    ''' Only callable inside the class; it passes no callback, toolbar settings or delete function
    ''' to the base.
    ''' </summary>
    Private Sub New()
        MyBase.New(Nothing, New Unique.CAIRS.Common.ActionSetBase, Nothing, Nothing)

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

    End Sub

    ''' <summary>
    ''' These keys link the buttons built in GetSettings to the branches of ManageCustomActions, so
    ''' a key changed in one place must change in the other.
    ''' </summary>
    Private Class CustomKeys
        Public Const ViewDetails As String = "ViewDetails"
        Public Const ViewSites As String = "ViewSites"
        Public Const ViewOrgs As String = "ViewOrgs"
        Public Const ViewItems As String = "ViewItems"
        Public Const ViewFields As String = "ViewFields"
    End Class

    ''' <summary>
    ''' Builds one "Show" group of state buttons that stay selected, followed by the history button,
    ''' and marks ViewDetails as the tool that shows the detail view.
    ''' </summary>
    Private Shared Function GetSettings(ByVal displayOption As Int64) As ControlUtilities.UltraToolbar.ToolHelper
        Dim result As ControlUtilities.UltraToolbar.ToolHelper = New ControlUtilities.UltraToolbar.ToolHelper("Configuration Package", displayOption)

        result.BeginNewGroup()

        result.AddStateButtonTool(CustomKeys.ViewDetails, "General", My.Resources.Images.Inventory_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        result.AddStateButtonTool(CustomKeys.ViewSites, "Sites", My.Resources.Images.Sites_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        result.AddStateButtonTool(CustomKeys.ViewOrgs, "Organizations", My.Resources.Images.Org_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        result.AddStateButtonTool(CustomKeys.ViewItems, "Related Inventory", My.Resources.Images.E_S_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)
        result.AddStateButtonTool(CustomKeys.ViewFields, "Related Fields", My.Resources.Images.Field_Customization_32, Infragistics.Win.UltraWinToolbars.RibbonToolSize.Large, Nothing, "StaySelected", False)

        AddHistoryStateButtonTool(result)

        result.FinishNewGroup("Show", "Show", False)

        result.ViewDetailsStateToolKey = CustomKeys.ViewDetails

        Return result
    End Function

    Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)

        ' Any key not listed here, including tools added by AddHistoryStateButtonTool, is passed
        ' to the base handler.
        Select Case e.Tool.Key
            Case CustomKeys.ViewDetails
                Me.ShowDetailsFromRibbon()
            Case CustomKeys.ViewSites
                Me.ShowSites()
            Case CustomKeys.ViewOrgs
                Me.ShowOrganization()
            Case CustomKeys.ViewItems
                Me.ShowItems()
            Case CustomKeys.ViewFields
                Me.ShowFields()
            Case Else
                MyBase.ManageCustomActions(sender, e)
        End Select

    End Sub

    Private Sub ShowSites()
        If (m_frmSites Is Nothing) Then
            m_frmSites = New FrmGenericSiteListAssoc(New Actions.ConfigurationPackage)
            m_frmSites.MdiParent = Me
            ' The load is started asynchronously with this form's GUID, and the sub-form is shown
            ' straight away without waiting for it or checking a result.
            m_frmSites.LoadListAsync(Me.GuidFieldValue)
        End If

        ShowSubForm(m_frmSites)
    End Sub

    ''' <summary>
    ''' Built and loaded on the first click; later clicks reuse the same instance and its edits.
    ''' If loading fails, the field is Nothing again.
    ''' </summary>
    Private Sub ShowOrganization()
        If (m_frmOrganizationList Is Nothing) Then
            m_frmOrganizationList = New FrmGenericOrgListAssoc(New Actions.ConfigurationPackage)

            If Not m_frmOrganizationList.LoadData(Me.GuidFieldValue) Then
                m_frmOrganizationList.Dispose()
                m_frmOrganizationList = Nothing
                Return
            End If
            m_frmOrganizationList.MdiParent = Me
        End If

        ShowSubForm(m_frmOrganizationList)
    End Sub

    Private Sub ShowItems()
        If (m_frmItems Is Nothing) Then
            ' The sub-form gets the same package type and display option as this form.
            m_frmItems = New FrmConfigurationPackageItems(m_displayOption)
            m_frmItems.FormDisplayOption = Me.FormDisplayOption
            m_frmItems.MdiParent = Me

            ' On a failed load the half-built form is disposed and the field cleared, so the next
            ' click tries again, and ShowDetailsAltFormFailed is called instead of showing
            ' anything.
            If Not m_frmItems.LoadDetails(m_frmDetails.GuidFieldValue) Then
                m_frmItems.Dispose()
                m_frmItems = Nothing
                Me.ShowDetailsAltFormFailed()
                Return
            End If
        End If

        ShowSubForm(m_frmItems)
    End Sub
    Private Sub ShowFields()
        ' Follows the same lazy, dispose-on-failure pattern as ShowItems, loading by the detail
        ' form's GUID.
        If (m_frmFields Is Nothing) Then
            m_frmFields = New FrmConfigurationPackageFields(m_displayOption)
            m_frmFields.FormDisplayOption = Me.FormDisplayOption
            m_frmFields.MdiParent = Me

            If Not m_frmFields.LoadData(m_frmDetails.GuidFieldValue) Then
                m_frmFields.Dispose()
                m_frmFields = Nothing
                Me.ShowDetailsAltFormFailed()
                Return
            End If
        End If

        ShowSubForm(m_frmFields)
    End Sub

    Friend Overrides Function SaveAll(ByVal closeAfterSave As Boolean) As Boolean
        ' Details are saved even without changes whenever WorkOrderGUID is set. A failed detail
        ' save stops everything, so no sub-form is saved after it.
        If (m_frmDetails.HasChanges) Then
            If (Not m_frmDetails.SaveDetails(True, True)) Then
                Return False
            End If
        Else
            If (Me.WorkOrderGUID <> Guid.Empty) Then
                If Not m_frmDetails.SaveDetails(True, True) Then
                    Return False
                End If
            End If
        End If

        ' Sub-forms are saved in this order: organizations, sites, fields, then items. Only a
        ' failed fields or items save brings that sub-form to the front before returning False.
        If (Not SaveStandardDataForm(m_frmOrganizationList)) Then
            Return False
        End If

        If (Not SaveStandardDataForm(m_frmSites)) Then
            Return False
        End If

        If (Not SaveStandardDataForm(m_frmFields)) Then
            ShowSubForm(m_frmFields)
            Return False
        End If

        If (Not SaveStandardDataForm(m_frmItems)) Then
            ShowSubForm(m_frmItems)
            Return False
        End If

        ' The callback and the optional close run only after every save has succeeded.
        MyBase.InitCallBack()

        If closeAfterSave Then
            MyBase.Close()
        End If

        Return True
    End Function

    Protected Overrides Sub ShowForm_SetOtherDefaultFieldValues()
        Call MyBase.ShowForm_SetOtherDefaultFieldValues()

        ' Base defaults are set first, then Package_Type is overwritten so a new record carries
        ' the package type this window was opened for.
        Me.m_frmDetails(Schema.ConfigurationPackage.Fields.Package_Type.ToString(), False, False) = m_displayOption
    End Sub

    Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
        Return New FrmConfigurationPackageDetail(m_displayOption)
    End Function
End Class
