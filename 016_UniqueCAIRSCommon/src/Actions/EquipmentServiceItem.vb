' Defines the action keys for equipment service items: the six basic keys plus
' UpdateRegenerateItemID, an update variant. GetAllActions adds the basic actions through the
' helper. Only when sub-actions are requested does it hand the table to GetSubActions, which
' registers the extra key. GetSubActions holds the three execution flags in local constants that
' any further key added there can reuse.
Namespace Actions
Public Class EquipmentServiceItem
    Implements CoreBase.ActionBase.IActionClass
    Implements CoreBase.ActionBase.IActionBasic

#Region "Constants"
    Public Const ClassName As String = "EquipmentServiceItem"
    Public Const Insert As String = ClassName + ".INSERT"
    Public Const InsertBegin As String = ClassName + ".INSERT.BEGIN"
    Public Const Update As String = ClassName + ".UPDATE"
    Public Const Delete As String = ClassName + ".DELETE"
    Public Const List As String = ClassName + ".LIST"
    Public Const [Select] As String = ClassName + ".SELECT"

    ''' <summary>
    ''' The key extends Update, giving "EquipmentServiceItem.UPDATE.RegenerateItemID".
    ''' </summary>
    Public Const UpdateRegenerateItemID As String = Update + ".RegenerateItemID"
#End Region

#Region " IActionBasic "

    ReadOnly Property DeleteKey() As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property
    ReadOnly Property InsertBeginKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property
    ReadOnly Property InsertKey() As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property
    ReadOnly Property ListKey() As String Implements CoreBase.ActionBase.IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property
    ReadOnly Property SelectKey() As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property
    ReadOnly Property UpdateKey() As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property
#End Region

#Region " IActionClass "
    ''' <summary>
    ''' Formats the runtime type name, so a subclass would get its own display name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
        Dim hstActions As New System.Collections.Hashtable
        AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        ' With the flag False, GetSubActions is not called and the regenerate key is absent from
        ' the table.
        If includeSubActions Then
            GetSubActions(hstActions)
        End If

        Return hstActions
    End Function

    ''' <summary>
    ''' Changes the caller's table in place. ByVal copies only the reference to the Hashtable, so
    ''' the additions are visible to GetAllActions after the call.
    ''' </summary>
    Private Sub GetSubActions(ByVal hstActions As System.Collections.Hashtable)
        ' These local constants name the same three Execute flags that the other action classes in
        ' this document pass inline.
        Const defaultObjectParameter As CoreBase.ActionBase.Execute = CoreBase.ActionBase.Execute.ObjectParameters
        Const defaultSQLParameter As CoreBase.ActionBase.Execute = CoreBase.ActionBase.Execute.SqlParameters
        Const defaultWhereParameter As CoreBase.ActionBase.Execute = CoreBase.ActionBase.Execute.WhereParameters

        AddBasic.AddActionToHashTable(hstActions, UpdateRegenerateItemID, defaultObjectParameter, defaultSQLParameter, defaultWhereParameter)

    End Sub

#End Region

End Class
End Namespace
