' Defines seven permission-key classes for customer code records, each pairing hand-written string
' constants of the form "<ClassName>.<VERB>" with IActionBasic properties that hand those strings
' to framework code. In each class, GetAllActions builds a fresh Hashtable and passes it, with the
' instance and the flag, to AddBasic.AddBasicActionsToHashTable. Only when includeSubActions is
' True does it then call a private GetSubActions, which may append more keys to that same table.
' Two classes register sub-actions: CustomerCodeRelatedNumber adds two LIST variants and
' CustomerCodeNoticeMain adds one, each marked for Client, Server and Service execution. No class
' declares instance fields, so the constants and each call's returned table are the only data
' involved.
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase
Imports Unique.CoreBase.Base
Imports Unique.CoreBase.Ado
Imports Unique.Utilities
Imports Unique.CUtil.Globals
Imports Unique.CUtil.Context
Imports Unique.CAIRS.Common.Globals

Namespace Actions

#Region "CustomerCodeRelatedNumber.vb"
    ''' <summary>
    ''' Permission keys for customer code related numbers. It has the six basic keys plus two LIST
    ''' sub-actions, and no DisplayList property.
    ''' </summary>
    Public Class CustomerCodeRelatedNumber
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        ''' <summary>
        ''' Every key constant in this class starts with this literal and a dot. It is typed by
        ''' hand, so renaming the class leaves it unchanged while ActionGroupName follows the new
        ''' type name.
        ''' </summary>
        Public Const ClassName As String = "CustomerCodeRelatedNumber"

#Region "BasicActions"
        ''' <summary>
        ''' Insert and InsertBegin differ only by the ".BEGIN" suffix, so the InsertBegin string
        ''' starts with the whole Insert string.
        ''' </summary>
        Public Const Insert As String = "CustomerCodeRelatedNumber.INSERT"
        Public Const InsertBegin As String = "CustomerCodeRelatedNumber.INSERT.BEGIN"
        Public Const Update As String = "CustomerCodeRelatedNumber.UPDATE"
        Public Const Delete As String = "CustomerCodeRelatedNumber.DELETE"
        ''' <summary>
        ''' LIST is also the stem of both sub-action keys declared below; editing this literal alone
        ''' would leave ListByNumber and ListByBilledAssignmentGUID on the old stem, since constants
        ''' do not reference each other here.
        ''' </summary>
        Public Const List As String = "CustomerCodeRelatedNumber.LIST"
        ''' <summary>
        ''' The brackets escape the Visual Basic keyword Select so it can be a member name; callers
        ''' write CustomerCodeRelatedNumber.Select or read SelectKey and get the same string.
        ''' </summary>
        Public Const [Select] As String = "CustomerCodeRelatedNumber.SELECT"
#End Region 'BasicAction

        ''' <summary>
        ''' Both sub-action keys extend the LIST string, e.g.
        ''' "CustomerCodeRelatedNumber.LIST.ByNumber" and
        ''' "CustomerCodeRelatedNumber.LIST.ByBilledAssignmentGUID".
        ''' </summary>
        Public Const ListByNumber As String = "CustomerCodeRelatedNumber.LIST.ByNumber"
        ''' <summary>
        ''' Unlike the six basic keys, this one has no IActionBasic property, so it reaches an
        ''' action table only through the AddActionToHashTable call in GetSubActions.
        ''' </summary>
        Public Const ListByBilledAssignmentGUID As String = "CustomerCodeRelatedNumber.LIST.ByBilledAssignmentGUID"

        ''' <summary>
        ''' Each Key property returns its constant unchanged, so code holding the class only as
        ''' IActionBasic sees exactly the literals above; if a property and its constant drifted
        ''' apart, interface callers and direct callers would use different keys.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                ' Read-only with no setter, so the key cannot be changed through the interface at
                ' run time.
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Computed from the runtime type on every read rather than from ClassName, so a derived
        ''' type would report its own name.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                ' Me.GetType.Name is the bare type name without the namespace, here
                ' "CustomerCodeRelatedNumber", and that is what FormatVariableNameForDisplay
                ' receives.
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Trace: GetAllActions(False) returns only what AddBasicActionsToHashTable wrote;
        ''' GetAllActions(True) forwards True to that same call and then also adds ListByNumber and
        ''' ListByBilledAssignmentGUID.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            ' A new table per call. Basic keys always go in, and sub-actions only when
            ' includeSubActions is True.
            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' GetSubActions adds its entries into the same Hashtable instance passed here. It
                ' returns nothing, so the result is whatever htbActions holds afterwards.
                GetSubActions(htbActions)
            End If

            ' The table is returned directly, so the caller owns it along with the basic entries
            ' and, when requested, the two LIST sub-actions.
            Return htbActions
        End Function

        ''' <summary>
        ''' Registers both LIST sub-actions for Client, Server and Service execution. It is reached
        ''' only from GetAllActions with includeSubActions True.
        ''' </summary>
        Private Sub GetSubActions(ByVal hstActions As Hashtable)
            ' ##Start SubActions
            AddBasic.AddActionToHashTable(hstActions, ListByNumber, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            ' Each call builds its own Execute array, so the two sub-actions never share one array
            ' instance even though they list the same three values.
            AddBasic.AddActionToHashTable(hstActions, ListByBilledAssignmentGUID, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            ' ##End SubActions
        End Sub

#End Region 'IActionClass

    End Class
#End Region 'CustomerCodeRelatedNumber.vb 

#Region "CustomerCodeRelatedAccount.vb"
    ''' <summary>
    ''' Permission keys for customer code related accounts. It has the six basic keys and no
    ''' sub-actions.
    ''' </summary>
    Public Class CustomerCodeRelatedAccount
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        ''' <summary>
        ''' The group literal; the six keys below repeat it as their prefix.
        ''' </summary>
        Public Const ClassName As String = "CustomerCodeRelatedAccount"

#Region "BasicActions"
        ''' <summary>
        ''' Keeps the upper-case verb form shared by every class in this namespace, with
        ''' INSERT.BEGIN adding one more dotted segment.
        ''' </summary>
        Public Const Insert As String = "CustomerCodeRelatedAccount.INSERT"
        Public Const InsertBegin As String = "CustomerCodeRelatedAccount.INSERT.BEGIN"
        Public Const Update As String = "CustomerCodeRelatedAccount.UPDATE"
        Public Const Delete As String = "CustomerCodeRelatedAccount.DELETE"
        Public Const List As String = "CustomerCodeRelatedAccount.LIST"
        Public Const [Select] As String = "CustomerCodeRelatedAccount.SELECT"
#End Region 'BasicAction

        ''' <summary>
        ''' The property names end in Key and the constants do not; for example, DeleteKey returns
        ''' Delete, which is "CustomerCodeRelatedAccount.DELETE".
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Same derivation as the other classes: display text built from the type name each time
        ''' the property is read.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' The includeSubActions flag is used twice, first forwarded to AddBasicActionsToHashTable
        ''' and then tested here, so both steps act on the same request.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            ' Basic keys are added first. Then GetSubActions runs when includeSubActions is True,
            ' though it adds nothing for this class.
            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' Kept even though GetSubActions is empty, so a sub-action added there is picked
                ' up with no change to this method.
                GetSubActions(htbActions)
            End If

            ' The caller receives the only reference to this table.
            Return htbActions
        End Function

        ''' <summary>
        ''' Empty, so GetAllActions(True) returns only what AddBasicActionsToHashTable adds.
        ''' </summary>
        Private Sub GetSubActions(ByVal hstActions As Hashtable)
            ' ##Start SubActions
            ' ##End SubActions
        End Sub

#End Region 'IActionClass

    End Class
#End Region 'CustomerCodeRelatedAccount.vb 

#Region "CustomerCodeRelatedOrganization.vb"
    ''' <summary>
    ''' Permission keys for customer code related organizations. The layout matches
    ''' CustomerCodeRelatedAccount: six basic keys and an empty sub-action list.
    ''' </summary>
    Public Class CustomerCodeRelatedOrganization
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        ''' <summary>
        ''' A literal that must match the key prefix "CustomerCodeRelatedOrganization." used below.
        ''' </summary>
        Public Const ClassName As String = "CustomerCodeRelatedOrganization"

#Region "BasicActions"
        ''' <summary>
        ''' Declaration order has no effect; which keys reach an action table is decided by the
        ''' calls in GetAllActions and GetSubActions.
        ''' </summary>
        Public Const Insert As String = "CustomerCodeRelatedOrganization.INSERT"
        Public Const InsertBegin As String = "CustomerCodeRelatedOrganization.INSERT.BEGIN"
        Public Const Update As String = "CustomerCodeRelatedOrganization.UPDATE"
        Public Const Delete As String = "CustomerCodeRelatedOrganization.DELETE"
        Public Const List As String = "CustomerCodeRelatedOrganization.LIST"
        Public Const [Select] As String = "CustomerCodeRelatedOrganization.SELECT"
#End Region 'BasicAction

        ''' <summary>
        ''' This returns the same Delete string that code referencing the constant directly would
        ''' use.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Not derived from the ClassName constant; the two agree only while the type keeps its
        ''' current name.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                ' Me.GetType.Name gives "CustomerCodeRelatedOrganization" here, the same text as
                ' ClassName.
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' With includeSubActions False, only AddBasicActionsToHashTable writes to the table before
        ''' it is returned.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            ' A local rather than a field, so concurrent calls on the same instance never share a
            ' table.
            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' Runs after the basic entries are in place, so anything later added to
                ' GetSubActions is written into a table that already holds them.
                GetSubActions(htbActions)
            End If

            ' The table is returned as built, with no copy or filtering.
            Return htbActions
        End Function

        ''' <summary>
        ''' No sub-actions are registered. A new sub-action constant needs an AddActionToHashTable
        ''' call here to appear in GetAllActions.
        ''' </summary>
        Private Sub GetSubActions(ByVal hstActions As Hashtable)
            ' ##Start SubActions
            ' ##End SubActions
        End Sub

#End Region 'IActionClass

    End Class
#End Region 'CustomerCodeRelatedOrganization.vb 

#Region "CustomerCodeRelatedOrderTrouble.vb"
    ''' <summary>
    ''' Permission keys for customer code related order troubles. It has the six basic keys and no
    ''' sub-actions.
    ''' </summary>
    Public Class CustomerCodeRelatedOrderTrouble
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        ''' <summary>
        ''' The group literal, repeated as the prefix of every key below.
        ''' </summary>
        Public Const ClassName As String = "CustomerCodeRelatedOrderTrouble"

#Region "BasicActions"
        ''' <summary>
        ''' Each verb gets its own key, so granting one, such as INSERT, says nothing in this code
        ''' about UPDATE or DELETE.
        ''' </summary>
        Public Const Insert As String = "CustomerCodeRelatedOrderTrouble.INSERT"
        Public Const InsertBegin As String = "CustomerCodeRelatedOrderTrouble.INSERT.BEGIN"
        Public Const Update As String = "CustomerCodeRelatedOrderTrouble.UPDATE"
        Public Const Delete As String = "CustomerCodeRelatedOrderTrouble.DELETE"
        Public Const List As String = "CustomerCodeRelatedOrderTrouble.LIST"
        Public Const [Select] As String = "CustomerCodeRelatedOrderTrouble.SELECT"
#End Region 'BasicAction

        ''' <summary>
        ''' DeleteKey returns "CustomerCodeRelatedOrderTrouble.DELETE", the value of Delete.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Built from the runtime type name on each read, with no caching.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' The table is local to the call, so results from earlier calls are never merged in.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' Reached only when includeSubActions is True; the call currently adds nothing
                ' because GetSubActions is empty.
                GetSubActions(htbActions)
            End If

            ' The returned table holds no entries beyond those written by
            ' AddBasicActionsToHashTable.
            Return htbActions
        End Function

        ''' <summary>
        ''' Empty, so passing True or False to GetAllActions differs only in what
        ''' AddBasicActionsToHashTable does with the flag.
        ''' </summary>
        Private Sub GetSubActions(ByVal hstActions As Hashtable)
            ' ##Start SubActions
            ' ##End SubActions
        End Sub

#End Region 'IActionClass

    End Class
#End Region 'CustomerCodeRelatedOrderTrouble.vb 

#Region "CustomerCodeTCOAssoc.vb"
    ''' <summary>
    ''' Permission keys for CustomerCodeTCOAssoc. It has the six basic keys, and the sub-action list
    ''' is empty.
    ''' </summary>
    Public Class CustomerCodeTCOAssoc
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        ''' <summary>
        ''' The literal must match the "CustomerCodeTCOAssoc." prefix of each key below.
        ''' </summary>
        Public Const ClassName As String = "CustomerCodeTCOAssoc"

#Region "BasicActions"
        ''' <summary>
        ''' The three segments INSERT, INSERT.BEGIN and the others after the dot follow the same
        ''' pattern as the sibling classes, so only the prefix tells these keys apart from theirs.
        ''' </summary>
        Public Const Insert As String = "CustomerCodeTCOAssoc.INSERT"
        Public Const InsertBegin As String = "CustomerCodeTCOAssoc.INSERT.BEGIN"
        Public Const Update As String = "CustomerCodeTCOAssoc.UPDATE"
        Public Const Delete As String = "CustomerCodeTCOAssoc.DELETE"
        Public Const List As String = "CustomerCodeTCOAssoc.LIST"
        Public Const [Select] As String = "CustomerCodeTCOAssoc.SELECT"
#End Region 'BasicAction

        ''' <summary>
        ''' Each property returns its matching constant, so the interface and the constants always
        ''' give the same strings.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Here Me.GetType.Name is "CustomerCodeTCOAssoc", and FormatVariableNameForDisplay
        ''' receives that text.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Passing False skips GetSubActions entirely; passing True also calls it, which currently
        ''' changes nothing here.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            ' A fresh Hashtable per call, never stored on the instance.
            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' A sub-action declared on this class needs both a constant and an
                ' AddActionToHashTable call in GetSubActions before this line has any effect.
                GetSubActions(htbActions)
            End If

            ' The caller is handed the table with every entry written during this call.
            Return htbActions
        End Function

        ''' <summary>
        ''' Registers nothing. Constants declared on this class appear in GetAllActions only if
        ''' added here.
        ''' </summary>
        Private Sub GetSubActions(ByVal hstActions As Hashtable)
            ' ##Start SubActions
            ' ##End SubActions
        End Sub

#End Region 'IActionClass

    End Class
#End Region 'CustomerCodeTCOAssoc.vb 

#Region "CustomerCodeNoticeMain.vb"
    ''' <summary>
    ''' Permission keys for customer code notices. It has the six basic keys plus one sub-action.
    ''' </summary>
    Public Class CustomerCodeNoticeMain
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        ''' <summary>
        ''' The group literal, repeated as the prefix of every key, including CreateNotification.
        ''' </summary>
        Public Const ClassName As String = "CustomerCodeNoticeMain"

#Region "BasicActions"
        ''' <summary>
        ''' The six basic keys mirror the sibling classes and differ only in the
        ''' "CustomerCodeNoticeMain." prefix.
        ''' </summary>
        Public Const Insert As String = "CustomerCodeNoticeMain.INSERT"
        Public Const InsertBegin As String = "CustomerCodeNoticeMain.INSERT.BEGIN"
        Public Const Update As String = "CustomerCodeNoticeMain.UPDATE"
        Public Const Delete As String = "CustomerCodeNoticeMain.DELETE"
        Public Const List As String = "CustomerCodeNoticeMain.LIST"
        Public Const [Select] As String = "CustomerCodeNoticeMain.SELECT"
#End Region 'BasicAction

        ''' <summary>
        ''' Grouped under the LIST key, so the full string is
        ''' "CustomerCodeNoticeMain.LIST.CreateNotification".
        ''' </summary>
        Public Const CreateNotification As String = "CustomerCodeNoticeMain.LIST.CreateNotification"

        ''' <summary>
        ''' Returns Delete, so DeleteKey and the constant give the same key.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Derived from the runtime type name on each read, independent of ClassName.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Trace: GetAllActions(True) forwards True to AddBasicActionsToHashTable and then adds
        ''' CreateNotification; GetAllActions(False) leaves CreateNotification out.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            ' Starts empty on every call, so CreateNotification is present only when this call
            ' adds it.
            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' Must come after AddBasicActionsToHashTable, because both write into the same
                ' htbActions instance that is returned below.
                GetSubActions(htbActions)
            End If

            ' This returns the table with the basic entries and, when requested, the single
            ' sub-action.
            Return htbActions
        End Function

        ''' <summary>
        ''' Adds CreateNotification for Client, Server and Service execution. It runs only when
        ''' includeSubActions is True.
        ''' </summary>
        Private Sub GetSubActions(ByVal hstActions As Hashtable)
            ' ##Start SubActions
            AddBasic.AddActionToHashTable(hstActions, CreateNotification, New Execute() {Execute.Client, Execute.Server, Execute.Service})
            ' ##End SubActions
        End Sub

#End Region 'IActionClass

    End Class
#End Region 'CustomerCodeNoticeMain.vb 

#Region "CustomerCodeEmailSendTo.vb"
    ''' <summary>
    ''' Permission keys for customer code e-mail recipients. It has the six basic keys and no
    ''' sub-actions.
    ''' </summary>
    Public Class CustomerCodeEmailSendTo
        Implements IActionClass
        Implements IActionBasic

#Region "IActionClass"

        ''' <summary>
        ''' A literal, kept equal to the "CustomerCodeEmailSendTo." prefix of the keys below.
        ''' </summary>
        Public Const ClassName As String = "CustomerCodeEmailSendTo"

#Region "BasicActions"
        ''' <summary>
        ''' The six keys share the class prefix and the upper-case verbs used throughout the
        ''' namespace.
        ''' </summary>
        Public Const Insert As String = "CustomerCodeEmailSendTo.INSERT"
        Public Const InsertBegin As String = "CustomerCodeEmailSendTo.INSERT.BEGIN"
        Public Const Update As String = "CustomerCodeEmailSendTo.UPDATE"
        Public Const Delete As String = "CustomerCodeEmailSendTo.DELETE"
        Public Const List As String = "CustomerCodeEmailSendTo.LIST"
        Public Const [Select] As String = "CustomerCodeEmailSendTo.SELECT"
#End Region 'BasicAction

        ''' <summary>
        ''' Read-only and tied to the Delete constant, so the DELETE key can only be changed by
        ''' editing that literal.
        ''' </summary>
        Public ReadOnly Property DeleteKey As String Implements CoreBase.ActionBase.IActionBasic.DeleteKey
            Get
                Return Delete
            End Get
        End Property

        Public ReadOnly Property InsertBeginKey As String Implements CoreBase.ActionBase.IActionBasic.InsertBeginKey
            Get
                Return InsertBegin
            End Get
        End Property

        Public ReadOnly Property InsertKey As String Implements CoreBase.ActionBase.IActionBasic.InsertKey
            Get
                Return Insert
            End Get
        End Property

        Public ReadOnly Property ListKey As String Implements CoreBase.ActionBase.IActionBasic.ListKey
            Get
                Return List
            End Get
        End Property

        Public ReadOnly Property SelectKey As String Implements CoreBase.ActionBase.IActionBasic.SelectKey
            Get
                Return [Select]
            End Get
        End Property

        Public ReadOnly Property UpdateKey As String Implements CoreBase.ActionBase.IActionBasic.UpdateKey
            Get
                Return Update
            End Get
        End Property

        ''' <summary>
        ''' Here Me.GetType.Name is "CustomerCodeEmailSendTo", the same text as ClassName.
        ''' </summary>
        Public ReadOnly Property ActionGroupName As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' The flag goes both to AddBasicActionsToHashTable and to the test below, so the two steps
        ''' act on the same request.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements CoreBase.ActionBase.IActionClass.GetAllActions

            ' A new local Hashtable, so separate calls never see each other's entries.
            Dim htbActions As New Hashtable

            ' ##Start Basic
            AddBasic.AddBasicActionsToHashTable(htbActions, Me, includeSubActions)
            ' ##End Basic

            If includeSubActions = True Then
                ' Kept so that entries later added to GetSubActions are registered without editing
                ' this method.
                GetSubActions(htbActions)
            End If

            ' The only reference to this table goes to the caller.
            Return htbActions
        End Function

        ''' <summary>
        ''' Empty, so GetAllActions(True) holds only the entries from AddBasicActionsToHashTable.
        ''' </summary>
        Private Sub GetSubActions(ByVal hstActions As Hashtable)
            ' ##Start SubActions
            ' ##End SubActions
        End Sub

#End Region 'IActionClass

    End Class
#End Region 'CustomerCodeEmailSendTo.vb 

End Namespace
