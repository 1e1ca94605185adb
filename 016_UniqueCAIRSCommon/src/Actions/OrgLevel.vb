' Declares the action keys for the OrgLevel group and reports them through IActionClass and
' IActionBasic. Each key is a constant built by joining ClassName with a verb suffix, so the six
' basic keys and MaxLevel all start with "OrgLevel.". The IActionBasic properties hand those
' constants to callers. GetAllActions passes this object to AddBasicActionsToHashTable to fill a
' fresh Hashtable.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    Public Class OrgLevel
        Implements IActionClass
        Implements IActionBasic
        Public Const ClassName = "OrgLevel"

        Public Const Insert As String = ClassName & ".INSERT"
        ''' <summary>
        ''' Built on Insert rather than ClassName, giving "OrgLevel.INSERT.BEGIN", a sub-key of the
        ''' insert key.
        ''' </summary>
        Public Const InsertBegin As String = Insert & ".BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Built on List, so its value is "OrgLevel.LIST.MaxLevel". No property exposes it, and
        ''' GetAllActions does not add it directly.
        ''' </summary>
        Public Const MaxLevel As String = List & ".MaxLevel"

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
                ' Derived from the runtime type name, so a subclass would report its own name
                ' rather than OrgLevel.
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property
        ''' <summary>
        ''' Returns a new table on every call. includeSubActions is only forwarded to the shared
        ''' helper, together with this object.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            'Standard actions that include one parameter, the Pk
            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)


            Return hstActions
        End Function
    End Class
End Namespace
