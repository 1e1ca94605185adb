' Defines the action keys for equipment and service types. It covers all basic operations plus
' three extra actions: one updates the standard type and two check whether billable types are in
' use or valid. Each IActionBasic property returns its constant. GetAllActions fills a new
' Hashtable through AddBasic.AddBasicActionsToHashTable, then adds the three extra keys as
' stored-procedure actions only when sub-actions are requested.
Imports Unique.Cairs.DtoEnum
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Db

Namespace Actions
Public Class EquipmentServiceType
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName As String = "EquipmentServiceType"

    ''' <summary>
    ''' The basic keys are the class name plus an upper-case operation; INSERT.BEGIN adds one
    ''' qualifier.
    ''' </summary>
    Public Const Insert As String = "EquipmentServiceType.INSERT"
    Public Const InsertBegin As String = "EquipmentServiceType.INSERT.BEGIN"
    Public Const Update As String = "EquipmentServiceType.UPDATE"
    Public Const Delete As String = "EquipmentServiceType.DELETE"
    Public Const List As String = "EquipmentServiceType.LIST"
    Public Const [Select] As String = "EquipmentServiceType.SELECT"

    ''' <summary>
    ''' The three extra keys fall under UPDATE, SELECT and SELECT, with a qualifier after the
    ''' operation. They appear in GetAllActions only as sub-actions.
    ''' </summary>
    Public Const UpdateStandardType As String = "EquipmentServiceType.UPDATE.StandardType"
    Public Const HasBillableTypeUsed As String = "EquipmentServiceType.SELECT.HasBillableTypeUsed"
    Public Const IsValidBillableCostType As String = "EquipmentServiceType.SELECT.IsValidBillableCostType"

#Region "IActionClass Implementation"

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            ' Formatted from the runtime type name, so subclasses report their own.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        ' A new table on each call keeps results separate between callers.
        Dim tHash As New System.Collections.Hashtable

        AddBasic.AddBasicActionsToHashTable(tHash, Me, includeSubActions)

        If includeSubActions Then
            ' Added only when includeSubActions is True. Each runs a stored procedure and then
            ' populates objects and their children, in that order.
            AddBasic.AddActionToHashTable(tHash, EquipmentServiceType.UpdateStandardType, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
            AddBasic.AddActionToHashTable(tHash, EquipmentServiceType.HasBillableTypeUsed, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
            AddBasic.AddActionToHashTable(tHash, EquipmentServiceType.IsValidBillableCostType, New Db.Execute() {Db.Execute.StoredProcedure, Db.Execute.PopulateObjects, Db.Execute.PopulateObjectChildren})
        End If

        Return tHash
    End Function

#End Region
End Class
End Namespace
