' Supplies the SwitchCard action keys to the action framework. The six basic keys are constants
' formed from the group name and an operation, and each IActionBasic property returns one of them.
' GetAllActions builds a new Hashtable by handing this instance and the includeSubActions flag to
' the shared basic-action helper. ActionGroupName derives its display text from the runtime type
' name rather than from a stored string.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports System.Collections.Generic

Namespace Actions
    Public Class SwitchCard
        Implements IActionClass, IActionBasic

        Public Const ClassName As String = "SwitchCard"
        Public Const Insert As String = "SwitchCard.INSERT"
        ''' <summary>
        ''' The INSERT.BEGIN key sits beside the plain INSERT key, so both must change together if
        ''' the 'SwitchCard' prefix is renamed.
        ''' </summary>
        Public Const InsertBegin As String = "SwitchCard.INSERT.BEGIN"
        Public Const Update As String = "SwitchCard.UPDATE"
        Public Const Delete As String = "SwitchCard.DELETE"
        Public Const List As String = "SwitchCard.LIST"
        Public Const [Select] As String = "SwitchCard.SELECT"

#Region "IActionClass Members"

        Public ReadOnly Property DeleteKey() As System.String Implements IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As System.String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey() As System.String Implements IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey() As System.String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As System.String Implements IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As System.String Implements IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As System.String Implements Unique.CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                ' For this class the formatter receives 'SwitchCard', while a subclass would pass
                ' its own type name instead.
                Return StringManip.FormatVariableNameForDisplay(Me.[GetType]().Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            ' No sub-actions are declared here, so includeSubActions is simply passed on.
            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            Return hstActions
        End Function

#End Region

    End Class
End Namespace
