' Main window for global changes to either equipment or services, chosen by a flag. Shared
' functions build the caption and action set from the flag, because they must run inside the base
' constructor call. The detail form is created with its add actions blanked. ShowForm filters the
' list by Is_Service_Type before handing off to the base.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.DTO

Public Class FrmEquipmentAndGlobalServicesGlobalChangeMain
   Inherits FrmGenericListMain

#Region "declarations"
   Private m_IsServiceType As Boolean
   ''' <summary>
   ''' Shared, so each GetActionSet call replaces it for every instance of this form.
   ''' </summary>
   Private Shared m_actionSection As Unique.CAIRS.Common.Actions.EquipmentServiceGlobalChange 'just used to hold menu items.
#End Region

#Region "constructor"
   ''' <summary>
   ''' The flag is stored for CreateListForm and ShowForm, which both read it later.
   ''' </summary>
   Sub New(ByVal p_callBack As FrmGenericEditMain.Callback, ByVal p_IsServiceType As Boolean)
      MyBase.New(p_callBack, FrmEquipmentAndGlobalServicesGlobalChangeMain.GetSettings(p_IsServiceType), FrmEquipmentAndGlobalServicesGlobalChangeMain.GetActionSet(p_IsServiceType))
      Me.InitializeComponent()
      Me.m_IsServiceType = p_IsServiceType
   End Sub

   ''' <summary>
   ''' A new action section is made on each call, and the caption becomes "Services Global Change"
   ''' or "Equipment Global Change".
   ''' </summary>
   Private Shared Function GetActionSet(ByVal p_IsServiceType As Boolean) As CAIRS.ControlUtilities.Generic.UniqueActionSet
      m_actionSection = New Unique.CAIRS.Common.Actions.EquipmentServiceGlobalChange
      Dim whichCaption As String
      If p_IsServiceType Then
         whichCaption = "Services"
      Else
         whichCaption = "Equipment"
      End If
      Dim retval As New CAIRS.ControlUtilities.Generic.UniqueActionSet(m_actionSection, whichCaption & " Global Change")
      Return retval
   End Function

   Private Sub New()
      MyBase.New(Nothing, Nothing)
      Me.InitializeComponent()
   End Sub

   Private Shared Function GetSettings(ByVal p_IsServiceType As Boolean) As ControlUtilities.UltraToolbar.ToolHelper
      Dim whichCaption As String
      If p_IsServiceType Then
         whichCaption = "Services"
      Else
         whichCaption = "Equipment"
      End If
      Dim retval As New CAIRS.ControlUtilities.UltraToolbar.ToolHelper(whichCaption & " Global Change", 0)
      Return retval
   End Function
#End Region

   ''' <summary>
   ''' Clears both add-related keys on the passed action set itself, not a copy, before building the
   ''' detail form with the same service flag.
   ''' </summary>
   Protected Overrides Function CreateListForm(ByVal p_actionSet As CAIRS.ControlUtilities.Generic.UniqueActionSet) As FrmGenericListDetails
      p_actionSet.AddBeginActionKey = String.Empty
      p_actionSet.AddActionKey = String.Empty
      Return New FrmEquipmentAndGlobalServicesGlobalChangeDetail(p_actionSet, Me.m_IsServiceType)
   End Function


   ''' <summary>
   ''' The search group restricts rows to Is_Service_Type = flag. The flag is also passed as its own
   ''' state item under the same field name, and both go to the base ShowForm.
   ''' </summary>
   Public Overrides Function ShowForm() As Boolean
      Dim sg As New Search.Group
      sg.AddItemToSearch(New Item(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemGlobalEdit.Fields.Is_Service_Type.ToString, "=", m_IsServiceType, Data.DbType.Boolean))
      Dim hashStateinfo As New List(Of UniqueModelStateItem)
      hashStateinfo.Add(New UniqueModelStateItem(ModelState.Key_SearchController_SearchGroup, sg, Data.DbType.Object, False))
      hashStateinfo.Add(New UniqueModelStateItem(Unique.CAIRS.Common.Schema.View.EquipmentServiceItemGlobalEdit.Fields.Is_Service_Type.ToString, Me.m_IsServiceType, Data.DbType.Object, False))
      Return MyBase.ShowForm(hashStateinfo)
   End Function

End Class
