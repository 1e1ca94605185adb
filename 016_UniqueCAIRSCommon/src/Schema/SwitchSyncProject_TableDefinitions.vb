' Defines three switch sync tables for the schema framework: feature key map rows and hunt group
' rows compared with an EWSD switch, and port rows compared with a CS2100 switch. Each class
' builds its column list once, on the first read of DBFields. Every later lookup goes through the
' nested Fields enum: DBFieldItem finds a column by the member's name, Fn turns it into the stored
' column name, and SQLJoin builds a qualified comparison from Fn. The three Create methods take a
' DataSet that must already hold the table named by TableName. Each class puts a unique constraint
' on GUID and relates SwitchGUID through Switch.RelateToGroupGUID with cascading rules.
Imports System.Data.SqlClient
Imports Unique.CUtil
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Cairs.APIBase
Imports Unique.Meta.DBSchema
Imports Unique.Remedy

Namespace Schema

#Region "Feature Key Map Data Table"

    Partial Public Class SwitchSync_EWSD_KeyFeature
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Registers the simple type name of SwitchSyncProject as the table's action class;
        ''' GetType(...).Name carries no namespace. A new MetaSchemaProperties is built on each
        ''' call, so callers never share one instance.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add(GetType(SwitchSyncProject).Name)
        End Function

        ''' <summary>
        ''' Every DBField below, the qualified form of Fn and each dsNew.Tables lookup use this
        ''' value, so all of them follow if TblName changes.
        ''' </summary>
        ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Reached through DBFields only while m_DbFields is Nothing. Each column is registered
        ''' under Fields.X.ToString, the same key DBFieldItem looks up later, so an enum member with
        ''' no matching Add here cannot be resolved by name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' GUID passes only the four leading arguments and is the column that
            ' CreateTableConstraints makes unique.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="Since this table can hold data for multiple EWSD switches, this field will be used to track specifically which switch this row of data pertains to"))
            m_DbFields.Add(New DBField(TableName, Fields.DataSame.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="This field marks the comparision of the data from cairs with the switch. If value is True the row will be placed in the In Sync grouping if value is False or NULL the row will be plcaed in Out of Sync "))
            m_DbFields.Add(New DBField(TableName, Fields.FKMName.ToString, True, GetType(String), 50, DbFieldDefault.MagicDefault, p_fieldDescription:="Name of the Feature Key Map this Feature belongs to"))
            m_DbFields.Add(New DBField(TableName, Fields.ButtonNumber.ToString, True, GetType(Int16), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="This is the Button the Feature will be assigned to on the Feature Key map"))
            m_DbFields.Add(New DBField(TableName, Fields.Feature_Name.ToString, True, GetType(String), 50, DbFieldDefault.MagicDefault, p_fieldDescription:="Name of the Feature we are assigning to the Feature Key Map "))
            m_DbFields.Add(New DBField(TableName, Fields.Activator.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="This field indicates if the Feature is an activator"))
            m_DbFields.Add(New DBField(TableName, Fields.Indicator.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="This field indicates if the Feature is an indicator"))
            ' These calls pass arguments by position and leave the sixth slot empty, the slot
            ' FKMName fills with DbFieldDefault.MagicDefault. These columns therefore take that
            ' parameter's own default rather than MagicDefault.
            m_DbFields.Add(New DBField(TableName, Fields.Imported.ToString, False, GetType(Boolean), , , , , , "Whether the row was imported from the switch report."))
            m_DbFields.Add(New DBField(TableName, Fields.KeyPressed.ToString, False, GetType(String), 20, , , , , "The key pressed for the feature."))
            m_DbFields.Add(New DBField(TableName, Fields.OutOfSync.ToString, False, GetType(Boolean), , , , , , "Whether the row is out of sync with CAIRS."))
            m_DbFields.Add(New DBField(TableName, Fields.ServiceActive.ToString, False, GetType(Boolean), , , , , , "Whether the service of the key is active."))
            m_DbFields.Add(New DBField(TableName, Fields.Sitename.ToString, False, GetType(String), 100, , , , , "The site name of the row."))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchFeatureDTID.ToString, False, GetType(String), 50, , , , , "The feature ID of the row in the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchFeatureTypeID.ToString, False, GetType(String), 50, , , , , "The feature type ID of the row in the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchName.ToString, False, GetType(String), 100, , , , , "The switch name of the row."))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchSyncGUID.ToString, False, GetType(Guid), , , , , , "The switch sync run the row belongs to."))
            m_DbFields.Add(New DBField(TableName, Fields.UsedForReporting.ToString, False, GetType(Boolean), , , , , , "Whether the row is used for reporting."))
            m_DbFields.Add(New DBField(TableName, Fields.isFreeOfCharge.ToString, False, GetType(Boolean), , , , , , "Whether the feature is free of charge."))
            m_DbFields.Add(New DBField(TableName, Fields.isProcessed.ToString, False, GetType(Boolean), , , , , , "Whether the row has been processed."))

            ' These string columns pass no length, unlike FKMName's 50 or KeyPressed's 20, so
            ' their size is whatever DBField uses when the length argument is left out.
            m_DbFields.Add(New DBField(TableName, Fields.DN_Type.ToString, False, GetType(String), p_fieldDescription:="DN type of the key (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, Fields.FKC.ToString, False, GetType(String), p_fieldDescription:="Feature key code (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, Fields.Key_Value.ToString, False, GetType(String), p_fieldDescription:="Key value (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, Fields.KeyValue_Num.ToString, False, GetType(String), p_fieldDescription:="Key value number (the port number of the key) (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, Fields.Relay_Rack.ToString, False, GetType(String), p_fieldDescription:="Relay rack (named by the client's switch sync import)"))
            ' RelatedIDGUID and RelatedFKMFeatureGUID are Guid columns but get no relation in
            ' CreateForeignKeyConstraints; SwitchGUID is the only related column of this table.
            m_DbFields.Add(New DBField(TableName, Fields.RelatedIDGUID.ToString, False, GetType(Guid), p_fieldDescription:="The switch sync record the row relates to (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, Fields.RelatedFKMFeatureGUID.ToString, False, GetType(Guid), p_fieldDescription:="The CAIRS feature key map feature of the row (named by the client's switch sync import)"))

            ' Returns the object already stored in m_DbFields, so the assignment in DBFields
            ' stores the same instance again rather than a second copy.
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Cache for the column list; it stays Nothing until DBFields is first read and is not
        ''' reset anywhere in this class.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read builds the list; later reads return the same collection, so a
                ' change a caller makes to it is seen by every later Fn, DBFieldItem and SQLJoin
                ' call.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' dsNew must already contain a table named TableName, because DataTableCollection's string
        ''' indexer returns Nothing for an unknown name and that Nothing would be passed straight
        ''' on. Fn is used unqualified here, giving the bare column name a DataTable expects.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Create unique index to prevent duplicates and improve db performance
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Both rule arguments are Rule.Cascade, the ADO.NET setting that carries a change to a
        ''' parent row on to its child rows. Deleting or re-keying the related row therefore reaches
        ''' these rows too.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'This is used to establish foreign key references between tables...
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Adds nothing, so this table relies on the GUID unique constraint alone; the hunt group
        ''' table is the one that adds indexes here.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Member names are the column keys, turned into strings by ToString both in GetFields and
        ''' in DBFieldItem. Renaming a member renames the key on both sides at once, and declared
        ''' order plays no part in lookup.
        ''' </summary>
        Enum Fields
            GUID
            SwitchGUID
            DataSame
            FKMName
            ButtonNumber
            Feature_Name
            Activator
            Indicator
            Imported
            KeyPressed
            OutOfSync
            ServiceActive
            Sitename
            SwitchFeatureDTID
            SwitchFeatureTypeID
            SwitchName
            SwitchSyncGUID
            UsedForReporting
            isFreeOfCharge
            isProcessed
            ' Columns the client's switch sync import (001 Frm_SwitchSyncImport, Frm_SwitchSyncImport_NeedData) names; nullable, added under the session-8 ruling.
            DN_Type
            FKC
            Key_Value
            KeyValue_Num
            Relay_Rack
            RelatedIDGUID
            RelatedFKMFeatureGUID
        End Enum

        ''' <summary>
        ''' Default property, so indexing an instance with Fields.FKMName returns that column's
        ''' DBField. It goes through DBFields, so the first use builds the list.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName rather than the enum name. For example,
        ''' Fn(Fields.ButtonNumber, True) gives TableName, a dot, then ButtonNumber's PermName,
        ''' while the default False gives the bare name used by the constraint calls.
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' Builds a test in the form "Table.Column&lt;Operator&gt;Value", for example
        ''' "&lt;TableName&gt;.&lt;PermName&gt;=5" for "=". Value is inserted
        ''' as it is, so the caller must pass text that is already a valid SQL literal or column
        ''' reference.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Constant True for this table; nothing in the class changes it.
        ''' </summary>
        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ReadOnly Property Description As String
            Get
                ' Fixed text, independent of the per-column descriptions passed to DBField.
                Return "This table holds all Feature Key Map data that has been compared in Cairs to a EWSD switch"
            End Get
        End Property
    End Class

#End Region

#Region "Hunt Group Data Table"
    Partial Public Class SwitchSync_EWSD_HuntGroup
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Same registration as the feature key table: SwitchSyncProject's simple type name is
        ''' added to a fresh MetaSchemaProperties on each call.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add(GetType(SwitchSyncProject).Name)
        End Function

        ''' <summary>
        ''' Name used by every DBField, by the qualified Fn form and by the dsNew.Tables lookups
        ''' below.
        ''' </summary>
        ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Same pattern as the feature key table: columns are keyed by Fields.X.ToString, and the
        ''' list is built once through DBFields.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="Since this table can hold data for multiple EWSD switches, this field will be used to track specifically which switch this row of data pertains to"))
            m_DbFields.Add(New DBField(TableName, Fields.DataSame.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="This field marks the comparision of the data from cairs with the switch. If value is True the row will be placed in the In Sync grouping if value is False or NULL the row will be plcaed in Out of Sync "))
            ' Hunt_Group_Name is declared with length 5, far shorter than the 40 used for
            ' Directory_Number and Port_Name. A six-character group name would exceed the declared
            ' size.
            m_DbFields.Add(New DBField(TableName, Fields.Hunt_Group_Name.ToString, True, GetType(String), 5, DbFieldDefault.MagicDefault, p_fieldDescription:="Name of Hunt Group this Number is on."))
            m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, True, GetType(Int32), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="Position of assigned number in the Hunt Group"))
            m_DbFields.Add(New DBField(TableName, Fields.Directory_Number.ToString, True, GetType(String), 40, DbFieldDefault.MagicDefault, p_fieldDescription:="Main listed Number assigned to the Hunt Group"))
            m_DbFields.Add(New DBField(TableName, Fields.Port_Name.ToString, True, GetType(String), 40, DbFieldDefault.MagicDefault, p_fieldDescription:="Port name for the main listed Number"))
            ' Notes passes no length, unlike the other string columns of this table, so DBField's
            ' size for an omitted length applies.
            m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(String), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="Tracks reasons why data is out of sync."))
            ' Switch-side values of the hunt group that the EWSD sync reads, writes back and logs.
            m_DbFields.Add(New DBField(TableName, Fields.HuntGroupNumber.ToString, False, GetType(String), 40, DbFieldDefault.MagicDefault, p_fieldDescription:="Number of the Hunt Group in the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.AdviceOfSwitchUpdates.ToString, False, GetType(String), 40, DbFieldDefault.MagicDefault, p_fieldDescription:="Advice of switch updates setting of the Hunt Group."))
            m_DbFields.Add(New DBField(TableName, Fields.Status.ToString, False, GetType(String), 255, DbFieldDefault.MagicDefault, p_fieldDescription:="Status of the Hunt Group in the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.SyncedSuccessfully.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="Set when the row was synced into Cairs."))
            m_DbFields.Add(New DBField(TableName, Fields.DirHuntGroupGUID.ToString, False, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="The Cairs hunt group record this row matches."))
            m_DbFields.Add(New DBField(TableName, Fields.Imported.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="Set when the row was imported into Cairs."))
            m_DbFields.Add(New DBField(TableName, Fields.SyncTableUniqueItemGUID.ToString, False, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="The sync table item this row belongs to."))
            m_DbFields.Add(New DBField(TableName, Fields.HuntGroupParent.ToString, False, GetType(String), 40, DbFieldDefault.MagicDefault, p_fieldDescription:="Parent of the Hunt Group in the switch."))
            ' SwitchHuntGroup is an Int32, while HuntGroupNumber and HGID are strings of length
            ' 40, so numeric and text forms of the group are held in separate columns.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchHuntGroup.ToString, False, GetType(Int32), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="Hunt Group number used by the switch."))
            ' Fields.Partial is the escaped enum member [Partial]; ToString yields the plain text
            ' Partial, and that is the key stored here and looked up later.
            m_DbFields.Add(New DBField(TableName, Fields.Partial.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="Set when only part of the Hunt Group matches Cairs."))
            m_DbFields.Add(New DBField(TableName, Fields.HGID.ToString, False, GetType(String), 40, DbFieldDefault.MagicDefault, p_fieldDescription:="Hunt Group identifier in the switch."))
            m_DbFields.Add(New DBField(TableName, Fields.Extension.ToString, False, GetType(String), 40, DbFieldDefault.MagicDefault, p_fieldDescription:="Extension of the Hunt Group."))
            m_DbFields.Add(New DBField(TableName, Fields.IncomingPassword.ToString, False, GetType(String), 40, DbFieldDefault.MagicDefault, p_fieldDescription:="Incoming password of the Hunt Group."))
            m_DbFields.Add(New DBField(TableName, Fields.OrgName.ToString, False, GetType(String), 100, DbFieldDefault.MagicDefault, p_fieldDescription:="Organization name of the Hunt Group."))
            m_DbFields.Add(New DBField(TableName, Fields.OrgNum.ToString, False, GetType(String), 40, DbFieldDefault.MagicDefault, p_fieldDescription:="Organization number of the Hunt Group."))
            ' These keys are spelled Site_Name and Switch_Name, while the feature key table uses
            ' Sitename and SwitchName. Code that reads both tables cannot use one enum name for
            ' both.
            m_DbFields.Add(New DBField(TableName, Fields.Site_Name.ToString, False, GetType(String), 100, , , , , "The site name of the row."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Name.ToString, False, GetType(String), 100, , , , , "The switch name of the row."))
            m_DbFields.Add(New DBField(TableName, Fields.UsedForReporting.ToString, False, GetType(Boolean), , , , , , "Whether the row is used for reporting."))


            ' Returns the same instance already assigned to m_DbFields.
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Column list cache, Nothing until DBFields is first read.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Builds on first read only; later reads share one collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' dsNew must already hold a table named TableName; the unique constraint is set on the
        ''' bare GUID column name from Fn.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Create unique index to prevent duplicates and improve db performance
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' SwitchGUID is the only related column, and both rules cascade from the parent row to
        ''' these rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'This is used to establish foreign key references between tables...
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Hunt_Group_Name and Position get separate single-column indexes rather than one combined
        ''' index. A lookup by both columns can therefore use either index, but no single index
        ''' covers the pair.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Create non-unique indexes to improve db performance
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Hunt_Group_Name)})
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Position)})

        End Sub

        ''' <summary>
        ''' Lookup is by member name through ToString, so order does not matter. [Partial] is
        ''' bracketed because Partial is a Visual Basic keyword.
        ''' </summary>
        Enum Fields
            GUID
            SwitchGUID
            DataSame
            Hunt_Group_Name
            Position
            Directory_Number
            Port_Name
            Notes
            HuntGroupNumber
            AdviceOfSwitchUpdates
            Status
            SyncedSuccessfully
            DirHuntGroupGUID
            Imported
            SyncTableUniqueItemGUID
            HuntGroupParent
            SwitchHuntGroup
            [Partial]
            HGID
            Extension
            IncomingPassword
            OrgName
            OrgNum
            Site_Name
            Switch_Name
            UsedForReporting
        End Enum

        ''' <summary>
        ''' Default property over DBFields keyed by the member's name; the first use builds the
        ''' column list.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, Fn(Fields.Position, True) gives TableName, a dot and Position's PermName;
        ''' with the default False it gives only the PermName.
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' Value is appended unchanged after the qualified column and operator. For example,
        ''' SQLJoin(Fields.Position, "=", "3") gives the qualified Position column followed by =3,
        ''' and a text value must carry its own quotes.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Constant True for this table.
        ''' </summary>
        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ReadOnly Property Description As String
            Get
                ' Fixed text, separate from the per-column descriptions.
                Return "This table holds all Hunt Group data that has been compared in Cairs to a EWSD switch"
            End Get
        End Property
    End Class
#End Region

#Region "Port Data Table"
    Partial Public Class SwitchSync_CS2100_Port
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Registers SwitchSyncProject's simple type name on a new MetaSchemaProperties each call,
        ''' as the EWSD tables do.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add(GetType(SwitchSyncProject).Name)
        End Function

        ''' <summary>
        ''' Name shared by every DBField, the qualified Fn form and the dsNew.Tables lookups of this
        ''' class.
        ''' </summary>
        ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Columns are keyed by Fields.X.ToString, and DBFields runs this only while m_DbFields is
        ''' Nothing.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            ' Same SwitchGUID role as in the EWSD tables; this is the column
            ' CreateForeignKeyConstraints relates.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="Since this table can hold data for multiple CS2100 switches, this field will be used to track specifically which switch this row of data pertains to"))
            m_DbFields.Add(New DBField(TableName, Fields.DataSame.ToString, False, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="This field marks the comparision of the data from cairs with the switch. If value is True the row will be placed in the In Sync grouping if value is False or NULL the row will be plcaed in Out of Sync "))
            m_DbFields.Add(New DBField(TableName, Fields.Port_Name.ToString, True, GetType(String), 40, DbFieldDefault.MagicDefault, p_fieldDescription:="This field holds the PORT name of PORTS either in the switch, in cairs, or both."))
            ' Card_Type is stored as a Byte, and its DropdownManager is built from the
            ' PortDetail.CardType type. The column is set with an object initializer on the new
            ' DBField before it is added.
            m_DbFields.Add(New DBField(TableName, Fields.Card_Type.ToString, False, GetType(Byte), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="This marks the card type of of the card this PORT is assigned to, whether it is Analog, Digital, IP, etc.") With {.DropdownManager = New DBField.DropdownManagerClass(GetType(PortDetail.CardType))})
            ' Card_Name and Port_Name are the two string columns passed True in the third
            ' argument, like GUID and SwitchGUID.
            m_DbFields.Add(New DBField(TableName, Fields.Card_Name.ToString, True, GetType(String), 50, DbFieldDefault.MagicDefault, p_fieldDescription:="This is the name of the card powering this PORT in the switch"))
            ' The start option the switch reports for the port (a PortDetail.StartOption value).
            m_DbFields.Add(New DBField(TableName, Fields.NewPortStart.ToString, False, GetType(Byte), p_fieldDefaultValue:=DbFieldDefault.MagicDefault, p_fieldDescription:="The start option of this PORT in the switch."))
            ' Exclude passes no default and no length, only a description, so it takes DBField's
            ' defaults for both.
            m_DbFields.Add(New DBField(TableName, Fields.Exclude.ToString, False, GetType(Boolean), p_fieldDescription:="Records flagged Exclude are left out of the sync list but remain in the table."))
            ' SyncTableName gives its length, 50, by position but names its description, and it
            ' passes no default value.
            m_DbFields.Add(New DBField(TableName, Fields.SyncTableName.ToString, False, GetType(String), 50, p_fieldDescription:="Name of the sync table the port details of this record are looked up by."))

            ' The remaining columns pass no length or default; two are Guid columns that get no
            ' relation in CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.CARD_CHANGED.ToString, False, GetType(Boolean), p_fieldDescription:="True when the card of the port changed in the switch (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, Fields.GROUPING_CODE.ToString, False, GetType(String), p_fieldDescription:="Grouping code of the port (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, Fields.NeedImported.ToString, False, GetType(Boolean), p_fieldDescription:="True once the import created the port (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, Fields.RelatedCAIRSPortDetailGUID.ToString, False, GetType(Guid), p_fieldDescription:="The CAIRS port of the row (named by the client's switch sync import)"))
            m_DbFields.Add(New DBField(TableName, Fields.RelatedIDGUID.ToString, False, GetType(Guid), p_fieldDescription:="The switch sync record the row relates to (named by the client's switch sync import)"))

            ' Returns the same instance already assigned to m_DbFields.
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Column list cache, Nothing until DBFields is first read.
        ''' </summary>
        Private m_DbFields As DBFieldCollection
        ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Builds on first read; every later reader shares the same collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The table named TableName must already be in dsNew; GUID is made unique under its bare
        ''' column name.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'Create unique index to prevent duplicates and improve db performance
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' Only SwitchGUID is related, with both rules set to Rule.Cascade.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'This is used to establish foreign key references between tables...
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Adds no indexes, so Port_Name and Card_Name lookups have no index from this class.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub


        ''' <summary>
        ''' Member names are the lookup keys through ToString; the upper-case members keep their
        ''' exact spelling as keys.
        ''' </summary>
        Enum Fields
            GUID
            SwitchGUID
            DataSame
            Port_Name
            Card_Type
            Card_Name
            NewPortStart
            Exclude
            SyncTableName
            ' Columns the client's switch sync import (001 Frm_SwitchSyncImport, Frm_SwitchSyncImport_NeedData) names; nullable, added under the session-8 ruling.
            CARD_CHANGED
            GROUPING_CODE
            NeedImported
            RelatedCAIRSPortDetailGUID
            RelatedIDGUID
        End Enum

        ''' <summary>
        ''' Default property keyed by the member's name over DBFields; the first use builds the
        ''' column list.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, Fn(Fields.Card_Name, True) gives TableName, a dot and Card_Name's PermName;
        ''' with False only the PermName is returned.
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' Value goes in as it is after the qualified column and operator, so it must already be a
        ''' valid SQL literal or column reference.
        ''' </summary>
        Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Constant True for this table.
        ''' </summary>
        ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ReadOnly Property Description As String
            Get
                ' Fixed text, separate from the per-column descriptions.
                Return "This table holds all port data that has been compared in Cairs to a CS2100 switch"
            End Get
        End Property
    End Class
#End Region
End Namespace
