' Describes the detail table for partial billing account and funded program transfer resolutions,
' with one row for each account or program resolved under a main resolution record. Each row is
' tied to its main record by TransferResolutionMainGUID, with cascading delete and update. The
' account and program are kept both as text and as GUIDs. The GUIDs have indexes but no foreign
' keys, so the rows stay valid after the original account or program is deleted. Column names come
' straight from the Fields enum, so Fn does not depend on the column cache.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
    ''' <summary>
    ''' Details of a specific billing account and/or funded program transfer.
    ''' </summary>
    Partial Public Class BillingFundedProgramPartialTransferResolutionDetail
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "Properties"
        ''' <summary>
        ''' The only action class registered is the billing account one. No work order attachment
        ''' setting is made.
        ''' </summary>
        Public Overridable Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim table As New MetaSchemaProperties
            table.ActionClass.Add(NameOf(BillingAccount))
            Return table
        End Function

        Public Overridable ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds and re-caches the columns on every call. DBFields calls it only when m_DbFields
        ''' is Nothing.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ''the m_DbFields is cached so multiple schemas instances (views) will be better performance wise
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.TransferResolutionMainGUID.ToString, True, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.DataEntry, _
                                      p_fieldDescription:="Relates back to the main transfer resolution record so that transfers can be easily be grouped together into reports."))
            m_DbFields.Add(New DBField(TableName, Fields.Historical_Account_Number.ToString, True, GetType(String), 255, Unique.Utilities.DbFieldDefault.DataEntry, _
                                      p_fieldDescription:="The billing account that the transfer resolution was for."))
            ' A plain GUID column with no relationship object, so a join to the account works only
            ' while that account row still exists.
            m_DbFields.Add(New DBField(TableName, Fields.HistoricalBillingAccountGUID.ToString, True, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.DataEntry, _
                                      p_fieldDescription:="Historical reference to the original account.  Can be used for joining if the original account still exists."))
            m_DbFields.Add(New DBField(TableName, Fields.Historical_Funded_Program.ToString, True, GetType(String), 255, Unique.Utilities.DbFieldDefault.DataEntry, _
                                      p_fieldDescription:="The funded program that the transfer resolution was for."))
            m_DbFields.Add(New DBField(TableName, Fields.HistoricalBillingFundedProgramGUID.ToString, True, GetType(Guid), 0, Unique.Utilities.DbFieldDefault.DataEntry, _
                                      p_fieldDescription:="Historical reference to the original funded program.  Can be used for joining if the original account still exists."))
            m_DbFields.Add(New DBField(TableName, Fields.Total_Account_Resolved_Cost.ToString, True, GetType(Decimal), 0, Unique.Utilities.DbFieldDefault.DataEntry, _
                                      p_fieldDescription:="The total cost resolved for this transfer."))
            m_DbFields.Add(New DBField(TableName, Fields.Total_Account_Foreign_Currency_Resolved_Cost.ToString, False, GetType(Decimal), 0, Unique.Utilities.DbFieldDefault.DataEntry, _
                                      p_fieldDescription:="The total cost resolved for this transfer, in foreign currency."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Collection of db fields (columns in this case) for this table.
        ''' </summary>
        Public Overridable ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The column list is built on first access and reused after that. Fn in this class
                ' does not read it, so the constraint and index builders do not fill it either.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' The target table must already be in dsNew, since Tables(TableName) gives Nothing for
            ' a missing table.
            dsNew.Tables(TableName).CreateUNIQUEConstraint(Fn(Fields.GUID))
        End Sub

        ''' <summary>
        ''' Maintains the relationships for the table.
        ''' </summary>
        ''' <param name="dsNew"></param>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Unlike AuthorizationCode, this link is made without first checking that the parent
            ' table exists, so the main resolution table must be in dsNew. With Cascade, deleting
            ' or rekeying a main record deletes or rekeys its detail rows.
            BillingFundedProgramPartialTransferResolutionMain.RelateToGUID(dsNew, TableName, Fn(Fields.TransferResolutionMainGUID), Data.Rule.Cascade, Data.Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Insert any automatic indexes here.
        ''' </summary>
        ''' <param name="dsNew"></param>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' One index for grouping details under their main record, and one for each historical
            ' reference used in joins.
            dsNew.Tables(TableName).CreateIndexNonUnique(Fn(Fields.TransferResolutionMainGUID))
            dsNew.Tables(TableName).CreateIndexNonUnique(Fn(Fields.HistoricalBillingAccountGUID))
            dsNew.Tables(TableName).CreateIndexNonUnique(Fn(Fields.HistoricalBillingFundedProgramGUID))
        End Sub

        ''' <summary>
        ''' Returns the DBField of the given field to the calling procedure (if you need to change something specific to the field)
        ''' </summary>
        Default Public Overridable ReadOnly Property DBFieldItem(ByVal WhichField As BillingFundedProgramPartialTransferResolutionDetail.Fields) As DBField
            Get
                ' Keyed by the enum member's name, so each Fields member needs a column of the
                ' same name in GetFields.
                Return DBFields(WhichField.ToString)
            End Get
        End Property
#End Region

        Public Overridable ReadOnly Property Fn(ByVal WhichField As BillingFundedProgramPartialTransferResolutionDetail.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Uses the enum text directly rather than a PermName, so Fn(Fields.GUID, True)
                ' gives TableName & ".GUID" without reading the field list.
                Dim result As String = WhichField.ToString
                If IncludeTableInName Then
                    result = TableName & "." & result
                End If
                Return result
            End Get
        End Property

#Region "attributes of the table from IClsDBSchema"
        Public Overridable ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public Overridable ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Explicit parameterless constructor. GUIDRelationship-style callers and the framework can
        ''' create an instance without arguments.
        ''' </summary>
        Public Sub New()

        End Sub
#End Region

    End Class
End Namespace
