' Defines the single list action key for the flat equipment and service list; every other basic
' key property returns Nothing. GetAllActions passes a new Hashtable and this instance to
' AddBasic.AddBasicActionsToHashTable and adds nothing further.
Imports Unique.Cairs.DtoEnum
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Db

Namespace Actions
Public Class EquipmentServiceFlatList
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName As String = "EquipmentServiceFlatList"

    ''' <summary>
    ''' The only action key this class declares, returned by ListKey.
    ''' </summary>
    Public Const List As String = "EquipmentServiceFlatList.LIST"

#Region "IActionClass Implementation"

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            ' Returns Nothing rather than String.Empty. In Visual Basic both compare equal to ""
            ' with =, but only Nothing satisfies Is Nothing, so callers must handle both
            ' conventions.
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
        Get
            Return Nothing
        End Get
    End Property

    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            ' The runtime type name feeds the display formatting; it is "EquipmentServiceFlatList"
            ' for this class.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim tHash As New System.Collections.Hashtable

        AddBasic.AddBasicActionsToHashTable(tHash, Me, includeSubActions)

        Return tHash
    End Function

#End Region
End Class
End Namespace
