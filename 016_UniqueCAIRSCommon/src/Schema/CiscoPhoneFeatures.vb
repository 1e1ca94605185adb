' Defines the schemas of four tables: DND option choices, DND incoming-call-alert choices,
' gateways, and the units found on each gateway. Each schema lists its columns, builds its
' constraints and foreign keys inside a supplied DataSet, and reports metadata. Each class builds
' its DBFieldCollection on the first read of DBFields and reuses it, while Fn and the default
' DBFieldItem turn enum members into column names and field definitions. The constraint methods
' assume the DataSet already holds the tables they touch. Foreign keys tie the first three tables
' to the switch table and the unit table to the gateway table, all with cascading delete.
Imports Unique.Utilities

Namespace Schema

#Region "CiscoDnDOption"
    ''' <summary>
    ''' Each row pairs a switch with one DND option string, and the row is deleted along with its
    ''' switch through the cascading key that CreateForeignKeyConstraints sets up.
    ''' </summary>
    Public Class CiscoDnDOption : Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        ''' <summary>
        ''' Member names are also the column names, because Fn, DBFieldItem and GetFields all call
        ''' ToString on these members. Renaming a member therefore renames the column and its lookup
        ''' key together.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            DND_Option
        End Enum

        ''' <summary>
        ''' Must match the DataTable name in dsNew, since every constraint method finds its table
        ''' through TableName, which returns this constant.
        ''' </summary>
        Public Const TblName As String = "CiscoDnDOption"

        ''' <summary>
        ''' Description and VisibleToUser are plain properties with no Implements clause, and each
        ''' returns a fixed value.
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Return "DND Option used for the Cisco."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Returns the member's name, with the table name and a dot in front when asked. For
        ''' example, Fn(Fields.SwitchGUID, True) gives "CiscoDnDOption.SwitchGUID", and the default
        ''' gives "SwitchGUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Val As String

                Val = WhichField.ToString
                If IncludeTableInName = True Then Val = TableName & "." & Val
                Return Val
            End Get
        End Property

        ''' <summary>
        ''' As the default property it lets an instance be indexed as obj(Fields.GUID). Reading
        ''' DBFields first builds the collection, and the column is then found by the same name that
        ''' GetFields registered.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Cache of the column definitions, Nothing until DBFields is first read. After that the
        ''' same collection is returned on every read on this instance.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return CiscoDnDOption.TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds three definitions in key, switch, option order. It assigns m_DbFields itself as
        ''' well as returning it, so the assignment in DBFields stores the same object.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            ' Primary Key
            m_DbFields.Add(New DBField(Me.TableName, CiscoDnDOption.Fields.GUID.ToString, True, GetType(System.Guid)))

            ' Set Obj Key ( shared Group )
            m_DbFields.Add(New DBField(Me.TableName, CiscoDnDOption.Fields.SwitchGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Relates to the switch that this relates to."))

            ' Other fields
            m_DbFields.Add(New DBField(Me.TableName, CiscoDnDOption.Fields.DND_Option.ToString, True, GetType(String), 64, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Name for Standard Sets"))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' dsNew must already contain a table named TableName, because both constraints look up
        ''' their table by that name.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The ID being the primary key, is automatically added and is table unique.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})

            ' The switch and option are unique as a pair. One switch cannot list the same option
            ' text twice, but two different switches may each hold it.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.SwitchGUID), Me.Fn(Fields.DND_Option)})
        End Sub

        ''' <summary>
        ''' Cascade on delete removes these rows when their switch row goes. None on update leaves
        ''' them unchanged when a switch key changes.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'Need to add a constraint on the switch id so that delete cascades down.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Data.Rule.Cascade, Data.Rule.None)
        End Sub

        ''' <summary>
        ''' Creates a new instance so the relationship carries this table's definition. GUID is
        ''' passed as the key column and DND_Option as the only entry of the column array.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim dtLocal As CiscoDnDOption = New CiscoDnDOption
            Return New DBField.SchemaRelationship(dtLocal, CiscoDnDOption.Fields.GUID.ToString, New String() {Fields.DND_Option.ToString})
        End Function

        ''' <summary>
        ''' Lets another table point one of its GUID columns at this table. The caller's table and
        ''' column are passed with this table's name and GUID column, along with the delete and
        ''' update rules the caller chooses.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, UpdateRule As Data.Rule)
            Dim rel As CiscoDnDOption = New CiscoDnDOption
            ADOMod.CreateForeignKey( _
                p_dsNew, _
                p_TableToRelate, _
                rel.TableName, _
                p_GUIDFieldToRelate, _
                rel.Fn(CiscoDnDOption.Fields.GUID), _
                DeleteRule, "", UpdateRule)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' No extra indexes required.
        End Sub

        ''' <summary>
        ''' Builds a new list on each call, holding one change item that names the option column
        ''' under the label "Option" with a fixed date.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim ret As New List(Of Utility.ChangeSchemaItem)
            ret.Add(New Utility.ChangeSchemaItem("Option", CiscoDnDOption.Fields.DND_Option.ToString, New DateTime(2020, 5, 28)))
            Return ret
        End Function

        ''' <summary>
        ''' Returns a new metadata object on each call, so a caller that adds to ActionClass does
        ''' not affect later calls.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New Meta.DBSchema.MetaSchemaProperties()
            ret.ActionClass.Add("SetManagement")
            Return ret
        End Function
    End Class
#End Region

#Region "CiscoDnDIncomingCallAlert"
    ''' <summary>
    ''' Matches the option table member for member, differing only in table name, description text
    ''' and the third column, which here holds one incoming-call-alert string.
    ''' </summary>
    Public Class CiscoDnDIncomingCallAlert : Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        Public Enum Fields
            GUID
            SwitchGUID
            DND_Incoming_Call_Alert
        End Enum

        Public Const TblName As String = "CiscoDnDIncomingCallAlert"

        Public ReadOnly Property Description() As String
            Get
                Return "DND Incoming Call Alert used for the Cisco."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' For example, Fn(Fields.DND_Incoming_Call_Alert, True) gives
        ''' "CiscoDnDIncomingCallAlert.DND_Incoming_Call_Alert".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Val As String

                Val = WhichField.ToString
                If IncludeTableInName = True Then Val = TableName & "." & Val
                Return Val
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' The first read builds the collection through GetFields, and later reads return that same
        ''' cached object.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return CiscoDnDIncomingCallAlert.TblName
            End Get
        End Property

        ''' <summary>
        ''' Registers the GUID key, the switch column and the alert column, each by its enum member
        ''' name, so DBFieldItem finds all three.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            ' Primary Key
            m_DbFields.Add(New DBField(Me.TableName, CiscoDnDIncomingCallAlert.Fields.GUID.ToString, True, GetType(System.Guid)))

            ' Set Obj Key ( shared Group )
            m_DbFields.Add(New DBField(Me.TableName, CiscoDnDIncomingCallAlert.Fields.SwitchGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Relates to the switch that this relates to."))

            ' Other fields
            m_DbFields.Add(New DBField(Me.TableName, CiscoDnDIncomingCallAlert.Fields.DND_Incoming_Call_Alert.ToString, True, GetType(String), 64, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Name for Standard Sets"))
            Return m_DbFields
        End Function

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The ID being the primary key, is automatically added and is table unique.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})

            ' Each switch may hold a given alert string only once, while different switches may
            ' repeat it.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.SwitchGUID), Me.Fn(Fields.DND_Incoming_Call_Alert)})
        End Sub

        ''' <summary>
        ''' Cascade on delete means deleting a switch also deletes its alert rows in the DataSet.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'Need to add a constraint on the switch id so that delete cascades down.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Data.Rule.Cascade, Data.Rule.None)
        End Sub

        ''' <summary>
        ''' The alert column is the only entry of the column array passed with the GUID key.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim dtLocal As CiscoDnDIncomingCallAlert = New CiscoDnDIncomingCallAlert
            Return New DBField.SchemaRelationship(dtLocal, CiscoDnDIncomingCallAlert.Fields.GUID.ToString, New String() {Fields.DND_Incoming_Call_Alert.ToString})
        End Function

        ''' <summary>
        ''' The DeleteRule and UpdateRule supplied by the caller are passed through unchanged, with
        ''' an empty string between them.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, UpdateRule As Data.Rule)
            Dim rel As CiscoDnDIncomingCallAlert = New CiscoDnDIncomingCallAlert
            ADOMod.CreateForeignKey( _
                p_dsNew, _
                p_TableToRelate, _
                rel.TableName, _
                p_GUIDFieldToRelate, _
                rel.Fn(CiscoDnDIncomingCallAlert.Fields.GUID), _
                DeleteRule, "", UpdateRule)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' No extra indexes required.
        End Sub

        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim ret As New List(Of Utility.ChangeSchemaItem)
            ' Uses the same "Option" label and date as the option table and differs only in the
            ' column name.
            ret.Add(New Utility.ChangeSchemaItem("Option", CiscoDnDIncomingCallAlert.Fields.DND_Incoming_Call_Alert.ToString, New DateTime(2020, 5, 28)))
            Return ret
        End Function

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New Meta.DBSchema.MetaSchemaProperties()
            ret.ActionClass.Add("SetManagement")
            Return ret
        End Function
    End Class
#End Region

#Region "CiscoGateway"
    ''' <summary>
    ''' One row per gateway per switch. It does not implement IClsChangedSchema, so, unlike the two
    ''' DND tables, it reports no change items.
    ''' </summary>
    Public Class CiscoGateway : Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Description here is an enum member and column name, separate from the Description
        ''' property below, which returns the table's own text.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            CucmGatewayGuid
            GatewayDomain
            Description
            Product
            Protocol
        End Enum

        Public Const TblName As String = "CiscoGateway"

        Public ReadOnly Property Description() As String
            Get
                Return "All MGCP's in the CUCM."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' The same name mapping as the other tables. For example, Fn(Fields.GatewayDomain, True)
        ''' gives "CiscoGateway.GatewayDomain".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Val As String
                Val = WhichField.ToString
                If IncludeTableInName = True Then Val = TableName & "." & Val
                Return Val
            End Get
        End Property

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' The collection is built once per instance, so GUIDRelationship and RelateToGUID, which
        ''' each create a new instance, start with an empty cache.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return CiscoGateway.TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds seven definitions. GUID, SwitchGUID, CucmGatewayGuid and GatewayDomain pass True
        ''' as the third argument, while Description, Product and Protocol pass False.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            ' Primary Key
            m_DbFields.Add(New DBField(Me.TableName, CiscoGateway.Fields.GUID.ToString, True, GetType(System.Guid)))

            ' Set Obj Key ( shared Group )
            m_DbFields.Add(New DBField(Me.TableName, CiscoGateway.Fields.SwitchGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Relates to the switch that this relates to."))

            ' The unique ID of this gateway from the CUCM
            m_DbFields.Add(New DBField(Me.TableName, CiscoGateway.Fields.CucmGatewayGuid.ToString, True, GetType(Guid), 0, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Gateway id in CUCM"))

            ' Domain name from CUCM
            m_DbFields.Add(New DBField(Me.TableName, CiscoGateway.Fields.GatewayDomain.ToString, True, GetType(String), 128, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Domain name for gateway"))

            ' Description from CUCM - e.g. Door & Window Sensors, usually matches domain name.
            m_DbFields.Add(New DBField(Me.TableName, CiscoGateway.Fields.Description.ToString, False, GetType(String), 0, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Description in switch for gateway"))

            ' Product from CUCM - e.g. vg350, and sometimes - vg 224, vg224
            m_DbFields.Add(New DBField(Me.TableName, CiscoGateway.Fields.Product.ToString, False, GetType(String), 0, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Product (e.g. 'vg350') in switch for gateway"))

            ' Protocol from CUCM - e.g. sccp
            m_DbFields.Add(New DBField(Me.TableName, CiscoGateway.Fields.Protocol.ToString, False, GetType(String), 0, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Protocol (e.g. 'sccp') in switch for gateway"))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Only GUID and the switch and domain pair are constrained. CucmGatewayGuid has no unique
        ''' constraint here, so one switch may hold two rows with the same gateway id if their
        ''' domains differ.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The ID being the primary key, is automatically added and is table unique.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})

            ' Domain names are unique for each switch
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.SwitchGUID), Me.Fn(Fields.GatewayDomain)})
        End Sub

        ''' <summary>
        ''' Deleting a switch removes its gateway rows, and through the unit table's own cascading
        ''' key it also removes their unit rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'Need to add a constraint on the switch id so that delete cascades down.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Data.Rule.Cascade, Data.Rule.None)
        End Sub

        ''' <summary>
        ''' Used by CiscoGatewayUnitData when it defines its CiscoGatewayGuid column. The domain
        ''' column is the only entry of the column array passed with the GUID key.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim dtLocal As CiscoGateway = New CiscoGateway
            Return New DBField.SchemaRelationship(dtLocal, CiscoGateway.Fields.GUID.ToString, New String() {Fields.GatewayDomain.ToString})
        End Function

        ''' <summary>
        ''' CiscoGatewayUnitData calls this with Cascade on delete, so removing a gateway row
        ''' removes its unit rows.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, UpdateRule As Data.Rule)
            Dim rel As CiscoGateway = New CiscoGateway
            ADOMod.CreateForeignKey( _
                p_dsNew, _
                p_TableToRelate, _
                rel.TableName, _
                p_GUIDFieldToRelate, _
                rel.Fn(CiscoGateway.Fields.GUID), _
                DeleteRule, "", UpdateRule)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' No extra indexes required.
        End Sub

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New Meta.DBSchema.MetaSchemaProperties()
            ret.ActionClass.Add("SetManagement")
            Return ret
        End Function
    End Class
#End Region

#Region "CiscoGatewayUnitData"
    ''' <summary>
    ''' Has no switch column, so it reaches a switch only through its gateway: deleting a switch
    ''' cascades to its gateway rows and from there to these rows, provided both keys were created
    ''' in the DataSet.
    ''' </summary>
    Public Class CiscoGatewayUnitData : Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' UnitIndex, SubUnitIndex and SubunitBeginningPort are typed Byte, so each holds only 0 to
        ''' 255.
        ''' </summary>
        Public Enum Fields
            GUID
            CiscoGatewayGuid
            UnitIndex
            Unit_Product_Name
            SubUnitIndex
            Subunit_Product_Name
            SubunitBeginningPort
        End Enum

        Public Const TblName As String = "CiscoGatewayUnitData"

        Public ReadOnly Property Description() As String
            Get
                Return "Unit information for CiscoGateway records.  Specifies names of units and subunits on gateway."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Val As String
                Val = WhichField.ToString
                If IncludeTableInName = True Then Val = TableName & "." & Val
                Return Val
            End Get
        End Property


        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Read by DBFieldItem before every lookup, which builds the seven definitions on first
        ''' use.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return CiscoGatewayUnitData.TblName
            End Get
        End Property

        ''' <summary>
        ''' The gateway column carries CiscoGateway.GUIDRelationship, which ties this definition to
        ''' the gateway table. The foreign key itself is created separately in
        ''' CreateForeignKeyConstraints.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection()

            ' Primary Key
            m_DbFields.Add(New DBField(Me.TableName, CiscoGatewayUnitData.Fields.GUID.ToString, True, GetType(System.Guid)))

            ' Gateway GUID
            m_DbFields.Add(New DBField(Me.TableName, CiscoGatewayUnitData.Fields.CiscoGatewayGuid.ToString, True, GetType(Guid), 0, DbFieldDefault.I_CheckForCurrentSwitch, Unique.CAIRS.Common.Schema.CiscoGateway.GUIDRelationship, , , "The GUID for the CiscoGateway."))

            'This is where the gateway unit begins
            m_DbFields.Add(New DBField(Me.TableName, CiscoGatewayUnitData.Fields.UnitIndex.ToString, True, GetType(Byte), 0, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Index position in gateway for unit"))

            'This is the Unit-Product name from CUCM - e.g. CISCO3745-CHASSIS
            m_DbFields.Add(New DBField(Me.TableName, CiscoGatewayUnitData.Fields.Unit_Product_Name.ToString, True, GetType(String), 128, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Product name for unit"))

            'This is where the gateway sub unit begins
            m_DbFields.Add(New DBField(Me.TableName, CiscoGatewayUnitData.Fields.SubUnitIndex.ToString, False, GetType(Byte), 0, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Index position in gateway for subunit"))

            'This is the SubUnit-Product name from CUCM
            m_DbFields.Add(New DBField(Me.TableName, CiscoGatewayUnitData.Fields.Subunit_Product_Name.ToString, False, GetType(String), 128, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Product name for subunit"))

            'Subunit Beginning Port from CUCM - e.g. '0'
            m_DbFields.Add(New DBField(Me.TableName, CiscoGatewayUnitData.Fields.SubunitBeginningPort.ToString, True, GetType(Byte), 0, DbFieldDefault.I_CheckForCurrentSwitch, , , , "Beginning port for subunit"))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Only GUID is made unique, so nothing here stops two rows for one gateway from having the
        ''' same unit and subunit indexes.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The ID being the primary key, is automatically added and is table unique.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' dsNew must contain the gateway table as well as this one, since the key spans both.
            ' None on update leaves these rows alone when a gateway GUID changes.
            CiscoGateway.RelateToGUID(dsNew, TableName, Fn(Fields.CiscoGatewayGuid), Data.Rule.Cascade, Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' No extra indexes required.
        End Sub

        ''' <summary>
        ''' Uses the same single action class as the other three tables, built new on each call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New Meta.DBSchema.MetaSchemaProperties()
            ret.ActionClass.Add("SetManagement")
            Return ret
        End Function
    End Class
#End Region

End Namespace
