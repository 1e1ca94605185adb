' Defines the Organization action group: the six basic keys plus fourteen extra keys for tree
' navigation, related lists, moves, association-based select and update, and PDF export. The basic
' keys reach callers through IActionBasic. GetAllActions first passes this object to
' AddBasicActionsToHashTable and then, only when sub-actions are requested, registers the fourteen
' extra keys through GetAllActions_AddSubActions. A display-key list for organization paths is
' created on first use and cached per instance.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    Public Class Organization
        Implements IActionClass
        Implements IActionBasic
        Public Const ClassName = "Organization"

        Public Const Insert As String = ClassName & ".INSERT"
        Public Const InsertBegin As String = Insert & ".BEGIN"
        Public Const Update As String = ClassName & ".UPDATE"
        Public Const Delete As String = ClassName & ".DELETE"
        Public Const List As String = ClassName & ".LIST"
        Public Const [Select] As String = ClassName & ".SELECT"

        ''' <summary>
        ''' Each extra key constant is paired with a ReadOnly instance field holding the same value,
        ''' so the key can be read statically or through an instance. None of these fields belongs
        ''' to IActionBasic.
        ''' </summary>
        Public Const ListRoot As String = List & ".Root"
        Public ReadOnly ListRootKey As String = ListRoot

        Public Const ListAllSubsBelowParent As String = List & ".AllSubsBelowParent"
        Public ReadOnly ListAllSubsBelowParentKey As String = ListAllSubsBelowParent

        Public Const ListChildren As String = List & ".Children"
        Public ReadOnly ListChildrenKey As String = ListChildren

        Public Const ListPeers As String = List & ".Peers"
        Public ReadOnly ListPeersKey As String = ListPeers

        ''' <summary>
        ''' Built on List, so its value is "Organization.LIST.ExportPDF", and it sits under the list
        ''' prefix.
        ''' </summary>
        Public Const ExportPDF As String = List & ".ExportPDF"
        Public ReadOnly ExportPDFKey As String = ExportPDF

        Public Const SelectByAssociation As String = [Select] & ".ByAssoc"
        Public ReadOnly SelectByAssociationKey As String = SelectByAssociation

        Public Const UpdateByAssociation As String = Update & ".ByAssoc"
        Public ReadOnly UpdateByAssociationKey As String = UpdateByAssociation

        ''' <summary>
        ''' Written as a literal instead of being built from ClassName. It equals ClassName &amp;
        ''' ".ChangeAllPeersToChildren" only while ClassName stays "Organization", and it has no
        ''' LIST or UPDATE segment.
        ''' </summary>
        Public Const ChangeAllPeersToChildren As String = "Organization.ChangeAllPeersToChildren"
        Public ReadOnly ChangeAllPeersToChildrenKey As String = ChangeAllPeersToChildren

        ''' <summary>
        ''' Move and MoveBegin extend Update, giving "Organization.UPDATE.Move" and
        ''' "Organization.UPDATE.MoveBegin". By contrast, InsertBegin appends ".BEGIN" to Insert.
        ''' </summary>
        Public Const Move As String = Update & ".Move"
        Public ReadOnly MoveKey As String = Move
        Public Const MoveBegin As String = Update & ".MoveBegin"
        Public ReadOnly MoveBeginKey As String = MoveBegin
        Public Const ListAll As String = List & ".All"
        Public ReadOnly ListAllKey As String = ListAll
        Public Const ListRelatedSets As String = List & ".Sets"
        Public ReadOnly ListRelatedSetsKey As String = ListRelatedSets
        Public Const ListRelatedCircuits As String = List & ".Circuits"
        Public ReadOnly ListRelatedCircuitsKey As String = ListRelatedCircuits
        Public Const ListRelatedWorkOrders As String = List & ".WorkOrders"
        Public ReadOnly ListRelatedWorkOrdersKey As String = ListRelatedWorkOrders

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
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' The basic keys are always added first. The fourteen extra keys follow only when
        ''' includeSubActions is True.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            'Standard actions that include one parameter, the Pk
            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then
                GetAllActions_AddSubActions(hstActions)
            End If

            Return hstActions
        End Function

        ''' <summary>
        ''' Created on the first read and kept in m_displayList, so later reads on the same
        ''' Organization object return that same instance.
        ''' </summary>
        Public ReadOnly Property DisplayList() As Common.Display.Keys.OrganizationPathWithAccountAssoc.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Common.Display.Keys.OrganizationPathWithAccountAssoc.DisplayList
                End If

                Return m_displayList
            End Get
        End Property
        Private m_displayList As Common.Display.Keys.OrganizationPathWithAccountAssoc.DisplayList

        ''' <summary>
        ''' Registers all fourteen extra constants, each with all three Execute values. A new extra
        ''' constant must also be added here, or it will not appear in GetAllActions.
        ''' </summary>
        Private Sub GetAllActions_AddSubActions(ByVal hstActions As Hashtable)
            AddActionToHashTable(hstActions, ListChildren, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, ListPeers, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, SelectByAssociation, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, UpdateByAssociation, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, ChangeAllPeersToChildren, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, ExportPDF, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, ListRoot, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, ListAllSubsBelowParent, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, ListAll, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, Move, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, MoveBegin, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, ListRelatedSets, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, ListRelatedCircuits, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, ListRelatedWorkOrders, New Execute() {Execute.Client, Execute.Server, Execute.Both})
        End Sub
    End Class
End Namespace
