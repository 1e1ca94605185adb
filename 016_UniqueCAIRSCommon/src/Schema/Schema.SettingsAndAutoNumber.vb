' Describes four settings tables as DataSet schema: per-user desktop favorites, per-user settings,
' auto-number masks, and system-wide keyed GUID settings. Each partial class fills the m_DbFields
' collection once, on first access to DBFields. It then resolves enum members to field names
' through DBFieldItem and Fn, and adds UNIQUE constraints and indexes to the DataSet table named
' by TableName. Fields should be read through DBFields, not GetFields, so that a single collection
' is built and reused. The auto-number class also supplies dropdowns that list its mask choices
' and component values.
Imports Unique.Utilities
Imports Unique.Cairs.APIBase.Schema
Imports Unique.DTO.Table

Namespace Schema

#Region "User Settings Favorites"


    Partial Public Class UserSettingsFavoritesItem
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call. The only setting is the
        ''' "SystemSettings" action class, which all four tables in this file share.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mcp As New Unique.Meta.DBSchema.MetaSchemaProperties()
            mcp.ActionClass.Add("SystemSettings")
            Return mcp
        End Function

        ''' <summary>
        ''' Every DBField below and every DataSet table lookup uses this name, so it must match the
        ''' table that exists in dsNew.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Sets m_DbFields to a brand-new collection and also returns it, so a direct call throws
        ''' away any collection built earlier. Each field name is an enum member's ToString.
        ''' Renaming a Fields member therefore renames the column, and DBFieldItem keeps working
        ''' only because both sides use the same string.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0,,,,, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, False, GetType(System.Guid), 0,, Nothing, Nothing,, "Identifies the User."))
            m_DbFields.Add(New DBField(TableName, Fields.Shortcut_Type.ToString, True, GetType(System.Byte), 0))
            m_DbFields.Add(New DBField(TableName, Fields.Caption.ToString, True, GetType(System.String), 50))
            m_DbFields.Add(New DBField(TableName, Fields.Left_Position.ToString, True, GetType(System.Int32), 0))
            m_DbFields.Add(New DBField(TableName, Fields.Top_Position.ToString, True, GetType(System.Int32), 0))
            m_DbFields.Add(New DBField(TableName, Fields.Target.ToString, True, GetType(System.String), 0))
            m_DbFields.Add(New DBField(TableName, Fields.Notes.ToString, False, GetType(System.String), 0))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazy: the first read runs GetFields. Later reads return the same collection until
        ''' m_DbFields is cleared.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Needs dsNew to already contain a table named TableName. GUID is the only column kept
        ''' unique.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub
        ''' <summary>
        ''' The index covers UserGUID and then Caption, which suits lookups by user. It is
        ''' non-unique, so one user may have two favorites with the same caption.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.UserGUID), Fn(Fields.Caption)})
        End Sub

        ''' <summary>
        ''' The member order matches the order of the fields added in GetFields. The names must stay
        ''' the same as the column names.
        ''' </summary>
        Public Enum Fields
            GUID
            UserGUID
            Shortcut_Type
            Caption
            Left_Position
            Top_Position
            Target
            Notes
        End Enum


        ''' <summary>
        ''' Looks the field up by the enum member's name. Because it reads DBFields, the field
        ''' collection is built on first use.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' For example, Fn(Fields.Caption, True) returns TableName, a dot, then the Caption field's
        ''' PermName. Without the flag, only the PermName is returned.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then strName = TableName & "." & strName
                Return strName
            End Get
        End Property
        ''' <summary>
        ''' Joins with Operator and the table-qualified field name. Value is appended exactly as
        ''' passed.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' No spacing or quoting is added. For example, SQLJoin(Fields.UserGUID, " = ", "@id")
            ' gives the qualified UserGUID name followed by " = @id", so string values must arrive
            ' already quoted.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#Region "IClsDatasetDefinition Members"

        ''' <summary>
        ''' Always True, so this table is listed for users.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Returns an empty string, unlike the other three tables, which give descriptive text.
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Return ""
            End Get
        End Property

#End Region

    End Class

    Partial Public Class UserSettings
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Same single "SystemSettings" action class as the favorites table. A fresh instance is
        ''' returned on each call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mcp As New Meta.DBSchema.MetaSchemaProperties()
            mcp.ActionClass.Add("SystemSettings")
            Return mcp
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' The member names double as column names through GetFields. Description here is a column,
        ''' which is separate from the Description property further down.
        ''' </summary>
        Public Enum Fields
            GUID
            UserGUID
            Setting_Name
            Setting_Value
            Category
            Description
            Data_Type
            Min_Number_Value
            Max_Number_Value
        End Enum
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Built once, on first read, through GetFields. Every later caller gets the same
        ''' collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Resolves through DBFieldItem, so it returns PermName rather than the bare enum text.
        ''' Passing True prefixes TableName and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then strName = TableName & "." & strName
                Return strName
            End Get
        End Property
        ''' <summary>
        ''' The value is appended unchanged after the operator, so the caller supplies any quotes
        ''' and spaces.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Only GUID is given DbFieldDefault.DefaultValueIsNewGUID, so a new row gets its
        ''' identifier without the caller setting one. Setting_Value has a size argument of 0, while
        ''' the other strings pass 128 or 255.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.DefaultValueIsNewGUID,,,, "Identifier of this record."))
            m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(System.Guid), 0,, Nothing, Nothing,, "Identify which user this setting is applied to."))
            m_DbFields.Add(New DBField(TableName, Fields.Setting_Name.ToString, True, GetType(System.String), 128,,,,, "Provides the Setting Name for the selected User Settings."))
            m_DbFields.Add(New DBField(TableName, Fields.Setting_Value.ToString, True, GetType(System.String), 0,,,,, "Provides the Setting Value for the selected User Settings."))
            m_DbFields.Add(New DBField(TableName, Fields.Category.ToString, True, GetType(System.String), 128,,,,, "Provides the Category for the selected User Settings."))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, True, GetType(System.String), 255,,,,, "Provides a Description for the selected User Settings."))
            m_DbFields.Add(New DBField(TableName, Fields.Data_Type.ToString, True, GetType(System.Int32), 0,,,,, "Provides the Data Type for the selected User Settings."))
            m_DbFields.Add(New DBField(TableName, Fields.Min_Number_Value.ToString, True, GetType(System.Int32), 0,,,,, "Provides the Minimum Number Value for the selected User Settings."))
            m_DbFields.Add(New DBField(TableName, Fields.Max_Number_Value.ToString, True, GetType(System.Int32), 0,,,,, "Provides the Maximum Number Value for the selected User Settings."))

            Return m_DbFields
        End Function
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        ''' <summary>
        ''' The first constraint covers the pair of Setting_Name and UserGUID. A user may hold only
        ''' one row per setting name, while different users may reuse the same name. Adding a
        ''' duplicate pair violates the constraint.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Setting_Name), Fn(Fields.UserGUID)})
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub
        ''' <summary>
        ''' No indexes are added here; the uniqueness work is done in CreateTableConstraints.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Unlike the favorites table, this one returns descriptive text.
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Return "This table holds all of the individual user settings.  Such as messages to ignore, color preferences, grid placements and the like."
            End Get
        End Property

    End Class
    Partial Public Class AutoNumberSchema
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        ''' <summary>
        ''' Replaces the enum-based list with a fixed table of mask choices. The CustomDropdown
        ''' override is used because the constructor sets m_hasCustomDropdown to True.
        ''' </summary>
        Public Class MaskFieldDropDownManager
            Inherits DBField.DropdownManagerClass

            ''' <summary>
            ''' The enum type is passed to the base class. Setting m_hasCustomDropdown afterwards
            ''' marks this manager as supplying its own rows.
            ''' </summary>
            Public Sub New(ByVal p_enumType As Type)
                MyBase.New(p_enumType)

                m_hasCustomDropdown = True
            End Sub
            ''' <summary>
            ''' Returns a new two-column table on each call, and dropArgs is not read. The ValueKEY
            ''' column holds the mask string to store, and DataVALUE holds the readable description
            ''' shown with it.
            ''' </summary>
            Public Overloads Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
                Dim dt As New DataTable
                dt.Columns.Add(New DataColumn("ValueKEY"))
                dt.Columns.Add(New DataColumn("DataVALUE"))

                ' The rows keep this order, so the list starts with the date-plus-counter masks
                ' and ends with the random-number masks.
                AddRow("Two digit year, three digit day of year (Julian day), four digit number incrementing by day (092450001)", "D=yy;J=3;I_24=0000", dt)
                AddRow("Two digit day, two digit month, two digit year, three digit number incrementing by day (010109001)", "D=dd;D=MM;D=yy;I_24=000", dt)
                AddRow("Four digit year, two digit month, two digit day, three digit number incrementing by day (20090101001)", "D=yyyy;D=MM;D=dd;I_24=000", dt)
                AddRow("Two digit day, two digit month, two digit year, five digit number incrementing by day (01010900001)", "D=dd;D=MM;D=yy;I_24=00000", dt)
                AddRow("Four digit year, two digit month, two digit day, five digit number incrementing by day (2009010100001)", "D=yyyy;D=MM;D=dd;I_24=00000", dt)
                AddRow("Two digit day, two digit month, two digit year, six digit number incrementing by month (010109000001)", "D=dd;D=MM;D=yy;I_M=000000", dt)
                AddRow("Four digit year, two digit month, two digit day, five digit number incrementing by month (20090101000001)", "D=yyyy;D=MM;D=dd;I_M=000000", dt)
                AddRow("Two digit day, two digit month, two digit year, eight digit number incrementing by year (01010900000001)", "D=dd;D=MM;D=yy;I_Y=00000000", dt)
                AddRow("Four digit year, two digit month, two digit day, eight digit number incrementing by year (2009010100000001)", "D=yyyy;D=MM;D=dd;I_Y=00000000", dt)
                ' These five entries use the R=n form, where n runs from 5 to 9 to match the digit
                ' count named in each description.
                AddRow("5 Digit Random Number (84751)", "R=5", dt)
                AddRow("6 Digit Random Number (325149)", "R=6", dt)
                AddRow("7 Digit Random Number (4586321)", "R=7", dt)
                AddRow("8 Digit Random Number (65231479)", "R=8", dt)
                AddRow("9 Digit Random Number (123456987)", "R=9", dt)


                Return dt
            End Function

            ''' <summary>
            ''' The argument order is text then value, but the row is filled value first. Column 0
            ''' (ValueKEY) gets the mask, and column 1 (DataVALUE) gets the description.
            ''' </summary>
            Private Sub AddRow(ByVal text As String, ByVal value As String, ByVal dataTable As DataTable)
                Dim theRow As DataRow = dataTable.NewRow
                theRow(0) = value
                theRow(1) = text
                dataTable.Rows.Add(theRow)
            End Sub
        End Class

        ''' <summary>
        ''' Shares the "SystemSettings" action class with the other settings tables.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mcp As New Meta.DBSchema.MetaSchemaProperties()
            mcp.ActionClass.Add("SystemSettings")
            Return mcp
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' These names are also the column names. Mask, Current_Increment, Last_Increment_Update,
        ''' Prefix and Suffix are added with False in the third DBField argument, and the others
        ''' with True.
        ''' </summary>
        Public Enum Fields
            GUID
            Component
            Mask
            Enabled
            Current_Increment
            Last_Increment_Update
            ResetIncrementValue
            UseFiscalYear
            Prefix
            Suffix
        End Enum

        ''' <summary>
        ''' Looks the field up by enum name, building DBFields first if needed.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Lazily built through GetFields, so the Component dropdown manager is attached only once.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then strName = TableName & "." & strName
                Return strName
            End Get
        End Property
        ''' <summary>
        ''' The table-qualified field name, the operator and the value are joined with nothing added
        ''' between them.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Each call creates a new DropdownManagerClass for the Component field. Mask holds the
        ''' strings that MaskFieldDropDownManager offers, up to the 128 passed as size.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0,,,,, "Unique Identifier for this record"))
            ' Component is built as a separate variable so that its dropdown manager can be
            ' attached before it is added.
            Dim compField As New DBField(TableName, Fields.Component.ToString, True, GetType(Int32), 0,,,,, "Defines the system that this mask is used for. Work orders, troubles, account numbers, auth codes...")
            compField.DropdownManager = DropdownManagerForComponenet()
            m_DbFields.Add(compField)

            m_DbFields.Add(New DBField(TableName, Fields.Mask.ToString, False, GetType(System.String), 128,,,,, "The mask or number schema that the number is auto generated from. "))
            m_DbFields.Add(New DBField(TableName, Fields.Enabled.ToString, True, GetType(Boolean), 0,,,,, "Determins if this mask is currently enabled."))
            m_DbFields.Add(New DBField(TableName, Fields.Current_Increment.ToString, False, GetType(System.String), 128,,,,, "Holds the current increment value (only if the mask has one) that the records are on."))
            m_DbFields.Add(New DBField(TableName, Fields.Last_Increment_Update.ToString, False, GetType(System.DateTime), 0,,,,, "The date/time the last increment was updated."))
            ' ResetIncrementValue and UseFiscalYear pass DbFieldDefault.DefaultValueIsBYPASS
            ' instead of leaving the default argument empty.
            m_DbFields.Add(New DBField(TableName, Fields.ResetIncrementValue.ToString, True, GetType(Int32), 0, DbFieldDefault.DefaultValueIsBYPASS,,,, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.UseFiscalYear.ToString, True, GetType(Boolean), 0, DbFieldDefault.DefaultValueIsBYPASS,,,, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.Prefix.ToString, False, GetType(System.String), 20,,,,, "Text written before the generated number."))
            m_DbFields.Add(New DBField(TableName, Fields.Suffix.ToString, False, GetType(System.String), 20,,,,, "Text written after the generated number."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Shared, so other code can build the same Component dropdown without an instance. Its
        ''' choices come from the members of the DTO.Table.AutoNumberSchema.Component enum.
        ''' </summary>
        Public Shared Function DropdownManagerForComponenet() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(DTO.Table.AutoNumberSchema.Component))
        End Function

#Region "IClsDatasetDefinition Members"

        ''' <summary>
        ''' Always True, so this table is listed for users.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Holds the settings for the number schemas used to automatically create work order numbers, trouble ticket numbers, account codes, auth codes..."
            End Get
        End Property

#End Region
        ''' <summary>
        ''' Both CreateForeignKeyConstraints and CreateIndexes are empty for this table. Its only
        ''' index is added in CreateTableConstraints instead.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        ''' <summary>
        ''' Adds the GUID uniqueness constraint and also a non-unique index on Component. The index
        ''' permits several mask rows per component.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Component)})

        End Sub
    End Class

    Partial Public Class SystemGUIDSetting
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        ''' <summary>
        ''' Returns a fresh properties object each time, with the same "SystemSettings" action
        ''' class.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mcp As New Meta.DBSchema.MetaSchemaProperties()
            mcp.ActionClass.Add("SystemSettings")
            Return mcp
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Three columns: a record GUID, a text key, and a GUID that points at another record.
        ''' </summary>
        Public Enum Fields
            GUID
            SettingKey
            RelatedGUID
        End Enum

        ''' <summary>
        ''' GUID is defaulted to a new value. SettingKey can be up to the 255 passed as size, and
        ''' RelatedGUID is added with False in the third argument.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultValueIsNewGUID, Nothing, Nothing,, Nothing))
            m_DbFields.Add(New DBField(TableName, Fields.SettingKey.ToString, True, GetType(System.String), 255,,,,, "The lookup key for the setting."))
            m_DbFields.Add(New DBField(TableName, Fields.RelatedGUID.ToString, False, GetType(Guid), 0,,,,, Nothing))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazily built once through GetFields, then reused.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Both GUID and SettingKey are unique on their own, so each key maps to exactly one row
        ''' and one RelatedGUID.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SettingKey)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub


        ''' <summary>
        ''' Looks the field up by enum name through DBFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the other three classes, this Fn uses the enum member's name directly and never
        ''' reads DBFieldItem or PermName. It therefore works without the field collection having
        ''' been built.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String = WhichField.ToString
                If (IncludeTableInName = True) Then
                    strName = TableName & "." & strName
                End If
                Return strName
            End Get
        End Property
#Region "IClsDatasetDefinition Members"

        ''' <summary>
        ''' Describes RelatedGUID as holding GUID values of records from other tables, which are
        ''' reached by SettingKey.
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of settings that relate to record guid values from other tables in cairs.net"

            End Get
        End Property

#End Region

#Region "IClsDatasetDefinition Members"

        ''' <summary>
        ''' Returns False, so this table is the only one in the file hidden from users.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property

#End Region
    End Class
#End Region

End Namespace
