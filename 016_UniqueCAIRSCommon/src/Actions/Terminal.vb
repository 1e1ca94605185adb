' Declares five action groups for terminals: the terminal itself, its connection paths,
' connections, frames and blocks. Each class keeps its keys as string constants made of the class
' name, a verb and an optional qualifier. Each exposes the standard keys through IActionBasic and
' builds a new action table in GetAllActions. Four classes seed that table through
' AddBasic.AddBasicActionsToHashTable and add extra keys only when sub-actions are requested.
' TerminalConnectionPath skips the helper and registers each key itself, with a different set per
' mode. TerminalFrame and TerminalBlock return fixed group names rather than one derived from the
' type name.
Namespace Actions

Public Class Terminal
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic

#Region "Declarations"

   ''' <summary>
   ''' ClassName matches the prefix of every key below; for example, Terminal plus .INSERT gives
   ''' Insert.
   ''' </summary>
   Public Const ClassName = "Terminal"
   Public Const Insert As String = "Terminal.INSERT"
   Public Const InsertBegin As String = "Terminal.INSERT.BEGIN"
   Public Const Update As String = "Terminal.UPDATE"
   Public Const Delete As String = "Terminal.DELETE"
   Public Const List As String = "Terminal.LIST"
   Public Const [Select] As String = "Terminal.SELECT"

   ''' <summary>
   ''' The registered text is Terminal.LIST.ByService, not ByConnectionService, so a lookup by key
   ''' string must use that shorter form.
   ''' </summary>
   Public Const ListByBuilding As String = "Terminal.LIST.ByBuilding"
   Public Const ListByConnectionService As String = "Terminal.LIST.ByService"

   ''' <summary>
   ''' Merge is filed under DELETE and MoveRange under UPDATE, so each shares its prefix with the
   ''' matching basic key. For example, Terminal.DELETE.Merge begins with the Delete key.
   ''' </summary>
   Public Const Merge As String = "Terminal.DELETE.Merge"
   Public Const MoveRange As String = "Terminal.UPDATE.MoveRange"


#End Region

#Region "Implemented Functions"

#Region "IActionBasic"

   Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
         Return [Update]
      End Get
   End Property

   Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
         ' Built from the runtime type name, so for this class and for TerminalConnectionPath and
         ' TerminalConnection the group name follows the type name.
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
   End Property

#End Region

#End Region

   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim allActions As New System.Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
      ' The four extra keys are added after the basic set and only in sub-action mode, all with
      ' the same three Execute values.
      If includeSubActions Then
         AddBasic.AddActionToHashTable(allActions, ListByBuilding, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ListByConnectionService, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, Merge, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, MoveRange, Execute.Client, Execute.Server, Execute.WebService)
      End If

      Return allActions
   End Function

End Class

''' <summary>
''' Action group for terminal connection paths. Unlike its neighbours it has no Select key and no
''' Insert or List constant, so its insert and list keys exist only as literals inside the
''' properties and GetAllActions.
''' </summary>
Public Class TerminalConnectionPath
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic

#Region "Declarations"

   Public Const ClassName = "TerminalConnectionPath"

   ''' <summary>
   ''' InsertBegin is declared but the INSERT key it extends is not, so the begin step is the only
   ''' insert key with a named constant.
   ''' </summary>
   Public Const InsertBegin As String = "TerminalConnectionPath.INSERT.BEGIN"

   ''' <summary>
   ''' The list variants extend TerminalConnectionPath.LIST. The summary and data keys go one level
   ''' deeper under ListByTerminal's text; for example, ListByTerminal plus .Summary gives
   ''' TerminalConnectionPath.LIST.ByTerminal.Summary.
   ''' </summary>
   Public Const ListByPath As String = "TerminalConnectionPath.LIST.ByPath"
   Public Const ListByTerminal As String = "TerminalConnectionPath.LIST.ByTerminal"
   Public Const ListByFrameBlock As String = "TerminalConnectionPath.LIST.ByFrameBlock"
   Public Const ListSummaryByTerminal As String = "TerminalConnectionPath.LIST.ByTerminal.Summary"
   Public Const ListDataByTerminal As String = "TerminalConnectionPath.LIST.ByTerminal.Data"
   ''' <summary>
   ''' A single update sub-action kept under the UPDATE segment, which GetAllActions registers only
   ''' in sub-action mode.
   ''' </summary>
   Public Const SetBindingPostNumberToConnectionPathNumber As String = "TerminalConnectionPath.UPDATE.SetBindingPostNumberToConnectionPathNumber"
   Public Const Update As String = "TerminalConnectionPath.UPDATE"

   Public Const Delete As String = "TerminalConnectionPath.DELETE"

#End Region

#Region "Implemented Functions"

#Region "IActionBasic"

   Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
         ' This literal must match the one registered without sub-actions in GetAllActions.
         ' Changing one without the other makes InsertKey name a key the table does not hold.
         Return "TerminalConnectionPath.INSERT"
      End Get
   End Property

   Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
         ' Same rule as InsertKey: the literal is repeated in GetAllActions, so both copies must
         ' change together.
         Return "TerminalConnectionPath.LIST"
      End Get
   End Property

   Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
         ' No select action exists for connection paths, so this returns Nothing.
         Return Nothing
      End Get
   End Property

   Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
         Return [Update]
      End Get
   End Property

   Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
   End Property

#End Region

#End Region

   ''' <summary>
   ''' AddBasic.AddBasicActionsToHashTable is not called here, so every entry comes from an explicit
   ''' AddActionToHashTable call below.
   ''' </summary>
   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim allActions As New System.Collections.Hashtable
      ' Update and Delete are registered in both modes, each with the Client, Server and
      ' WebService Execute values.
      AddBasic.AddActionToHashTable(allActions, [Update], Execute.Client, Execute.Server, Execute.WebService)
      AddBasic.AddActionToHashTable(allActions, Delete, Execute.Client, Execute.Server, Execute.WebService)
      ' With sub-actions there are nine calls: Update, Delete, five list variants, InsertBegin and
      ' the binding-post update. The plain LIST and INSERT literals are not among them, so they
      ' appear only in the other mode.
      If includeSubActions Then
         AddBasic.AddActionToHashTable(allActions, ListByPath, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ListByTerminal, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ListByFrameBlock, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ListSummaryByTerminal, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ListDataByTerminal, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, InsertBegin, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, SetBindingPostNumberToConnectionPathNumber, Execute.Client, Execute.Server, Execute.WebService)
      Else
         ' Without sub-actions there are four calls, and these two use the overload without
         ' Execute values, unlike every other AddActionToHashTable call here. For example,
         ' GetAllActions(False) yields calls for Update, Delete, TerminalConnectionPath.LIST and
         ' TerminalConnectionPath.INSERT.
         AddBasic.AddActionToHashTable(allActions, "TerminalConnectionPath.LIST")
         AddBasic.AddActionToHashTable(allActions, "TerminalConnectionPath.INSERT")
      End If
      Return allActions
   End Function

End Class


''' <summary>
''' Action group for connections on a terminal, with three list variants and three import-related
''' keys besides the standard six.
''' </summary>
Public Class TerminalConnection
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic

#Region "Declarations"

   Public Const ClassName = "TerminalConnection"
   Public Const Insert As String = "TerminalConnection.INSERT"
   Public Const InsertBegin As String = "TerminalConnection.INSERT.BEGIN"
   Public Const Update As String = "TerminalConnection.UPDATE"
   Public Const Delete As String = "TerminalConnection.DELETE"
   Public Const List As String = "TerminalConnection.LIST"
   Public Const [Select] As String = "TerminalConnection.SELECT"

   ''' <summary>
   ''' RangeImport has no INSERT segment, while the two import keys extend the Insert and
   ''' InsertBegin keys. For example, InsertBegin plus .Import gives
   ''' TerminalConnection.INSERT.BEGIN.Import.
   ''' </summary>
   Public Const RangeImport As String = "TerminalConnection.RangeImport"
   Public Const InsertBeginImport As String = "TerminalConnection.INSERT.BEGIN.Import"
   Public Const InsertImport As String = "TerminalConnection.INSERT.Import"

   Public Const ListByBuilding As String = "TerminalConnection.LIST.ByBuilding"
   ''' <summary>
   ''' The qualifier text is ConnectionNameByTrnl, abbreviated unlike the constant name, and that
   ''' text is the key stored in the table.
   ''' </summary>
   Public Const ListConnectionNameByTerminal As String = "TerminalConnection.LIST.ConnectionNameByTrnl"
   Public Const ListByConnection As String = "TerminalConnection.LIST.ByConnection"

#End Region

#Region "Implemented Functions"

#Region "IActionBasic"

   Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
         Return [Update]
      End Get
   End Property

   Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
   End Property

#End Region

#End Region

   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim allActions As New System.Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)

      ' The five extra keys, three lists and two import steps, are added only in sub-action mode,
      ' after the basic set.
      If includeSubActions Then
         AddBasic.AddActionToHashTable(allActions, ListByBuilding, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ListConnectionNameByTerminal, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ListByConnection, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, InsertBeginImport, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, InsertImport, Execute.Client, Execute.Server, Execute.WebService)
      End If

      Return allActions
   End Function

End Class

''' <summary>
''' Action group for terminal frames, with one list-by-building variant beyond the standard keys.
''' </summary>
Public Class TerminalFrame
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic

#Region "Declarations"

   Public Const ClassName = "TerminalFrame"
   Public Const Insert As String = "TerminalFrame.INSERT"
   Public Const InsertBegin As String = "TerminalFrame.INSERT.BEGIN"
   Public Const Update As String = "TerminalFrame.UPDATE"
   Public Const Delete As String = "TerminalFrame.DELETE"
   Public Const List As String = "TerminalFrame.LIST"
   Public Const [Select] As String = "TerminalFrame.SELECT"
   Public Const ListByBuilding As String = "TerminalFrame.LIST.ByBuilding"

#End Region

#Region "Implemented Functions"

#Region "IActionBasic"

   Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
         Return [Update]
      End Get
   End Property

   Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
         ' A fixed name is returned instead of the formatted type name, so renaming the class does
         ' not change the group name shown for it.
         Return "Frame"
      End Get
   End Property

#End Region

#End Region

   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim allActions As New System.Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
      ' ListByBuilding is the only extra key, and it is added only when sub-actions are requested.
      If includeSubActions Then
         AddBasic.AddActionToHashTable(allActions, ListByBuilding, Execute.Client, Execute.Server, Execute.WebService)
      End If

      Return allActions
   End Function



End Class
''' <summary>
''' Action group for terminal blocks, with one list-by-terminal variant beyond the standard keys.
''' </summary>
Public Class TerminalBlock
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic

#Region "Declarations"

   Public Const ClassName = "TerminalBlock"
   Public Const Insert As String = "TerminalBlock.INSERT"
   Public Const InsertBegin As String = "TerminalBlock.INSERT.BEGIN"
   Public Const Update As String = "TerminalBlock.UPDATE"
   Public Const Delete As String = "TerminalBlock.DELETE"
   Public Const List As String = "TerminalBlock.LIST"
   Public Const [Select] As String = "TerminalBlock.SELECT"
   Public Const ListByTerminal As String = "TerminalBlock.LIST.ByTerminal"
#End Region

#Region "Implemented Functions"

#Region "IActionBasic"

   Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
         Return Delete
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
         Return InsertBegin
      End Get
   End Property

   Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
         Return Insert
      End Get
   End Property

   Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
         Return [Select]
      End Get
   End Property

   Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
         Return [Update]
      End Get
   End Property

   Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
         ' A fixed display name, as in TerminalFrame, so it does not follow the type name. The
         ' text names rows, blocks and pins, although the keys use TerminalBlock.
         Return "Frame Row/Block/Pin"
      End Get
   End Property

#End Region

#End Region

   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim allActions As New System.Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
      ' ListByTerminal is appended after the basic set only in sub-action mode; without it the
      ' table holds just the helper's entries.
      If includeSubActions Then
         AddBasic.AddActionToHashTable(allActions, ListByTerminal, Execute.Client, Execute.Server, Execute.WebService)
      End If

      Return allActions
   End Function

End Class
End Namespace
