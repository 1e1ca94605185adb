' Defines four table schemas for the schema framework: reprice request history, per-switch
' digit-prefix settings, the prefix rules under each setting, and single lines of raw data
' collected for calls. Each class builds its field list on first use of DBFields and caches it in
' m_DbFields. The indexer, Fn and SQLJoin then turn a Fields enum member into a column name by
' looking up that cache with the member's name. The constraint, foreign key and index methods take
' a DataSet that must already hold a table named by TableName. UCE_DigitsToAddDetails points at
' UCE_DigitsToAdd through GUIDRelationship and RelateToGUID, and UCE_DigitsToAdd points at Switch.
Imports Unique.Utilities
Imports Unique.Remedy
Imports Unique.Remedy.ARUtility
Imports Unique.CoreBase
Imports Unique.Meta.DBSchema
Imports Unique.Cairs.APIBase.API.Interfaces

Namespace Schema

    Partial Public Class UCE_RepriceCalls_Request
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' Each member's ToString is both the field name given to DBField in GetFields and the key
        ''' DBFieldItem looks up, so renaming a member renames the column it defines.
        ''' </summary>
        Public Enum Fields
            GUID
            Reprice_Parameters
            Date_Time
            Status
            Records_Updated
            Records_Skipped
            ReportKey
            Message
            Requested_By
        End Enum

        'CUSTOMIZABLE: Declare a variable to hold this schema's fields specification
        Private m_DbFields As DBFieldCollection

        'CUSTOMIZABLE: You must declare this to assist in compilation of database name, or prevent hard coding of table name
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            ' A new MetaSchemaProperties is built on every call, so changes a caller makes to the
            ' result never reach later calls.
            Dim result As MetaSchemaProperties = New MetaSchemaProperties()
            result.ActionClass.Add("ActiveCalls")
            Return result
        End Function

        ''' <summary>
        ''' TableName owns every DBField built in GetFields and is the key used to find this table
        ''' in the DataSet passed to the constraint methods.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            ' GetFields replaces the cached collection and also returns it, so DBFields stores the
            ' same object twice; calling it again discards any earlier collection.
            m_DbFields = New DBFieldCollection()

            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Reprice_Parameters.ToString, True, GetType(String), , , , , , "Parameters for repricing call records."))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Date_Time.ToString, True, GetType(Date), 0, Utilities.DbFieldDefault.NowDate, , , , "Date Time stamp of reprice request."))
            ' Status is built in a local so that its DropdownManager can be set before it is
            ' added; the manager takes its choices from the SwitchRequest ProcessStatus enum, so
            ' the stored Byte is meant to hold one of that enum's values.
            Dim statusField = (New DBField(Me.TableName, Fields.Status.ToString, True, GetType(Byte), 0, DbFieldDefault.Zero, Nothing, Nothing, Nothing, "Current status of reprice request."))
            statusField.DropdownManager = New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.SwitchRequest.ProcessStatus))
            m_DbFields.Add(statusField)
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Records_Updated.ToString, False, GetType(Integer), Nothing, Nothing, Nothing, Nothing, Nothing, "Number of records that were successfully updated."))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Records_Skipped.ToString, False, GetType(Integer), Nothing, Nothing, Nothing, Nothing, Nothing, "Number of records that were not updated."))
            ' ReportKey passes 150 as its fifth argument, and Requested_By passes 100, where the
            ' other string fields here pass Nothing.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.ReportKey.ToString, False, GetType(String), 150, Nothing, Nothing, Nothing, Nothing, "The report key used when creating the reprice request, if the request was created from a global report."))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Message.ToString, False, GetType(String), Nothing, Nothing, Nothing, Nothing, Nothing, "A message providing additional information about the process, such as a failure message."))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Requested_By.ToString, False, GetType(String), 100, , , , , "The user who requested the repricing."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' The first read of DBFields builds the collection; every later read returns the same
        ''' cached instance.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = Me.GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is the only unique column. dsNew.Tables(TableName) returns Nothing when the
            ' DataSet has no table with that name, so the table must be added before this runs.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Nothing is related from this table, but the method must exist to satisfy
        ''' IClsDatabaseSchema.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Looks the field up by the enum member's name, so Me(Fields.Status) returns the DBField
        ''' that GetFields registered as "Status".
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName, not the enum name. With IncludeTableInName it is
        ''' qualified, so Fn(Fields.Status, True) gives TableName &amp; "." &amp; the Status
        ''' PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                'CODE SMELL: Code is duplicated among all Fn and SqlJoin WhichField functions.
                Dim Result As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    Result = Me.TableName & "." & Result
                End If
                Return Result
            End Get
        End Property

        ''' <summary>
        ''' Example: SQLJoin(Fields.Status, "=", "2") gives the qualified Status name followed
        ''' directly by "=2", with no spaces added.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Builds Table.Field<Operator>Value, with Value inserted as passed, so any quoting is up to the
            ' caller.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Descriptive text for the table, separate from the per-field descriptions in GetFields.
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Return "Provides history of call repricing requests."
            End Get
        End Property
    End Class

    Partial Public Class UCE_DigitsToAdd
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' Enum names double as column names, as in the class above.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            Disable
            Dial_Code_Description
        End Enum

        'CUSTOMIZABLE: Declare a variable to hold this schema's fields specification
        Private m_DbFields As DBFieldCollection

        'CUSTOMIZABLE: You must declare this to assist in compilation of database name, or prevent hard coding of table name
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim result As MetaSchemaProperties = New MetaSchemaProperties()
            result.ActionClass.Add("ActiveCalls")
            Return result
        End Function

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' SwitchGUID defaults to ZeroGuid and carries Switch's relationship; together with the
            ' unique constraint in CreateTableConstraints, each switch can have at most one row
            ' here.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.ZeroGuid, Switch.SwitchGUIDRelationship(), , , "Related Switch"))
            ' Disable defaults to True, so a newly added row starts with prefixing switched off
            ' until it is cleared.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Disable.ToString, True, GetType(Boolean), , Utilities.DbFieldDefault.True, , , , "Disable Adding Prefix"))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Dial_Code_Description.ToString, False, GetType(String), , Nothing, , Nothing, Nothing, "Dial code description"))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = Me.GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Two separate single-column unique constraints: one on GUID, and one on SwitchGUID
            ' that limits each switch to one settings row.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links SwitchGUID to the Switch table, passing Rule.Cascade and then Rule.None.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                'CODE SMELL: Code is duplicated among all Fn and SqlJoin WhichField functions.
                Dim Result As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    Result = Me.TableName & "." & Result
                End If
                Return Result
            End Get
        End Property


        ''' <summary>
        ''' Lets another table relate p_FieldToRelate to this table's SwitchGUID column, which is
        ''' unique. A throwaway instance is built only to reach TableName and Fn, and both rules
        ''' default to None.
        ''' </summary>
        Public Shared Sub RelateToGroupGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
            Dim TempTable As New UCE_DigitsToAdd()
            Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TempTable.TableName, p_FieldToRelate, TempTable.Fn(Fields.SwitchGUID), DeleteRule, , UpdateRule)

        End Sub

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides the switch where digits are appended as prefix of extension."
            End Get
        End Property

        ''' <summary>
        ''' Like RelateToGroupGUID, but it targets the GUID column and the caller must give both
        ''' rules; UCE_DigitsToAddDetails uses it for DigitsToAddGUID with cascading rules.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim TempTabel As New UCE_DigitsToAdd()
            utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TempTabel.TableName, p_GUIDFieldToRelate, TempTabel.Fn(Fields.GUID), DeleteRule, , UpdateRule)
        End Sub

        ''' <summary>
        ''' Builds the relationship that other tables attach to a field pointing at this table's
        ''' GUID, naming Dial_Code_Description as its one extra column; UCE_DigitsToAddDetails uses
        ''' it for DigitsToAddGUID.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
            Dim TempTable As New UCE_DigitsToAdd()
            Dim result As Utilities.DBField.SchemaRelationship

            result = New Utilities.DBField.SchemaRelationship(TempTable, Fields.GUID.ToString, False, {Fields.Dial_Code_Description.ToString})
            Return result
        End Function
    End Class

    Partial Public Class UCE_DigitsToAddDetails
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition

        ''' <summary>
        ''' One row per prefix rule under a UCE_DigitsToAdd row; names double as column names.
        ''' </summary>
        Public Enum Fields
            GUID
            DigitsToAddGUID
            Starting_With
            Ext_Length
            NNX_Info_To_Add
        End Enum

        'CUSTOMIZABLE: Declare a variable to hold this schema's fields specification
        Private m_DbFields As DBFieldCollection

        'CUSTOMIZABLE: You must declare this to assist in compilation of database name, or prevent hard coding of table name
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim result As MetaSchemaProperties = New MetaSchemaProperties()
            result.ActionClass.Add("ActiveCalls")
            Return result
        End Function

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Ties each rule to its parent UCE_DigitsToAdd row through GUIDRelationship,
            ' defaulting to ZeroGuid.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.DigitsToAddGUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.ZeroGuid, UCE_DigitsToAdd.GUIDRelationship(), , , "Related Switch where Digits are being appended"))
            ' Starting_With and NNX_Info_To_Add both pass 10 as their fifth argument.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Starting_With.ToString, True, GetType(String), 10, Nothing, Nothing, Nothing, Nothing, "Look for matching data on begining of Extension"))
            ' Ext_Length is a Byte, so it holds values from 0 to 255.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Ext_Length.ToString, True, GetType(Byte), , , Nothing, , , "The length of extenstion that requires modification."))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.NNX_Info_To_Add.ToString, True, GetType(String), 10, Nothing, Nothing, Nothing, Nothing, "Data to add as prefix to Extension."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = Me.GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' A composite unique constraint: one parent may have rules "5"/4 and "5"/5, but not
            ' two rows with "5"/4.
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.DigitsToAddGUID), Fn(Fields.Starting_With), Fn(Fields.Ext_Length)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Points DigitsToAddGUID at UCE_DigitsToAdd.GUID with Cascade for both delete and
            ' update, so removing or re-keying a parent carries through to its rules.
            UCE_DigitsToAdd.RelateToGUID(dsNew, TableName, Fn(Fields.DigitsToAddGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Ext_Length and Starting_With get separate single-column indexes, so lookups on
            ' either column alone are covered. The composite constraint above starts with
            ' DigitsToAddGUID.
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Ext_Length)})
            Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Starting_With)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                'CODE SMELL: Code is duplicated among all Fn and SqlJoin WhichField functions.
                Dim Result As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    Result = Me.TableName & "." & Result
                End If
                Return Result
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides the switch where digits are appended as prefix of extension."
            End Get
        End Property

    End Class


    Partial Public Class UCECollectedRawData
        Implements IClsDatabaseSchema
        Implements Utilities.IClsDataDefinition
        Implements IClsBetaSchema
        ''' <summary>
        ''' Unlike the other three classes, this one also implements IClsBetaSchema and names a file
        ''' group for its index and constraint.
        ''' </summary>
        Public Enum Fields
            GUID
            CallRecordGUID
            SwitchConnectionSettingGUID
            Raw_Data
            Date_Time_Collected
            Date_Time_Parsed
        End Enum

        'CUSTOMIZABLE: Declare a variable to hold this schema's fields specification
        Private m_DbFields As DBFieldCollection

        'CUSTOMIZABLE: You must declare this to assist in compilation of database name, or prevent hard coding of table name
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim result As MetaSchemaProperties = New MetaSchemaProperties()
            result.ActionClass.Add("ActiveCalls")
            Return result
        End Function

        ''' <summary>
        ''' Category for IClsBetaSchema; always "UCE".
        ''' </summary>
        Public ReadOnly Property Category() As String Implements IClsBetaSchema.Category
            Get
                Return "UCE"
            End Get
        End Property

        ''' <summary>
        ''' Overridable, and read by CreateTableConstraints for both the index and the unique
        ''' constraint, so a subclass that overrides it moves both.
        ''' </summary>
        Public Overridable ReadOnly Property FileGroup As String
            Get
                Return "Calls"
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid), , , , , , , ))
            ' CallRecordGUID and SwitchConnectionSettingGUID both default to ZeroGuid and are used
            ' as foreign key columns in CreateForeignKeyConstraints.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.CallRecordGUID.ToString, False, GetType(Guid), , Utilities.DbFieldDefault.ZeroGuid, , , , "Identifies the CallRecord processed from this line of raw data"))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.SwitchConnectionSettingGUID.ToString, False, GetType(Guid), , Utilities.DbFieldDefault.ZeroGuid, , , , "Identifies the SwichConnectionSetting used to collect this line of raw data"))
            ' Raw_Data defaults to ZeroString rather than Nothing.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Raw_Data.ToString, True, GetType(String), , Utilities.DbFieldDefault.ZeroString, , , , "The actual line of raw data received from the switch"))
            ' Both timestamps default to NowDate, so a row inserted without them records the
            ' insert time as both collected and parsed.
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Date_Time_Collected.ToString, True, GetType(Date), 0, Utilities.DbFieldDefault.NowDate, , , , "The Date & Time this line of raw data was colelcted"))
            m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Date_Time_Parsed.ToString, True, GetType(Date), 0, Utilities.DbFieldDefault.NowDate, , , , "The Date & Time this line of raw data was parsed into a CallRecord"))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = Me.GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Builds a nonclustered, non-unique index on Date_Time_Collected first, then a clustered
        ''' unique constraint on GUID, both placed in FileGroup.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Dim _Args As ADOMod.BuildIndexArgs = New ADOMod.BuildIndexArgs
            _Args.Table = dsNew.Tables(TableName)
            _Args.FileGroup = Me.FileGroup
            _Args.ClusterOption = ADOMod.ClusterType.Nonclusterd
            _Args.SetFieldsToIndex(Fn(Fields.Date_Time_Collected))

            Utilities.ADOMod.CreateIndexNonUnique(_Args)

            ' The initializer sets the constraint's Table.
            Dim _UniqueArgs As ADOMod.BuildConstraintArgs = New ADOMod.BuildConstraintArgs With {.Table = dsNew.Tables(TableName)}
            _Args.Table = dsNew.Tables(TableName)
            _UniqueArgs.FileGroup = Me.FileGroup
            ' GUID is the clustered key, which is why the Date_Time_Collected index above is built
            ' as nonclustered.
            _UniqueArgs.ClusteringOption = ADOMod.ClusterType.Clustered
            _UniqueArgs.SetFieldsToIndex(Fn(Fields.GUID))

            Utilities.ADOMod.CreateUNIQUEConstraint(_UniqueArgs)
        End Sub

        ''' <summary>
        ''' Relates CallRecordGUID to CallRecord and links SwitchConnectionSettingGUID with
        ''' SwitchConnectionSetting.TblName, with Rule.None in both calls, so deleting related rows
        ''' does not cascade into this table.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            CallRecord.RelateToCallRecordGuid(dsNew, Me.TableName, Fn(Fields.CallRecordGUID), Rule.None, Rule.None)
            Utilities.ADOMod.CreateForeignKey(dsNew, TableName, SwitchConnectionSetting.TblName, Fn(Fields.SwitchConnectionSettingGUID), Fn(Fields.GUID), Rule.None)
        End Sub

        ''' <summary>
        ''' The date index for this table is built in CreateTableConstraints, so nothing is added
        ''' here.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies one line of the raw data received from teh switch for a call"
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Not the default property here; Fn is. So Me(Fields.Raw_Data) returns a name string in
        ''' this class, while in the other three classes the same form returns a DBField.
        ''' </summary>
        Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Default property: Me(Fields.GUID, True) gives TableName &amp; "." &amp; the GUID
        ''' PermName, and Me(Fields.GUID) gives the bare PermName.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Result As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    Result = Me.TableName & "." & Result
                End If
                Return Result
            End Get
        End Property
    End Class

End Namespace
