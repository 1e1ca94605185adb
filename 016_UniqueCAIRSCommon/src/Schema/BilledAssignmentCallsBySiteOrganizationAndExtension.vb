' Describes a bill-level summary table that holds call totals by site, organization, directory
' number, call type and type of service, built on BilledAssignmentCallSummaryBase. The overrides
' name the table, relate it to the bill, site, organization and type of service tables, index
' those keys and make GUID unique. FieldDef lazily builds a nested
' CallSummaryBySiteOrganizationAndExtension. It maps the base's generic Fn* accessors onto this
' table's Fields, including a real Directory_Number column. Only the authorization code accessor
' throws, with HasAuthorizationCodeField returning False.
Imports System

Imports Unique.CUtil.StringUtils
Imports System.Data
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBFieldCollection
Imports Unique.Utilities.DBField
Imports System.Runtime.InteropServices
Imports Unique.CAIRS.Common.Helpers

Namespace Schema

    Partial Public Class BilledAssignmentCallsBySiteOrganizationAndExtension
        Inherits BilledAssignmentCallSummaryBase

        Overrides ReadOnly Property TableName() As String
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Looks a column up by its enum name, so each Fields name must match a column name in
        ''' DBFields.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Example: Fn(Fields.Directory_Number) returns "Directory_Number"; with IncludeTableInName
        ''' True it returns the table name, a dot and "Directory_Number".
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strFn As String = WhichField.ToString

                If IncludeTableInName = True Then
                    strFn = TableName & "." & strFn
                End If

                Return strFn
            End Get
        End Property


        ''' <summary>
        ''' The bill link cascades on both rules. Site, organization and type of service use
        ''' Rule.None, so changes to those parent rows take no action on rows here.
        ''' </summary>
        Overrides Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet)
            BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, Fn(Fields.BilledHistoryGUID), Rule.Cascade, Rule.Cascade)
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)
            OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrgGUID), Rule.None, Rule.None)
            TypeOfService.RelateToGUID(dsNew, TableName, Fn(Fields.TypeOfServiceGUID), Rule.None, Rule.None)
        End Sub

        ''' <summary>
        ''' Indexes only the four foreign key columns; Directory_Number and Call_Type get no index
        ''' in this method.
        ''' </summary>
        Overrides Sub CreateIndexes(ByVal dsNew As System.Data.DataSet)
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SiteGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BilledHistoryGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.OrgGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.TypeOfServiceGUID)})
        End Sub

        ''' <summary>
        ''' Only GUID is made unique, as a nonclustered constraint in the Billing file group; rows
        ''' sharing a bill, site, organization and directory number are not blocked by this method.
        ''' </summary>
        Overrides Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet)
            Dim AIC As New BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
            AIC.ClusteringOption = ClusterType.Nonclustered
            AIC.FileGroup = "Billing"
            AIC.SetFieldsToIndex(Fn(Fields.GUID))

            CreateUNIQUEConstraint(AIC)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return "Keeps track of the total cost of all calls on a bill, by site, organization, Directory_Number, call type, and type of service."
            End Get
        End Property


        ''' <summary>
        ''' Builds the mapping once, on first read, keeps it in m_fieldDef and returns the same
        ''' instance afterwards.
        ''' </summary>
        Public Overrides ReadOnly Property FieldDef As CallSummaryFieldDefinition
            Get
                If m_fieldDef Is Nothing Then
                    m_fieldDef = New CallSummaryBySiteOrganizationAndExtension(Me)
                End If
                Return m_fieldDef
            End Get
        End Property


        ''' <summary>
        ''' Adapter from the base's Fn* contract to this table's Fields; every column name it
        ''' returns comes from the owning schema's Fn.
        ''' </summary>
        Protected Class CallSummaryBySiteOrganizationAndExtension
            Inherits CallSummaryFieldDefinition

            Private m_schSummaryByExtension As BilledAssignmentCallsBySiteOrganizationAndExtension

            ''' <summary>
            ''' The owner is stored before InitializeFieldCollection runs, so any Fn* override
            ''' reached during that call can already resolve column names.
            ''' </summary>
            Friend Sub New(ByVal p_schSummaryByExtension As BilledAssignmentCallsBySiteOrganizationAndExtension)
                MyBase.New(p_schSummaryByExtension)
                m_schSummaryByExtension = p_schSummaryByExtension
                InitializeFieldCollection()
            End Sub
            Public Overrides ReadOnly Property FnBilledHistoryGUID As String
                Get
                    Return m_schSummaryByExtension.Fn(Fields.BilledHistoryGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property FnCallCount As String
                Get
                    Return m_schSummaryByExtension.Fn(Fields.Call_Count)
                End Get
            End Property

            Public Overrides ReadOnly Property FnCallType As String
                Get
                    Return m_schSummaryByExtension.Fn(Fields.Call_Type)
                End Get
            End Property

            ''' <summary>
            ''' Unlike the site-and-organization summary, this table does have a directory number
            ''' column, so this getter returns a name instead of throwing.
            ''' </summary>
            Public Overrides ReadOnly Property FnDirectoryNumber As String
                Get
                    Return m_schSummaryByExtension.Fn(Fields.Directory_Number)
                End Get
            End Property

            Public Overrides ReadOnly Property FnGUID As String
                Get
                    Return m_schSummaryByExtension.Fn(Fields.GUID)
                End Get
            End Property

            Public Overrides ReadOnly Property FnOrgGUID As String
                Get
                    Return m_schSummaryByExtension.Fn(Fields.OrgGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property FnSiteGUID As String
                Get
                    Return m_schSummaryByExtension.Fn(Fields.SiteGUID)
                End Get
            End Property

            ''' <summary>
            ''' The base's total cost name resolves to the Total_Cost column.
            ''' </summary>
            Public Overrides ReadOnly Property FnTotalCost As String
                Get
                    Return m_schSummaryByExtension.Fn(Fields.Total_Cost)
                End Get
            End Property

            Public Overrides ReadOnly Property FnMissionFundedCost As String
                Get
                    Return m_schSummaryByExtension.Fn(Fields.Mission_Funded_Cost)
                End Get
            End Property

            Public Overrides ReadOnly Property FnTotalMinutes As String
                Get
                    Return m_schSummaryByExtension.Fn(Fields.Total_Minutes)
                End Get

            End Property

            Public Overrides ReadOnly Property FnTypeOfServiceGUID As String
                Get
                    Return m_schSummaryByExtension.Fn(Fields.TypeOfServiceGUID)
                End Get
            End Property

            ''' <summary>
            ''' This table has no authorization code column, so the getter throws; callers should
            ''' check HasAuthorizationCodeField first.
            ''' </summary>
            Public Overrides ReadOnly Property FnAuthorizationCode As String
                Get
                    Throw FieldNotImplementedException("FnAuthorizationCode")
                End Get
            End Property

            Public Overrides ReadOnly Property HasAuthorizationCodeField As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Column names for this table, read through Fn and DBFieldItem; renaming a member changes
        ''' the column name it resolves to.
        ''' </summary>
        Public Enum Fields
            BilledHistoryGUID
            SiteGUID
            OrgGUID
            TypeOfServiceGUID
            GUID
            Mission_Funded_Cost
            Directory_Number
            Call_Type
            Total_Cost
            Call_Count
            Total_Minutes
        End Enum
    End Class

End Namespace
