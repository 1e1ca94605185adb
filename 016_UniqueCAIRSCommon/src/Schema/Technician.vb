' Describes the Technician table: a Guid key, a name column, and contact and miscellaneous text
' columns. It also provides the shared helpers other schema classes use to key a column to it.
' DBFields lazily builds the column list through GetFields and caches it. The constraint methods
' and Fn read column names from the Fields enum text. RelateToGUID and GUIDRelationship each
' create a new Technician only to read its TableName and GUID column name. Inside the class, the
' enum is written as Technician.Fields because one member shares the class name.
Imports Unique.Utilities
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.Meta.DBSchema

Namespace Schema


Partial Public Class Technician
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "DATA DEFINITION"

#Region "META PROPERTIES"

    ''' <summary>
    ''' Besides two action classes, this marks the Technician name column as one that sync needs. It
    ''' is listed by its plain name, since Fn is called without the table prefix.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

        Dim props As New Meta.DBSchema.MetaSchemaProperties

        props.ActionClass.Add("EquipmentServiceMain")
        props.ActionClass.Add("BilledAssignmentAccount")
        props.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Technician.Fields.Technician))
        Return props

    End Function

#End Region

#Region "TABLE PROPERTIES"

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Nine columns in all. The GUID column is the only one given DbFieldDefault.NewGUID, and the
    ''' text columns carry a description string as the tenth argument.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Technician.Fields.GUID.ToString(), True, GetType(System.Guid), 0, DbFieldDefault.NewGUID, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
        ' This name column is also the sync field from GetMetaProperties, the unique column in
        ' CreateTableConstraints and the extra column named in GUIDRelationship.
        m_DbFields.Add(New DBField(TableName, Technician.Fields.Technician.ToString(), True, GetType(String), 70, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The name of the technician.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Technician.Fields.EMail_Address.ToString(), False, GetType(String), 256, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The email address of the technician.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Technician.Fields.Primary_Contact_Number.ToString(), False, GetType(String), 22, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The primary contact phone number for the technician.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Technician.Fields.Secondary_Contact_Number.ToString(), False, GetType(String), 22, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "The secondary contact phone number for the technician.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Technician.Fields.Technician_Misc_1.ToString(), False, GetType(String), 100, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Miscellaneous information related to a technician.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Technician.Fields.Technician_Misc_2.ToString(), False, GetType(String), 100, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Miscellaneous information related to a technician.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Technician.Fields.Technician_Misc_3.ToString(), False, GetType(String), 100, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Miscellaneous information related to a technician.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Technician.Fields.Technician_Misc_4.ToString(), False, GetType(String), 100, DbFieldDefault.None, Nothing, Nothing, DBField.SqlAggregateType.None, "Miscellaneous information related to a technician.", False, Nothing, False, Nothing, Nothing))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The collection is built on first access and reused afterwards.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#End Region

    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Both the GUID and the technician name get unique constraints, so two rows with the same
        ' name string cannot coexist in the DataSet.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Technician.Fields.GUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Technician.Fields.Technician)})
    End Sub

    ''' <summary>
    ''' No foreign keys start from this table; other tables point to it through RelateToGUID.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Technician.Fields.EMail_Address, True) gives TableName &amp; ".EMail_Address".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim s As String = WhichField.ToString()
            If IncludeTableInName Then s = (TableName & "." & s)
            Return s
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Keeps track of technicians that install equipment or perform services."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region


    ''' <summary>
    ''' Shared so another schema class can link its own column to Technician.GUID. The caller
    ''' supplies the child table, the child column and both rules, and the call adds a foreign key
    ''' to p_dsNew.
    ''' </summary>
    Friend Overloads Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, _
             ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, _
             ByVal DeleteRule As System.Data.Rule, _
             ByVal UpdateRule As System.Data.Rule)

        ' Argument order is child table, parent table, child column, parent column, delete rule,
        ' an empty string, then update rule.
        Dim oTarget As New Technician
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oTarget.TableName, p_GUIDFieldToRelate, oTarget.Fn(Technician.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Returns a relationship description anchored on the Technician GUID column.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship

        Dim oTarget As New Technician

        ' The string array holds only the technician name column alongside the GUID key.
        Return New DBField.SchemaRelationship(oTarget, _
           Technician.Fields.GUID.ToString(), _
            New String() {Technician.Fields.Technician.ToString()})

    End Function


End Class



End Namespace
