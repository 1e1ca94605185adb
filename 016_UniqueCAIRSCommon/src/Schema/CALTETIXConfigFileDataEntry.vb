' Describes the schema of a table whose rows are the data entries (elements, attributes and
' comments) of a CALTETIX config file. The field list is built once through GetFields when
' DBFields is first read, and Fn and the default DBFieldItem turn members of the Fields enum into
' column names and field objects. Table setup puts a unique constraint on GUID and a non-unique
' index on the config file GUID plus Position. Two nested dropdown managers work as a pair.
' DataSourceDropdown offers "table.field" data sources, and ComparisonValueDropdown then reads the
' chosen Comparison_Data_Source and lists the enum values of that field as comparison values.
Imports System.Data
Imports Unique.CAIRS.Common.Definition.General
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.DTO.Table.CALTETIXConfigFileDataEntry
Imports Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase
Imports Unique.Utilities
Namespace Schema
    Partial Public Class CALTETIXConfigFileDataEntry
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Create the meta schema properties object for this table.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' The action list holds the fixed "CALTETIXConfigFile" action and this table's own
            ' name, so actions are allowed under either key.
            Dim objMetaSchema As New Unique.Meta.DBSchema.MetaSchemaProperties

            objMetaSchema.ActionClass.Add("CALTETIXConfigFile") 'add the actions this meta properties allow to take place on the related table
            objMetaSchema.ActionClass.Add(TblName)

            Return objMetaSchema
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Assigns m_DbFields itself and also returns it. Each column name is the ToString of a
        ''' Fields member, so renaming an enum member renames the column and any Fn lookups with it.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' GUID gets a new Guid by default and is made unique in CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIXConfigFileGUID.ToString, True, GetType(System.Guid), p_fieldDescription:="Reference to the config file that this attribute is for."))
            m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, True, GetType(System.Int32), p_fieldDescription:="An optional value to indicate what order the values will appear in the file.  Data is always grouped by section, so this ordering will not cause sections to split across the file.  To keep the ordering clear, number everything continuously with the next section having a position higher than the last entry from the previous section, starting another section in the next 10 block is a good practice to allow for additional entries later without renumbering."))
            m_DbFields.Add(New DBField(TableName, Fields.Key_Type.ToString, True, GetType(System.Byte), p_fieldDescription:="Indicates the type of tag.  Standard will determine the tag type based on the other field values in this record.  Comment tags will appear above the section and element they are defined for, or will appear above the root tag if no section or element is defined.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(ConfigEntryKeyType))))
            m_DbFields.Add(New DBField(TableName, Fields.Element.ToString, False, GetType(System.String), p_fieldDescription:="The element tag in the file that this entry is defined for."))
            m_DbFields.Add(New DBField(TableName, Fields.Attribute.ToString, False, GetType(System.String), p_fieldDescription:="The attribute tag in the file that this entry is defined for.  If a record has a section, element, and attribute, then this attribute is contained in the specifed element under the specified section.  An attribute with no section or element is an attribute of the root tag."))
            m_DbFields.Add(New DBField(TableName, Fields.Value_Text.ToString, False, GetType(System.String), p_fieldDescription:="The literal text value for this data entry, if the comparison matches.  The data from the data source will be appended to the end of this tag value, unless {} is specified in the string, which will be replaced with the bound data."))
            m_DbFields.Add(New DBField(TableName, Fields.Comparison_No_Match_Value_Text.ToString, False, GetType(System.String), p_fieldDescription:="The literal text value for this data entry, if the comparison does not match.  The data from the data source will be appended to the end of this tag value, unless {} is specified in the string, which will be replaced with the bound data."))
            ' Options come from DataSourceDropdown. The saved value is the PermName(True) of a
            ' field, or one of the plain "Date", "Time" or "Date and Time" entries.
            m_DbFields.Add(New DBField(TableName, Fields.Value_Data_Source.ToString, False, GetType(String), p_fieldDescription:="The value data source is a combination of table_name.field_name, and is translated in the UI to show the custom field name.", p_dropdownClass:=New DataSourceDropdown()))
            m_DbFields.Add(New DBField(TableName, Fields.Key_Data_Source.ToString, False, GetType(String), p_fieldDescription:="The key data source allows either the element or attribute to contain data.  If {} is specified in the key name, then the bound data will replace that text, or it will appear at the end of the tag if not specified.", p_dropdownClass:=New DataSourceDropdown()))
            m_DbFields.Add(New DBField(TableName, Fields.Comparison_Include_Option.ToString, False, GetType(System.Byte), p_fieldDescription:="The comparison include option determines if the data entry will be added, depending on the results of the comparison.  For matches, the value text will be added, and for non-matches, the comparison no match value text will be added.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(ComparisonIncludeOption))))
            m_DbFields.Add(New DBField(TableName, Fields.Comparison_Data_Source.ToString, False, GetType(String), p_fieldDescription:="The comparison data source allows a comparison to be performed to determine if a data entry should be included or not.", p_dropdownClass:=New DataSourceDropdown()))
            ' The schema relationship filter ties this field to Comparison_Data_Source.
            ' ComparisonValueDropdown reads that same column from the model state to decide which
            ' values to offer.
            m_DbFields.Add(New DBField(TableName, Fields.Comparison_Value.ToString, False, GetType(System.String), p_fieldDescription:="If the comparison search type is defined, then this is the value to compare the data to.", p_dropdownClass:=New ComparisonValueDropdown(), p_schemaRelationshipFilter:=New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.EqualValues, Fields.Comparison_Data_Source.ToString)))
            m_DbFields.Add(New DBField(TableName, Fields.Comparison_Search_Type.ToString, False, GetType(System.Byte), p_fieldDescription:="A comparison operator, if defined, determines if a record will be included in the file based on if the criteria matches the related CALTETIX record information or not.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(ComparisonSearchType))))
            m_DbFields.Add(New DBField(TableName, Fields.Group_with_Next_Entry.ToString, True, GetType(System.Boolean), p_fieldDescription:="If true, this entry will be grouped with the next entry, as a single entry, based on the Position.  This is useful for implementing multiple search conditions as well as creating composite element keys, attribute keys, or values."))
            m_DbFields.Add(New DBField(TableName, Fields.Sync_from_File_to_cairs_system.ToString, True, GetType(System.Boolean), p_fieldDescription:="If this option is turned on, the system will use the data from this file to sync records in cairs.net.  This value is limited in scope, and will not override predefined sync data provided from the API."))
            Return m_DbFields
        End Function

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Built on first read and then reused, so every caller of this instance shares the same
        ''' DBField objects.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is the only column made unique. Position has no uniqueness rule, so two entries
            ' in one file may share a position.
            Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' One composite non-unique index, with the config file GUID as the first key column
            ' and Position as the second.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CALTETIXConfigFileGUID), Fn(Fields.Position)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Fn(Fields.Position) gives "Position". Fn(Fields.Position, True) gives TableName &amp;
        ''' ".Position".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim strTblName As String = WhichField.ToString
                If IncludeTableInName Then strTblName = TableName & "." & strTblName
                Return strTblName
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Defines data entries, both attributes and elements, of an CALTETIX Config file."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Marked as a custom dropdown that is not preloaded, because its rows depend on the
        ''' Comparison_Data_Source value currently in the model state.
        ''' </summary>
        Public Class ComparisonValueDropdown : Inherits DBField.DropdownManagerClass
            Public Sub New()
                Me.m_hasCustomDropdown = True
                Me.DropDownIsPreloaded = False
            End Sub
            Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
                ' Passes the column being filled and the current model state to the shared builder
                ' below.
                Return GetDropdown(dropArgs.DataColumnForDropdown.ColumnName, dropArgs.ModelState)
            End Function
            ''' <summary>
            ''' Always starts from a table holding one blank row. Enum values are added only when
            ''' the selected data source names a real field that has an enum-backed dropdown, so
            ''' every early return gives the blank-only table.
            ''' </summary>
            Public Shared Function GetDropdown(dropColumnName As String, modelDrop As ModelState) As DataTable
                Dim strTableName As String = Display.Properties.DropDownTableName(dropColumnName)
                Dim objDefTbl = New DropdownTableStandard(strTableName, GetType(String))
                Dim tblData As DataTable = Helpers.Utility.GetDataTableFromSchema(objDefTbl, True, False)
                ' The blank row lets the comparison value stay unset, and it is the whole result
                ' on every early exit below.
                objDefTbl.AddToTable(tblData, String.Empty, String.Empty)

                ' Reads the current Comparison_Data_Source choice from the model state. An empty
                ' or missing value returns just the blank row.
                Dim strValue As String = StringManip.ObjectToString(modelDrop.HashTable(Fields.Comparison_Data_Source.ToString))
                If strValue = String.Empty Then Return tblData 'nothing selected, so do nothing
                ' "SomeTable.SomeField" splits into two parts and goes on. "Date and Time" (a
                ' fixed DataSourceDropdown entry) gives one part and returns the blank-only table.
                ' So does a value with two dots, which gives three parts.
                Dim strColTbl() As String = strValue.Split("."c)
                If strColTbl.Length <> 2 Then Return tblData 'data is not valid, do nothing
                Dim strTbl As String = strColTbl(0)
                Dim strCol As String = strColTbl(1)
                Dim objDataDef As IClsDataDefinition = Utility.GetDataDefinition(strTbl)
                Dim dbfld As DBField = objDataDef.DataFields(strCol)
                ' The null-conditional chain yields Nothing when the field has no dropdown
                ' manager, or a manager with no enum type. Either case ends with the blank-only
                ' table.
                Dim tEnum As Type = dbfld?.DropdownManager?.EnumType
                If tEnum Is Nothing Then Return tblData 'no enum, not validated
                Dim objDropdownHelper As New DropdownHelper
                Dim tblEnum As DataTable = objDropdownHelper.BuildEnumDropdown(dropColumnName, tEnum)
                ' Each enum row's data value is used as both the stored value and the display
                ' text. Blank values are skipped so the leading blank row is not repeated.
                For Each rowValue As DataRow In tblEnum.Rows
                    Dim strEnumValue As String = StringManip.ObjectToString(rowValue(objDefTbl.FnDataValue))
                    If String.IsNullOrEmpty(strEnumValue) Then Continue For 'Skip blanks
                    objDefTbl.AddToTable(tblData, strEnumValue, strEnumValue)
                Next
                Return tblData
            End Function
            ''' <summary>
            ''' Builds the same table and stores it in the model state under the "DropDownSet" key
            ''' for the caller to pick up.
            ''' </summary>
            Public Shared Sub SetDropdown(dropColumnName As String, modelDrop As ModelState)
                Dim tblData As DataTable = GetDropdown(dropColumnName, modelDrop)
                modelDrop.HashTable("DropDownSet") = tblData
            End Sub
        End Class

        ''' <summary>
        ''' Lists the fields of a fixed set of CALTETIX, standard-set and switch tables as candidate
        ''' data sources. It is used by the value, key and comparison data source columns.
        ''' </summary>
        Private Class DataSourceDropdown : Inherits DBField.DropdownManagerClass
            Public Sub New()
                Me.m_hasCustomDropdown = True
            End Sub
            Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
                Dim strDropColumnName As String = dropArgs.DataColumnForDropdown.ColumnName 'Column that this manager is used for.  
                Dim strTableName As String = Display.Properties.DropDownTableName(strDropColumnName)
                Dim objDefTbl = New DropdownTableStandard(strTableName, GetType(String))
                Dim tblData As DataTable = Helpers.Utility.GetDataTableFromSchema(objDefTbl, False, False)

                ' Keys have the form "TableOrViewName-CustomName:PermName", so the sorted order
                ' groups entries by table and then by caption. Add throws if the same field is
                ' added twice.
                Dim dictSorted As New SortedDictionary(Of String, DBField)
                ' Every caption lookup must happen inside this Using block, because the
                ' customization command is disposed when the block ends.
                Using cmdCustomization As New Framework.FieldCustomization.Data.ResolveFieldCustomizationCommand
                    'CALTETIX Device
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New CALTETIXDevice)
                    'CALTETIX Station
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New CALTETIXStation)
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New CALTETIXStationAuthorization)
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New CALTETIXStationLineParameter)
                    'CALTETIX Address
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New CALTETIXAddress)
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New CALTETIXStationAddressAssoc)
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New CALTETIXUserAddressAssoc)
                    'CALTETIX User
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New CALTETIXUser)
                    'CALTETIX Set Type
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New CALTETIXSetTypeOrUserAgent)
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New SetType)
                    'Standard Set Devices
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New StandardSetDevice)
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New StandardButton)
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New StandardFeature)
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New StandardFeatureParameter)
                    'Switch
                    Call CustomDropdown_AddTable(cmdCustomization, dictSorted, New [Switch])
                    ' Only the IP address and IP port fields are added from SwitchConnection, not
                    ' the whole table.
                    Dim objSwitchConnection As New SwitchConnection
                    Call CustomDropdown_AddField(cmdCustomization, dictSorted, objSwitchConnection, objSwitchConnection.DBFieldItem(SwitchConnection.Fields.IP_Address))
                    Call CustomDropdown_AddField(cmdCustomization, dictSorted, objSwitchConnection, objSwitchConnection.DBFieldItem(SwitchConnection.Fields.IP_Port))
                End Using

                ' These three fixed entries come before the sorted fields. Their value equals
                ' their text and has no dot, so ComparisonValueDropdown offers no enum values for
                ' them.
                objDefTbl.AddToTable(tblData, "Date and Time", "Date and Time")
                objDefTbl.AddToTable(tblData, "Date", "Date")
                objDefTbl.AddToTable(tblData, "Time", "Time")

                ' Each option stores PermName(True) as its value and shows the display-formatted
                ' table name, " - ", and the resolved custom caption.
                For Each oPair As KeyValuePair(Of String, DBField) In dictSorted
                    Dim strTableCustomName As String = StringManip.FormatVariableNameForDisplay(oPair.Value.TableName)
                    objDefTbl.AddToTable(tblData, oPair.Value.PermName(True), strTableCustomName & " - " & oPair.Value.CustomName)
                Next
                Return tblData
            End Function
            ''' <summary>
            ''' Skips every Guid-typed field, including reference GUIDs as well as the row key. The
            ''' schema object must also implement IClsDataDefinition, or the DirectCast throws.
            ''' </summary>
            Private Sub CustomDropdown_AddTable(cmdCustomName As Framework.FieldCustomization.Data.ResolveFieldCustomizationCommand, dictSorted As SortedDictionary(Of String, DBField), sch As IClsDatabaseSchema)
                For Each oField As DBField In DirectCast(sch, IClsDataDefinition).DataFields
                    If oField.DataType Is GetType(System.Guid) Then Continue For 'Skip the GUID field for this table
                    Call CustomDropdown_AddField(cmdCustomName, dictSorted, sch, oField)
                Next
            End Sub
            Private Sub CustomDropdown_AddField(cmdCustomName As Framework.FieldCustomization.Data.ResolveFieldCustomizationCommand, dictSorted As SortedDictionary(Of String, DBField), sch As IClsDatabaseSchema, fieldItem As DBField)
                ' Writes the resolved caption onto the field object itself, then keys it by table,
                ' caption and permanent name for sorting.
                fieldItem.CustomName = cmdCustomName.LoadCaption(fieldItem.TableName, fieldItem.PermName)
                dictSorted.Add(DirectCast(sch, IClsDataDefinition).TableOrViewName & "-" & fieldItem.CustomName & ":" & fieldItem.PermName, fieldItem)
            End Sub
        End Class
        ''' <summary>
        ''' The member names are the column names used throughout the class. Lookups go by name, so
        ''' member order here does not affect DBFieldItem or Fn.
        ''' </summary>
        Public Enum Fields
            GUID
            CALTETIXConfigFileGUID
            Position
            Key_Type
            Element
            Attribute
            Value_Text
            Comparison_No_Match_Value_Text
            Value_Data_Source
            Key_Data_Source
            Comparison_Include_Option
            Comparison_Data_Source
            Comparison_Value
            Comparison_Search_Type
            Group_with_Next_Entry
            Sync_from_File_to_cairs_system
        End Enum
    End Class
End Namespace
