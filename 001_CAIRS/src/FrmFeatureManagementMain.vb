' Edit form for switch feature management. The base form gets a callback, the
' SwitchFeatureManagement action and toolbar settings, and shows a FrmFeatureManagementDetails
' that it asks for through CreateDetailsForm. Events from that details form turn the ribbon's
' Triggers group on or off. A shared helper lets the menu form add the feature-code actions to its
' security group.
Option Explicit On
Option Infer Off
Option Strict On

Imports Unique.Utilities
Imports Newtonsoft
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.ClientFacade
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.WPF


Public Class FrmFeatureManagementMain

#Region "Constants"

   Private Class CustomKeys
      Public Const ViewDetails As String = "ViewDetails"
      Public Const AddTrigger As String = "AddTrigger"
   End Class

#End Region

   Public Sub New(ByVal p_callBack As Callback)
      MyBase.New(p_callBack, New Unique.CAIRS.Common.Actions.SwitchFeatureManagement, GetSettings, Nothing)
      ' This call is required by the Windows Form Designer.
      InitializeComponent()
      ' Add any initialization after the InitializeComponent() call.

   End Sub

   Private Shared Function GetSettings() As CAIRS.ControlUtilities.UltraToolbar.ToolHelper
      Dim lm_settings As New ControlUtilities.UltraToolbar.ToolHelper("Feature Management", 0)
      Return lm_settings
   End Function


   Protected Overrides Sub ManageCustomActions(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs)
      Dim toolName As String = e.Tool.Key
      ' Every tool click goes to the base handling; no custom key is acted on here.
      MyBase.ManageCustomActions(sender, e)
   End Sub
   Public Shared Sub RelatedActions_AddOtherActions(ByVal actionGroup As Unique.CAIRS.Common.Actions.ActionSecurityGroup)
      actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.SwitchFeatureCode, "Switch Features")
      actionGroup.AddActionClass(New Unique.CAIRS.Common.Actions.SwitchFeatureCodeCustomField, "Feature Custom Fields")
   End Sub

   ' Encapsulate existing object into class:
   Private WithEvents m_myFrmDetails As FrmFeatureManagementDetails

   Protected Overrides Function CreateDetailsForm() As FrmGenericEditDetails
       ' Assigning the WithEvents field connects the Handles clause below, so trigger events from
       ' this details form reach the ribbon.
       m_myFrmDetails = New FrmFeatureManagementDetails
       Return CreateDetailsForm_AfterFormCreated(m_myFrmDetails)
   End Function

   Private Sub m_myFrmDetails_ManageTriggerRibbonTools(sender As Object, e As FrmFeatureManagementDetails.ManageTriggerRibbonToolsEventArgs) Handles m_myFrmDetails.ManageTriggerRibbonTools
      ' The details form's flag enables or disables the whole Triggers group at once.
      EnableRibbonActionsByGroup(m_Toolbar.UltraToolbarsManager1, "Triggers", e.IsEnabled)
   End Sub

End Class
