' Declares the action keys for equipment images, exposes the six standard ones through
' IActionBasic, and adds an export action when sub-actions are requested. GetAllActions fills a
' new Hashtable by passing this instance to AddBasic.AddBasicActionsToHashTable. Then, only in
' sub-action mode, it registers ExportData with the Client, Server and WebService Execute values.
Namespace Actions

Public Class EquipmentImage
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic

#Region "Declarations"

   Public Const ClassName = "EquipmentImage"
   Public Const Insert As String = "EquipmentImage.INSERT"
   Public Const InsertBegin As String = "EquipmentImage.INSERT.BEGIN"
   Public Const Update As String = "EquipmentImage.UPDATE"
   Public Const Delete As String = "EquipmentImage.DELETE"
   Public Const List As String = "EquipmentImage.LIST"
   Public Const [Select] As String = "EquipmentImage.SELECT"
   ''' <summary>
   ''' ExportData sits under the LIST segment, giving EquipmentImage.LIST.ExportData, so it shares
   ''' its prefix with the basic List key rather than having a verb of its own.
   ''' </summary>
   Public Const ExportData As String = "EquipmentImage.LIST.ExportData"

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
         ' The group name comes from the runtime type name, so a class derived from this one would
         ' report its own name, not EquipmentImage.
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
   End Property

#End Region

#End Region

   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim allActions As New System.Collections.Hashtable
      AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
      If includeSubActions Then
         AddBasic.AddActionToHashTable(allActions, ExportData, Execute.Client, Execute.Server, Execute.WebService)
      End If

      Return allActions
   End Function

End Class
End Namespace
