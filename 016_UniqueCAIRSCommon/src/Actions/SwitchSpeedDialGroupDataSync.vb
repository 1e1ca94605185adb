' Defines the action keys for the switch speed dial group data-sync area. Each constant is the
' class name plus a dotted suffix, and the IActionBasic properties return them. GetAllActions
' returns a new Hashtable holding the basic actions added by AddBasic. When includeSubActions is
' True, it also holds the status-count and good-records-in-process keys.
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.ActionBase.Execute
Imports Unique.Utilities

Namespace Actions

   Public Class SwitchSpeedDialGroupDataSync
      Implements CoreBase.ActionBase.IActionClass
      Implements CoreBase.ActionBase.IActionBasic

      ''' <summary>
      ''' Example keys: Insert is "SwitchSpeedDialGroupDataSync.INSERT" and Update is
      ''' "SwitchSpeedDialGroupDataSync.UPDATE". Renaming this constant renames them all.
      ''' </summary>
      Public Const ClassName = "SwitchSpeedDialGroupDataSync"
      Public Const Insert = ClassName & ".INSERT"
      Public Const Update = ClassName & ".UPDATE"
      Public Const [Delete] = ClassName & ".DELETE"
      Public Const List = ClassName & ".LIST"
      Public Const [Select] = ClassName & ".SELECT"

      Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
         Get
            Return [Delete]
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
         Get
            ' Nothing stands for a missing insert-begin key here, so readers must check for a null
            ' reference before using it.
            Return Nothing
         End Get
      End Property

      Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
         Get
            Return Insert
         End Get
      End Property

      Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
         Get
            Return [List]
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

      Public ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
         Get
            ' The name comes from the runtime type name, so a subclass would report its own name.
            Return StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
         End Get
      End Property

      ''' <summary>
      ''' The table is created per call, and with includeSubActions False it holds only what
      ''' AddBasic puts in.
      ''' </summary>
      Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
         Dim hstActions As New Hashtable

         AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)
         If includeSubActions Then
            AddBasic.AddActionToHashTable(hstActions, GetStatusCounts, Execute.Server, Execute.Web, Execute.Client)
            AddBasic.AddActionToHashTable(hstActions, SetGoodRecordsToInProcess, Execute.Server, Execute.Web, Execute.Client)

         End If
         Return hstActions
      End Function

#Region "List"
      ''' <summary>
      ''' Resolves to "SwitchSpeedDialGroupDataSync.LIST.GetStatusCounts", and the next constant
      ''' resolves to "SwitchSpeedDialGroupDataSync.UPDATE.SetGoodRecordsToInProcess". These
      ''' constants are compile-time values, so their position after GetAllActions does not matter.
      ''' </summary>
      Public Const GetStatusCounts = [List] & ".GetStatusCounts"
      Public Const SetGoodRecordsToInProcess = [Update] & ".SetGoodRecordsToInProcess"

#End Region
   End Class

End Namespace
