' Defines the action keys for UF summary project site association records, which support only
' insert, insert-begin and list. Delete, select and update return Nothing. GetAllActions passes a
' new Hashtable and this instance to AddBasic.AddBasicActionsToHashTable and registers no
' sub-actions.
Imports Unique.Cairs.DtoEnum
Imports Unique.CoreBase
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Db

Namespace Actions
Public Class UFSummaryProjectSiteAssoc
    Implements IActionClass
    Implements IActionBasic

    Public Const ClassName As String = "UFSummaryProjectSiteAssoc"

    Public Const Insert As String = "UFSummaryProjectSiteAssoc.INSERT"
    Public Const InsertBegin As String = "UFSummaryProjectSiteAssoc.INSERT.BEGIN"
    ''' <summary>
    ''' Only three keys exist; there is no Select, Update or Delete constant.
    ''' </summary>
    Public Const List As String = "UFSummaryProjectSiteAssoc.LIST"

#Region "IActionClass Implementation"

    Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
        Get
            ' Returns Nothing rather than String.Empty. A caller testing Is Nothing treats this
            ' differently from classes that return an empty string.
            Return Nothing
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
            ' The runtime type name is the formatting input, "UFSummaryProjectSiteAssoc" for this
            ' class.
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType().Name)
        End Get
    End Property

    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements Unique.CoreBase.ActionBase.IActionClass.GetAllActions
        Dim tHash As New System.Collections.Hashtable

        AddBasic.AddBasicActionsToHashTable(tHash, Me, includeSubActions)

        ' No sub-actions are registered, so the flag takes effect only in the basic helper.
        If includeSubActions Then
        End If

        Return tHash
    End Function
#End Region


End Class
End Namespace
