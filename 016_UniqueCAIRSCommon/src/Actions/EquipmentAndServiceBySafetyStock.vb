' Declares a report-only action group for equipment and services measured against safety stock
' levels. It holds the basic list key plus three report lists: below the low level, below the
' medium level, and by total available. The insert, update, delete and select properties of
' IActionBasic return String.Empty, so LIST is the only basic key with text. Three lazily created
' DisplayList objects, each typed by a schema view, sit beside three key properties that belong to
' no interface and are reached through this class type. GetAllActions registers the basic set and,
' on request, the three report list keys.
Namespace Actions

Public Class EquipmentAndServiceBySafetyStock
   Implements CoreBase.ActionBase.IActionClass
   Implements CoreBase.ActionBase.IActionBasic
#Region "Declarations"

   Public Const ClassName = "EquipmentAndServiceBySafetyStock"
   Public Const List As String = "EquipmentAndServiceBySafetyStock.LIST"
   ''' <summary>
   ''' The three report keys extend List with a qualifier, giving
   ''' EquipmentAndServiceBySafetyStock.LIST.BelowLowSafetyStockLevel for the first.
   ''' </summary>
   Public Const ListBelowLowSafetyStockLevel As String = "EquipmentAndServiceBySafetyStock.LIST.BelowLowSafetyStockLevel"
   Public Const ListBelowMediumSafetyStockLevel As String = "EquipmentAndServiceBySafetyStock.LIST.BelowMediumSafetyStockLevel"
   Public Const ListByTotalAvailable As String = "EquipmentAndServiceBySafetyStock.LIST.ByTotalAvailable"

#End Region

#Region "Implemented Functions"

#Region "IActionBasic"

   Public ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
      Get
         Return String.Empty
      End Get
   End Property

   Public ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
      Get
         Return String.Empty
      End Get
   End Property

   Public ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
      Get
         Return String.Empty
      End Get
   End Property

   Public ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
      Get
         Return List
      End Get
   End Property

   Public ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
      Get
         Return String.Empty
      End Get
   End Property

   Public ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
      Get
         Return String.Empty
      End Get
   End Property

   Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
      Get
         Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
      End Get
   End Property

#End Region

#End Region

#Region "DisplayList allows us to build generic routine to handle derived display list"
   ''' <summary>
   ''' This backing field stays Nothing until the property below first runs. After that, the same
   ''' DisplayList instance is returned on every read for the life of this object.
   ''' </summary>
   Private m_DisplayListEquipmentAndServicesBelowLowSafetyStock As Display.Keys.EquipmentAndServiceSafetyStock.DisplayList(Of Schema.View.EquipmentAndServicesBelowLowSafetyStock)
   ''' <summary>
   ''' Reads create the list on first use, so constructing the action class alone allocates none of
   ''' the three DisplayList objects.
   ''' </summary>
   Public ReadOnly Property DisplayListEquipmentAndServicesBelowLowSafetyStock() As Display.Keys.EquipmentAndServiceSafetyStock.DisplayList(Of Schema.View.EquipmentAndServicesBelowLowSafetyStock)
      Get
         If m_DisplayListEquipmentAndServicesBelowLowSafetyStock Is Nothing Then
            m_DisplayListEquipmentAndServicesBelowLowSafetyStock = New Display.Keys.EquipmentAndServiceSafetyStock.DisplayList(Of Schema.View.EquipmentAndServicesBelowLowSafetyStock)
         End If
         Return m_DisplayListEquipmentAndServicesBelowLowSafetyStock
      End Get
   End Property

   ''' <summary>
   ''' Same lazy pattern as the low-level list, typed by the medium-level view instead.
   ''' </summary>
   Private m_DisplayListEquipmentAndServicesBelowMediumSafetyStock As Display.Keys.EquipmentAndServiceSafetyStock.DisplayList(Of Schema.View.EquipmentAndServicesBelowMediumSafetyStock)
   Public ReadOnly Property DisplayListEquipmentAndServicesBelowMediumSafetyStock() As Display.Keys.EquipmentAndServiceSafetyStock.DisplayList(Of Schema.View.EquipmentAndServicesBelowMediumSafetyStock)
      Get
         If m_DisplayListEquipmentAndServicesBelowMediumSafetyStock Is Nothing Then
            m_DisplayListEquipmentAndServicesBelowMediumSafetyStock = New Display.Keys.EquipmentAndServiceSafetyStock.DisplayList(Of Schema.View.EquipmentAndServicesBelowMediumSafetyStock)
         End If
         Return m_DisplayListEquipmentAndServicesBelowMediumSafetyStock
      End Get
   End Property

   ''' <summary>
   ''' Typed by the total-available view, created on the first read of its property and kept after
   ''' that.
   ''' </summary>
   Private m_DisplayListEquipmentAndServicesByTotalAvailable As Display.Keys.EquipmentAndServiceSafetyStock.DisplayList(Of Schema.View.EquipmentAndServicesByTotalAvailable)
   Public ReadOnly Property DisplayListEquipmentAndServicesByTotalAvailable() As Display.Keys.EquipmentAndServiceSafetyStock.DisplayList(Of Schema.View.EquipmentAndServicesByTotalAvailable)
      Get
         If m_DisplayListEquipmentAndServicesByTotalAvailable Is Nothing Then
            m_DisplayListEquipmentAndServicesByTotalAvailable = New Display.Keys.EquipmentAndServiceSafetyStock.DisplayList(Of Schema.View.EquipmentAndServicesByTotalAvailable)
         End If
         Return m_DisplayListEquipmentAndServicesByTotalAvailable
      End Get
   End Property

   ''' <summary>
   ''' These key properties have no Implements clause, so they are reached only through a reference
   ''' of this class type, not through IActionBasic. Each returns the matching constant unchanged.
   ''' </summary>
   Public ReadOnly Property ListBelowLowSafetyStockLevelKey() As String
      Get
         Return ListBelowLowSafetyStockLevel
      End Get
   End Property

   Public ReadOnly Property ListBelowMediumSafetyStockLevelKey() As String
      Get
         Return ListBelowMediumSafetyStockLevel
      End Get
   End Property

   Public ReadOnly Property ListByTotalAvailableKey() As String
      Get
         Return ListByTotalAvailable
      End Get
   End Property
#End Region

   ''' <summary>
   ''' Both branches call the basic helper with the incoming flag, so it sees the same value it
   ''' would if called once before the If. The sub-action branch then adds the three report keys
   ''' with the Client, Server and WebService Execute values.
   ''' </summary>
   Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
      Dim allActions As New System.Collections.Hashtable
      ' The basic set is returned in both modes. With sub-actions, the three report lists are
      ' added to it.
      If includeSubActions Then
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         AddBasic.AddActionToHashTable(allActions, ListBelowLowSafetyStockLevel, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ListBelowMediumSafetyStockLevel, Execute.Client, Execute.Server, Execute.WebService)
         AddBasic.AddActionToHashTable(allActions, ListByTotalAvailable, Execute.Client, Execute.Server, Execute.WebService)
      Else
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
      End If

      Return allActions
   End Function



End Class
End Namespace
