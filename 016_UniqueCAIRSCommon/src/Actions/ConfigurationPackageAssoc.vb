' Defines the action keys for configuration package associations and hands them to the shared
' action framework. Each key is a constant string made of ClassName plus a verb suffix, and the
' IActionBasic properties return those constants. GetAllActions collects them into a new Hashtable
' through the ActionBase helper. No state is kept between calls, so each GetAllActions call
' returns a fresh table.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class ConfigurationPackageAssoc
    Implements IActionClass, IActionBasic
    Public Sub New()
    End Sub


    ''' <summary>
    ''' Every other key is built from this string, so changing it changes each key; for example,
    ''' Insert becomes "ConfigurationPackageAssoc.INSERT".
    ''' </summary>
    Public Const ClassName As String = "ConfigurationPackageAssoc"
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
            ' Uses the runtime type name, so a derived class would get its own display name rather
            ' than this class's.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    Public Function GetAllActions(includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim ht As New System.Collections.Hashtable
        AddBasicActionsToHashTable(ht, Me, includeSubActions)
        Return ht
    End Function

End Class
End Namespace
