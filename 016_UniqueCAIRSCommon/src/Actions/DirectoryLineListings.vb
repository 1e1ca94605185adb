' Declares the action keys for the directory line listings group and exposes them through the
' IActionBasic properties, so generic code can find the insert, update, delete, list and select
' keys without knowing this class. GetAllActions builds a new Hashtable on each call and fills it
' only through AddBasic.AddBasicActionsToHashTable, so this group registers nothing beyond what
' that helper takes from the instance.
Namespace Actions

Public Class DirectoryLineListings
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic

#Region "Declarations"

   Public Const ClassName = "DirectoryLineListings"
   ''' <summary>
   ''' Each key is the class name followed by an upper-case verb, and InsertBegin extends the Insert
   ''' key with .BEGIN. These strings are the identities stored in the action tables, so renaming
   ''' one changes which entries match.
   ''' </summary>
   Public Const Insert As String = "DirectoryLineListings.INSERT"
   Public Const InsertBegin As String = "DirectoryLineListings.INSERT.BEGIN"
   Public Const Update As String = "DirectoryLineListings.UPDATE"
   Public Const Delete As String = "DirectoryLineListings.DELETE"
   Public Const List As String = "DirectoryLineListings.LIST"
   Public Const [Select] As String = "DirectoryLineListings.SELECT"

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

   ''' <summary>
   ''' A new table is built per call, so a caller may change the returned Hashtable without
   ''' affecting later calls.
   ''' </summary>
   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim allActions As New System.Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
      If includeSubActions Then
      End If

      Return allActions
   End Function

End Class
End Namespace
