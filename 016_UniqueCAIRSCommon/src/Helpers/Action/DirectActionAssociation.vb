Imports Unique.CAIRS.Common.Schema.Interfaces

' Direct associations: the organization or site row itself holds the GUID of the record it
' belongs to, in one of its own columns (a site's ResourceManagerGUID, for example), instead of a
' separate association table. The association list loads the organizations or sites with that
' column set to the record ("Field_Name" names the column), and new rows get the record's GUID in
' it; saving saves the organization or site rows themselves.

Namespace Helpers.Action.Organization

    ''' <summary>The organizations whose column recordGuidField holds the record's GUID.</summary>
    Public Class DirectActionAssociation
        Implements Global.Unique.CAIRS.Common.Actions.IActionOrganizationAssociation

        Private ReadOnly m_schema As DirectAssociationSchema

        Public Sub New(ByVal recordGuidField As Global.Unique.CAIRS.Common.Schema.OrgData.Fields)
            m_schema = New DirectAssociationSchema(recordGuidField.ToString())
        End Sub

        Public ReadOnly Property OrganizationAssociationSchema As IClsOrganizationAssociationSchema Implements Global.Unique.CAIRS.Common.Actions.IActionOrganizationAssociation.OrganizationAssociationSchema
            Get
                Return m_schema
            End Get
        End Property

        Public ReadOnly Property SelectOrganizationAssociationKey As String Implements Global.Unique.CAIRS.Common.Actions.IActionOrganizationAssociation.SelectOrganizationAssociationKey
            Get
                Return Global.Unique.CAIRS.Common.Actions.Organization.List
            End Get
        End Property

        Public ReadOnly Property UpdateOrganizationAssociationKey As String Implements Global.Unique.CAIRS.Common.Actions.IActionOrganizationAssociation.UpdateOrganizationAssociationKey
            Get
                Return Global.Unique.CAIRS.Common.Actions.Organization.Update
            End Get
        End Property

        ''' <summary>The organization table: its own GUID, and the column that holds the record's GUID.</summary>
        Private Class DirectAssociationSchema
            Implements IClsOrganizationAssociationSchema

            Private ReadOnly m_recordGuidFieldName As String

            Public Sub New(ByVal recordGuidFieldName As String)
                m_recordGuidFieldName = recordGuidFieldName
            End Sub

            Public ReadOnly Property TableName As String Implements IClsOrganizationAssociationSchema.TableName
                Get
                    Return Global.Unique.CAIRS.Common.Schema.OrgData.TblName
                End Get
            End Property

            Public ReadOnly Property RecordGuidFieldName As String Implements IClsOrganizationAssociationSchema.RecordGuidFieldName
                Get
                    Return m_recordGuidFieldName
                End Get
            End Property

            Public ReadOnly Property OrganizationGuidFieldName As String Implements IClsOrganizationAssociationSchema.OrganizationGuidFieldName
                Get
                    Return Global.Unique.CAIRS.Common.Schema.OrgData.Fields.GUID.ToString()
                End Get
            End Property
        End Class

    End Class

End Namespace

Namespace Helpers.Action.Site

    ''' <summary>The sites whose column recordGuidField holds the record's GUID.</summary>
    Public Class DirectActionAssociation
        Implements Global.Unique.CAIRS.Common.Actions.IActionSiteAssociation

        Private ReadOnly m_schema As DirectAssociationSchema

        Public Sub New(ByVal recordGuidField As Global.Unique.CAIRS.Common.Schema.Site.Fields)
            m_schema = New DirectAssociationSchema(recordGuidField.ToString())
        End Sub

        Public ReadOnly Property SiteAssociationSchema As IClsSiteAssociationSchema Implements Global.Unique.CAIRS.Common.Actions.IActionSiteAssociation.SiteAssociationSchema
            Get
                Return m_schema
            End Get
        End Property

        Public ReadOnly Property SelectSiteAssociationKey As String Implements Global.Unique.CAIRS.Common.Actions.IActionSiteAssociation.SelectSiteAssociationKey
            Get
                Return Global.Unique.CAIRS.Common.Actions.Site.List
            End Get
        End Property

        Public ReadOnly Property UpdateSiteAssociationKey As String Implements Global.Unique.CAIRS.Common.Actions.IActionSiteAssociation.UpdateSiteAssociationKey
            Get
                Return Global.Unique.CAIRS.Common.Actions.Site.Update
            End Get
        End Property

        ''' <summary>The site table: its own GUID, and the column that holds the record's GUID.</summary>
        Private Class DirectAssociationSchema
            Implements IClsSiteAssociationSchema

            Private ReadOnly m_recordGuidFieldName As String

            Public Sub New(ByVal recordGuidFieldName As String)
                m_recordGuidFieldName = recordGuidFieldName
            End Sub

            Public ReadOnly Property TableName As String Implements IClsSiteAssociationSchema.TableName
                Get
                    Return Global.Unique.CAIRS.Common.Schema.Site.TblName
                End Get
            End Property

            Public ReadOnly Property RecordGuidFieldName As String Implements IClsSiteAssociationSchema.RecordGuidFieldName
                Get
                    Return m_recordGuidFieldName
                End Get
            End Property

            Public ReadOnly Property SiteGuidFieldName As String Implements IClsSiteAssociationSchema.SiteGuidFieldName
                Get
                    Return Global.Unique.CAIRS.Common.Schema.Site.Fields.GUID.ToString()
                End Get
            End Property
        End Class

    End Class

End Namespace
