' Defines the OrganizationAccountAssoc action group, which supports only update, list and an
' account search. Through IActionBasic it supplies real Update and List keys and String.Empty for
' delete, insert, begin-insert and select. The search key is registered only when sub-actions are
' requested, and IActionAccountAssociation also exposes it. The account association schema is
' created once per instance and returned through that interface. Two display-key lists, one for
' the plain list and one for search, are created on first use.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    Public Class OrganizationAccountAssoc
        Implements IActionClass
        Implements IActionBasic
        Implements IActionAccountAssociation

        Public Const ClassName = "OrganizationAccountAssoc"

        Public Const Update As String = ClassName & ".UPDATE"
        Public Const List As String = ClassName & ".LIST"
        ''' <summary>
        ''' Built on List, giving "OrganizationAccountAssoc.LIST.Search".
        ''' </summary>
        Public Const ListSearchAccount As String = List & ".Search"

        ''' <summary>
        ''' Delete, InsertBegin, Insert and Select return String.Empty here. These empty values are
        ''' what this object offers through IActionBasic when it is passed to
        ''' AddBasicActionsToHashTable.
        ''' </summary>
        Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
            Get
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
                Return Update
            End Get
        End Property

        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Basic keys come from the helper. The search key is added on top only with sub-actions,
        ''' so with False the table has no search entry.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            AddBasicActionsToHashTable(hstActions, Me, includeSubActions)

            If includeSubActions Then
                AddActionToHashTable(hstActions, ListSearchAccount, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If

            Return hstActions
        End Function

        ''' <summary>
        ''' Created on the first read and then reused for the lifetime of this object.
        ''' </summary>
        Public ReadOnly Property DisplayList() As Common.Display.Keys.OrganizationAccountAssoc.DisplayList
            Get
                If m_displayList Is Nothing Then
                    m_displayList = New Display.Keys.OrganizationAccountAssoc.DisplayList
                End If
                Return m_displayList
            End Get
        End Property
        Private m_displayList As Common.Display.Keys.OrganizationAccountAssoc.DisplayList

        ''' <summary>
        ''' A separate display list for the search action, cached on its own in m_displayListSearch
        ''' and created on first read.
        ''' </summary>
        Public ReadOnly Property DisplayListSearch() As Common.Display.Keys.OrganizationAccountAssoc.DisplayListSearch
            Get
                If m_displayListSearch Is Nothing Then
                    m_displayListSearch = New Display.Keys.OrganizationAccountAssoc.DisplayListSearch
                End If

                Return m_displayListSearch
            End Get
        End Property
        Private m_displayListSearch As Common.Display.Keys.OrganizationAccountAssoc.DisplayListSearch

        ''' <summary>
        ''' Returns the field created when the object is constructed, so every read on one instance
        ''' yields the same schema object. OrgTCOAssoc, in contrast, builds a new schema on each
        ''' read.
        ''' </summary>
        Public ReadOnly Property AccountAssociationSchema() As Common.Schema.Interfaces.IClsAccountAssociationSchema Implements IActionAccountAssociation.AccountAssociationSchema
            Get
                Return m_schAccountAssoc
            End Get
        End Property

        Public ReadOnly Property ListSearchAccountKey() As String Implements IActionAccountAssociation.ListSearchAccountKey
            Get
                Return ListSearchAccount
            End Get
        End Property

        ''' <summary>
        ''' Declared as the concrete Schema.BillingAccountOrgAssoc type but exposed only through the
        ''' interface-typed AccountAssociationSchema property.
        ''' </summary>
        Private m_schAccountAssoc As New Schema.BillingAccountOrgAssoc
    End Class
End Namespace
