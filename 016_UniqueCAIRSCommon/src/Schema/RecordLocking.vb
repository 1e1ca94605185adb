' Describes the table that records which user has a given record open, since when, from which
' computer and under which security monitor entry. Columns are built on the first DBFields read
' and cached per instance, and every lookup helper goes through that cache by enum name.
' GetMetaProperties declares a link from UserGUID to the GUID column of User_Main. GetChanges
' reports that the old Lock_Time column was renamed. The three schema-creation methods add a
' unique constraint on GUID, a relation to the security monitor table and two single-column
' indexes.
Namespace Schema
''' <summary>
''' Used for database concurrency management.  This is not an actual lock, but allows
''' the system to provide a warning when another user may be working on a specific record.
''' </summary>
Public Class RecordLocking
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition
    Implements IClsChangedSchema

    ''' <summary>
    ''' Meta properties allow for additional programmatic configuration of a field
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim mp As New Unique.Meta.DBSchema.MetaSchemaProperties
        mp.ActionClass.Add("SystemSettings")
        ' The user link is declared here as metadata, not as a DataSet relation.
        ' CreateForeignKeyConstraints relates only SecurityMonitorGUID.
        mp.CustomRelationshipList.Add(Unique.Meta.DBSchema.ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.UserGUID), "User_Main", "GUID"))
        Return mp
    End Function
    ''' <summary>
    ''' We want to change the name of the current field
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim li As New List(Of Utility.ChangeSchemaItem)
        ' Maps the old column name Lock_Time to the current name of the Open_Time enum member.
        ' Renaming that member therefore also changes the target of this change item.
        Dim csi As New Utility.ChangeSchemaItem("Lock_Time", RecordLocking.Fields.Open_Time.ToString, #12/14/2009#)
        li.Add(csi)
        Return li
    End Function

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        m_DbFields = New Unique.Utilities.DBFieldCollection

        ' GUID holds the id of the locked record, not an id for this row. Together with the unique
        ' constraint in CreateTableConstraints, this allows at most one row per record.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , , , , , "The record being locked."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Display_or_Table_Name.ToString, True, GetType(System.String), 256, , , , , "The name of the table where the locked record resides."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.UserGUID.ToString, True, GetType(System.Guid), , , , , , "References the user that has locked this record."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Open_Time.ToString, True, GetType(System.DateTime), , , , , , "The date and time that this record was locked."))
        ' The last three columns pass False as the third argument; the first four pass True.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.MAC_Address.ToString, False, GetType(System.String), 250, , , , , "MAC Address of computer user is currently using"))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Computer_Name.ToString, False, GetType(System.String), 100, , , , , "Computer Name of computer user is currently using"))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.SecurityMonitorGUID.ToString, False, GetType(System.Guid), , , , , , "FK relationship to SecurityMonitor table"))
        Return m_DbFields
    End Function

    Private m_DbFields As Unique.Utilities.DBFieldCollection
    Public ReadOnly Property DBFields() As Unique.Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Because GUID is unique, a second user opening the same record cannot add a second row
        ' for it, and the table can hold only one row per record.
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables.Item(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The two rules differ: the first is Cascade and the second is None. The relation cascades
        ' only for the action governed by the first rule.
        SecurityMonitor.RelateToSecurityMonitorGUID(dsNew, TableName, Fn(Fields.SecurityMonitorGUID), System.Data.Rule.Cascade, System.Data.Rule.None)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Creates two separate single-column indexes rather than one composite index, so filtering
        ' by user and filtering by open time each have their own index.
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables.Item(TableName), New String() {Fn(Fields.UserGUID)})
        Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables.Item(TableName), New String() {Fn(Fields.Open_Time)})
    End Sub


#Region " Common for ANY DBSchemaDatabaseSchema "

#Region " Fields "
    Public Enum Fields
        GUID
        Display_or_Table_Name
        UserGUID
        Open_Time
        MAC_Address
        Computer_Name
        SecurityMonitorGUID
    End Enum


    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strFn As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strFn = TableName & "." & strFn
            End If
            Return strFn
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Dim strFn As String = Fn(WhichField, True)
        Return strFn & [Operator] & Value
    End Function
#End Region

    Public ReadOnly Property Description() As String
        Get
            Return "Used for database concurrency management.  This is not an actual lock, but allows the system to provide a warning when another user may be working on a specific record."
        End Get
    End Property
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return False
        End Get
    End Property


#End Region

End Class
End Namespace
