' Describes four database tables so that a schema builder can lay them out in an ADO.NET DataSet:
' DeleteRefLookupItem, SecondaryDatabase, DeleteRefDataChangeAssoc and HardwareType. Each class
' builds its DBFieldCollection lazily through the DBFields property, which calls GetFields once
' and keeps the result in m_DbFields; the indexer and Fn both resolve columns by the text of their
' Fields enum members. The IClsDatabaseSchema methods then take a DataSet that already holds the
' table named by TableName and add unique constraints, foreign keys and indexes to it. Foreign
' keys are made through shared RelateToGUID helpers on the referenced class, such as the one
' HardwareType provides for other tables.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class DeleteRefLookupItem
        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

        ''' <summary>
        ''' Column names come from the ToString of these members, so renaming a member renames the
        ''' column everywhere Fn, the indexer and GetFields use it.
        ''' </summary>
        Public Enum Fields As Integer
            DeleteRefGUID
            RecordGUID
            TableName
        End Enum

        ''' <summary>
        ''' Files this table under the "Maintenance" action class in its metadata.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim oReturn As New Meta.DBSchema.MetaSchemaProperties
            oReturn.ActionClass.Add("Maintenance")
            Return oReturn
        End Function

        ''' <summary>
        ''' Builds a fresh collection on every call and also stores it in m_DbFields; callers should
        ''' go through DBFields, which only calls this when nothing is cached yet.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableName, Fields.DeleteRefGUID.ToString, True, GetType(Guid), , , , , , "Delete reference GUID."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.RecordGUID.ToString, True, GetType(Guid), , , , , , "The record GUID."))
            ' The table name column is capped at 255 characters.
            m_DbFields.Add(New DBField(Me.TableName, Fields.TableName.ToString, True, GetType(String), 255, , , , , "The table this record belongs to."))

            ' Appends the shared version stamp column after the three data columns.
            m_DbFields.Add(Definition.General.VersionStamp.CreateField(Me.TableName))

            Return m_DbFields
        End Function

        Public Overloads ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

#Region "DB Fields"

        Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' Lazy build: the first read fills m_DbFields, and later reads return that same
                ' collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Composite unique constraint on the pair: a RecordGUID may appear under several
            ' DeleteRefGUIDs, but never twice under the same one.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Fn(Fields.DeleteRefGUID), Fn(Fields.RecordGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Points DeleteRefGUID at the DeleteRef table's GUID; Rule.None means ADO.NET takes no
            ' action on these rows when the parent row is deleted or its key changes.
            DeleteRef.RelateToGUID(dsNew, Me.TableName, Fn(Fields.DeleteRefGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' RecordGUID is only the second column of the unique pair, so it gets its own
            ' non-unique index for lookups by record.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.RecordGUID)})
        End Sub

#End Region

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Gives the column name, optionally qualified: Fn(Fields.RecordGUID) yields "RecordGUID",
        ''' and Fn(Fields.RecordGUID, True) yields the table name, a dot, then "RecordGUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim retVal As String = WhichField.ToString
                If IncludeTableInName Then retVal = TableName & "." & retVal
                Return retVal
            End Get
        End Property

        ReadOnly Property [Description] As String
            Get
                Return "Contains parent tables that will be copied to the archive database."
            End Get
        End Property

        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Partial Public Class SecondaryDatabase
        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

        ''' <summary>
        ''' The member order does not set column order; GetFields adds the columns in its own
        ''' sequence.
        ''' </summary>
        Public Enum Fields As Integer
            GUID
            DatabaseName
            StartDate
            EndDate
            DbType
            Status
        End Enum

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim oReturn As New Meta.DBSchema.MetaSchemaProperties
            oReturn.ActionClass.Add("SystemSettings")
            Return oReturn
        End Function

        ''' <summary>
        ''' Reports schema history so an existing database can be brought up to this layout; the
        ''' single entry records that the column once called "Database" is now DatabaseName,
        ''' matching the enum member.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim oReturn As New List(Of Utility.ChangeSchemaItem)
            oReturn.Add(Utility.ChangeSchemaItem.RenamedField("Database", "DatabaseName", New DateTime(2019, 1, 24)))
            Return oReturn
        End Function

        ''' <summary>
        ''' StartDate and EndDate are passed False where every other column here passes True.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.DatabaseName.ToString, True, GetType(String), 255, , , , , "Delete database name."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.StartDate.ToString, False, GetType(DateTime), , , , , , "Date this database began getting used."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.EndDate.ToString, False, GetType(DateTime), , , , , , "Date this database stopped getting used."))
            ' DbType and Status are Byte columns with a zero default, each paired with an enum
            ' dropdown manager, so the stored byte maps onto DatabaseType or Status from
            ' DTO.Table.SystemRelatedDatabase.
            m_DbFields.Add(New DBField(Me.TableName, Fields.DbType.ToString, True, GetType(Byte), , DbFieldDefault.Zero, , , , "Type of secondary database.", , New DBField.EnumDropdownManagerClass(Of DTO.Table.SystemRelatedDatabase.DatabaseType)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Status.ToString, True, GetType(Byte), , DbFieldDefault.Zero, , , , "Current status of the additional database.", , New DBField.EnumDropdownManagerClass(Of DTO.Table.SystemRelatedDatabase.Status)))
            m_DbFields.Add(Definition.General.VersionStamp.CreateField(Me.TableName))
            Return m_DbFields
        End Function

        ''' <summary> Returns the table name. </summary>
        Public Overloads ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

#Region "DB Fields"
        ''' <summary> Returns ALL fields for this table </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' Same lazy cache as the other classes: GetFields runs only while m_DbFields is
                ' Nothing.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary> Creates all the constraints this table might have internally. </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is unique; two rows may share a DatabaseName.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Me.Fn(Fields.GUID)})
        End Sub

        ''' <summary> Stuff to create the contraints to other tables (foreign key) </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        ''' <summary> Custom indexes </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
#End Region

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Reading a field by enum forces the lazy field build if it has not happened yet.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim retVal As String = WhichField.ToString
                If IncludeTableInName Then retVal = TableName & "." & retVal
                Return retVal
            End Get
        End Property

        ReadOnly Property [Description] As String
            Get
                Return "Keeps track of the archive databases."
            End Get
        End Property

        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Partial Public Class DeleteRefDataChangeAssoc
        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

        ''' <summary> Enum of all fields for this table </summary>
        Public Enum Fields As Integer
            ''' <summary>
            ''' The table holds just the two keys with no version stamp, linking a DeleteRef row to
            ''' a SystemDataChange row.
            ''' </summary>
            DeleteRefGUID
            SystemDataChangeGUID
        End Enum

#Region "Common DB Functionality"

        ''' <summary>
        ''' Only the two key columns are added here, so the table holds nothing but the link itself.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableName, Fields.DeleteRefGUID.ToString, True, GetType(Guid), , , , , , "Delete reference GUID."))
            m_DbFields.Add(New DBField(Me.TableName, Fields.SystemDataChangeGUID.ToString, True, GetType(Guid), , , , , , "System Data Change GUID."))

            Return m_DbFields
        End Function

        ''' <summary> Returns the table name. </summary>
        Public Overloads ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

#Region "DB Fields"
        ''' <summary> Returns ALL fields for this table </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary> Creates all the constraints this table might have internally. </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The pair is unique, so the same DeleteRef and SystemDataChange can be linked at most
            ' once, while each key may still appear in many links.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Me.Fn(Fields.DeleteRefGUID), Me.Fn(Fields.SystemDataChangeGUID)})
        End Sub

        ''' <summary> Stuff to create the contraints to other tables (foreign key) </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both keys get foreign keys with Rule.None, so deleting or rekeying either parent row
            ' does not cascade into this table.
            DeleteRef.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.DeleteRefGUID), Rule.None, Rule.None)
            SystemDataChange.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.SystemDataChangeGUID), Rule.None, Rule.None)
        End Sub

        ''' <summary> Custom indexes </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
#End Region

#End Region

        ''' <summary>
        ''' Grouped with the other maintenance tables under the "Maintenance" action class.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim oReturn As New Meta.DBSchema.MetaSchemaProperties
            oReturn.ActionClass.Add("Maintenance")
            Return oReturn
        End Function

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim retVal As String = WhichField.ToString
                If IncludeTableInName Then retVal = TableName & "." & retVal
                Return retVal
            End Get
        End Property

        ReadOnly Property [Description] As String
            Get
                Return "Associates a DeleteRefGUID to SystemDataChangeGUID for disconnecting and reconnecting records."
            End Get
        End Property

        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    Partial Public Class HardwareType
        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

        ''' <summary> Enum of all fields for this table </summary>
        Public Enum Fields As Integer
            ''' <summary>
            ''' Hardware_Type keeps its underscore, and that text is the exact column name.
            ''' </summary>
            GUID
            Hardware_Type
        End Enum
#Region "Common DB Functionality"

        ''' <summary>
        ''' The type name is limited to 150 characters.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(Me.TableName, Fields.Hardware_Type.ToString, True, GetType(String), 150, , , , , "Identifies the type of hardware."))

            Return m_DbFields
        End Function

        ''' <summary> Returns the table name. </summary>
        Public Overloads ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

#Region "DB Fields"
        ''' <summary> Returns ALL fields for this table </summary>
        Public ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary> Creates all the constraints this table might have internally. </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Two separate unique constraints: GUID alone is unique, and Hardware_Type alone is
            ' unique, so no two rows can carry the same type name even with different GUIDs.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Me.Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), {Me.Fn(Fields.Hardware_Type)})
        End Sub

        ''' <summary> Stuff to create the contraints to other tables (foreign key) </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        ''' <summary> Custom indexes </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
#End Region

#End Region

        ''' <summary>
        ''' Besides the "Hardware" action class, lists Hardware_Type among the fields sync needs,
        ''' using the unqualified name from Fn.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim oReturn As New Meta.DBSchema.MetaSchemaProperties
            oReturn.ActionClass.Add("Hardware")
            oReturn.SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Hardware_Type))
            Return oReturn
        End Function

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim retVal As String = WhichField.ToString
                If IncludeTableInName Then retVal = TableName & "." & retVal
                Return retVal
            End Get
        End Property

        ReadOnly Property [Description] As String
            Get
                Return "Types of hardware."
            End Get
        End Property

        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Lets another table add a foreign key to HardwareType without building its own instance;
        ''' p_TableToRelate and p_GUIDFieldToRelate name the referencing side.
        ''' </summary>
        Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
            ' A throwaway instance supplies the table name and the GUID column name.
            Dim tmptable As New HardwareType
            ' The referencing table and field go first, then this table and its GUID column; the
            ' optional argument between DeleteRule and UpdateRule is left at its default.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tmptable.TableName, p_GUIDFieldToRelate, tmptable.Fn(Fields.GUID), DeleteRule, , UpdateRule)
        End Sub

        ''' <summary>
        ''' Describes a relationship keyed on GUID that carries Hardware_Type as its accompanying
        ''' field, built from a throwaway instance as in RelateToGUID.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim tmptable As New HardwareType
            Return New DBField.SchemaRelationship(tmptable, Fields.GUID.ToString, {Fields.Hardware_Type.ToString})
        End Function

    End Class

End Namespace
