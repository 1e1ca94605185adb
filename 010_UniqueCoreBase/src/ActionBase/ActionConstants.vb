Namespace ActionBase
''' <summary>
''' The parts an action key is built from: ClassName &amp; ActionDelim &amp; ActionInsert gives "ClassName.INSERT".
''' </summary>
Public Module ActionConstants
    Public Const ActionDelim As String = "."
    Public Const ActionSeperator As String = ActionDelim
    Public Const ActionInsert As String = "INSERT"
    Public Const ActionInsertBegin As String = ActionInsert & ActionDelim & "BEGIN"
    Public Const ActionUpdate As String = "UPDATE"
    Public Const ActionDelete As String = "DELETE"
    Public Const ActionList As String = "LIST"
    Public Const ActionSelect As String = "SELECT"
End Module

''' <summary>
''' Key suffixes: ClassName &amp; CommonConstants.LIST gives "ClassName.LIST".
''' </summary>
Public Class CommonConstants
    Public Const PERIOD As String = ActionDelim
    Public Const BEGIN_SUFFIX As String = PERIOD & "BEGIN"
    Public Const LIST As String = PERIOD & ActionList
    Public Const INSERT_EXECUTE As String = PERIOD & ActionInsert
    Public Const UPDATE_EXECUTE As String = PERIOD & ActionUpdate
    Public Const DELETE_EXECUTE As String = PERIOD & ActionDelete
    Public Const SELECT_EXECUTE As String = PERIOD & ActionSelect
End Class

''' <summary>
''' The rights and places an action key may run with; an action class lists them per key in GetAllActions.
''' </summary>
Public Enum Execute
    None
    [Default]
    Client
    Server
    Both
    Local
    Remote
    Web
    WebService
    Service
    Windows
    WinForms
    Facade
    Model
    DAO
    BusinessObject
    Database
    StoredProcedure
    Create
    Read
    Add
    Insert
    Update
    Delete
    Before
    During
    After
    SqlParameters
    ObjectParameters
    WhereParameters
    PopulateObjects
    PopulateObjectChildren
    Record
    Specified
    ShowAll
    SameAccount
    AnotherAccount
    AllUsers
    BaseUsers
    UserBasic
    SMUser
    SMAdmin
    SAAdmin
    Dirprov
    ForceAllow
    AllowOnClient
    AllowOnServer
    NotSet
    Allow
    Deny
    Table
    AddAndSearch
    Retrieve
End Enum

''' <summary>
''' The Execute options registered for one action key.
''' </summary>
Public Class ExecutionFlags
    Private ReadOnly m_actionKey As String
    Private ReadOnly m_options As Execute()

    Public Sub New(ByVal actionKey As String, ByVal ParamArray executionOptions() As Execute)
        m_actionKey = actionKey
        m_options = If(executionOptions, New Execute() {})
    End Sub

    Public ReadOnly Property ActionKey As String
        Get
            Return m_actionKey
        End Get
    End Property

    Public ReadOnly Property Options As Execute()
        Get
            Return m_options
        End Get
    End Property
End Class

''' <summary>
''' Fills an action class's GetAllActions table: action key to its ExecutionFlags.
''' </summary>
Public Class AddBasic
    Public Shared Sub AddActionToHashTable(ByVal hstActions As Hashtable, ByVal actionKey As String, ByVal ParamArray executionOptions() As Execute)
        ' An empty key is how a class opts out of an action; a duplicate key throws from Hashtable.Add.
        If actionKey <> String.Empty Then
            hstActions.Add(actionKey, New ExecutionFlags(actionKey, executionOptions))
        End If
    End Sub

    Public Shared Sub AddBasicActionsToHashTable(ByVal hstActions As Hashtable, ByVal basicActions As IActionBasic, ByVal includeSubActions As Boolean)
        AddActionToHashTable(hstActions, basicActions.InsertKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        AddActionToHashTable(hstActions, basicActions.SelectKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        AddActionToHashTable(hstActions, basicActions.DeleteKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        AddActionToHashTable(hstActions, basicActions.ListKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        AddActionToHashTable(hstActions, basicActions.UpdateKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        If includeSubActions = True Then
            AddActionToHashTable(hstActions, basicActions.InsertBeginKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
        End If
    End Sub

    Public Shared Sub AddActionStandard(ByVal hstActions As Hashtable, ByVal actionKey As String)
        AddActionToHashTable(hstActions, actionKey, Execute.AllUsers, Execute.SMUser, Execute.SMAdmin)
    End Sub
End Class

''' <summary>
''' An action class that has a summary list action.
''' </summary>
Public Interface IActionSummaryList
    ReadOnly Property ListSummaryKey As String
End Interface
End Namespace

Namespace CRUD
''' <summary>
''' Key suffixes: ClassName &amp; crud.Insert gives "ClassName.INSERT".
''' </summary>
Public Class crud
    Public Const Insert As String = ActionBase.ActionConstants.ActionDelim & ActionBase.ActionConstants.ActionInsert
    Public Const InsertBegin As String = ActionBase.ActionConstants.ActionDelim & ActionBase.ActionConstants.ActionInsertBegin
    Public Const Update As String = ActionBase.ActionConstants.ActionDelim & ActionBase.ActionConstants.ActionUpdate
    Public Const Delete As String = ActionBase.ActionConstants.ActionDelim & ActionBase.ActionConstants.ActionDelete
    Public Const List As String = ActionBase.ActionConstants.ActionDelim & ActionBase.ActionConstants.ActionList
    Public Const [Select] As String = ActionBase.ActionConstants.ActionDelim & ActionBase.ActionConstants.ActionSelect
End Class
End Namespace
