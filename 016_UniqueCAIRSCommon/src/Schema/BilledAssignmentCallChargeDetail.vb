' Defines the column layout, uniqueness rule, foreign key and index of the per-call billed charge
' table, and exposes its columns through the Fields enum. DBFields builds the column collection
' once, on first read, through GetFields. The default DBFieldItem property and Fn both turn a
' Fields member into its column name, so each enum name must match the name given to its DBField.
' The three Create methods look up the table in the passed DataSet by TableName, so that table
' must already be in the DataSet when they run.
Imports System

Imports Unique.CUtil.StringUtils
Imports System.Data
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBFieldCollection
Imports Unique.Utilities.DBField
Imports System.Runtime.InteropServices
Imports Unique.CAIRS.Common.Helpers

Namespace Schema

    Partial Public Class BilledAssignmentCallChargeDetail
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Builds a new metadata object on every call and lists two action class names in it,
        ''' BillingAccount and BilledAssignmentAccount.
        ''' </summary>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim p_objProperties As New DBSchema.MetaSchemaProperties

            p_objProperties.ActionClass.Add("BillingAccount")
            p_objProperties.ActionClass.Add("BilledAssignmentAccount")

            Return p_objProperties
        End Function

        ''' <summary>
        ''' Shadows hides any inherited member with the same name; this one supplies the interface's
        ''' table-or-view name from TblName.
        ''' </summary>
        Public Shadows ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Cache for the column collection; it stays Nothing until DBFields first runs GetFields.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Member names double as column names, because GetFields, Fn and DBFieldItem all use
        ''' ToString on them.
        ''' </summary>
        Enum Fields
            CallRecordGUID
            BilledHistoryGUID
            Cost
            Mission_Funded_Cost
            BilledAssignmentGUID
            CostDetailGUID
            Reimbursable
        End Enum

        ''' <summary>
        ''' Each call puts a brand-new collection into m_DbFields and also returns it, so a second
        ''' call would discard any change made to the earlier collection; DBFields calls it only
        ''' while the cache is Nothing.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' The first four columns pass True and the FromForeignKeyOrCreateNew default; the last
            ' three pass False and no default.
            m_DbFields.Add(New DBField(TableName,
                                       Fields.CallRecordGUID.ToString,
                                       True,
                                       GetType(System.Guid),
                                       p_fieldDefaultValue:=DbFieldDefault.FromForeignKeyOrCreateNew,
                                       p_fieldDescription:="The call that these charges are related to."))

            m_DbFields.Add(New DBField(TableName,
                                       Fields.BilledHistoryGUID.ToString,
                                       True,
                                       GetType(System.Guid),
                                       p_fieldDefaultValue:=DbFieldDefault.FromForeignKeyOrCreateNew,
                                       p_fieldDescription:="The bill that this call is related to."))

            m_DbFields.Add(New DBField(TableName,
                                       Fields.Cost.ToString,
                                       True,
                                       GetType(System.Decimal),
                                       p_fieldDefaultValue:=DbFieldDefault.FromForeignKeyOrCreateNew,
                                       p_fieldDescription:="The billed reimbursable cost for this call."))

            m_DbFields.Add(New DBField(TableName,
                                       Fields.Mission_Funded_Cost.ToString,
                                       True,
                                       GetType(System.Decimal),
                                       p_fieldDefaultValue:=DbFieldDefault.FromForeignKeyOrCreateNew,
                                       p_fieldDescription:="The billed mission-funded cost for this call."))

            m_DbFields.Add(New DBField(TableName, Fields.BilledAssignmentGUID.ToString, False, GetType(System.Guid), p_fieldDescription:="The billed assignment the call was charged to."))
            m_DbFields.Add(New DBField(TableName, Fields.CostDetailGUID.ToString, False, GetType(System.Guid), p_fieldDescription:="The cost detail the charge came from."))
            m_DbFields.Add(New DBField(TableName, Fields.Reimbursable.ToString, False, GetType(System.Boolean), p_fieldDescription:="Whether the charge is reimbursable."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazy: the first read builds the collection, and later reads return that same instance.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Allows at most one row per call record; a second charge row with the same
            ' CallRecordGUID violates this constraint.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CallRecordGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both rules are Cascade, so deleting or rekeying a billed history row carries through
            ' to its charge rows in this table.
            BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, Fn(Fields.BilledHistoryGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique because one bill holds many calls; supports finding every charge row for
            ' a bill.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BilledHistoryGUID)})
        End Sub

        ''' <summary>
        ''' Default property, so schema(Fields.Cost) returns the Cost DBField by looking up the enum
        ''' name in DBFields.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Example: Fn(Fields.Cost) returns "Cost"; Fn(Fields.Cost, True) returns the table name, a
        ''' dot and "Cost".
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

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of the costs for each call that is billed."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

    End Class

End Namespace
