Namespace Schema
''' <summary>
'''  Provides a Display Customization pattern for representing table field customization properties for both the 'Change Screen Layout' (CSL) and 'Change Layout' (CL) functions.
''' </summary>
''' <remarks>
''' Derived classes are not required to override <see cref="GetFields"/>, which provides a complete field definition/list. See <see cref="MMDisplayCustomization"/> for a product specific derived instance.
''' </remarks>
Public MustInherit Class BaseDisplayCustomization
    Implements Utilities.IClsDataDefinition

    Implements IClsChangedSchema

    ''' <summary>
    ''' Member names are the column names. Fn and GetFields use ToString, so renaming a member
    ''' renames the column.
    ''' </summary>
    Public Enum Fields
        DisplayKey
        Table_Name
        Field_Name
        Visible
        Position
        Column_Width
        Hidden_In_Search
        ' Named by the client's ConfiguredSetDisplayCustomization (the column span of a field in the card view); nullable, session-8 ruling.
        ColspanPosition
    End Enum

    ''' <summary>
    ''' The backing type is Integer, so FalseValue is 0 and TrueValue is -1, which is the numeric
    ''' value of True in VB. Default_Hidden (2) is a third state outside the Boolean pair.
    ''' </summary>
    Public Enum Visibility
        FalseValue = False
        TrueValue = True
        Default_Hidden = 2
        ' The names some display lists give the Boolean pair.
        TRUE_VAL = TrueValue
        FALSE_VAL = FalseValue
    End Enum

    ''' <summary>
    ''' ForExistingRecords uses -1 for the same reason, so it matches a stored True.
    ''' </summary>
    Public Enum IsReadonly
        Editable = 0
        ForExistingRecords = -1
        ' The name a display list gives a column that is never edited there.
        ALWAYS = ForExistingRecords
    End Enum

    Public MustOverride ReadOnly Property HasReadOnlyField() As Boolean
    Public MustOverride ReadOnly Property TableOrViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
    Public MustOverride ReadOnly Property DataFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim RetVal As New Meta.DBSchema.MetaSchemaProperties
        RetVal.ActionClass.Add("SystemSettings")

        Return RetVal
    End Function

    ''' <summary>
    ''' We wish to standardize field names therefore we will just update them
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim lstChanges As New List(Of Utility.ChangeSchemaItem)

        ' Records Sort as the earlier name of Position. The target follows the enum member name,
        ' so the two must change together.
        lstChanges.Add(Utility.ChangeSchemaItem.RenamedField("Sort", Fields.Position.ToString, New DateTime(2011, 8, 23)))

        Return lstChanges
    End Function

    ''' <summary>
    ''' Derived classes should override this function to create a table holding the display customization information about records in another table.
    ''' </summary>
    Protected Overridable Function GetFields() As Utilities.DBFieldCollection
        ' The order of the Add calls sets the column order. Read_Only, when present, sits between
        ' Field_Name and Visible.
        Dim RetVal As New Utilities.DBFieldCollection

        RetVal.Add(New Utilities.DBField(TableOrViewName, Fields.DisplayKey.ToString, True, GetType(String), 100))
        RetVal.Add(New Utilities.DBField(TableOrViewName, Fields.Table_Name.ToString, True, GetType(String), 256, , , , Utilities.DBField.SqlAggregateType.NotSet, "Provides a Table Name for Display Customization."))
        RetVal.Add(New Utilities.DBField(TableOrViewName, Fields.Field_Name.ToString, True, GetType(String), 256, , , , Utilities.DBField.SqlAggregateType.NotSet, "Provides a Field Name for Display Customization."))
        ' Read_Only has no Fields member, so it can only be named through FnReadOnly. It exists
        ' only when the derived class reports HasReadOnlyField.
        If HasReadOnlyField Then RetVal.Add(New Utilities.DBField(TableOrViewName, FnReadOnly, True, GetType(Boolean), , , , , Utilities.DBField.SqlAggregateType.NotSet, "Determines whether or not a field will be read-only (editable) in a display."))
        RetVal.Add(New Utilities.DBField(TableOrViewName, Fields.Visible.ToString, True, GetType(Boolean), , , , , Utilities.DBField.SqlAggregateType.NotSet, "Determines whether or not a field will be visible in a display."))
        RetVal.Add(New Utilities.DBField(TableOrViewName, Fields.Position.ToString, True, GetType(Integer), , , , , Utilities.DBField.SqlAggregateType.NotSet, "Determines the order a field will appear in a display.  Lower numbered items are closer to the top or left depending on whether the data is displayed in a standard grid or in a single record view."))
        RetVal.Add(New Utilities.DBField(TableOrViewName, Fields.Column_Width.ToString, False, GetType(Integer), 0, , , , Utilities.DBField.SqlAggregateType.NotSet, "Used to customize the width of columns."))
        RetVal.Add(New Utilities.DBField(TableOrViewName, Fields.Hidden_In_Search.ToString, False, GetType(Boolean), , , , , Utilities.DBField.SqlAggregateType.NotSet, "Determines whether or not a field is hidden in searches.  Hidden fields are not searched by the search all option."))
        RetVal.Add(New Utilities.DBField(TableOrViewName, Fields.ColspanPosition.ToString, False, GetType(Integer), , , , , Utilities.DBField.SqlAggregateType.NotSet, "The column span position of the field in a card view (named by the client's set management)."))

        Return RetVal
    End Function

    ''' <summary>
    ''' Builds the name from the enum text alone, without reading DataFields. For a table named T,
    ''' Fn(Fields.Position, True) gives "T.Position".
    ''' </summary>
    Default Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim RetVal As String = WhichField.ToString
            If IncludeTableInName Then RetVal = TableOrViewName & "." & RetVal
            Return RetVal
        End Get
    End Property
    Shared ReadOnly Property FieldNameReadOnly() As String
        Get
            Return "Read_Only"
        End Get
    End Property
    Public ReadOnly Property FnReadOnly() As String
        Get
            Return FieldNameReadOnly
        End Get
    End Property
    ' For an example of how this is used, see MMDisplayCustomization.vb in the MM project and VPDisplayCustomization.vb
    ' in the VP project.

    Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            ' Lookup is by enum text, so Read_Only cannot be fetched here.
            Return DataFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the string for joining two tables for the action field on the left and the specified field on the right.  This uses the Fn property.
    ''' </summary>
    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Produces "T.Field<Operator>Value". Value is inserted as given, so callers supply any quoting.
        Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function
    Public MustOverride ReadOnly Property TableName() As String
    Public MustOverride ReadOnly Property DBFields() As DBFieldCollection
End Class
End Namespace
