Imports Unique.Utilities

Namespace Schema

    Partial Public Class VendorMediaImportProjectFile
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition

        'Implements the IClsChangedSchema interface that defines the changes to its schema in detail
        Implements IClsChangedSchema

        'Implements the IClsChangedSchema function that returns a list of table changes
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            ' A new list is built on every call.
            Dim ListOfChanges As New List(Of Utility.ChangeSchemaItem)

            ListOfChanges.Add(New Utility.ChangeSchemaItem("Error_Message", #1/25/2011#))
            ListOfChanges.Add(New Utility.ChangeSchemaItem("Error_Details", #1/25/2011#))

            Return ListOfChanges
        End Function

        ''' <summary>
        ''' The same two action class names are registered on the group and raw data row tables.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim MetaProps As New Unique.Meta.DBSchema.MetaSchemaProperties
            MetaProps.ActionClass.Add("BillingAccount")
            MetaProps.ActionClass.Add("VendorInvoice")
            Return MetaProps
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return VendorMediaImportProjectFile.TblName
            End Get
        End Property

        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' The group key and File_Name form a unique pair, so a file name can occur only once
            ' within a group.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.VendorMediaImportProjectGroupGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.DefaultEmptyKey, , , , "The related vendor media import project group."))
            ' No length is given here, unlike File_Name, which is limited to 255.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Local_File_Path.ToString, True, GetType(String), , Utilities.DbFieldDefault.DefaultEmptyString, , , , "The path the the import file from the client PC.", ))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.File_Name.ToString, True, GetType(String), 255, Utilities.DbFieldDefault.DefaultEmptyString, , , , "The name of the import file.", ))
            ' Not required, so a file that has not been imported yet can leave it empty.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Import_Date.ToString, False, GetType(DateTime), , Utilities.DbFieldDefault.DefaultEmptyString, , , , "The date when the file got imported.", ))
            ' Dropdown entries come from the Status enum. The column is a Byte, so only Status
            ' values from 0 to 255 can be stored.
            Dim drpdwnStatus As New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.VendorMediaImportProjectFile.Status))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Status.ToString, False, GetType(Byte), , Utilities.DbFieldDefault.DefaultEmptyKey, , , , "The current import status for this file.", , drpdwnStatus))
            ' The three counts and Total_Cost default to zero rather than empty, so an unprocessed
            ' file reads as zero. Nothing in this schema ties the imported and failed counts to
            ' the upload count.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Record_Upload_Count.ToString, False, GetType(Integer), , Utilities.DbFieldDefault.DefaultEmptyZero, , , , "The number of records uploaded from this file.", ))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Record_Import_Count.ToString, False, GetType(Integer), , Utilities.DbFieldDefault.DefaultEmptyZero, , , , "The number of records imported from this file.", ))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Import_Fail_Count.ToString, False, GetType(Integer), , Utilities.DbFieldDefault.DefaultEmptyZero, , , , "The number of failed records imported from this file.", ))
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Total_Cost.ToString, False, GetType(Decimal), , Utilities.DbFieldDefault.DefaultEmptyZero, , , , "The total charges for all records imported from this file.", ))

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
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

            ' group and file name must be unique
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.VendorMediaImportProjectGroupGUID), Fn(Fields.File_Name))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Rule.None, so deleting or rekeying a group does not touch its files. Raw rows,
            ' however, cascade from files.
            VendorMediaImportProjectGroup.RelateToGuid(dsNew, TableName, Fn(Fields.VendorMediaImportProjectGroupGUID), Rule.None, Rule.None)
        End Sub

        ' Creates the Table Indexes.  This must be called AFTER the table is created 
        ' even if the table already existed ( in the database ) and was not created.
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Index for listing the files of a group.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.VendorMediaImportProjectGroupGUID))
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
                Return "A single file to be imported in a vendor media import project."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                'Returns True if the Schema Class should be visible to the user.
                'Typically used to hide "Join" tables, used for non-intuitive linking scenarios.
                Return True
            End Get
        End Property

        Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
            Dim obj As New VendorMediaImportProjectFile
            ' A file is displayed by Local_File_Path, not by File_Name.
            Return New Unique.Utilities.DBField.SchemaRelationship(obj, Fields.GUID.ToString, Fields.Local_File_Path.ToString)
        End Function

        Friend Shared Sub RelateToGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_RelatedGuidFieldName As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            ' A temporary instance supplies the table name and GUID column for the referenced side
            ' of the foreign key.
            Dim schNew As New VendorMediaImportProjectFile
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, schNew.TableName, p_RelatedGuidFieldName, schNew.Fn(Fields.GUID), DeleteRule, , UpdateRule)
        End Sub

        Public Enum Fields
            GUID
            VendorMediaImportProjectGroupGUID
            Local_File_Path
            File_Name
            Import_Date
            Status
            Record_Upload_Count
            Record_Import_Count
            Import_Fail_Count
            Total_Cost
            Filename
            VendorMediaProjectGroupGUID
            OriginalFilePath
            TotalRowsImported
            InvalidRows
            TotalRows
            UnbilledRows
            VendorMediaImportProjectFileGroupGUID
            VendorMediaImportProjectFilePrimaryKey
            VendorMediaImportFileFileName
            VendorMediaImportFileFilePath
            VendorMediaImportFileStatus
            VendorMediaImportFileErrorCode
            VendorMediaImportFileLastDateAccess
            VendorMediaImportFileRowCountSource
            VendorMediaImportFileActionAlert
            ImportDate
            StatusEnum
            StartRow
            EndRow
            ChargeIDEnd
        End Enum
    End Class

End Namespace
