' Defines the monitoring service's action keys as string constants built from ClassName, and
' exposes them through the IActionBasic key properties and IActionClass. GetAllActions fills a new
' Hashtable with the basic keys. When sub-actions are requested, it also adds the
' instances-listing key.
Imports Unique.CoreBase.ActionBase

Namespace Actions
''' <summary>
''' Action keys for the monitoring service. It adds one sub-action for listing instances.
''' </summary>
Public Class CESMonitor
    Implements IActionClass, IActionBasic
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Every key below is a compile-time concatenation of this prefix, so renaming it renames all
    ''' keys. For example, Update becomes "CESMonitor.UPDATE".
    ''' </summary>
    Public Const ClassName As String = "CESMonitor"
    Public Const Insert As String = ClassName & ".INSERT"
    ''' <summary>
    ''' It is built from ClassName rather than from Insert, yet its text "CESMonitor.INSERT.BEGIN"
    ''' still extends the Insert text.
    ''' </summary>
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"

    ''' <summary>
    ''' Derived from List, giving "CESMonitor.LIST.CESInstances".
    ''' </summary>
    Public Const ListCESInstances As String = List & ".CESInstances"

    Public ReadOnly Property DeleteKey As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property InsertBeginKey As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property InsertKey As String Implements IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property ListKey As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property SelectKey As String Implements IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property UpdateKey As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property

    Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
        Get
            ' Uses the runtime type name rather than ClassName, so the display name follows the
            ' type of the instance, while ClassName stays fixed.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim ht As New System.Collections.Hashtable
        ' Passes this instance, which supplies the IActionBasic key properties, together with the
        ' same includeSubActions flag.
        AddBasicActionsToHashTable(ht, Me, includeSubActions)
        If includeSubActions Then
            ' The instances key is added only when sub-actions are requested.
            AddActionToHashTable(ht, ListCESInstances, New Execute() {Execute.Client, Execute.Server, Execute.Service})
        End If
        ' The table is a new local on each call, so nothing is shared between calls.
        Return ht
    End Function

    ''' <summary>
    ''' This property is not part of IActionClass, so callers need a CESMonitor reference to use it.
    ''' </summary>
    Public ReadOnly Property ListCESInstancesKey As String
        Get
            Return ListCESInstances
        End Get
    End Property
End Class
End Namespace
