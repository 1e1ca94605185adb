' Describes the range-overview action group, which has no insert, select, update, delete or list
' key of its own. Those IActionBasic properties return Nothing, and only InsertBegin is defined.
' The class also carries site-association and switch-association keys, with schemas built on first
' use. GetAllActions registers InsertBegin only when includeSubActions is true, so a False call
' returns an empty Hashtable. The association keys are reachable only through their properties,
' since GetAllActions does not add them.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Interfaces


Namespace Actions
Public Class NumberPlanRangeOverview
   Implements IActionClass
   Implements IActionBasic
   Implements IActionSiteAssociation
   Implements IActionSwitchAssociation

#Region "Class Constants"
   Public Const ClassName As String = "NumberPlanRangeOverview"

#End Region

#Region " Actions "
#Region " Action Keys "
#End Region


#Region "Class Action Implementation"
   ''' <summary>
   ''' Returns Nothing, so any caller that reads DeleteKey from this class must handle a null key.
   ''' The same holds for InsertKey, ListKey, SelectKey and UpdateKey.
   ''' </summary>
   Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
         Return Nothing
      End Get
   End Property

   ''' <summary>
   ''' Declared beside its property rather than in the Action Keys region; its value is
   ''' "NumberPlanRangeOverview.INSERT.BEGIN".
   ''' </summary>
   Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
   Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property
   Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
         Return Nothing
      End Get
   End Property
   Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
         Return Nothing
      End Get
   End Property
   Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
         Return Nothing
      End Get
   End Property
   Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
         Return Nothing
      End Get
   End Property

   ' Actions for Site Association
   Private m_schSiteAssoc As Interfaces.IClsSiteAssociationSchema
   ''' <summary>
   ''' Uses the same site-association schema type as NumberPlan. It is built on first read and
   ''' reused by this instance after that.
   ''' </summary>
   Public ReadOnly Property SiteAssociationSchema As Interfaces.IClsSiteAssociationSchema Implements IActionSiteAssociation.SiteAssociationSchema
      Get
         If m_schSiteAssoc Is Nothing Then
            m_schSiteAssoc = New DTO.Table.NumberPlanSiteAssociation.SchemaName
         End If
         Return m_schSiteAssoc
      End Get
   End Property

   ''' <summary>
   ''' Formed directly from ClassName, giving "NumberPlanRangeOverview.SelectSiteAssoc", so it stays
   ''' distinct from the NumberPlan key with the same suffix.
   ''' </summary>
   Public Const SelectSiteAssoc As String = ClassName & ".SelectSiteAssoc"
   Public ReadOnly Property SelectSiteAssociationKey As String Implements IActionSiteAssociation.SelectSiteAssociationKey
      Get
         Return SelectSiteAssoc
      End Get
   End Property

   Public Const UpdateSiteAssoc As String = ClassName & ".UpdateSiteAssoc"
   Public ReadOnly Property UpdateSiteAssociationKey As String Implements IActionSiteAssociation.UpdateSiteAssociationKey
      Get
         Return UpdateSiteAssoc
      End Get
   End Property

   ' Actions for Switch Association
   Private m_schSwitchAssoc As Interfaces.IClsSwitchAssociationSchema
   ''' <summary>
   ''' The switch-association schema comes from Schema.NumberPlanSwitchAssociation rather than a DTO
   ''' table type, and is likewise built once per instance.
   ''' </summary>
   Public ReadOnly Property SwitchAssociationSchema As Interfaces.IClsSwitchAssociationSchema Implements IActionSwitchAssociation.SwitchAssociationSchema
      Get
         If m_schSwitchAssoc Is Nothing Then
            m_schSwitchAssoc = New Schema.NumberPlanSwitchAssociation
         End If
         Return m_schSwitchAssoc
      End Get
   End Property

   ''' <summary>
   ''' Switch keys follow the site pattern, for example "NumberPlanRangeOverview.UpdateSwitchAssoc".
   ''' </summary>
   Public Const SelectSwitchAssoc As String = ClassName & ".SelectSwitchAssoc"
   Public ReadOnly Property SelectSwitchAssociationKey As String Implements IActionSwitchAssociation.SelectSwitchAssociationKey
      Get
         Return SelectSwitchAssoc
      End Get
   End Property

   Public Const UpdateSwitchAssoc As String = ClassName & ".UpdateSwitchAssoc"
   Public ReadOnly Property UpdateSwitchAssociationKey As String Implements IActionSwitchAssociation.UpdateSwitchAssociationKey
      Get
         Return UpdateSwitchAssoc
      End Get
   End Property


   Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim hstReturn As New Hashtable

      ' InsertBegin is the only entry this method can add.
      If includeSubActions Then
         AddBasic.AddActionToHashTable(hstReturn, Me.InsertBeginKey, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      End If


      Return hstReturn
   End Function

#End Region


#End Region

End Class
End Namespace
