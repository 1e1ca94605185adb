' Describes a bill-level summary table that holds call totals by call type and directory number,
' built on BilledAssignmentCallSummaryBase. It relates only to the bill and type of service
' tables. It allows one row per combination of bill, call type and directory number, and it also
' keeps GUID unique. RelateToGUID lets other schemas point a foreign key at that GUID. FieldDef
' lazily builds a nested CallSummaryByTypeAndExtensionFields that maps the base's Fn* accessors
' onto this table's Fields. The site, organization and authorization code accessors throw, and
' their Has* flags return False.
Imports Microsoft.VisualBasic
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

    Partial Public Class BilledAssignmentCallsByTypeAndExtension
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
        ''' True the table name and a dot come first.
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
        ''' Shared helper for other schemas: it links p_GUIDFieldToRelate in p_TableToRelate to this
        ''' table's GUID column. It creates a throwaway instance only to read TableName and Fn,
        ''' passes the rules through unchanged and sends an empty string in the argument between
        ''' them.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, _
                                               ByVal p_TableToRelate As String, _
                                               ByVal p_GUIDFieldToRelate As String, _
                                               ByVal DeleteRule As Rule, _
                                               ByVal UpdateRule As Rule)

            Dim schThis As New BilledAssignmentCallsByTypeAndExtension

            CreateForeignKey(p_dsNew, _
                                    p_TableToRelate, _
                                    schThis.TableName, _
                                    p_GUIDFieldToRelate, _
                                    schThis.Fn(BilledAssignmentCallsByTypeAndExtension.Fields.GUID), _
                                    DeleteRule, _
                                    "", _
                                    UpdateRule)

        End Sub


        ''' <summary>
        ''' The bill link cascades, so removing a bill removes its summary rows. The type of service
        ''' link uses Rule.None and takes no action on rows here.
        ''' </summary>
        Overrides Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet)
            BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, Fn(Fields.BilledHistoryGUID), Rule.Cascade, Rule.Cascade)
            TypeOfService.RelateToGUID(dsNew, TableName, Fn(Fields.TypeOfServiceGUID), Rule.None, Rule.None)
        End Sub

        ''' <summary>
        ''' Only TypeOfServiceGUID gets a plain index here; BilledHistoryGUID appears only as the
        ''' first column of the composite unique constraint below.
        ''' </summary>
        Overrides Sub CreateIndexes(ByVal dsNew As System.Data.DataSet)
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.TypeOfServiceGUID)})
        End Sub

        ''' <summary>
        ''' Adds two uniqueness rules: GUID alone, nonclustered in the Billing file group, and then
        ''' the bill, call type and directory number triple.
        ''' </summary>
        Overrides Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet)
            Dim AIC As New BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
            AIC.ClusteringOption = ClusterType.Nonclustered
            AIC.FileGroup = "Billing"
            AIC.SetFieldsToIndex(Fn(Fields.GUID))
            CreateUNIQUEConstraint(AIC)

            ' Example: one bill can hold rows for the same directory number under different call
            ' types, or for different directory numbers under one call type, but a repeat of all
            ' three values violates the constraint.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BilledHistoryGUID), Fn(Fields.Call_Type), Fn(Fields.Directory_Number)})
        End Sub


        Public Overrides ReadOnly Property Description() As String
            Get
                Return "Keeps track of the total cost of all calls on a bill, by call type and extension."
            End Get
        End Property


        ''' <summary>
        ''' Holds the field mapping once FieldDef has built it, so every later read returns the same
        ''' instance.
        ''' </summary>
        Private m_fieldDef As CallSummaryByTypeAndExtensionFields
        Public Overrides ReadOnly Property FieldDef As CallSummaryFieldDefinition
            Get
                If m_fieldDef Is Nothing Then
                    m_fieldDef = New CallSummaryByTypeAndExtensionFields(Me)
                End If
                Return m_fieldDef
            End Get
        End Property

        ''' <summary>
        ''' Adapter from the base's Fn* contract to this table's Fields; every column name it
        ''' returns comes from the owning schema's Fn.
        ''' </summary>
        Protected Class CallSummaryByTypeAndExtensionFields
            Inherits CallSummaryFieldDefinition

            Private m_schSummary As BilledAssignmentCallsByTypeAndExtension

            ''' <summary>
            ''' The owner is stored before InitializeFieldCollection runs, so any Fn* override
            ''' reached during that call can already resolve column names.
            ''' </summary>
            Friend Sub New(ByVal p_schSummary As BilledAssignmentCallsByTypeAndExtension)
                MyBase.New(p_schSummary)
                m_schSummary = p_schSummary
                InitializeFieldCollection()
            End Sub
            Public Overrides ReadOnly Property FnBilledHistoryGUID As String
                Get
                    Return m_schSummary.Fn(Fields.BilledHistoryGUID)
                End Get
            End Property

            Public Overrides ReadOnly Property FnCallCount As String
                Get
                    Return m_schSummary.Fn(Fields.Call_Count)
                End Get
            End Property

            Public Overrides ReadOnly Property FnCallType As String
                Get
                    Return m_schSummary.Fn(Fields.Call_Type)
                End Get
            End Property

            ''' <summary>
            ''' This table does have a directory number column, so the getter returns a name; the
            ''' base's HasDirectoryNumberField is not overridden here.
            ''' </summary>
            Public Overrides ReadOnly Property FnDirectoryNumber As String
                Get
                    Return m_schSummary.Fn(Fields.Directory_Number)
                End Get
            End Property

            Public Overrides ReadOnly Property FnGUID As String
                Get
                    Return m_schSummary.Fn(Fields.GUID)
                End Get
            End Property

            ''' <summary>
            ''' This table has no organization or site column, so the getter throws; callers should
            ''' check HasOrgGUIDField and HasSiteGUIDField first.
            ''' </summary>
            Public Overrides ReadOnly Property FnOrgGUID As String
                Get
                    Throw FieldNotImplementedException("FnOrgGUID")
                End Get
            End Property

            Public Overrides ReadOnly Property HasOrgGUIDField As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property FnSiteGUID As String
                Get
                    Throw FieldNotImplementedException("FnSiteGUID")
                End Get
            End Property

            Public Overrides ReadOnly Property HasSiteGUIDField As Boolean
                Get
                    Return False
                End Get
            End Property

            ''' <summary>
            ''' The base's total cost name resolves to the column named Cost, not Total_Cost, so
            ''' renaming Cost changes what shared summary code reads as the total.
            ''' </summary>
            Public Overrides ReadOnly Property FnTotalCost As String
                Get
                    Return m_schSummary.Fn(Fields.Cost)
                End Get
            End Property

            Public Overrides ReadOnly Property FnMissionFundedCost As String
                Get
                    Return m_schSummary.Fn(Fields.Mission_Funded_Cost)
                End Get
            End Property
            Public Overrides ReadOnly Property FnTotalMinutes As String
                Get
                    Return m_schSummary.Fn(Fields.Total_Minutes)
                End Get

            End Property

            Public Overrides ReadOnly Property FnTypeOfServiceGUID As String
                Get
                    Return m_schSummary.Fn(Fields.TypeOfServiceGUID)
                End Get
            End Property

            ''' <summary>
            ''' This table has no authorization code column; the getter throws and
            ''' HasAuthorizationCodeField returns False.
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
            TypeOfServiceGUID
            GUID
            Call_Type
            Directory_Number
            Cost
            Call_Count
            Total_Minutes
            Mission_Funded_Cost
        End Enum
    End Class

End Namespace
