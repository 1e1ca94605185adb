' Describes a bill-level summary table that holds call totals by site, organization, call type and
' type of service, built on BilledAssignmentCallSummaryBase. The overrides name the table, relate
' it to the bill, site, organization and type of service tables, index those four keys and make
' GUID unique. FieldDef lazily builds a nested CallSummaryBySiteAndOrganization. It maps the
' base's generic Fn* accessors onto this table's Fields enum, so shared summary code can reach
' these columns without knowing the enum. The mapping has no directory number or authorization
' code column: those accessors throw, and the matching Has* flags return False.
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

    Partial Public Class BilledAssignmentCallsBySiteAndOrganization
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
        ''' Example: Fn(Fields.OrgGUID) returns "OrgGUID"; with IncludeTableInName True it returns
        ''' the table name, a dot and "OrgGUID".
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
        ''' Only the bill link cascades. Site, organization and type of service use Rule.None, so
        ''' changes to those parent rows take no action on the summary rows here.
        ''' </summary>
        Overrides Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet)
            BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, Fn(Fields.BilledHistoryGUID), Rule.Cascade, Rule.Cascade)
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)
            OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Fields.OrgGUID), Rule.None, Rule.None)
            TypeOfService.RelateToGUID(dsNew, TableName, Fn(Fields.TypeOfServiceGUID), Rule.None, Rule.None)
        End Sub

        ''' <summary>
        ''' Adds one single-column non-unique index for each of the four foreign key columns set up
        ''' in CreateForeignKeyConstraints.
        ''' </summary>
        Overrides Sub CreateIndexes(ByVal dsNew As System.Data.DataSet)
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SiteGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BilledHistoryGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.OrgGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.TypeOfServiceGUID)})
        End Sub

        ''' <summary>
        ''' GUID is the only column made unique here; this method adds no uniqueness over any
        ''' combination of bill, site, organization, call type and type of service.
        ''' </summary>
        Overrides Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet)
            Dim AIC As New BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
            ' Passes the nonclustered option and the Billing file group through
            ' BuildConstraintArgs to CreateUNIQUEConstraint.
            AIC.ClusteringOption = ClusterType.Nonclustered
            AIC.FileGroup = "Billing"
            AIC.SetFieldsToIndex(Fn(Fields.GUID))

            CreateUNIQUEConstraint(AIC)
        End Sub

        Public Overrides ReadOnly Property Description() As String
            Get
                Return "Keeps track of the total cost of all calls on a bill, by site, organization, call type, and type of service."
            End Get
        End Property

        ''' <summary>
        ''' Holds the field mapping once FieldDef has built it, so every later read returns the same
        ''' instance.
        ''' </summary>
        Private m_fieldDef As CallSummaryBySiteAndOrganization
        Public Overrides ReadOnly Property FieldDef As CallSummaryFieldDefinition
            Get
                If m_fieldDef Is Nothing Then
                    m_fieldDef = New CallSummaryBySiteAndOrganization(Me)
                End If
                Return m_fieldDef
            End Get
        End Property


        ''' <summary>
        ''' Adapter from the base's Fn* contract to this table's Fields; every column name it
        ''' returns comes from the owning schema's Fn.
        ''' </summary>
        Protected Class CallSummaryBySiteAndOrganization
            Inherits CallSummaryFieldDefinition

            Private m_schSummaryByExtension As BilledAssignmentCallsBySiteAndOrganization

            ''' <summary>
            ''' The owner is stored before InitializeFieldCollection runs, so any Fn* override
            ''' reached during that call already has a schema to read from.
            ''' </summary>
            Friend Sub New(ByVal p_schSummaryByExtension As BilledAssignmentCallsBySiteAndOrganization)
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
            ''' This table has no directory number column, so the getter throws; callers should
            ''' check HasDirectoryNumberField, which returns False, before reading it.
            ''' </summary>
            Public Overrides ReadOnly Property FnDirectoryNumber As String
                Get
                    Throw FieldNotImplementedException("FnDirectoryNumber")
                End Get
            End Property

            Public Overrides ReadOnly Property HasDirectoryNumberField As Boolean
                Get
                    Return False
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
            ''' This table has no authorization code column either; HasAuthorizationCodeField
            ''' returns False so callers can skip it.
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
            Total_Cost
            Mission_Funded_Cost
            Call_Count
            Total_Minutes
            Call_Type
        End Enum
    End Class

End Namespace
