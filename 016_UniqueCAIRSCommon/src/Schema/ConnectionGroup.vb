' Describes the connection group table for a schema-metadata framework. It supplies the column
' list, the foreign keys, the index and unique constraints for a generated DataSet, and a list of
' column-name changes. GetFields builds the column definitions, and DBFields caches them in
' m_DbFields. Fn, DBFieldItem and SQLJoin all resolve names through that cache, so any Fields
' member used with them needs a DBField added in GetFields. The constraint and index methods read
' dsNew.Tables(TableName), so the DataSet should already hold that table when they run.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.Data


Namespace Schema
Partial Public Class ConnectionGroup
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Builds a fresh MetaSchemaProperties on each call, so callers never share its lists. It
    ''' registers TblName as the action class, adds the custom insert command metadata looked up
    ''' under "ConnectionPath.INSERT", and attaches the path-info control.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties = New MetaSchemaProperties
        properties.ActionClass.Add(TblName)
        properties.CustomCommands.Add(Meta.Custom.ConnectionPathCreateRange.GetMetadata("ConnectionPath.INSERT"))

        ' Add the Custom Control for the Conection Path Info Tab
        properties.CustomControlList.Add(CreateConnectionPathInfoControl())
        Return properties
    End Function

    ''' <summary>
    '''   Retrieves a Meta Data Relationship with a Custom Control for the Connection Path Information Tab
    ''' </summary>
    Private Function CreateConnectionPathInfoControl() As CustomControlRelationship
        ' Only ControlKey is set on the relationship, so the key text is the one thing this method
        ' contributes to identify the control.
        Dim con As New CustomControlRelationship
        con.ControlKey = "Connection Path Info"
        Return con
    End Function

    ''' <summary>
    ''' Rebuilds the list on every call. Two entries carry only a column name and a date. The other
    ''' twenty each pair a "Miscellaneous_Information_N" name with the matching Connection_Misc_N
    ''' column name and a date, for N from 1 to 20.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim arNewFields As New List(Of Utility.ChangeSchemaItem)
        arNewFields.Add(New Utility.ChangeSchemaItem("BuildingGUID", #3/30/2009#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Set_Status", #3/30/2010#))
        ' The number in the literal must match the enum suffix. For example,
        ' "Miscellaneous_Information_7" goes with Fields.Connection_Misc_7, whose ToString is
        ' "Connection_Misc_7".
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_1", Fields.Connection_Misc_1.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_2", Fields.Connection_Misc_2.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_3", Fields.Connection_Misc_3.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_4", Fields.Connection_Misc_4.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_5", Fields.Connection_Misc_5.ToString, #2/24/2011#))

        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_6", Fields.Connection_Misc_6.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_7", Fields.Connection_Misc_7.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_8", Fields.Connection_Misc_8.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_9", Fields.Connection_Misc_9.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_10", Fields.Connection_Misc_10.ToString, #2/24/2011#))

        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_11", Fields.Connection_Misc_11.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_12", Fields.Connection_Misc_12.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_13", Fields.Connection_Misc_13.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_14", Fields.Connection_Misc_14.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_15", Fields.Connection_Misc_15.ToString, #2/24/2011#))

        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_16", Fields.Connection_Misc_16.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_17", Fields.Connection_Misc_17.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_18", Fields.Connection_Misc_18.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_19", Fields.Connection_Misc_19.ToString, #2/24/2011#))
        arNewFields.Add(New Utility.ChangeSchemaItem("Miscellaneous_Information_20", Fields.Connection_Misc_20.ToString, #2/24/2011#))
        Return arNewFields
    End Function

    ''' <summary>
    ''' TblName is the name given to every DBField, foreign key and DataSet table lookup in this
    ''' class.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Assigns a new collection to m_DbFields before returning it, so a direct call replaces
    ''' whatever DBFields had cached. Column names come from the Fields enum's ToString, so renaming
    ''' an enum member renames its column. The third argument is True for the first four columns
    ''' added and False for the rest.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' GUID has no relationship or description. Its PermName is the target column for
        ' RelateToConnectionGUID and GUIDRelationship.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0))
        ' SiteGUID carries the Site relationship. Together with Connection_Name it forms the
        ' composite unique constraint created in CreateTableConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NULL, Site.GUIDRelationship(Nothing, False), , , "Identifies the Site."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Name.ToString, True, GetType(String), 50, DbFieldDefault.NULL, , , , "Provides the Connection Name."))
        m_DbFields.Add(New DBField(TableName, Fields.ConnectionTypeGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NULL, ConnectionType.GUIDRelationship(Nothing), , , "Identifies the Connection Type."))
        m_DbFields.Add(New DBField(TableName, Fields.Bandwidth.ToString, False, GetType(String), 20, DbFieldDefault.NULL, , , , "The bandwidth of this connection group (if applicable)."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_1.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_2.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_3.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_4.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_5.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        ' Connection_Definition and Path_Definition are added between Misc_5 and Misc_6, so the
        ' collection's order differs from the enum's order.
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Definition.ToString, False, GetType(String), 25, DbFieldDefault.NULL, , , , "Provides a Connection Definition"))
        m_DbFields.Add(New DBField(TableName, Fields.Path_Definition.ToString, False, GetType(String), 25, DbFieldDefault.NULL, , , , "Provides a Path Definition."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_6.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_7.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_8.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_9.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_10.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))

        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_11.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_12.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_13.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_14.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_15.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))

        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_16.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_17.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_18.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_19.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Misc_20.ToString, False, GetType(String), 50, DbFieldDefault.NULL, , , , "Allows the User to enter custom information."))

        ' Passes 0 as the size, the same value used for the Guid columns, unlike the 20, 25 and 50
        ' given to the other strings.
        m_DbFields.Add(New DBField(TableName, Fields.Connection_Group_Description.ToString, False, GetType(String), 0, DbFieldDefault.NULL, , , , "Provides a field to add a large note to a connection group record if needed."))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Builds the collection once and returns the same instance on later reads, unless GetFields is
    ''' called again directly.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return Me.m_DbFields
        End Get
    End Property
    ''' <summary>
    ''' The Site link passes Rule.None for both delete and update. The ConnectionType link passes no
    ''' rules and leaves them to its helper. Both column names come from Fn, so they match the
    ''' PermNames in GetFields.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Unique.CAIRS.Common.Schema.Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)
        Unique.CAIRS.Common.Schema.ConnectionType.RelateToConnectionTypeGUID(dsNew, Me.TableName, Fn(Fields.ConnectionTypeGUID))
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' A single-column, non-unique index on ConnectionTypeGUID, so many groups may share one
        ' connection type.
        CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ConnectionTypeGUID)})
    End Sub

    ''' <summary>
    ''' Creates two unique constraints. One is on GUID alone. The other is on the pair (SiteGUID,
    ''' Connection_Name): one site cannot hold two groups named "A", but "A" may appear once under
    ''' each of two different sites.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SiteGUID), Fn(Fields.Connection_Name)})
    End Sub

    ''' <summary>
    ''' Default property, so obj(Fields.Bandwidth) returns that column's DBField. Lookup uses the
    ''' enum's ToString, and only members added in GetFields have an entry; members such as Name, ID
    ''' or ConnectionGroupName are not added there.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's PermName, not the enum text. With IncludeTableInName set, it prefixes
    ''' TableName and a dot, giving "TableName.PermName" for use in joins.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = String.Concat(TableName, ".", Fn)
            End If
        End Get
    End Property
    ''' <summary>
    ''' Builds a name from an ExtraFields member without consulting DBFields. An elementNumber of 0
    ''' gives the bare member name, and 3 appends "3" to it. The Byte parameter limits the suffix to
    ''' 0 through 255.
    ''' </summary>
    Public ReadOnly Property FnExtra(whichExtraField As ExtraFields, elementNumber As Byte) As String
        Get
            If elementNumber = 0 Then Return whichExtraField.ToString
            Return whichExtraField.ToString & elementNumber
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' The result is table-qualified through Fn, giving "Table.Column", the Operator, then Value
        ' inserted exactly as passed.
        Return String.Concat(Fn(WhichField, True), [Operator], Value)
    End Function

    ''' <summary>
    ''' Creates a temporary ConnectionGroup only to read its table name and GUID column name. The
    ''' key runs from p_FieldToRelate in p_TableToRelate to this table's GUID, with the caller's
    ''' delete and update rules and an empty string as the sixth argument.
    ''' </summary>
    Friend Shared Sub RelateToConnectionGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim obj As New ConnectionGroup
        CreateForeignKey(p_dsNew, p_TableToRelate, obj.TableName, p_FieldToRelate, obj.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
    ''' <summary>
    ''' The result depends on MetaVariable.GenerateMode at call time. When it is set, the
    ''' relationship targets this table's GUID and lists Connection_Name as its column. Otherwise
    ''' the call is handed to ConnectionGroupSiteView.GUIDRelationship.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        If MetaVariable.GenerateMode Then
            Dim obj As New ConnectionGroup
            Return New DBField.SchemaRelationship(obj, Fields.GUID.ToString, New String() {Fields.Connection_Name.ToString})
        Else
            Return Unique.CAIRS.Common.Schema.View.ConnectionGroupSiteView.GUIDRelationship()
        End If
    End Function

    ''' <summary>
    '''   Class is visible to the User
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            ' Constant True; nothing here turns it off.
            Return True
        End Get
    End Property

    ''' <summary>
    '''   Class Description
    ''' </summary>
    Public ReadOnly Property Description() As String
        Get
            ' Fixed text, independent of the fields defined in GetFields.
            Return "Identifies the Connection Type and the Device Main. Provides the Connection Name, Definition, and Path Definition."
        End Get
    End Property
    ''' <summary>
    ''' Members take implicit values from 0 in declaration order, with Connection_Misc_1 at 0 and
    ''' GUID at 20. Inserting a member therefore shifts the numeric value of every later one, while
    ''' the ToString names that become column names stay the same.
    ''' </summary>
    Public Enum Fields
        Connection_Misc_1
        Connection_Misc_2
        Connection_Misc_3
        Connection_Misc_4
        Connection_Misc_5
        Connection_Misc_6
        Connection_Misc_7
        Connection_Misc_8
        Connection_Misc_9
        Connection_Misc_10
        Connection_Misc_11
        Connection_Misc_12
        Connection_Misc_13
        Connection_Misc_14
        Connection_Misc_15
        Connection_Misc_16
        Connection_Misc_17
        Connection_Misc_18
        Connection_Misc_19
        Connection_Misc_20
        GUID
        SiteGUID
        Connection_Name
        ConnectionTypeGUID
        Bandwidth
        Connection_Definition
        Path_Definition
        Connection_Group_Description
        Name
        ConnectionName
        ID
        ConnectionGroup
        ConnectionGroupName
        Connection_Group_Name
    End Enum
End Class
End Namespace
