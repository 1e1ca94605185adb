' Publishes the single List key for a call report grouped by extension and builds its action
' table. Of the IActionBasic properties, only ListKey returns a key,
' "PortalCallsByExtension.LIST"; the rest return String.Empty. GetAllActions gives a new table,
' this instance and the flag to AddBasicActionsToHashTable, and it adds nothing after that call.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    ''' <summary>
    ''' List is the only key. Delete, Insert, InsertBegin, Select and Update return String.Empty.
    ''' </summary>
    Public Class PortalCallsByExtension
        Implements IActionClass
        Implements IActionBasic
        ''' <summary>
        ''' ActionGroupName ignores this constant and reads the runtime type name. If the class is
        ''' renamed, the text of List stays the same unless this value is edited too.
        ''' </summary>
        Public Const ClassName = "PortalCallsByExtension"
        Public Const List As String = ClassName & ".LIST"

        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                ' String.Empty here and in the other unused keys stands for an action this group
                ' does not offer.
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
            Get
                Return String.Empty
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' There are no sub-actions. includeSubActions is only passed on to
        ''' AddBasicActionsToHashTable.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' Created on each call, and the caller owns the returned table.
            Dim hstActions As New Hashtable

            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)


            Return hstActions
        End Function
    End Class
End Namespace
