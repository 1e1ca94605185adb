' Defines the table of named system settings: each row holds a setting name, value, category,
' description, data type and a minimum and maximum number. Metadata marks every field except
' Setting_Value as not editable, and GetChanges records one removed column and one renamed column
' for schema upgrades. As in the other schema classes, DBFields builds and caches the field list
' on first use, and Fn, DBFieldItem and the constraint methods all resolve columns through that
' cache by enum name. CreateTableConstraints needs dsNew to contain a table named TableName.
Imports Unique.CAIRS.Common.Schema

Namespace Schema
Partial Public Class SystemSettings
    Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsChangedSchema

#Region "Schema Standard Function"

    ''' <summary>
    ''' Each call returns a new metadata object whose action class is the table's own name.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim o As New Meta.DBSchema.MetaSchemaProperties
        o.ActionClass.Add(TblName)
        ' Fills CanEditFields with every field except Setting_Value, each mapped to False.
        AddCannotEditFields(o.CanEditFields)
        Return o
    End Function

    Private Sub AddCannotEditFields(cannotEditFields As Dictionary(Of String, Boolean))
        Dim audit As New CallRecord
        ' Enumerating DBFields builds the field cache on the first call.
        For Each item In DBFields
            Select Case item.PermName
                Case SystemSettings.Fields.Setting_Value.ToString
                    ' Setting_Value gets no entry, which leaves it out of the False-marked set.
                    Continue For
                Case Else
                    ' Dictionary.Add throws on a key that is already present, so this relies on
                    ' CanEditFields not already holding any of these names.
                    cannotEditFields.Add(item.PermName, False)
            End Select
        Next
    End Sub




#End Region

    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim l As New List(Of Utility.ChangeSchemaItem)
        ' Lists a column that no longer exists, by its literal name, so an upgrade can drop it.
        l.Add(Utility.ChangeSchemaItem.DeletedField("Max_Age_Of_SecurityLog", #9/29/2011#))
        ' The old name "Description" maps to the current enum name, so stored data carries over
        ' under System_Setting_Description.
        l.Add(Utility.ChangeSchemaItem.RenamedField("Description", SystemSettings.Fields.System_Setting_Description.ToString, #10/7/2013#))

        Return l
    End Function

    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' provide indexing capability in order to access DBField
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SystemSettings.Fields) As Unique.Utilities.DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property
    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' Lazily built once; GetFields also stores into m_DbFields itself before returning.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property


    Public ReadOnly Property Fn(ByVal WhichField As SystemSettings.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' With IncludeTableInName True this yields the table name, a dot, then PermName.
            Dim FieldName As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then FieldName = Me.TableName & "." & FieldName
            Return FieldName
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As SystemSettings.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Parts are joined with nothing between them, so pass the operator with any spaces it
        ' needs, e.g. " = ".
        Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function


#Region " Make the Fields "

    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        ' Field order in the collection follows these Add calls.
        m_DbFields = New Unique.Utilities.DBFieldCollection
        ' The GUID field passes Nothing for the default and description slots, unlike the other
        ' fields.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, Nothing, Nothing, Nothing, Unique.Utilities.DBField.SqlAggregateType.None, Nothing))
        ' Each String field passes 128, 255 or 2000 in the numeric slot, while the Integer and
        ' Guid fields pass 0.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Setting_Name.ToString, True, GetType(String), 128, Unique.Utilities.DbFieldDefault.SpaceFiller, Nothing, Nothing, Unique.Utilities.DBField.SqlAggregateType.None, "Provides the Setting Name for the selected System Settings."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Setting_Value.ToString, True, GetType(String), 255, Unique.Utilities.DbFieldDefault.SpaceFiller, Nothing, Nothing, Unique.Utilities.DBField.SqlAggregateType.None, "Provides the Setting Value for the selected System Settings."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Category.ToString, True, GetType(String), 128, Unique.Utilities.DbFieldDefault.SpaceFiller, Nothing, Nothing, Unique.Utilities.DBField.SqlAggregateType.None, "Provides the Category for the selected System Settings."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.System_Setting_Description.ToString, False, GetType(String), 2000, Unique.Utilities.DbFieldDefault.SpaceFiller, Nothing, Nothing, Unique.Utilities.DBField.SqlAggregateType.None, "Provides a Description for the selected Systems Settings."))
        ' The three Integer fields still pass DbFieldDefault.SpaceFiller as their default
        ' argument, as the String fields do.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Data_Type.ToString, True, GetType(Integer), 0, Unique.Utilities.DbFieldDefault.SpaceFiller, Nothing, Nothing, Unique.Utilities.DBField.SqlAggregateType.None, "Provides the Data Type for the selected System Settings."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Min_Number_Value.ToString, True, GetType(Integer), 0, Unique.Utilities.DbFieldDefault.SpaceFiller, Nothing, Nothing, Unique.Utilities.DBField.SqlAggregateType.None, "Provides the Minimum Number Value for the selected System Settings."))
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Max_Number_Value.ToString, True, GetType(Integer), 0, Unique.Utilities.DbFieldDefault.SpaceFiller, Nothing, Nothing, Unique.Utilities.DBField.SqlAggregateType.None, "Provides the Maximum Number Value for the selected Systems Settings."))


        Return m_DbFields
    End Function
#End Region

    ''' <summary>
    ''' The settings table has no relations to other tables in the DataSet.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        '---no foreign keys 
    End Sub
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(SystemSettings.Fields.GUID))
        ' The Category and Setting_Name pair must be unique within the table.
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(SystemSettings.Fields.Category), Fn(SystemSettings.Fields.Setting_Name))
        ' Setting_Name is also unique on its own, so a given name can appear in only one category.
        Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(SystemSettings.Fields.Setting_Name))
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ''---no indexes
    End Sub
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Return "Provides Setting Name, Value, Category, Description, Data Type, and Minimum and Maximum Number Value. Also provides and Date and Time Limit for Age of Items included in the Security Log."
        End Get
    End Property
End Class

End Namespace
