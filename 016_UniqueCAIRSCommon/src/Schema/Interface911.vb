Option Strict On
Option Explicit On
Imports Unique.DTO.Table.Template911
Imports Unique.Utilities
Imports Unique.CoreBase
Imports System.Runtime.CompilerServices

Namespace Schema
	Public Class Interface911
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim toRet = New Meta.DBSchema.MetaSchemaProperties

            toRet.ActionClass.Add("SwitchSyncProject")

            Return toRet
        End Function

#Region "Table Fields Begin"

        ''' <summary>
        ''' Each member's name is also its column name, both when the fields are built and when they
        ''' are looked up. Add a GetChanges entry when renaming or removing one.
        ''' </summary>
        Public Enum Fields
			GUID 	' (Uniqueidentifier) GUID (Primary Key)
			Template_Name	' (Varchar) Name of the interface that appears in the interface name list
            Format_911	' (Tinyint) This field determines which 911 template type to use as the interface, ie GLS, Eurphone, Fadata, ATT, csv, xml ... Note: Plau = 7, XML = 8, SysAdm and RFT use different nena formats 
            Path	' (Varchar) This is the path where the 911 data file that is created will be placed
			File_Name	' (Varchar) This is the file name where the 911 data file that is created will be placed file name is optional
			Extension_Length	' (Byte) This is the non negative integer extension length that the tables has stored, NENA and CSV use this value
			Last_Date_Time	' (Datetime) This is when interface last ran.
			NENA_Format	' (Tinyint) For NENA and XML templates, this decides which format to output for the data file. Values are TN, Key ...
			Email_Address	' (Varchar)
			Initialize_or_Change	' (Bit) Field used by NENA templates to do either a NENA 01 (initialize) or a NENA 02 (change)
			Company_Name	' (Varchar) For NENA or csv files, user defined field that will be place with CustomerName 
			State	' (Varchar) For NENA or csv files, user defined field that will be place with State
			Extract_Date	' (Varchar) For NENA or csv files, user defined field that will be place on header and/or footer of file
			Country_ID	' (Varchar) For NENA or csv files, user defined field that will be place with CountryID 
			Cycle_Counter	' (Int) For NENA or csv files, user defined field that will be place in file header. This value auto increments with every interface is run
			Modify_Termination	' (Bit) For NENA 911 templates specific to Plant CML
            No_Header_Footer    ' (Bit) A value of 1 means header and footer records will not appear in output file
            Include_All_Number  ' (Bit) Determines whether or not 'Multiple Secondary' Directory Numbers are included.
            Run_On_Schedule     ' (Bit) Determines whether or not this 911 interface will run from CES. 
            Remove_Counter_In_File_Name     ' (Bit) Determines whether or not the cycle counter gets added to file name.
            Remove_XX_Ports_from_Configured_Sets    ' (Bit) Determines whether or not XX ports in configured sets are added to NENA file.
            Input_Data_Source       ' (Int) Determines where 911 data comes from in cairs.net.
            Remove_Quotes_On_Output ' (Bit) Determines whether or not output of value includes quotes.
            Standard_Records_Only   ' (Bit) Determines whether or not to only output standard recrods. 
            API_Template            ' (Bit) Determines if this template will be used for API. a companion file will be needed.
            PRECISE_TRANS_CODE      ' (Varchar) Transaction code the template window writes on each load ("2").
            CreateByHand            ' (Bit) Whether the interface file is created by hand; the template window clears it on each load.
        End Enum

#End Region 'Table Fields End


#Region "Table and Field Definitions"

        ''' <summary>
        ''' Fn puts this in front of the field name when a table-qualified name is asked for.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        ''' <summary>
        ''' This replaces m_DbFields on every call. The DBFields getter reaches it only while the
        ''' cache is still Nothing.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid),, DbFieldDefault.EntryOnly))
            m_DbFields.Add(New DBField(TableName, Fields.Template_Name.ToString, True, GetType(String), 50, DbFieldDefault.EntryOnly, , , , "This is the user assigned name of the template"))
            ' autoDB is set to a new DBField before the next dropdown is assigned, so each
            ' dropdown stays on its own field.
            Dim autoDB As New DBField(TableName, Fields.Format_911.ToString, True, GetType(Byte),, DbFieldDefault.EntryOnly, , , , "")
            autoDB.DropdownManager = DropdownManagerForTemplate911Type()
            m_DbFields.Add(autoDB)
            m_DbFields.Add(New DBField(TableName, Fields.Path.ToString, True, GetType(String),, DbFieldDefault.EntryOnly, , , , "Data path where 911 data file will be created"))
            m_DbFields.Add(New DBField(TableName, Fields.File_Name.ToString, False, GetType(String), 50, DbFieldDefault.EntryOnly, , , , "File name of the 911 data file"))
            m_DbFields.Add(New DBField(TableName, Fields.Extension_Length.ToString, True, GetType(Byte),, DbFieldDefault.EntryOnly, , , , "Extension Length of numbers that will be created in the 911 data file"))
            m_DbFields.Add(New DBField(TableName, Fields.Last_Date_Time.ToString, False, GetType(System.DateTime),,,,,, "Last data and time this 911 interface completed"))
            m_DbFields.Add(New DBField(TableName, Fields.NENA_Format.ToString, False, GetType(Byte),, DbFieldDefault.EntryOnly, , , , "For NENA and XML 911 templates, NENA format must specify NENA 1 or NENA 2"))
            m_DbFields.Add(New DBField(TableName, Fields.Email_Address.ToString, False, GetType(System.String), 254,))
            autoDB = New DBField(TableName, Fields.Initialize_or_Change.ToString, False, GetType(System.Byte),,,,,, "For NENA 911 templates, this marks whether the interface will do a full dump (initialize) or a partial dump based only on changed records (change). The value of this item show in the Function Code field")
            autoDB.DropdownManager = DropdownManagerForNENAStatus()
            m_DbFields.Add(autoDB)
            m_DbFields.Add(New DBField(TableName, Fields.Company_Name.ToString, False, GetType(System.String), , DbFieldDefault.EntryOnly,,, , "For NENA and XML 911 templates, this is the user defined field in NENA format which will be placed on every record for CustomerName"))
            m_DbFields.Add(New DBField(TableName, Fields.State.ToString, False, GetType(System.String), , DbFieldDefault.EntryOnly,,, , "For NENA and XML 911 templates,this is the user defined field in NENA format which will be placed on every record for State"))
            m_DbFields.Add(New DBField(TableName, Fields.Extract_Date.ToString, False, GetType(System.String), , DbFieldDefault.EntryOnly,,, , "For NENA and XML 911 templates,this is the user defined field in NENA format which will be placed on the header and/or footer"))
            m_DbFields.Add(New DBField(TableName, Fields.Country_ID.ToString, False, GetType(System.String), , DbFieldDefault.EntryOnly,,, , "For NENA and XML 911 templates,this is the user defined field in NENA format which will be placed on every record for CountryID"))
            m_DbFields.Add(New DBField(TableName, Fields.Cycle_Counter.ToString, False, GetType(System.Int32), , DbFieldDefault.EntryOnly,,, , "For NENA and XML 911 templates, this is the user defined field in NENA format which will be placed on the header. This field value will also auto increment every time an interface is run"))
            m_DbFields.Add(New DBField(TableName, Fields.Modify_Termination.ToString, False, GetType(System.Boolean), , DbFieldDefault.EntryOnly,,, , "For NENA 911 templates which are specific to Plant CML"))
            m_DbFields.Add(New DBField(TableName, Fields.No_Header_Footer.ToString, False, GetType(System.Boolean), , DbFieldDefault.EntryOnly,,, , "For NENA 911 templates, this will remove header and footer from the data file created from the interface"))
            m_DbFields.Add(New DBField(TableName, Fields.Include_All_Number.ToString, False, GetType(System.Boolean), , DbFieldDefault.DefaultYes,,, , "Determines whether or not 'Multiple Secondary' Directory Numbers are included."))
            m_DbFields.Add(New DBField(TableName, Fields.Run_On_Schedule.ToString, True, GetType(System.Boolean), , DbFieldDefault.DefaultYes,,, , "Determines whether or not this 911 interface will run from CES."))
            m_DbFields.Add(New DBField(TableName, Fields.Remove_Counter_In_File_Name.ToString, False, GetType(System.Boolean), , DbFieldDefault.DefaultNo,,, , "Determines whether or not the cycle counter gets added to file name."))
            m_DbFields.Add(New DBField(TableName, Fields.Remove_XX_Ports_from_Configured_Sets.ToString, False, GetType(System.Boolean), , DbFieldDefault.DefaultYes,,, , "Determines whether or not XX ports in configured sets are added to NENA file."))
            m_DbFields.Add(New DBField(TableName, Fields.Input_Data_Source.ToString, False, GetType(System.Byte),,,,,, "Determines where 911 data comes from in cairs.net.", False, DropdownManagerInputDataSource))
            m_DbFields.Add(New DBField(TableName, Fields.Remove_Quotes_On_Output.ToString, False, GetType(System.Boolean), , DbFieldDefault.DefaultYes,,, , "Determines whether or not output of value includes quotes."))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Records_Only.ToString, False, GetType(System.Boolean), , DbFieldDefault.DefaultYes,,, , "Determines whether or not to only output standard recrods."))
            m_DbFields.Add(New DBField(TableName, Fields.API_Template.ToString, False, GetType(System.Boolean), , DbFieldDefault.DefaultYes,,, , "Determines which 911 Template to use for API calls."))
            m_DbFields.Add(New DBField(TableName, Fields.PRECISE_TRANS_CODE.ToString, False, GetType(System.String), 1, DbFieldDefault.EntryOnly,,, , "Transaction code the template window writes on each load."))
            m_DbFields.Add(New DBField(TableName, Fields.CreateByHand.ToString, False, GetType(System.Boolean), , DbFieldDefault.DefaultNo,,, , "Whether the interface file is created by hand; the template window clears it on each load."))

            Return m_DbFields

        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built on first read and then reused, so every caller of this
                ' instance shares the same DBFieldCollection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

#End Region 'Table and Field Definition

#Region "Automatically Defined Indexes and Constraints"

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The table must already be present in dsNew under TableName before this runs.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub

        ''' <summary>
        ''' Templates refer to no other table; other tables point here through RelateTo911MainGuid.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The index is non-unique, so nothing in this schema stops two templates from sharing
            ' a name.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Template_Name))
        End Sub

#End Region 'Indexes and Constraints

#Region "Custom Relationships"

        ''' <summary>
        ''' A new Interface911 is made here only to read the table name and GUID column name. The
        ''' child table's field then refers to this table's GUID, and both rules default to
        ''' Rule.None.
        ''' </summary>
        Friend Shared Sub RelateTo911MainGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
            Dim obj911 As Interface911 = New Interface911()
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, obj911.TableName, p_FieldToRelate, obj911.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        Friend Overloads Shared Function GUIDRelationship(Optional ByVal customCaption As String = Nothing, Optional ByVal ignoreSiteLimit As Boolean = False) As DBField.SchemaRelationship
            Dim UserSystems As New Interface911
            Dim thisGuid As DBField.SchemaRelationship = New DBField.SchemaRelationship(UserSystems, Fields.GUID.ToString, {Fields.Template_Name.ToString})
            thisGuid.IgnoreSiteLimit = ignoreSiteLimit
            ' In VB, Nothing compares equal to String.Empty, so both the default argument and an
            ' empty caption keep the standard field name.
            If customCaption <> String.Empty Then thisGuid.CustomTranslatedFieldName = customCaption
            Return thisGuid
        End Function

#End Region 'Automatically Defined Relationships


#Region "Helper Functions for this Table"

        ''' <summary>
        ''' This provides both property and function wrapper syntax for all fields in this table.
        ''' By providing the enum as a parameter to access the field, it provides the field definition
        ''' to access more information about the field such as 1. permanent data base name, 2. translated name
        ''' 3. field type, 4. standard field lengths and 5. defined relationship
        ''' </summary>
        ''' <param name="WhichField">Use the enum options</param>
        ''' <value>DBFiield object with all field definition information for the enum provided</value>
        ''' <returns>DBField object with all field definition information for the enum provided</returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' The lookup key is the enum member's name. Renaming a member without a matching
                ' GetFields entry breaks this property and Fn for that field.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' A function (to help vb.net intellisense), regarding the FYIField enum to provide the
        ''' database table field name.  For consistency, use always th Tablename.fieldname format
        ''' in all queries to FYI!!!!!!
        ''' </summary>
        ''' <param name="WhichField">Use the enum options</param>
        ''' <param name="IncludeTableInName">default is false, so only field name is returned.
        ''' if set to true, result is Tablename.fieldnam</param>
        ''' <value>database table field name</value>
        ''' <returns>a valid table field name</returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' This goes through the default property, so every enum member needs a field added
                ' under the same name in GetFields. For example, Fn(Fields.State, True) returns
                ' TableName & ".State".
                Dim field = Me(WhichField).PermName
                If IncludeTableInName Then
                    field = TableName & "." & field
                End If
                Return field
            End Get
        End Property

        ''' <summary>
        ''' This function builds a sql join format "TableName.FieldName operator value", useful for sql joins
        ''' </summary>
        ''' <param name="WhichField">Use the enum options</param>
        ''' <param name="Operator">SqlOperators.---</param>
        ''' <param name="Value">Right side of the sql join equation</param>
        ''' <returns>"TableName.FieldName operator value" is returned</returns>
        ''' <remarks></remarks>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Value is appended exactly as given, so the caller must do any quoting or formatting
            ' of a string value.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function



#End Region 'Helper Functions


#Region "User Table Properties"
       

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Contains template information for all 911 interfaces"
            End Get
        End Property

        Public Shared Function DropdownManagerForTemplate911Type() As DBField.DropdownManagerClass
            Dim managerClass = New DBField.DropdownManagerClass(GetType(Format911))
            ' An empty exclusion list means every Format911 value is offered in the dropdown.
            managerClass.LstEnumExcludedValues = New List(Of Object)
            Return managerClass
        End Function

        Public Shared Function DropdownManagerForNENAStatus() As DBField.DropdownManagerClass
            Dim managerClass = New DBField.DropdownManagerClass(GetType(NENAStatus))
            ' An empty exclusion list means every NENAStatus value is offered in the dropdown.
            managerClass.LstEnumExcludedValues = New List(Of Object)
            Return managerClass
        End Function

        Public Shared Function DropdownManagerInputDataSource() As DBField.DropdownManagerClass
            ' No exclusion list is set here, so the DropdownManagerClass default applies.
            Dim managerClass = New DBField.DropdownManagerClass(GetType(InputDataSource))
            Return managerClass
        End Function

#End Region 'Table Properties

        ''' <summary>
        ''' This lists past column deletions and renames for this table. Entries stay after the
        ''' column has left Fields, since they record changes the stored table may not have caught
        ''' up with.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim toRet As New List(Of Utility.ChangeSchemaItem)

            toRet.Add(Utility.ChangeSchemaItem.DeletedField("Include_Duplicate_Number", #2/8/2016 12:00:00 AM#))
            ' This maps the old misspelled column to the member's current name. Renaming the
            ' member again needs a new entry here rather than an edit to this one.
            toRet.Add(Utility.ChangeSchemaItem.RenamedField("Initalize_or_Change", Interface911.Fields.Initialize_or_Change.ToString, #8/14/2017 12:00:00 AM#))
            toRet.Add(Utility.ChangeSchemaItem.DeletedField("Name_Replacement", #11/14/2019 12:00:00 AM#))

            Return toRet
        End Function
    End Class
End Namespace
