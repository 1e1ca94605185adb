' Defines the full set of basic action keys for the main equipment and service record: insert,
' insert-begin, update, delete, list and select. Each IActionBasic property returns its constant
' unchanged. GetAllActions creates a new Hashtable and passes it with this instance to
' AddBasic.AddBasicActionsToHashTable. No sub-actions exist, so the includeSubActions flag is only
' forwarded.
Imports Unique.Cairs.DtoEnum
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Db

Namespace Actions
Public Class EquipmentServiceMain
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName As String = "EquipmentServiceMain"

    ''' <summary>
    ''' Keys are the class name followed by an upper-case operation. INSERT.BEGIN adds a qualifier
    ''' to the insert key.
    ''' </summary>
    Public Const Insert As String = "EquipmentServiceMain.INSERT"
    Public Const InsertBegin As String = "EquipmentServiceMain.INSERT.BEGIN"
    Public Const Update As String = "EquipmentServiceMain.UPDATE"
    Public Const Delete As String = "EquipmentServiceMain.DELETE"
    Public Const List As String = "EquipmentServiceMain.LIST"
    Public Const [Select] As String = "EquipmentServiceMain.SELECT"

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
            ' Formatted from the runtime type name, so a subclass reports its own name.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        ' A new table is made on each call, so each caller's result is independent.
        Dim tHash As New System.Collections.Hashtable

        ' The flag goes to the basic helper unchanged, because this class adds nothing after it.
        AddBasic.AddBasicActionsToHashTable(tHash, Me, includeSubActions)

        Return tHash
    End Function

#End Region
End Class
End Namespace
