' Declares the action keys for linking billing accounts to organizations and maps them onto the
' organization-association interface. List doubles as the select key and Insert as the update key.
' Each read of the schema property returns a new schema object. GetAllActions registers its keys
' directly instead of using the basic-action helper.
#Region "Imports"
Imports Unique.CoreBase
#End Region

Namespace Actions
    Public Class BillingAccountOrgAssoc
        Implements ActionBase.IActionClass
        Implements IActionOrganizationAssociation
#Region "Public Constants"

        ''' <summary>
        ''' Prefix for the three keys; for example, List is "BillingAccountOrgAssoc.LIST".
        ''' </summary>
        Public Const ClassName As String = "BillingAccountOrgAssoc"
        Public Const List As String = ClassName & ".LIST"
        Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
        Public Const Insert As String = ClassName & ".INSERT"

#End Region
#Region "Implement IActionClass Interface"

        Public ReadOnly Property ActionGroupName() As String Implements ActionBase.IActionClass.ActionGroupName
            Get
                Return Utilities.StringManip.FormatVariableNameForDisplay(Me.GetType.Name)
            End Get
        End Property

        Public Function GetAllActions(ByVal includeSubActions As Boolean) As Collections.Hashtable Implements ActionBase.IActionClass.GetAllActions
            Dim h As New Collections.Hashtable
            ' List and Insert are always registered, whatever the flag says.
            AddBasic.AddActionToHashTable(h, List, Execute.UserBasic, Execute.SAAdmin, Execute.Dirprov)
            AddBasic.AddActionToHashTable(h, Insert, Execute.UserBasic, Execute.SAAdmin, Execute.Dirprov)
            ' InsertBegin is added only when sub-actions are requested, with the same three
            ' Execute values as the other two keys.
            If includeSubActions Then
                AddBasic.AddActionToHashTable(h, InsertBegin, Execute.UserBasic, Execute.SAAdmin, Execute.Dirprov)
            End If

            Return h
        End Function

        Public ReadOnly Property OrganizationAssociationSchema() As Schema.Interfaces.IClsOrganizationAssociationSchema Implements IActionOrganizationAssociation.OrganizationAssociationSchema
            Get
                ' A new Schema.BillingAccountOrgAssoc is created on each read, so two reads never
                ' return the same object.
                Return New Schema.BillingAccountOrgAssoc
            End Get
        End Property

        Public ReadOnly Property SelectOrganizationAssociationKey() As String Implements IActionOrganizationAssociation.SelectOrganizationAssociationKey
            Get
                Return List
            End Get
        End Property

        ''' <summary>
        ''' Updating an association is mapped to the Insert key, "BillingAccountOrgAssoc.INSERT",
        ''' because no UPDATE constant exists here.
        ''' </summary>
        Public ReadOnly Property UpdateOrganizationAssociationKey() As String Implements IActionOrganizationAssociation.UpdateOrganizationAssociationKey
            Get
                Return Insert
            End Get
        End Property

#End Region

    End Class
End Namespace
