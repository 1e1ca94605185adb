' Describes the telephony area table synced from a switch. It has a GUID key, a SwitchGUID link,
' and text columns for the area name, country code, area code, PBX number and default PSTN
' service, plus two Boolean default flags. DBFields builds the column list once, on first use, and
' DBFieldItem and Fn map Fields members to those columns. When building a DataSet schema,
' CreateTableConstraints and CreateForeignKeyConstraints act on the table named TableName.
' RelateToGUID and GUIDRelationship let other tables reference a telephony area by its GUID.
Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema
    Partial Public Class CALTETIXTelephonyArea
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Called from DBFields only when m_DbFields is Nothing. It assigns a fresh collection and
        ''' returns it, so the getter's own assignment stores the same object.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TblName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.None))                    'Default field
            m_DbFields.Add(New DBField(TblName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.NewSequential, Switch.GUIDRelationship(Nothing), , , "Relates to the cairs.net switch record that this data was synced under."))
            ' The numbers in this group are maximum text lengths, for example 200 for the name and
            ' 10 for each code.
            m_DbFields.Add(New DBField(TblName, Fields.CALTETIX_Telephony_Area_Name.ToString, False, GetType(String), 200, , , , , "Relates the CALTETIX Telephony Area Name."))
            m_DbFields.Add(New DBField(TblName, Fields.CALTETIX_Telephony_Area_Country_Code.ToString, False, GetType(String), 10, , , , , "Country Code."))
            m_DbFields.Add(New DBField(TblName, Fields.CALTETIX_Telephony_Area_Area_Code.ToString, False, GetType(String), 10, , , , , "Area Code."))
            m_DbFields.Add(New DBField(TblName, Fields.CALTETIX_Telephony_Area_Pbx_Number.ToString, False, GetType(String), 30, , , , , "PBX Number."))
            m_DbFields.Add(New DBField(TblName, Fields.CALTETIX_Telephony_Area_Default_PSTN_Service.ToString, False, GetType(String), 50, , , , , "Default PSTN Service."))
            ' The Boolean flags give no length, unlike the string columns above.
            m_DbFields.Add(New DBField(TblName, Fields.CALTETIX_Telephony_Area_Country_Default.ToString, True, GetType(Boolean), , , , , , "Country Default."))
            m_DbFields.Add(New DBField(TblName, Fields.CALTETIX_Telephony_Area_System_Default.ToString, True, GetType(Boolean), , , , , , "System Default."))

            Return m_DbFields
        End Function
        ''' <summary>
        ''' Only the area name and SwitchGUID are listed as needed by sync. The other seven columns
        ''' are not named here.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oProperties As New DBSchema.MetaSchemaProperties
            oProperties.ActionClass.Add(TblName)
            oProperties.ActionClass.Add("CALTETIXDevice")
            oProperties.ActionClass.Add("CALTETIXStation")
            oProperties.SwitchSyncProps.Included = True
            oProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.CALTETIX_Telephony_Area_Name))
            oProperties.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SwitchGUID))
            Return oProperties
        End Function


        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' GUID is unique on its own. SwitchGUID plus the area name is unique as a pair, so one
        ''' switch cannot hold two areas with the same name, though another switch may reuse it.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.CALTETIX_Telephony_Area_Name)})

        End Sub
        ''' <summary>
        ''' Requires a table named TableName in dsNew, and passes Rule.None for both the delete rule
        ''' and the update rule of the SwitchGUID link.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        ''' <summary>
        ''' Resolves the field through DBFields by the member's name. This builds the column list
        ''' first if it has not yet been built.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' The column name is the enum member's name, optionally prefixed by the table name and a
        ''' dot. For example, Fn(Fields.CALTETIX_Telephony_Area_Name, True) yields
        ''' "&lt;table&gt;.CALTETIX_Telephony_Area_Name".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim sFieldName As String = WhichField.ToString
                If IncludeTableInName Then sFieldName = TableName & "." & sFieldName
                Return sFieldName
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property


        ''' <summary>
        ''' Lets another schema add a foreign key from its own column to this table's GUID. The
        ''' instance created here only provides the table and column names.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim Tbl As New CAIRS.Common.Schema.CALTETIXTelephonyArea
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, Tbl.TableName, p_GUIDFieldToRelate, Tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim Schema As New CAIRS.Common.Schema.CALTETIXTelephonyArea
            ' The relationship keys on GUID and carries the area name column with it.
            Dim NewItem As New DBField.SchemaRelationship(Schema, Fields.GUID.ToString, New String() {Fields.CALTETIX_Telephony_Area_Name.ToString})
            Return NewItem
        End Function
        ''' <summary>
        ''' Each member's name doubles as the column name. A new member needs a matching DBField in
        ''' GetFields before DBFieldItem can find it.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            CALTETIX_Telephony_Area_Name
            CALTETIX_Telephony_Area_Country_Code
            CALTETIX_Telephony_Area_Area_Code
            CALTETIX_Telephony_Area_Pbx_Number
            CALTETIX_Telephony_Area_Default_PSTN_Service
            CALTETIX_Telephony_Area_Country_Default
            CALTETIX_Telephony_Area_System_Default
        End Enum
    End Class
End Namespace
