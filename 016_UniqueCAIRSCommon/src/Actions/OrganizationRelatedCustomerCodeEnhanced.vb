' Publishes the string keys for the six basic record actions of one action group and builds the
' table of actions registered for it. Each key is ClassName plus a suffix, and the IActionBasic
' properties return those constants as they are, so callers can use either the constants or the
' properties. GetAllActions gives a new table, this instance and the flag to
' AddBasicActionsToHashTable, and the private GetSubActions adds nothing to it.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    ''' <summary>
    ''' Full set of basic keys with no extra actions.
    ''' </summary>
    Public Class OrganizationRelatedCustomerCodeEnhanced
        Implements IActionClass, IActionBasic
        ''' <summary>
        ''' Every key below is built from this value, so editing it renames all six of them;
        ''' ActionGroupName does not read it.
        ''' </summary>
        Public Const ClassName = "OrganizationRelatedCustomerCodeEnhanced"

        Public Const Insert As String = ClassName & ".INSERT"
        ''' <summary>
        ''' Nests under Insert, giving "OrganizationRelatedCustomerCodeEnhanced.INSERT.BEGIN", while
        ''' the other keys hang directly off ClassName.
        ''' </summary>
        Public Const InsertBegin As String = Insert & ".BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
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
                ' Takes the runtime type name rather than ClassName, so renaming the class changes
                ' the group name but leaves the keys alone, and a subclass would get its own group
                ' name.
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            ' A new table is built on each call, so a caller can change the returned table without
            ' affecting later calls.
            Dim hstActions As New Hashtable

            'Standard actions that include one parameter, the Pk
            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            ' GetSubActions is empty, so includeSubActions only affects
            ' AddBasicActionsToHashTable.
            If includeSubActions Then
                GetSubActions(hstActions)
            End If

            Return hstActions
        End Function

        ''' <summary>
        ''' Adds no entries and leaves the table as it was passed in.
        ''' </summary>
        Private Sub GetSubActions(ByVal hstActions As Hashtable)

        End Sub


    End Class

End Namespace
