' Defines the DataSet schema for four switch-script tables: workflow cancel parameters,
' script-to-table assignments, script releases, and SMALogging rows. Each class builds its column
' list lazily on the first read of DBFields, and DBFieldItem, Fn and SQLJoin all resolve names
' through that cached list. Because of this, the first call to any of them, including any Create
' method that names a column, fills the list. The Create methods index dsNew.Tables by TableName,
' so the DataSet must already hold a table under that name before they run. Every class tags its
' metadata with the "Switch" action class.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.SwitchScriptWorkFlowAssociation
Imports System.Data

Namespace Schema
    Partial Public Class SwitchScriptWorkFlowAssociationCancelFld : Implements IClsDatabaseSchema, IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' Only the action class is set here; every other member of the new
            ' MetaSchemaProperties keeps whatever its constructor gives it.
            Dim Ret As New Meta.DBSchema.MetaSchemaProperties()
            Ret.ActionClass.Add("Switch")
            Return Ret
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return SwitchScriptWorkFlowAssociationCancelFld.TblName
            End Get
        End Property

        ''' <summary>
        ''' Assigns m_DbFields itself as well as returning it, so a second call replaces the cached
        ''' collection with a fresh one. Each column is registered under its enum member's name,
        ''' which DBFieldItem uses as the lookup key.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' The key column is the only one here that carries a relationship object. All four
            ' columns pass eAutoIncrement as their default, unlike the GUID keys of the other
            ' three tables, which use eAutoGenerate.
            m_DbFields.Add(New DBField(TableName, Fields.CancelScriptWorkFlowGUID.ToString(), True, GetType(Guid), 0, DbFieldDefault.eAutoIncrement, GUIDRelationship))
            m_DbFields.Add(New DBField(TableName, Fields.Script_Parameter_SortPosition.ToString(), True, GetType(Integer), , DbFieldDefault.eAutoIncrement, , , , "Provides the Sort Position for the Script Parameter."))
            m_DbFields.Add(New DBField(TableName, Fields.CAIRS_Table_Name.ToString(), True, GetType(String), 256, DbFieldDefault.eAutoIncrement, , , , "Provides the CAIRS Table Name."))
            m_DbFields.Add(New DBField(TableName, Fields.CAIRS_Field_Name.ToString(), True, GetType(String), 256, DbFieldDefault.eAutoIncrement, , , , "Provides the CAIRS Field Name."))

            Return m_DbFields
        End Function


        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read builds the list and later reads return the same instance. Changes
                ' made to a returned DBField therefore persist for the life of this object.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade is requested for both delete and update. Every other table in this file
            ' relates with Rule.None.
            RelateToScriptWorkFlowGUID(dsNew, Me.TableName, Fn(Fields.CancelScriptWorkFlowGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Composite unique key, so a sort position may repeat across workflows but not within
            ' one. For example, (W1, 1) and (W2, 1) can coexist, while a second (W1, 1) breaks the
            ' constraint.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CancelScriptWorkFlowGUID), Fn(Fields.Script_Parameter_SortPosition)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' The enum's ToString is the lookup key, so Fields.CAIRS_Field_Name finds the
                ' column added as "CAIRS_Field_Name". Because GetFields registers columns with the
                ' same ToString, renaming an enum member changes both sides together.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Returns the field's PermName rather than the enum text, so the result is
                ' whatever name the DBField reports.
                Dim strField As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    ' With IncludeTableInName True, a PermName of X becomes TableName followed by
                    ' "." and X. The default False returns X alone.
                    strField = TableName & "." & strField
                End If
                Return strField
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Concatenates with no spaces or quoting. For example,
            ' SQLJoin(Fields.CAIRS_Table_Name, "=", "'A'") yields the table-qualified column, then
            ' "=", then 'A' exactly as passed, so the caller supplies any quotes or parameter
            ' markers.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Cancel Script Work Flow. Provides the Sort Position for the Script Parameter and two CAIRS Table Names."
            End Get
        End Property

        Public Enum Fields
            CancelScriptWorkFlowGUID
            Script_Parameter_SortPosition
            CAIRS_Table_Name
            CAIRS_Field_Name
        End Enum
    End Class
    Partial Public Class SwitchScriptTableAssoc : Implements IClsDatabaseSchema, IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Ret As New Meta.DBSchema.MetaSchemaProperties()
            Ret.ActionClass.Add("Switch")
            Return Ret
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return SwitchScriptTableAssoc.TblName
            End Get
        End Property


        ''' <summary>
        ''' Rebuilds and caches the column list exactly as the first class does.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' The GUID key is the only column here using eAutoGenerate; every other column passes
            ' eAutoIncrement.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), , DbFieldDefault.eAutoGenerate))
            m_DbFields.Add(New DBField(TableName, Fields.ScriptGUID.ToString(), True, GetType(Guid), , DbFieldDefault.eAutoIncrement, , , , "Identifies the Script for the Switch."))

            ' The field is created before it is added so its DropdownManager can be attached
            ' first. Values are stored as Byte.
            Dim dbfWorkOrderRuntime As New DBField(TableName, Fields.WorkOrderRuntime.ToString(), True, GetType(Byte), , DbFieldDefault.eAutoIncrement, , , , "")
            dbfWorkOrderRuntime.DropdownManager = DropdownManagerForWorkOrderRuntimeType()
            m_DbFields.Add(dbfWorkOrderRuntime)

            ' These last three columns pass False as the third argument, where the first three
            ' pass True.
            m_DbFields.Add(New DBField(TableName, Fields.RunFromWorkCenterGUID.ToString(), False, GetType(Guid), , DbFieldDefault.eAutoIncrement, , , , "Identifies the Run From Work Center."))
            m_DbFields.Add(New DBField(TableName, Fields.ExecOrder.ToString(), False, GetType(Byte), , DbFieldDefault.eAutoIncrement, , , , "Provides the order in which the assigned script runs."))
            m_DbFields.Add(New DBField(TableName, Fields.TableKeyValue.ToString(), False, GetType(Guid), , DbFieldDefault.eAutoIncrement, , , , "Identifies the record the script is assigned to."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' These are two separate single-column constraints, not one composite. ScriptGUID
            ' alone must be unique, so a given script can appear in at most one row of this table.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.ScriptGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both relations request Rule.None for delete and update, so no cascade is asked for
            ' when a script or work center row changes.
            SwitchScriptMain.RelateToScriptGUID(dsNew, Me.TableName, Fn(Fields.ScriptGUID), Rule.None, Rule.None)
            WorkCenter.RelateToWorkCenterGUID(dsNew, Me.TableName, Fn(Fields.RunFromWorkCenterGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique index on WorkOrderRuntime alone, since many rows may share the same
            ' runtime value.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkOrderRuntime)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strField As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    strField = TableName & "." & strField
                End If
                Return strField
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Script and the Run From Work Center, and provides the Work Order Runtime and ."
            End Get
        End Property

        ''' <summary>
        ''' Shared, so a dropdown can be obtained without a schema instance. Each call builds a new
        ''' manager from the DTO WorkOrderRuntime enum type.
        ''' </summary>
        Public Shared Function DropdownManagerForWorkOrderRuntimeType() As Utilities.DBField.DropdownManagerClass
            Return New Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.SwitchScriptTableAssoc.WorkOrderRuntime))
        End Function
        Public Enum Fields
            GUID
            ScriptGUID
            WorkOrderRuntime
            RunFromWorkCenterGUID
            ExecOrder
            TableKeyValue
        End Enum
    End Class
    Partial Public Class SwitchScriptRelease : Implements IClsDatabaseSchema, IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Ret As New Meta.DBSchema.MetaSchemaProperties()
            Ret.ActionClass.Add("Switch")
            Return Ret
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return SwitchScriptRelease.TblName
            End Get
        End Property


        ''' <summary>
        ''' Version_Number is limited to 25 characters, while Release_Notes passes no size.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), , DbFieldDefault.eAutoGenerate))
            m_DbFields.Add(New DBField(TableName, Fields.Version_Number.ToString(), False, GetType(String), 25, DbFieldDefault.eAutoIncrement, , , , "Provides the Version Number of the Switch Script Release."))
            m_DbFields.Add(New DBField(TableName, Fields.Release_Number.ToString(), True, GetType(Integer), , DbFieldDefault.eAutoIncrement, , , , "Provides the Release Number of the Switch Script Release"))
            m_DbFields.Add(New DBField(TableName, Fields.ReleasePhase.ToString(), True, GetType(Byte), , DbFieldDefault.eAutoIncrement, , , , "Provides the Release Phase of the Switch Script Release."))
            m_DbFields.Add(New DBField(TableName, Fields.Release_Date.ToString(), True, GetType(DateTime), , DbFieldDefault.eAutoIncrement, , , , "Provides the Release Date and Time for the Switch Script Release."))
            m_DbFields.Add(New DBField(TableName, Fields.Release_Notes.ToString(), False, GetType(String), , DbFieldDefault.eAutoIncrement, , , , "Allows the User to input information relating to the Switch Script Release information."))
            Return m_DbFields
        End Function


        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Left empty because this table has no outgoing foreign keys. Other tables link to it
        ''' through RelateToReleaseGUID instead.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Release_Number and GUID are each unique on their own. Two releases cannot share
            ' number 3, even if their version numbers differ.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Release_Number)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strField As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    strField = TableName & "." & strField
                End If
                Return strField
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        ''' <summary>
        ''' Creates a throwaway instance only to read TableName and the GUID column's PermName, and
        ''' that read builds the instance's field list. The caller's column becomes the referencing
        ''' side and this table's GUID the referenced side. Both rules default to Rule.None unless
        ''' the caller passes others.
        ''' </summary>
        Public Shared Sub RelateToReleaseGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
            Dim instance As New SwitchScriptRelease
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, instance.TableName, p_FieldToRelate, instance.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Friend, so only code in this assembly can call it. The relationship names GUID as the
        ''' key and passes Release_Notes in its column array.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim instance As New SwitchScriptRelease
            Return New DBField.SchemaRelationship(instance, Fields.GUID.ToString, New String() {Fields.Release_Notes.ToString})
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                ' Returns True here and in SMALogging, where the first two tables return False.
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides Version Number, the Release Number, Release Date, and Time, Release Phase.  Allows the User to attach notes."
            End Get
        End Property
        Public Enum Fields
            GUID
            Version_Number
            Release_Number
            ReleasePhase
            Release_Date
            Release_Notes
        End Enum
    End Class

    Partial Public Class SMALogging : Implements IClsDatabaseSchema, IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Ret As New Meta.DBSchema.MetaSchemaProperties()
            Ret.ActionClass.Add("Switch")
            Return Ret
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Rebuilds and caches the column list the same way as the classes above.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(Guid), , DbFieldDefault.eAutoGenerate))
            ' SwitchGUID and UserGUID take their relationship objects from Switch and UserLookup,
            ' each built with Nothing as the argument.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString(), True, GetType(Guid), , DbFieldDefault.eAutoIncrement, Switch.GUIDRelationship(Nothing), , , "Identifies the Switch."))
            m_DbFields.Add(New DBField(TableName, Fields.SessionID.ToString(), True, GetType(Guid), , DbFieldDefault.eAutoIncrement, , , , "Identifies the Session."))
            m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString(), True, GetType(Guid), , DbFieldDefault.eAutoIncrement, UserLookup.GUIDRelationship(Nothing), , , "Identifies the User."))
            m_DbFields.Add(New DBField(TableName, Fields.Message.ToString(), False, GetType(String), , DbFieldDefault.eAutoIncrement, , , , ""))
            m_DbFields.Add(New DBField(TableName, Fields.Origination.ToString(), True, GetType(Byte), , DbFieldDefault.eAutoIncrement, , , , ""))
            ' Fields.DateTime is qualified by the enum, so GetType(DateTime) on the same line
            ' still resolves to the System.DateTime type.
            m_DbFields.Add(New DBField(TableName, Fields.DateTime.ToString(), True, GetType(DateTime), , DbFieldDefault.eAutoIncrement, , , , ""))

            Return m_DbFields
        End Function


        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is the only column made unique. Any number of rows may share a switch, session,
            ' user or timestamp.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Only SwitchGUID receives a DataSet foreign key. UserGUID carries relationship
            ' metadata from GetFields but gets no constraint here.
            Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Three single-column indexes rather than one composite, so lookups by switch, by user
            ' or by time each have an index of their own.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.SwitchGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.UserGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.DateTime)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strField As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    strField = TableName & "." & strField
                End If
                Return strField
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
                ' Returns an empty description, unlike the other three tables.
                Return ""
            End Get
        End Property


        Public Enum Fields
            GUID
            SwitchGUID
            SessionID
            UserGUID
            Message
            Origination
            DateTime
        End Enum
    End Class

End Namespace
