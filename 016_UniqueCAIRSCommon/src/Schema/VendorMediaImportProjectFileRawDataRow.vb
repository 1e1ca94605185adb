Imports Unique.Utilities

Namespace Schema

    Partial Public Class VendorMediaImportProjectFileRawDataRow
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' The same two action class names are registered on the group and file tables.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim MetaProps As New Unique.Meta.DBSchema.MetaSchemaProperties
            MetaProps.ActionClass.Add("BillingAccount")
            MetaProps.ActionClass.Add("VendorInvoice")
            Return MetaProps
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return VendorMediaImportProjectFileRawDataRow.TblName
            End Get
        End Property

        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Required and related to the file table with cascading rules, so every raw row
            ' belongs to exactly one file.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.VendorMediaImportProjectFileGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.DefaultEmptyKey, , , , "The related vendor media import file where the import data came from."))
            ' Required but not part of any unique constraint, so this schema does not stop the
            ' same row number from appearing twice for one file.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Row_Number.ToString, True, GetType(Integer), , Utilities.DbFieldDefault.DefaultEmptyKey, , , , "The sequence number of row imported from this file."))


            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Row_Data.ToString, False, GetType(String), , Utilities.DbFieldDefault.DefaultEmptyString, , , , "The raw data of a imported row."))

            ' No foreign key is created for this column. It is only indexed, so its value is not
            ' checked against the group table here.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Import_Group_GUID.ToString, False, GetType(Guid), , Utilities.DbFieldDefault.DefaultEmptyString, , , , "Identifies the Import Project."))
            ' Marks rows that an import has already attempted. Failed_Status holds the reason when
            ' that attempt failed.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Import_Processed.ToString, False, GetType(Boolean), , Utilities.DbFieldDefault.DefaultEmptyString, , , , "Has it been tried to import"))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Failed_Status.ToString, False, GetType(String), , Utilities.DbFieldDefault.DefaultEmptyString, , , , "The falied status of the row during import.", ))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        'Helper function to create table constraints after the table has been created.
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is the only unique constraint on this table.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.Cascade for delete and update, so removing a file or changing its GUID carries
            ' over to its raw rows. The group and file relations use Rule.None instead.
            VendorMediaImportProjectFile.RelateToGuid(dsNew, TableName, Fn(Fields.VendorMediaImportProjectFileGUID), Rule.Cascade, Rule.Cascade)

        End Sub

        ' Creates the Table Indexes.  This must be called AFTER the table is created 
        ' even if the table already existed ( in the database ) and was not created.
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.VendorMediaImportProjectFileGUID))
            ' Allows raw rows to be found by import group without joining through the file table.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Import_Group_GUID))
        End Sub

        'Helper function to return fields in this table as a skinny string ( table name not included ).
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ' Helper function to return fields in this table as a skinny string
        ' The WhichField is a property from the parent class.
        ' The alias, if any, is prepended to the chosen field name.
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim str As String = Me(WhichField).PermName

                If IncludeTableInName Then
                    Return (TableName & "." & str)
                Else
                    Return str
                End If
            End Get
        End Property

        ' Helper function to return fields to be joined to another table in the form "JOINFIELD1 = JOINFIELD2"
        ' This is used in cases where the two Joined tables refer to the field by different names.  If they 
        ' have the same name, then the JOINFIELD1 form should be used.
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        'Returns an English language description of the Schema Class.
        'Typically used for developer reference and possible user documentation.
        Public ReadOnly Property Description() As String
            Get
                Return "Record for each raw imported data row"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                'Returns True if the Schema Class should be visible to the user.
                'Typically used to hide "Join" tables, used for non-intuitive linking scenarios.
                Return True
            End Get
        End Property

        Public Enum Fields
            GUID
            VendorMediaImportProjectFileGUID
            Row_Number
            Row_Data
            Import_Group_GUID
            Import_Processed
            Failed_Status
            Data
            VendorMediaImportFileGUID
            VendorMediaImportProjectFileRawDataRowPrimaryKey
            VendorMediaImportFileRawRowContent
            VendorMediaImportFileRawRowNumber
            PROJECT_GUID
            RawRowNumber
            Raw_Row_Data
            Processed
            VendorMediaImportProjectGroupGUID
            VendorMediaImportGUID
            FailedStatus
        End Enum
    End Class

End Namespace
