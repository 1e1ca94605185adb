' Declares the six basic action keys for the Remedy interface and exposes them through
' IActionBasic to generic code. GetAllActions collects the basic set and, when sub-actions are
' requested, calls GetSubActions, which adds nothing, so the table holds only what the helper
' adds.
Imports Unique.CoreBase.ActionBase

Namespace Actions
Public Class RemedyInterface

    Implements IActionClass, IActionBasic

    ''' <summary>
    ''' Every key below is this value, a dot, and the operation.
    ''' </summary>
    Public Const ClassName As String = "RemedyInterface"

#Region "Keys"

    Public Const Insert As String = "RemedyInterface.INSERT"
    Public Const InsertBegin As String = "RemedyInterface.INSERT.BEGIN"
    Public Const Update As String = "RemedyInterface.UPDATE"
    ''' <summary>
    ''' The brackets let Delete and Select, both VB keywords, serve as names.
    ''' </summary>
    Public Const [Delete] As String = "RemedyInterface.DELETE"
    Public Const List As String = "RemedyInterface.LIST"
    Public Const [Select] As String = "RemedyInterface.SELECT"
#End Region

#Region "Overriddes from ActionBase"

    Public ReadOnly Property [DeleteKey]() As String Implements IActionBasic.DeleteKey
        Get
            Return Delete
        End Get
    End Property

    Public ReadOnly Property [InsertBeginKey]() As String Implements IActionBasic.InsertBeginKey
        Get
            Return InsertBegin
        End Get
    End Property

    Public ReadOnly Property [InsertKey]() As String Implements IActionBasic.InsertKey
        Get
            Return Insert
        End Get
    End Property

    Public ReadOnly Property [ListKey]() As String Implements IActionBasic.ListKey
        Get
            Return List
        End Get
    End Property

    Public ReadOnly Property [SelectKey]() As String Implements IActionBasic.SelectKey
        Get
            Return [Select]
        End Get
    End Property

    Public ReadOnly Property [UpdateKey]() As String Implements IActionBasic.UpdateKey
        Get
            Return Update
        End Get
    End Property


    ''' <summary>
    ''' The runtime type name is formatted, so a derived class would report its own name.
    ''' </summary>
    Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
        Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
        End Get
    End Property

    ''' <summary>
    ''' A fresh Hashtable per call, filled by the basic helper and then by GetSubActions when
    ''' includeSubActions is True.
    ''' </summary>
    Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
        Dim hstActions As System.Collections.Hashtable = New System.Collections.Hashtable

        'Phase 2.1 - basic code
        AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

        If includeSubActions Then
            GetSubActions(hstActions)
        End If

        Return hstActions
    End Function

    ''' <summary>
    ''' Receives the caller's table. Its body is empty, so no entries are added.
    ''' </summary>
    Private Sub GetSubActions(ByVal hstActions As System.Collections.Hashtable)
    End Sub

#End Region

End Class
End Namespace
