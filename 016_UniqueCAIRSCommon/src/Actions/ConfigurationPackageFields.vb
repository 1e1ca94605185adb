' Defines the basic action keys for configuration package fields and hands them to the shared
' action framework. The six constants share the ClassName prefix, and each IActionBasic property
' returns one of them. GetAllActions builds a new Hashtable from this instance through the
' ActionBase helper. No extra sub-action keys are added here, so the includeSubActions flag is
' only passed on to the helper.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class ConfigurationPackageFields
    Implements IActionClass, IActionBasic
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Prefix for all keys here; for example, List evaluates to "ConfigurationPackageFields.LIST".
    ''' </summary>
    Public Const ClassName As String = "ConfigurationPackageFields"
    Public Const Insert As String = ClassName & ".INSERT"
    Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
    Public Const Update As String = ClassName & ".UPDATE"
    Public Const Delete As String = ClassName & ".DELETE"
    Public Const List As String = ClassName & ".LIST"
    Public Const [Select] As String = ClassName & ".SELECT"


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
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim ht As New System.Collections.Hashtable
        ' Nothing else is added, so the table holds only what the shared helper puts in for this
        ' instance.
        AddBasicActionsToHashTable(ht, Me, includeSubActions)
        Return ht
    End Function


End Class
End Namespace
