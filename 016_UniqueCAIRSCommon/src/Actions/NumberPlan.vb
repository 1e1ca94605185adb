' Declares the action keys for number plans, including site-association keys and sub-keys under
' List and Update, and builds a site-association schema on demand. GetAllActions registers the
' basic keys itself rather than through AddBasicActionsToHashTable. It always adds five basic
' keys, adds InsertBegin only with includeSubActions, then adds the site-association entries
' through AddAssoc.AddSiteAssocActionsToHashTable with this instance. Last, it adds four sub-keys,
' again only with the flag. Each key it registers directly carries the Client, Server and Service
' Execute values.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Interfaces


Namespace Actions
Public Class NumberPlan
   Implements IActionClass
   Implements IActionBasic
   Implements IActionSiteAssociation

#Region "Class Constants"
   Public Const ClassName As String = "NumberPlan"

#End Region

#Region " Actions "
#Region " Action Keys "
   ''' <summary>
   ''' Keys are ClassName plus a dotted verb, and sub-keys extend a basic key: ListBySwitch is
   ''' "NumberPlan.LIST.BySwitch" and PerformSync is "NumberPlan.UPDATE.PerformSync".
   ''' </summary>
   Public Const Insert As String = ClassName & ".INSERT"
   Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
   Public Const Update As String = ClassName & ".UPDATE"
   Public Const Delete As String = ClassName & ".DELETE"
   Public Const List As String = ClassName & ".LIST"
   Public Const [Select] As String = ClassName & ".SELECT"
   ' List
   Public Const ListBySwitch As String = List & ".BySwitch"
   ' Update
   Public Const PerformSync As String = Update & ".PerformSync"
   ' List
   Public Const GetAreaCode As String = List & ".GetAreaCode"
   Public Const ListBasic As String = List & ".Basic"
#End Region


#Region "Class Action Implementation"
   Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property
   Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property
   Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property
   Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property
   Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property
   Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   ''' <summary>
   ''' Cached per instance: the schema object is built on the first read of SiteAssociationSchema,
   ''' and the same object is returned after that.
   ''' </summary>
   Private m_schSiteAssoc As Interfaces.IClsSiteAssociationSchema
   Public ReadOnly Property SiteAssociationSchema As Interfaces.IClsSiteAssociationSchema Implements IActionSiteAssociation.SiteAssociationSchema
      Get
         If m_schSiteAssoc Is Nothing Then
            m_schSiteAssoc = New DTO.Table.NumberPlanSiteAssociation.SchemaName
         End If
         Return m_schSiteAssoc
      End Get
   End Property

   ''' <summary>
   ''' The association keys hang directly off ClassName, giving "NumberPlan.SelectSiteAssoc", so
   ''' they share no prefix with the Select or Update keys.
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


   Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim hstReturn As New Hashtable

      ' These are registered without any condition, so a False flag still yields all five;
      ' Me.InsertKey and the others return the constants declared above.
      AddBasic.AddActionToHashTable(hstReturn, Me.InsertKey, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, Me.SelectKey, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, Me.DeleteKey, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, Me.ListKey, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, Me.UpdateKey, New Execute() {Execute.Client, Execute.Server, Execute.Service})

      ' InsertBegin is the only basic key that depends on the flag.
      If includeSubActions Then
         AddBasic.AddActionToHashTable(hstReturn, Me.InsertBeginKey, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      End If

      ' The site-association entries are added between the two flag checks, whatever the flag's
      ' value.
      AddAssoc.AddSiteAssocActionsToHashTable(hstReturn, Me)


      ' Each of these must match a constant above. With the flag True, the table gains
      ' ListBySwitch, PerformSync, GetAreaCode and ListBasic.
      If includeSubActions Then
         AddBasic.AddActionToHashTable(hstReturn, ListBySwitch, New Execute() {Execute.Client, Execute.Server, Execute.Service})
         AddBasic.AddActionToHashTable(hstReturn, PerformSync, New Execute() {Execute.Client, Execute.Server, Execute.Service})
         AddBasic.AddActionToHashTable(hstReturn, GetAreaCode, New Execute() {Execute.Client, Execute.Server, Execute.Service})
         AddBasic.AddActionToHashTable(hstReturn, ListBasic, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      End If


      Return hstReturn
   End Function

#End Region


#End Region
End Class
End Namespace
