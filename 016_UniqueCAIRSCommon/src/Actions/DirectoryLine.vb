' Declares the action keys for directory lines: the six basic keys, plus sub-keys that each add a
' suffix to a basic key. The IActionBasic properties return the basic keys. GetAllActions first
' fills a new Hashtable through AddBasic.AddBasicActionsToHashTable. Only when includeSubActions
' is true does it then register each sub-key, one call per key, with the Client, Server and
' Service Execute values. A caller that needs the full set must pass True; False returns only what
' the basic helper adds.
Namespace Actions
Public Class DirectoryLine
  Implements CoreBase.ActionBase.IActionClass
  Implements CoreBase.ActionBase.IActionBasic

#Region "Class Constants"
  Public Const ClassName As String = "DirectoryLine"

#End Region

#Region " Actions "
#Region " Action Keys "
  Public Const Insert As String = ClassName & ".INSERT"
  Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
  Public Const Update As String = ClassName & ".UPDATE"
  Public Const Delete As String = ClassName & ".DELETE"
  Public Const List As String = ClassName & ".LIST"
  Public Const [Select] As String = ClassName & ".SELECT"

  ''' <summary>
  ''' Sub-keys nest under a basic key. For example, ToSwitch is "DirectoryLine.INSERT.ToSwitch" and
  ''' InsertBeginImport is "DirectoryLine.INSERT.BEGIN.InsertBeginImport". Changing a basic key
  ''' therefore renames every sub-key built on it.
  ''' </summary>
  Public Const ToSwitch As String = Insert & ".ToSwitch"
  ''' <summary>
  ''' CancelAdd and CancelDelete both sit under Insert, so CancelDelete is
  ''' "DirectoryLine.INSERT.CancelDelete" and is not a sub-key of Delete.
  ''' </summary>
  Public Const CancelAdd As String = Insert & ".CancelAdd"
  Public Const CancelDelete As String = Insert & ".CancelDelete"
  Public Const SelectByButton As String = [Select] & ".ByButton"
  Public Const ViewAssignedNumbers As String = List & ".AssignedNumbers"
  Public Const ViewAssignedPrimaryNumbers As String = List & ".AssignedPrimaryNumbers"
  Public Const InsertBeginImport As String = InsertBegin & ".InsertBeginImport"
  Public Const SetAsPrimary As String = Update & ".SetAsPrimary"
  ''' <summary>
  ''' IsLastAppearance sits under Select while IsPrimaryAppearance sits under Update, so the two
  ''' share no prefix even though their names are alike.
  ''' </summary>
  Public Const IsLastAppearance As String = [Select] & ".IsLastAppearance"
  Public Const FixMislinkedSiteSwitchAndNumbers As String = Update & ".FixMislinkedSiteSwitchAndNumbers"
  Public Const IsPrimaryAppearance As String = Update & ".IsPrimaryAppearance"
  Public Const FixAllNumbersLowestButtonToPrimary As String = Update & ".FixAllNumbersLowestButtonToPrimary"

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

  Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
    Get
      ' Takes the runtime type name, not ClassName, so the group name follows the actual type of
      ' the instance.
      Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
    End Get
  End Property 'ActionGroupName

  Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
    Dim hstReturn As New System.Collections.Hashtable
    AddBasic.AddBasicActionsToHashTable(hstReturn, Me, includeSubActions)

    ' Each sub-key declared as a constant above must also be registered in this block; a constant
    ' left out here never appears in the returned table.
    If includeSubActions Then
      'Do not use the base classes Add_Class_ActionToHashTable method for subactions. This will result in action collisions.
      AddBasic.AddActionToHashTable(hstReturn, ToSwitch, New Execute() {Execute.Client, Execute.Server, Execute.Service})

      AddBasic.AddActionToHashTable(hstReturn, CancelAdd, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, CancelDelete, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, SelectByButton, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, ViewAssignedNumbers, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, ViewAssignedPrimaryNumbers, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, InsertBeginImport, New Execute() {Execute.Client, Execute.Server, Execute.Service})

      AddBasic.AddActionToHashTable(hstReturn, SetAsPrimary, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, IsLastAppearance, New Execute() {Execute.Client, Execute.Server, Execute.Service})
      AddBasic.AddActionToHashTable(hstReturn, FixMislinkedSiteSwitchAndNumbers, New Execute() {Execute.Client, Execute.Server, Execute.Service})

      AddBasic.AddActionToHashTable(hstReturn, IsPrimaryAppearance, New Execute() {Execute.Client, Execute.Server, Execute.Service})

      AddBasic.AddActionToHashTable(hstReturn, FixAllNumbersLowestButtonToPrimary, New Execute() {Execute.Client, Execute.Server, Execute.Service})
    End If
    ' With includeSubActions False, the table holds only the entries from
    ' AddBasicActionsToHashTable. With True, it also holds the twelve sub-keys registered above.
    Return hstReturn
  End Function 'GetAllActions

#End Region
#End Region

End Class
End Namespace
