' Names the funded-program action group, with the six basic operations and three extra actions,
' and builds its action table on request. GetAllActions fills a new Hashtable through AddBasic
' from this instance. If asked, GetAllActions_AddSubActions then adds the import action and two
' list actions, all with the same three Execute values. The instance also lazily creates and keeps
' one DisplayList object, which GetAllActions does not use.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    Public Class FundedProgram : Implements CoreBase.ActionBase.IActionClass, CoreBase.ActionBase.IActionBasic

        Public Const ClassName As String = "FundedProgram"

        Public Const Insert As String = "FundedProgram.INSERT"
        Public Const InsertBegin As String = "FundedProgram.INSERT.BEGIN"
        Public Const Update As String = "FundedProgram.UPDATE"
        Public Const Delete As String = "FundedProgram.DELETE"
        Public Const List As String = "FundedProgram.LIST"
        Public Const [Select] As String = "FundedProgram.SELECT"

        ''' <summary>
        ''' The constant's name differs from its string: the string ends in ImportFundedProgramData
        ''' and sits under INSERT.
        ''' </summary>
        Public Const ImportFundedProgram As String = "FundedProgram.INSERT.ImportFundedProgramData"
        Public Const ListCallRemainingBalance As String = "FundedProgram.LIST.CallRemainingBalance"
        ''' <summary>
        ''' These three names reach the table only through GetAllActions_AddSubActions.
        ''' </summary>
        Public Const ListByAccount As String = "FundedProgram.LIST.ByAccount"

        ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ReadOnly Property ActionGroupName As String Implements CoreBase.ActionBase.IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Function GetAllActions(includeSubActions As Boolean) As Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            AddBasic.AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            ' With False, the three extra names are left out and only AddBasic's entries are
            ' returned.
            If includeSubActions Then GetAllActions_AddSubActions(hstActions)

            Return hstActions
        End Function

        Public ReadOnly Property DisplayList As Unique.CAIRS.Common.Display.Keys.BillingFundedProgram.DisplayList
            Get
                ' Created on the first read and stored, so every later read on the same
                ' FundedProgram returns that same object; each FundedProgram instance gets its
                ' own.
                If m_displayList Is Nothing Then m_displayList = New Unique.CAIRS.Common.Display.Keys.BillingFundedProgram.DisplayList
                Return m_displayList
            End Get
        End Property
        ''' <summary>
        ''' Stays Nothing until DisplayList is first read; only that getter assigns it.
        ''' </summary>
        Private m_displayList As Unique.CAIRS.Common.Display.Keys.BillingFundedProgram.DisplayList
#Region " GetAllActions SubActions "

        Private Sub GetAllActions_AddSubActions(hstActions As Hashtable)
            ' The same three Execute values are used for each of the three registrations below.
            Dim AllRoles As Execute() = New Execute() {Execute.None, Execute.Record, Execute.Specified}

            AddBasic.AddActionToHashTable(hstActions, ImportFundedProgram, AllRoles)
            AddBasic.AddActionToHashTable(hstActions, ListCallRemainingBalance, AllRoles)
            AddBasic.AddActionToHashTable(hstActions, ListByAccount, AllRoles)
        End Sub

#End Region

    End Class
End Namespace
