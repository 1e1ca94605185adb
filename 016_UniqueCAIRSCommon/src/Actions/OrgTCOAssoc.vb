' Defines the OrgTCOAssoc action keys and ties them to an organization association schema.
' GetAllActions registers the list and insert keys, and adds the begin-insert key only when
' sub-actions are requested; each key may execute on the client, the server or both. The
' IActionOrganizationAssociation properties reuse the same keys: reading an association maps to
' List and saving one maps to Insert.
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities

Namespace Actions
    Public Class OrgTCOAssoc
        Implements IActionClass
        Implements IActionOrganizationAssociation

        Public Const ClassName = "OrgTCOAssoc"
        Public Const List As String = ClassName & ".LIST"
        Public Const Insert As String = ClassName & ".INSERT"
        Public Const InsertBegin As String = Insert & ".BEGIN"

        Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
            Get
                Return StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        ''' <summary>
        ''' Additions run in a fixed order: List, then Insert, then InsertBegin only when
        ''' includeSubActions is True. With False, only List and Insert are registered.
        ''' </summary>
        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Hashtable Implements IActionClass.GetAllActions
            Dim hstActions As New Hashtable

            AddActionToHashTable(hstActions, List, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            AddActionToHashTable(hstActions, Insert, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            If includeSubActions Then
                AddActionToHashTable(hstActions, InsertBegin, New Execute() {Execute.Client, Execute.Server, Execute.Both})
            End If

            Return hstActions
        End Function

        ''' <summary>
        ''' Creates a new Common.Schema.OrgTCOAssoc on every read instead of caching one, so callers
        ''' never share an instance.
        ''' </summary>
        Public ReadOnly Property OrganizationAssociationSchema() As Common.Schema.Interfaces.IClsOrganizationAssociationSchema Implements IActionOrganizationAssociation.OrganizationAssociationSchema
            Get
                Return New Common.Schema.OrgTCOAssoc
            End Get
        End Property

        Public ReadOnly Property SelectOrganizationAssociationKey() As String Implements IActionOrganizationAssociation.SelectOrganizationAssociationKey
            Get
                Return List
            End Get
        End Property

        ''' <summary>
        ''' Saving an association uses the insert key, because this group declares no separate
        ''' update constant.
        ''' </summary>
        Public ReadOnly Property UpdateOrganizationAssociationKey() As String Implements IActionOrganizationAssociation.UpdateOrganizationAssociationKey
            Get
                Return Insert
            End Get
        End Property

    End Class
End Namespace
