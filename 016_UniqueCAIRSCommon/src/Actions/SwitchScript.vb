' Defines action-key classes, one per record area, each publishing fixed permission strings made
' by joining its ClassName constant, a dot and a verb such as LIST, UPDATE or INSERT.BEGIN. Every
' class maps the six IActionBasic key properties onto its own constants, returning Nothing for any
' verb it does not offer. GetAllActions turns those keys into a fresh Hashtable, either by naming
' each key to AddActionToHashTable or by handing the whole instance to AddBasicActionsToHashTable,
' and adds extra sub-action keys when includeSubActions is True. SwitchScript also offers a Shared
' RelatedActionsAdd that registers a new instance with an ActionSecurityGroup. The only mutable
' state is the display list that some classes create on first read.
Imports Unique.CoreBase

Namespace Actions
#Region " Actions "
#Region " SwitchScript "
''' <summary>
''' Key set for switch scripts. Unlike most classes below, it names every key to
''' AddActionToHashTable itself and has no DeleteKey or InsertKey.
''' </summary>
Public Class SwitchScript
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   ''' <summary>
   ''' Prefix for every key in this class. VB Const values are compiled into the code that uses
   ''' them, so renaming this changes every stored key string and needs callers in other assemblies
   ''' rebuilt.
   ''' </summary>
   Public Const ClassName As String = "SwitchScript"
   ''' <summary>
   ''' Joins the prefix and verb, giving "SwitchScript.LIST", the value ListKey returns.
   ''' </summary>
   Public Const List As String = ClassName & ".LIST"
   Public Const Update As String = ClassName & ".UPDATE"
   ''' <summary>
   ''' "SwitchScript.INSERT.BEGIN" is the only insert key here, since InsertKey returns Nothing.
   ''' </summary>
   Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
   ''' <summary>
   ''' Brackets escape the reserved word Select so it can be a member name; the value is
   ''' "SwitchScript.SELECT".
   ''' </summary>
   Public Const [Select] As String = ClassName & ".SELECT"

   ''' <summary>
   ''' Eight of the nine sub-action keys extend a basic key with one more dotted part; this one
   ''' gives "SwitchScript.LIST.SwitchType".
   ''' </summary>
   Public Const SwitchTypeList As String = ClassName & ".LIST.SwitchType"
   ''' <summary>
   ''' The one sub-action key that does not start with a basic key: the extra part comes before the
   ''' verb, giving "SwitchScript.ScriptAssoc.UPDATE" rather than "SwitchScript.UPDATE.ScriptAssoc".
   ''' </summary>
   Public Const ScriptAssocUpdate As String = ClassName & ".ScriptAssoc.UPDATE"
   Public Const GetParameters As String = ClassName & ".LIST.GETPARAMETERS"
   Public Const GetScriptList As String = ClassName & ".LIST.GETSCRIPTLIST"
   Public Const CheckWorkCenter As String = ClassName & ".LIST.CHECKWORKCENTER"
   Public Const GetScriptGUID As String = ClassName & ".LIST.GETSCRIPTGUID"
   Public Const GetListForExport As String = ClassName & ".LIST.GetListForExport"
   ''' <summary>
   ''' Extends the Update key to "SwitchScript.UPDATE.ImportScripts".
   ''' </summary>
   Public Const ImportScripts As String = ClassName & ".UPDATE.ImportScripts"
   ''' <summary>
   ''' The longest key in the class, "SwitchScript.INSERT.BEGIN.GetEmptyDatasetForImport", which
   ''' starts with the full InsertBegin value.
   ''' </summary>
   Public Const GetEmptyDatasetForImport As String = ClassName & ".INSERT.BEGIN.GetEmptyDatasetForImport"
#End Region

   ''' <summary>
   ''' Nothing here means this class publishes no delete action; callers reading the property must
   ''' expect Nothing, not an empty string.
   ''' </summary>
   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Nothing
      End Get
   End Property

   ''' <summary>
   ''' This class offers the begin step of an insert but no insert key of its own.
   ''' </summary>
   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   ''' <summary>
   ''' Built from the runtime type name, not a literal, so a subclass would report its own name. The
   ''' text comes from the shared formatting helper and can differ from the "Switch Script" label
   ''' passed in RelatedActionsAdd.
   ''' </summary>
   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Builds a new table on each call, so callers may change the result freely. All four basic keys
   ''' are added with the same pair, Execute.None then Execute.Retrieve. With the flag off that is
   ''' four calls; with it on, thirteen.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      ' The basic keys are listed by constant here instead of through AddBasicActionsToHashTable,
      ' so DeleteKey and InsertKey being Nothing never reaches the table.
      AddActionToHashTable(tmpHashTable, List, Execute.None, Execute.Retrieve)
      AddActionToHashTable(tmpHashTable, Update, Execute.None, Execute.Retrieve)
      AddActionToHashTable(tmpHashTable, InsertBegin, Execute.None, Execute.Retrieve)
      AddActionToHashTable(tmpHashTable, [Select], Execute.None, Execute.Retrieve)

      ' The nine sub-action keys appear only when asked for. They use the same Execute pair as the
      ' basic keys.
      If (includeSubActions) Then
         AddActionToHashTable(tmpHashTable, SwitchTypeList, Execute.None, Execute.Retrieve)
         AddActionToHashTable(tmpHashTable, ScriptAssocUpdate, Execute.None, Execute.Retrieve)
         AddActionToHashTable(tmpHashTable, GetParameters, Execute.None, Execute.Retrieve)
         AddActionToHashTable(tmpHashTable, GetScriptList, Execute.None, Execute.Retrieve)
         AddActionToHashTable(tmpHashTable, CheckWorkCenter, Execute.None, Execute.Retrieve)
         AddActionToHashTable(tmpHashTable, GetScriptGUID, Execute.None, Execute.Retrieve)
         AddActionToHashTable(tmpHashTable, GetListForExport, Execute.None, Execute.Retrieve)
         AddActionToHashTable(tmpHashTable, ImportScripts, Execute.None, Execute.Retrieve)
         AddActionToHashTable(tmpHashTable, GetEmptyDatasetForImport, Execute.None, Execute.Retrieve)
      End If

      Return tmpHashTable
   End Function

   ''' <summary>
   ''' Shared entry point that creates a new SwitchScript on each call and passes it with a fixed
   ''' label. Calling it twice on the same group hands over two separate instances.
   ''' </summary>
   Public Shared Sub RelatedActionsAdd(ByVal actionGroup As ActionSecurityGroup)
      actionGroup.AddActionClass(New SwitchScript, "Switch Script")
   End Sub
End Class
#End Region

#Region " SwitchScriptCode "
''' <summary>
''' Key set for switch script code. InsertKey, not InsertBeginKey, returns the InsertBegin constant,
''' and UpdateKey has no constant behind it. GetAllActions chooses its third key by the flag.
''' </summary>
Public Class SwitchScriptCode
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   ''' <summary>
   ''' Prefix for every key in this class, such as "SwitchScriptCode.LIST".
   ''' </summary>
   Public Const ClassName As String = "SwitchScriptCode"
   Public Const List As String = ClassName & ".LIST"
   Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
   ''' <summary>
   ''' Only added when sub-actions are requested; its value is
   ''' "SwitchScriptCode.LIST.ListForExport".
   ''' </summary>
   Public Const ListForExport As String = ClassName & ".LIST.ListForExport"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Nothing
      End Get
   End Property

   ''' <summary>
   ''' Nothing here, while InsertKey below returns the "SwitchScriptCode.INSERT.BEGIN" string.
   ''' </summary>
   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return Nothing
      End Get
   End Property

   ''' <summary>
   ''' Returns the InsertBegin constant, so a caller asking for the insert key gets
   ''' "SwitchScriptCode.INSERT.BEGIN".
   ''' </summary>
   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return Nothing
      End Get
   End Property

   ''' <summary>
   ''' Built on each read instead of from a constant, giving "SwitchScriptCode.UPDATE". Other code
   ''' cannot refer to it as SwitchScriptCode.Update.
   ''' </summary>
   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return ClassName & ".UPDATE"
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' List and InsertBegin are always added. The third call depends on the flag: with sub-actions
   ''' the export list key is added, and without them the update key. The table never holds both.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddActionToHashTable(tmpHashTable, List, Execute.None, Execute.Retrieve)
      AddActionToHashTable(tmpHashTable, InsertBegin, Execute.None, Execute.Retrieve)
      If includeSubActions Then
         AddActionToHashTable(tmpHashTable, ListForExport, Execute.None, Execute.Retrieve)
      Else
         ' Uses the two-argument form of AddActionToHashTable, with no Execute values, unlike
         ' every other call in this class.
         AddActionToHashTable(tmpHashTable, UpdateKey)
      End If

      Return tmpHashTable
   End Function
End Class
#End Region

#Region " SwitchScriptParameter"
''' <summary>
''' Key set for switch script parameters, shaped like SwitchScriptCode except that InsertBeginKey
''' returns the InsertBegin constant and InsertKey returns Nothing.
''' </summary>
Public Class SwitchScriptParameter
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   ''' <summary>
   ''' Prefix for every key here, for example "SwitchScriptParameter.INSERT.BEGIN".
   ''' </summary>
   Public Const ClassName As String = "SwitchScriptParameter"
   Public Const List As String = ClassName & ".LIST"
   Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
   Public Const ListForExport As String = ClassName & ".LIST.ListForExport"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return Nothing
      End Get
   End Property

   ''' <summary>
   ''' Computed on each read, giving "SwitchScriptParameter.UPDATE". No public constant holds this
   ''' value.
   ''' </summary>
   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return ClassName & ".UPDATE"
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Always adds List and InsertBegin. It then adds ListForExport when includeSubActions is True,
   ''' or otherwise the update key through the two-argument overload. The update key therefore
   ''' leaves the table when sub-actions are requested.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddActionToHashTable(tmpHashTable, List, Execute.None, Execute.Retrieve)
      AddActionToHashTable(tmpHashTable, InsertBegin, Execute.None, Execute.Retrieve)
      If includeSubActions Then
         AddActionToHashTable(tmpHashTable, ListForExport, Execute.None, Execute.Retrieve)
      Else
         AddActionToHashTable(tmpHashTable, UpdateKey)
      End If

      Return tmpHashTable
   End Function
End Class
#End Region

#Region " SwitchScriptRelease"
''' <summary>
''' Key set for switch script releases. Apart from the prefix it matches SwitchScriptParameter
''' member for member, so a change to one likely needs the same change in the other.
''' </summary>
Public Class SwitchScriptRelease
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   ''' <summary>
   ''' Prefix for every key here, for example "SwitchScriptRelease.LIST.ListForExport".
   ''' </summary>
   Public Const ClassName As String = "SwitchScriptRelease"
   Public Const List As String = ClassName & ".LIST"
   Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
   Public Const ListForExport As String = ClassName & ".LIST.ListForExport"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return Nothing
      End Get
   End Property

   ''' <summary>
   ''' Built from ClassName on each read, giving "SwitchScriptRelease.UPDATE".
   ''' </summary>
   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return ClassName & ".UPDATE"
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Follows the same either-or rule as SwitchScriptParameter: List and InsertBegin always, then
   ''' ListForExport when the flag is True, else the update key.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddActionToHashTable(tmpHashTable, List, Execute.None, Execute.Retrieve)
      AddActionToHashTable(tmpHashTable, InsertBegin, Execute.None, Execute.Retrieve)
      If includeSubActions Then
         AddActionToHashTable(tmpHashTable, ListForExport, Execute.None, Execute.Retrieve)
      Else
         AddActionToHashTable(tmpHashTable, UpdateKey)
      End If

      Return tmpHashTable
   End Function
End Class

#End Region

#End Region

#Region " Keys "
#Region " SwitchAction "
''' <summary>
''' Key set for switch actions, limited to list and update. The four other key properties return
''' Nothing. It also holds a display list created on demand.
''' </summary>
Public Class SwitchAction
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   ''' <summary>
   ''' Prefix for the two keys "SwitchAction.UPDATE" and "SwitchAction.LIST".
   ''' </summary>
   Public Const ClassName As String = "SwitchAction"
   Public Const Update As String = ClassName & ".UPDATE"
   Public Const List As String = ClassName & ".LIST"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Names no keys itself. It passes the instance and the flag to AddBasicActionsToHashTable, so
   ''' whatever that helper adds for this class comes from there.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddBasicActionsToHashTable(tmpHashTable, Me, includeSubActions)

      Return tmpHashTable
   End Function

   ''' <summary>
   ''' Stays Nothing until DisplayList is first read.
   ''' </summary>
   Private m_displayList As Display.Keys.SwitchAction.DisplayList
   ''' <summary>
   ''' Creates the display list on the first read and returns that same object on every later read
   ''' from this instance. Separate SwitchAction instances each build their own list.
   ''' </summary>
   Public ReadOnly Property DisplayList As Display.Keys.SwitchAction.DisplayList
      Get
         If m_displayList Is Nothing Then
            m_displayList = New Display.Keys.SwitchAction.DisplayList
         End If
         Return m_displayList
      End Get
   End Property

End Class
#End Region

#Region " SwitchScriptActionAssoc "
''' <summary>
''' Key set for script-to-action associations and the only class here with all six basic key
''' properties set, from Delete through Select.
''' </summary>
Public Class SwitchScriptActionAssoc
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   ''' <summary>
   ''' Prefix for all six keys, for example "SwitchScriptActionAssoc.DELETE".
   ''' </summary>
   Public Const ClassName As String = "SwitchScriptActionAssoc"
   Public Const Insert As String = ClassName & ".INSERT"
   Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
   Public Const Update As String = ClassName & ".UPDATE"
   Public Const Delete As String = ClassName & ".DELETE"
   Public Const List As String = ClassName & ".LIST"
   Public Const [Select] As String = ClassName & ".SELECT"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Delegates entirely to AddBasicActionsToHashTable and adds no class-specific sub-actions,
   ''' whatever the flag.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddBasicActionsToHashTable(tmpHashTable, Me, includeSubActions)

      Return tmpHashTable
   End Function

   ''' <summary>
   ''' Stays Nothing until DisplayList is first read, then holds that list for the life of the
   ''' instance.
   ''' </summary>
   Private m_displayList As Display.Keys.SwitchScriptActionAssoc.DisplayList
   ''' <summary>
   ''' Creates the list on the first read, so reading the property never returns Nothing.
   ''' </summary>
   Public ReadOnly Property DisplayList As Display.Keys.SwitchScriptActionAssoc.DisplayList
      Get
         If m_displayList Is Nothing Then
            m_displayList = New Display.Keys.SwitchScriptActionAssoc.DisplayList
         End If
         Return m_displayList
      End Get
   End Property

End Class
#End Region

#Region " SwitchScriptActionArgAssoc "
''' <summary>
''' Key set for script action argument associations, with the same six basic keys as
''' SwitchScriptActionAssoc under its own prefix and a display list created on demand.
''' </summary>
Public Class SwitchScriptActionArgAssoc
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   ''' <summary>
   ''' Prefix for every key here, giving values such as "SwitchScriptActionArgAssoc.INSERT".
   ''' </summary>
   Public Const ClassName As String = "SwitchScriptActionArgAssoc"
   Public Const Insert As String = ClassName & ".INSERT"
   Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
   Public Const Update As String = ClassName & ".UPDATE"
   Public Const Delete As String = ClassName & ".DELETE"
   Public Const List As String = ClassName & ".LIST"
   Public Const [Select] As String = ClassName & ".SELECT"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Adds nothing beyond what AddBasicActionsToHashTable supplies for this instance and flag.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddBasicActionsToHashTable(tmpHashTable, Me, includeSubActions)

      Return tmpHashTable
   End Function

   ''' <summary>
   ''' Stays Nothing until DisplayList is first read.
   ''' </summary>
   Private m_displayList As Display.Keys.SwitchScriptArgsToParameters.DisplayList
   ''' <summary>
   ''' Builds the list on first access and then returns the stored one.
   ''' </summary>
   Public ReadOnly Property DisplayList As Display.Keys.SwitchScriptArgsToParameters.DisplayList
      Get
         If m_displayList Is Nothing Then
            m_displayList = New Display.Keys.SwitchScriptArgsToParameters.DisplayList
         End If
         Return m_displayList
      End Get
   End Property

End Class
#End Region

#Region " SwitchSyncProject "
''' <summary>
''' Key set for switch sync projects: all six basic keys plus four sub-action keys added by
''' GetSubActions only when sub-actions are requested.
''' </summary>
Public Class SwitchSyncProject
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   Public Const ClassName As String = "SwitchSyncProject"
   Public Const Insert As String = ClassName & ".INSERT"
   Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
   Public Const Update As String = ClassName & ".UPDATE"
   Public Const Delete As String = ClassName & ".DELETE"
   Public Const List As String = ClassName & ".LIST"
   Public Const [Select] As String = ClassName & ".SELECT"

   ''' <summary>
   ''' Extends the Select key, giving "SwitchSyncProject.SELECT.GetScriptDropDownForSwitch".
   ''' </summary>
   Public Const GetScriptDropDownForSwitch As String = ClassName & ".SELECT.GetScriptDropDownForSwitch"
   ''' <summary>
   ''' The advanced keys reuse the basic verbs with an extra part, "SwitchSyncProject.LIST.Advanced"
   ''' here.
   ''' </summary>
   Public Const ListAdvancedParameters As String = ClassName & ".LIST.Advanced"
   Public Const UpdateAdvancedParameters As String = ClassName & ".UPDATE.Advanced"
   ''' <summary>
   ''' Differs from UpdateAdvancedParameters only in its last part: "UPDATE.AdvancedDefaults"
   ''' against "UPDATE.Advanced". Neither string is a prefix of the other at a dot boundary.
   ''' </summary>
   Public Const UpdateAdvancedDefaults As String = ClassName & ".UPDATE.AdvancedDefaults"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Adds the basic keys first, then, if the flag is True, the four sub-actions. The flag is
   ''' passed to AddBasicActionsToHashTable and also tested here, so it affects both steps.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddBasicActionsToHashTable(tmpHashTable, Me, includeSubActions)

      If (includeSubActions) Then
         GetSubActions(tmpHashTable)
      End If

      Return tmpHashTable
   End Function

   ''' <summary>
   ''' Fills the caller's table in place and returns nothing. All four keys use Execute.None then
   ''' Execute.Retrieve. It is called only from GetAllActions, after the basic keys are in.
   ''' </summary>
   Private Sub GetSubActions(ByVal hstActions As Hashtable)
      AddActionToHashTable(hstActions, GetScriptDropDownForSwitch, Execute.None, Execute.Retrieve)
      AddActionToHashTable(hstActions, ListAdvancedParameters, Execute.None, Execute.Retrieve)
      AddActionToHashTable(hstActions, UpdateAdvancedParameters, Execute.None, Execute.Retrieve)
      AddActionToHashTable(hstActions, UpdateAdvancedDefaults, Execute.None, Execute.Retrieve)
   End Sub

End Class
#End Region

#Region " SwitchSyncFieldAssociation "
''' <summary>
''' Key set for sync field associations: insert, update, delete, list and select. InsertBeginKey is
''' Nothing, so no begin step is published.
''' </summary>
Public Class SwitchSyncFieldAssociation
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   ''' <summary>
   ''' Prefix for the five keys, for example "SwitchSyncFieldAssociation.INSERT".
   ''' </summary>
   Public Const ClassName As String = "SwitchSyncFieldAssociation"
   Public Const Insert As String = ClassName & ".INSERT"
   Public Const Update As String = ClassName & ".UPDATE"
   Public Const Delete As String = ClassName & ".DELETE"
   Public Const List As String = ClassName & ".LIST"
   Public Const [Select] As String = ClassName & ".SELECT"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Relies only on AddBasicActionsToHashTable. No sub-action constants exist in this class.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddBasicActionsToHashTable(tmpHashTable, Me, includeSubActions)

      Return tmpHashTable
   End Function
End Class
#End Region

#Region " SwitchSyncScriptArgs "
''' <summary>
''' Key set for sync script arguments, with the same five keys and the same Nothing insert-begin key
''' as SwitchSyncFieldAssociation.
''' </summary>
Public Class SwitchSyncScriptArgs
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   ''' <summary>
   ''' Prefix for keys such as "SwitchSyncScriptArgs.SELECT".
   ''' </summary>
   Public Const ClassName As String = "SwitchSyncScriptArgs"
   Public Const Insert As String = ClassName & ".INSERT"
   Public Const Update As String = ClassName & ".UPDATE"
   Public Const Delete As String = ClassName & ".DELETE"
   Public Const List As String = ClassName & ".LIST"
   Public Const [Select] As String = ClassName & ".SELECT"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Adds no keys of its own beyond what the helper supplies for this instance and flag.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddBasicActionsToHashTable(tmpHashTable, Me, includeSubActions)

      Return tmpHashTable
   End Function
End Class
#End Region

#Region " SwitchSyncRecurrenceMain "
''' <summary>
''' Key set for the main sync recurrence records, again five basic keys with InsertBeginKey
''' returning Nothing.
''' </summary>
Public Class SwitchSyncRecurrenceMain
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   ''' <summary>
   ''' Prefix for keys such as "SwitchSyncRecurrenceMain.DELETE".
   ''' </summary>
   Public Const ClassName As String = "SwitchSyncRecurrenceMain"
   Public Const Insert As String = ClassName & ".INSERT"
   Public Const Update As String = ClassName & ".UPDATE"
   Public Const Delete As String = ClassName & ".DELETE"
   Public Const List As String = ClassName & ".LIST"
   Public Const [Select] As String = ClassName & ".SELECT"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Delegates entirely to AddBasicActionsToHashTable with this instance and flag.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddBasicActionsToHashTable(tmpHashTable, Me, includeSubActions)

      Return tmpHashTable
   End Function
End Class
#End Region

#Region " PortDetailDataSync "
''' <summary>
''' Key set for port detail data sync: five basic keys, no insert-begin key, and two sub-actions
''' added only when requested.
''' </summary>
Public Class PortDetailDataSync
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   Public Const ClassName As String = "PortDetailDataSync"
   Public Const Insert As String = ClassName & ".INSERT"
   Public Const Update As String = ClassName & ".UPDATE"
   Public Const Delete As String = ClassName & ".DELETE"
   Public Const List As String = ClassName & ".LIST"
   Public Const [Select] As String = ClassName & ".SELECT"

   ''' <summary>
   ''' Extends the List key, giving "PortDetailDataSync.LIST.GetStatusCounts".
   ''' </summary>
   Public Const GetStatusCounts As String = ClassName & ".LIST.GetStatusCounts"
   ''' <summary>
   ''' Extends the Update key, giving "PortDetailDataSync.UPDATE.SetGoodRecordsToInProcess".
   ''' </summary>
   Public Const SetGoodRecordsToInProcess As String = ClassName & ".UPDATE.SetGoodRecordsToInProcess"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Adds the basic keys through the helper, then, if the flag is True, the two sub-action keys.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddBasicActionsToHashTable(tmpHashTable, Me, includeSubActions)

      If includeSubActions Then
         ' These calls pass Execute.Retrieve first and Execute.None second.
         AddActionToHashTable(tmpHashTable, GetStatusCounts, Execute.Retrieve, Execute.None)
         AddActionToHashTable(tmpHashTable, SetGoodRecordsToInProcess, Execute.Retrieve, Execute.None)
      End If

      Return tmpHashTable
   End Function

End Class
#End Region

#Region " NumberPlanListingDataSync "
''' <summary>
''' Key set for number plan listing data sync, shaped like PortDetailDataSync under its own prefix,
''' with the same two sub-actions.
''' </summary>
Public Class NumberPlanListingDataSync
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   ''' <summary>
   ''' Prefix for every key here; for example, the status-count key becomes
   ''' "NumberPlanListingDataSync.LIST.GetStatusCounts".
   ''' </summary>
   Public Const ClassName As String = "NumberPlanListingDataSync"
   Public Const Insert As String = ClassName & ".INSERT"
   Public Const Update As String = ClassName & ".UPDATE"
   Public Const Delete As String = ClassName & ".DELETE"
   Public Const List As String = ClassName & ".LIST"
   Public Const [Select] As String = ClassName & ".SELECT"

   Public Const GetStatusCounts As String = ClassName & ".LIST.GetStatusCounts"
   Public Const SetGoodRecordsToInProcess As String = ClassName & ".UPDATE.SetGoodRecordsToInProcess"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Adds the basic keys through the helper, then GetStatusCounts and SetGoodRecordsToInProcess
   ''' when sub-actions are requested.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddBasicActionsToHashTable(tmpHashTable, Me, includeSubActions)

      If includeSubActions Then
         AddActionToHashTable(tmpHashTable, GetStatusCounts, Execute.Retrieve, Execute.None)
         AddActionToHashTable(tmpHashTable, SetGoodRecordsToInProcess, Execute.Retrieve, Execute.None)
      End If

      Return tmpHashTable
   End Function

End Class
#End Region

#Region " NumberPlanDataSync "
''' <summary>
''' Key set for number plan data sync, with the same layout as the two data sync classes above under
''' the prefix "NumberPlanDataSync".
''' </summary>
Public Class NumberPlanDataSync
   Implements ActionBase.IActionClass
   Implements ActionBase.IActionBasic

#Region " Declarations "
   Public Const ClassName As String = "NumberPlanDataSync"
   Public Const Insert As String = ClassName & ".INSERT"
   Public Const Update As String = ClassName & ".UPDATE"
   Public Const Delete As String = ClassName & ".DELETE"
   Public Const List As String = ClassName & ".LIST"
   Public Const [Select] As String = ClassName & ".SELECT"

   Public Const GetStatusCounts As String = ClassName & ".LIST.GetStatusCounts"
   ''' <summary>
   ''' Extends the Update key, giving "NumberPlanDataSync.UPDATE.SetGoodRecordsToInProcess".
   ''' </summary>
   Public Const SetGoodRecordsToInProcess As String = ClassName & ".UPDATE.SetGoodRecordsToInProcess"
#End Region

   Public ReadOnly Property DeleteKey As String Implements ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey As String Implements ActionBase.IActionBasic.InsertBeginKey
      Get
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property InsertKey As String Implements ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey As String Implements ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey As String Implements ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey As String Implements ActionBase.IActionBasic.UpdateKey
      Get
         Return Update
      End Get
   End Property

   Public ReadOnly Property ActionGroupName As String Implements ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
      End Get
   End Property

   ''' <summary>
   ''' Adds the basic keys through the helper, then adds the two sub-action keys only when
   ''' includeSubActions is True.
   ''' </summary>
   Public Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements ActionBase.IActionClass.GetAllActions
      Dim tmpHashTable As New Hashtable

      AddBasicActionsToHashTable(tmpHashTable, Me, includeSubActions)

      If includeSubActions Then
         AddActionToHashTable(tmpHashTable, GetStatusCounts, Execute.Retrieve, Execute.None)
         AddActionToHashTable(tmpHashTable, SetGoodRecordsToInProcess, Execute.Retrieve, Execute.None)
      End If

      Return tmpHashTable
   End Function

End Class
#End Region

#End Region

End Namespace
