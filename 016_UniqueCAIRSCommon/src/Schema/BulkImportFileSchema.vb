' Defines the database schema of three tables: bulk import projects, the files uploaded into each
' project, and a log of emails sent for a standard report process. Each class builds and caches a
' collection of typed field definitions. It also adds its unique constraints, indexes and foreign
' keys to a DataSet, finding its table in dsNew by TableName. Column names come from each class's
' Fields enum, and Fn and the default DBFieldItem property turn an enum value back into a name or
' a definition. File rows point at their project through BulkImportProject.RelateToGUID. The two
' import classes also list renamed and deleted columns through GetChanges.
Imports Unique.Utilities
Imports Unique.Utility
Imports Unique.Meta

Namespace Schema

    Partial Public Class BulkImportProject
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        ''' <summary>
        ''' Cache for the field definitions; it stays Nothing until DBFields is first read, then
        ''' holds the collection GetFields built.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Each member's name is used verbatim as a column name via ToString, so renaming a member
        ''' renames the column; GetChanges records such renames under the old name.
        ''' </summary>
        Public Enum Fields
            GUID
            Import_Project_Identifier
            Import_Type
            Existing_Record_Action
            Import_Project_Creation_Date_Time
            Import_Process_Notes
        End Enum

        ''' <summary>
        ''' Lists schema history for this table: each RenamedField pairs a former column name with
        ''' the current one, and each DeletedField names a column no longer defined. Current names
        ''' come from Fields.ToString, so they follow the enum.
        ''' </summary>
        Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

            Dim List As New List(Of ChangeSchemaItem)

            List.Add(ChangeSchemaItem.RenamedField("Standard_Set_Import_Project_Identifier", Fields.Import_Project_Identifier.ToString, #2021-06-28#))
            List.Add(ChangeSchemaItem.RenamedField("Standard_Set_Import_Project_Creation_Date_Time", Fields.Import_Project_Creation_Date_Time.ToString, #2021-06-28#))
            List.Add(ChangeSchemaItem.RenamedField("Standard_Set_Import_Process_Notes", Fields.Import_Process_Notes.ToString, #2021-06-28#))

            List.Add(ChangeSchemaItem.DeletedField("Conflicting_Billing_Action", #2021-11-16#))

            ' None of the columns deleted from here on appear in Fields or in GetFields.
            List.Add(ChangeSchemaItem.DeletedField("SwitchGUID", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("StandardSetTemplateGUID", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("SiteGUID", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("BuildingGUID", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("Floor", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("Room", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("CustomerCodeGUID", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("OrganizationGUID", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("SubscriberGUID", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("AccountGUID", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("Billing_Start_Date", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("Billing_End_Date", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("CellPhoneTypeGUID", #2021-11-16#))
            List.Add(ChangeSchemaItem.DeletedField("Publishing_Option", #2021-11-16#))



            Return List

        End Function
        ''' <summary>
        ''' Marks TblName and "BulkImportFile" as action classes and makes Import_Project_Identifier
        ''' the primary display field, the same column CreateTableConstraints keeps unique.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Properties As New Meta.DBSchema.MetaSchemaProperties

            Properties.ActionClass.Add(TblName)
            Properties.ActionClass.Add("BulkImportFile")
            Properties.PrimaryDisplayFieldList.Add(Fn(Fields.Import_Project_Identifier))
            Return Properties
        End Function

        ''' <summary>
        ''' Returns TblName, the name every constraint, index and foreign key in this class uses to
        ''' find its table in the DataSet.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds a fresh collection, stores it in m_DbFields and returns it, adding columns in the
        ''' enum's order. The Boolean after the column name is True for every column here except
        ''' Import_Process_Notes; 255 is passed as the identifier's length.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Import_Project_Identifier.ToString, True, GetType(String), 255, DbFieldDefault.ValueGiven, , , , "A unique identifier for this Bulk Import project."))
            ' Import_Type and Existing_Record_Action attach an enum dropdown manager over the DTO
            ' enums; only Import_Type sorts its choices by description. The Int16 and Byte column
            ' types bound the enum values that can be stored, e.g. Byte holds 0 to 255.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Import_Type.ToString, True, GetType(Int16), , DbFieldDefault.UseDefaultForType, , , , "The type of import.", , New DBField.EnumDropdownManagerClass(Of DTO.Table.BulkImportProject.ImportType) With {.EnumDropDownSort = EnumSortOption.ByDescription}))

            m_DbFields.Add(New DBField(Me.TableName, Fields.Existing_Record_Action.ToString, True, GetType(Byte), , DbFieldDefault.UseDefaultForType, , , , "Determines the action taken when an imported record already exists.", , New DBField.EnumDropdownManagerClass(Of DTO.Table.BulkImportProject.ExistingRecordAction)))


            m_DbFields.Add(New DBField(Me.TableName, Fields.Import_Project_Creation_Date_Time.ToString, True, GetType(Date), , DbFieldDefault.ValueGiven, , , , "The date and time that the import project was created."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Import_Process_Notes.ToString, False, GetType(String), , DbFieldDefault.ValueGiven, , , , "System-generated notes containing generate information related to the bulk import process."))
            Return m_DbFields

        End Function

        ''' <summary>
        ''' Builds the collection on first read only; later reads return the same instance, so
        ''' changes made to a DBField last for this object's lifetime. Each new instance, such as
        ''' those made in RelateToGUID, builds its own.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Two separate single-column unique constraints: no two projects may share a GUID, and no
        ''' two may share an identifier string.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.Import_Project_Identifier))
        End Sub

        ''' <summary>
        ''' Adds nothing: the project table holds no reference to another table, and file rows point
        ''' at it instead.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

            ' Non-unique, so several projects may carry the same creation timestamp.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.Import_Project_Creation_Date_Time))

        End Sub

        ''' <summary>
        ''' Default property, so schema(Fields.GUID) returns the DBField named after that enum
        ''' member; it reads through DBFields, so the collection is built on first use.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property


        ''' <summary>
        ''' Example: Fn(Fields.GUID) gives "GUID", while Fn(Fields.GUID, True) gives TblName
        ''' followed by ".GUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = WhichField.ToString
                If IncludeTableInName Then strName = Me.TableName & "." & strName
                Return strName
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Tracks standard import projects.  Multiple files can be included in a project, with each file having a different template."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#Region " Relationship code "

        ''' <summary>
        ''' Shared helper for other schema classes' CreateForeignKeyConstraints. It makes a
        ''' throwaway instance only to read TableName and the GUID column name. It then adds a
        ''' foreign key from p_GUIDFieldToRelate in p_TableToRelate to this table's GUID, using the
        ''' given delete and update rules.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim Standards As New BulkImportProject
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Standards.TableName, p_GUIDFieldToRelate, Standards.Fn(Fields.GUID), DeleteRule, , UpdateRule)
        End Sub
        ''' <summary>
        ''' Pairs this table's GUID key with Import_Project_Identifier and
        ''' Import_Project_Creation_Date_Time, the columns listed alongside it for a related
        ''' project.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim Standards As New BulkImportProject
            Return New DBField.SchemaRelationship(Standards, BulkImportProject.Fields.GUID.ToString,
                                                  {
BulkImportProject.Fields.Import_Project_Identifier.ToString,
BulkImportProject.Fields.Import_Project_Creation_Date_Time.ToString
                                                  })

        End Function
#End Region


    End Class


    Partial Public Class BulkImportFile
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        ''' <summary>
        ''' Same lazy cache as in BulkImportProject, filled by GetFields on the first DBFields read.
        ''' </summary>
        Private m_DbFields As DBFieldCollection

        Public Enum Fields
            GUID
            BulkImportProjectGUID
            Import_Project_File_Name
            Import_Project_Folder_Path
            SetTemplateGUID
            Upload_Start_Date_Time
            Upload_Completion_Date_Time
            Import_Start_Date_Time
            Import_Completion_Date_Time
        End Enum

        ''' <summary>
        ''' StandardSetImportProjectGUID is renamed to BulkImportProjectGUID, the column
        ''' CreateForeignKeyConstraints links to the project table.
        ''' </summary>
        Public Function GetChanges() As List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

            Dim List As New List(Of ChangeSchemaItem)

            List.Add(ChangeSchemaItem.DeletedField("Standard_Set_Import_Type", #2020-07-20#))
            List.Add(ChangeSchemaItem.DeletedField("Template_Name_Reference", #2020-07-20#))
            List.Add(ChangeSchemaItem.RenamedField("Standard_Set_Import_Project_File_Name", Fields.Import_Project_File_Name.ToString, #2021-06-28#))
            List.Add(ChangeSchemaItem.RenamedField("Standard_Set_Import_Project_Folder_Path", Fields.Import_Project_Folder_Path.ToString, #2021-06-28#))
            List.Add(ChangeSchemaItem.RenamedField("StandardSetImportProjectGUID", Fields.BulkImportProjectGUID.ToString, #2021-06-28#))

            Return List

        End Function


        ''' <summary>
        ''' Lists "BulkImportProject" before TblName, the reverse order of
        ''' BulkImportProject.GetMetaProperties; no primary display field is set here.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Properties As New Meta.DBSchema.MetaSchemaProperties

            Properties.ActionClass.Add("BulkImportProject")
            Properties.ActionClass.Add(TblName)
            Return Properties
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Only GUID, BulkImportProjectGUID, the file name and the folder path are flagged True.
        ''' SetTemplateGUID and all four timestamps are flagged False, like Import_Process_Notes in
        ''' the project table. Only the file name gets a length, 255.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(Guid), , DbFieldDefault.ValueGiven, , , , "Relates to the Bulk Import Project."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Import_Project_File_Name.ToString, True, GetType(String), 255, DbFieldDefault.ValueGiven, , , , "The name of the file that was uploaded."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Import_Project_Folder_Path.ToString, True, GetType(String), , DbFieldDefault.ValueGiven, , , , "The sub-folder where the file was uploaded, based on cairs.net system settings."))

            ' Its foreign key deletes with Rule.SetNull, so deleting the referenced template sets
            ' this column to DBNull instead of removing the file row.
            m_DbFields.Add(New DBField(Me.TableName, Fields.SetTemplateGUID.ToString, False, GetType(Guid), , DbFieldDefault.ValueGiven, , , , "Reference to the set template that will be used to import the sets, if none is provided for each import record.  This template must exist at the time of the import, but may be deleted at a later time."))


            ' Four separate timestamps record the start and end of the upload and of the import.
            m_DbFields.Add(New DBField(Me.TableName, Fields.Upload_Start_Date_Time.ToString, False, GetType(Date), , DbFieldDefault.ValueGiven, , , , "The date and time that the import file upload started."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Upload_Completion_Date_Time.ToString, False, GetType(Date), , DbFieldDefault.ValueGiven, , , , "The date and time that the import file upload completed."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Import_Start_Date_Time.ToString, False, GetType(Date), , DbFieldDefault.ValueGiven, , , , "The starting date and time that the uploaded data was added into the cairs system."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Import_Completion_Date_Time.ToString, False, GetType(Date), , DbFieldDefault.ValueGiven, , , , "The completion date and time that the uploaded data was added into the cairs system."))

            Return m_DbFields

        End Function

        ''' <summary>
        ''' Builds the collection on first read and returns the cached instance afterwards.
        ''' </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Only GUID is made unique here; no constraint covers the file name, so a project may hold
        ''' several files with the same name.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
        End Sub

        ''' <summary>
        ''' Deleting a project, or changing its GUID, cascades to its file rows. Deleting a template
        ''' sets SetTemplateGUID to DBNull. Rule.None for updates leaves file rows untouched when a
        ''' template's GUID changes.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), Rule.Cascade, Rule.Cascade)
            StandardSetTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.SetTemplateGUID), Rule.SetNull, Rule.None)

        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

            ' SetTemplateGUID is the only column this method indexes; BulkImportProjectGUID gets
            ' no index here.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.SetTemplateGUID))

        End Sub

        ''' <summary>
        ''' Looks up the DBField named after the enum member, building the collection first if
        ''' needed.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property


        ''' <summary>
        ''' Same naming rule as BulkImportProject.Fn: the enum name, optionally prefixed by TblName
        ''' and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = WhichField.ToString
                If IncludeTableInName Then strName = Me.TableName & "." & strName
                Return strName
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Import file for Bulk Import project."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

#Region " Relationship code "

        ''' <summary>
        ''' Same pattern as BulkImportProject.RelateToGUID, but the foreign key targets this table's
        ''' GUID column.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim Standards As New BulkImportFile
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Standards.TableName, p_GUIDFieldToRelate, Standards.Fn(Fields.GUID), DeleteRule, , UpdateRule)
        End Sub
        ''' <summary>
        ''' Pairs this table's GUID key with Import_Project_File_Name as the only column listed for
        ''' a related file.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim Standards As New BulkImportFile
            Return New DBField.SchemaRelationship(Standards, BulkImportFile.Fields.GUID.ToString,
                                                  {
BulkImportFile.Fields.Import_Project_File_Name.ToString
                                                  })

        End Function
#End Region


    End Class

    Partial Public Class StandardReportProcessEmailLog
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Lazy cache for this table's field definitions, filled on the first DBFields read.
        ''' </summary>
        Private m_DbFields As DBFieldCollection


        ''' <summary>
        ''' Member names double as column names, as in the other two classes.
        ''' </summary>
        Public Enum Fields
            GUID
            StandardReportProcessMainGUID
            Email_Address
            Send_Date_and_Time
            Email_Send_Status
            Error_Message
            Error_Detail
        End Enum

        ''' <summary>
        ''' Adds only "Users" as action class; TblName is not added, unlike the two import classes.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Properties As New Meta.DBSchema.MetaSchemaProperties
            Properties.ActionClass.Add("Users")
            Return Properties
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Every column after GUID pairs GetType(String) with a length of 500, Send_Date_and_Time
        ''' included. Error_Message and Error_Detail are the only columns flagged False.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.StandardReportProcessMainGUID.ToString, True, GetType(Guid), , DbFieldDefault.ValueGiven, , , , "Releates to the standard report process history."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Email_Address.ToString, True, GetType(String), 500, DbFieldDefault.ValueGiven, , , , "The email address that this process was sent to."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Send_Date_and_Time.ToString, True, GetType(String), 500, DbFieldDefault.ValueGiven, , , , "The date ane time that the system sent or attempted to send the email."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Email_Send_Status.ToString, True, GetType(String), 500, DbFieldDefault.ValueGiven, , , , "The status of the email being sent. Indicates whether or not the message was sent successfully."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Error_Message.ToString, False, GetType(String), 500, DbFieldDefault.ValueGiven, , , , "The error message, if the email failed to send."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Error_Detail.ToString, False, GetType(String), 500, DbFieldDefault.ValueGiven, , , , "The details related to the error message, if the email failed to send."))

            Return m_DbFields

        End Function


        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The second constraint spans two columns, so one process can log a given Email_Address
        ''' only once. A second row for the same process and address breaks the constraint, while
        ''' the same address under another process is allowed.
        ''' </summary>
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.StandardReportProcessMainGUID), Fn(Fields.Email_Address))
        End Sub

        ''' <summary>
        ''' Creates a StandardReportProcessMain instance only to read its GUID column name; the
        ''' parent table is named by the literal "StandardReportMain". Cascade on delete and update
        ''' removes or re-keys log rows along with their process.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints


            Dim StandardReportING As New StandardReportProcessMain
            ADOMod.CreateForeignKey(dsNew, TableName, "StandardReportMain", Fn(Fields.StandardReportProcessMainGUID), StandardReportING.Fn(StandardReportProcessMain.Fields.GUID), Rule.Cascade, , Rule.Cascade)

        End Sub

        ''' <summary>
        ''' Adds no indexes for this table.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Returns the DBField named after the given enum member, going through DBFields so the
        ''' collection exists.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Example: Fn(Fields.Email_Address, True) gives TblName followed by ".Email_Address".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = WhichField.ToString
                If IncludeTableInName Then strName = Me.TableName & "." & strName
                Return strName
            End Get
        End Property

        ''' <summary>
        ''' Human-readable table description, returned as fixed text.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                Return "Keeps a record of emails sent related to a Standard Report"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property


#Region " Relationship code "

#End Region

    End Class





End Namespace
