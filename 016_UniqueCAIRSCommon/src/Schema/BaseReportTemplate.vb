Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Meta.DBSchema
Imports Unique.DTO

Namespace Schema
	''' <summary>
	''' Base for report template schemas. Derived classes supply the table name and decide how
	''' DataFields is built and cached, typically from GetFields.
	''' </summary>
	Public MustInherit Class BaseReportTemplate
		Implements Unique.Utilities.IClsDataDefinition

#Region " Abstract Properties "

		Public MustOverride ReadOnly Property TableOrViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
		Public MustOverride ReadOnly Property DataFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields

#End Region
		''' <summary>
		''' What Metadata is associated with this table?  Not all properties may be set.
		''' </summary>
		''' <returns>MetaSchemaProperties</returns>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			' A new instance is built on each call, so a caller that adds to it changes no other
			' caller's copy.
			Dim m As New MetaSchemaProperties

			m.ActionClass.Add("Users")

			Return m
		End Function
		Public Function DropdownExportFileType() As DropdownManagerClass
			Return New DropdownManagerClass(GetType(Table.BaseReportTemplate.ExportFileType))
		End Function
		''' <summary>
		''' Uses the derived TableOrViewName, so every field is tagged with the concrete table.
		''' GUID and Report_Name together form the key.
		''' </summary>
		Protected Overridable Function GetFields() As DBFieldCollection
			Dim f As New DBFieldCollection

			f.Add(New DBField(TableOrViewName, Table.BaseReportTemplate.Fields.GUID.ToString, required:=True, p_dataType:=GetType(System.Guid)))
			f.Add(New DBField(TableOrViewName, Table.BaseReportTemplate.Fields.Report_Name.ToString, required:=True, p_fieldDefaultValue:=DbFieldDefault.Hide, p_dataType:=GetType(String),
							  p_maxLength:=80,
							  p_fieldDescription:="The name of the report."))
			f.Add(New DBField(TableOrViewName, Table.BaseReportTemplate.Fields.Heading_Text.ToString, False, GetType(String),
							  p_fieldDefaultValue:=DbFieldDefault.Hide,
							  p_fieldDescription:="The heading for the report.  This can be a multi-line heading."))

			Return f
		End Function
		''' <summary>
		''' Returns the correct full field name (servername or db name if specified) for the field specified.
		''' </summary>
		''' <param name="WhichField">Field Name</param>
		''' <param name="IncludeTableInName">Set to True if you want the table name added as a prefix to the field name.  False (default) tables name will not be included.</param>
		''' <returns>String</returns>
		Public ReadOnly Property Fn(ByVal WhichField As Table.BaseReportTemplate.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim strFN As String
				strFN = WhichField.ToString
				' The name comes straight from the enum, not from DataFields. With table "X",
				' Fn(Heading_Text, True) gives "X.Heading_Text"; without the flag it gives just
				' "Heading_Text".
				If IncludeTableInName Then strFN = TableOrViewName & "." & strFN
				Return strFN
			End Get
		End Property
		Public ReadOnly Property DBFieldItem(WhichField As Table.BaseReportTemplate.Fields) As DBField
			Get
				Return DataFields(WhichField.ToString)
			End Get
		End Property
		Public Function SQLJoin(ByVal WhichField As Table.BaseReportTemplate.Fields, [Operator] As String, Value As String) As String
			' Value is appended as given with no quoting, so it must already be a valid SQL
			' expression. With table "X", Operator "=" and Value "T.Id", the result is
			' "X.GUID=T.Id".
			Return Fn(WhichField, True) & [Operator] & Value
		End Function
		Protected Function DropDownReportDetails() As DropdownManagerClass
			Return New DropdownManagerClass(GetType(Table.BaseReportTemplate.ReportDetail))
		End Function

	End Class

	''' <summary>
	''' Base for report summary schemas. The field list is built on the first DataFields read and
	''' reused after that.
	''' </summary>
	Public MustInherit Class BaseReportSummary
		Implements Unique.Utilities.IClsDataDefinition

#Region " Dropdowns for related properties "
		Private m_DbFields As DBFieldCollection
#End Region
		''' <summary>
		''' What Metadata is associated with this table?  Not all properties may be set.
		''' </summary>
		''' <returns>MetaSchemaProperties</returns>
		Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim m As New MetaSchemaProperties

			m.ActionClass.Add("Users")

			Return m
		End Function
		''' <summary>
		''' This can be overriden if the name returned for the table would be different.
		''' </summary>
		''' <returns></returns>
		Public Overridable ReadOnly Property TableOrViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return "ReportSummary"
			End Get
		End Property
		''' <summary>
		''' This also assigns m_DbFields, so calling it directly replaces the cached list. Overrides
		''' extend the collection returned here.
		''' </summary>
		Protected Overridable Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			m_DbFields.Add(New DBField(TableOrViewName, Table.BaseReportSummary.Fields.Summary_Information.ToString,
										False, p_dataType:=GetType(String),
									   p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(TableOrViewName, Table.BaseReportSummary.Fields.Currency_Value.ToString,
										False, p_dataType:=GetType(Decimal),
									   p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(TableOrViewName, Table.BaseReportSummary.Fields.Total_Count.ToString,
										False, p_dataType:=GetType(Integer),
									   p_fieldDefaultValue:=DbFieldDefault.Hide))
			m_DbFields.Add(New DBField(TableOrViewName, Table.BaseReportSummary.Fields.RowType.ToString, required:=True,
									   p_fieldDefaultValue:=DbFieldDefault.Hide, p_dataType:=GetType(Byte)))

			Return m_DbFields
		End Function
		''' <summary>
		''' GetFields is overridable, so fields added by a derived class land in this cache too.
		''' </summary>
		Public ReadOnly Property DataFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				'Looks to see if fields are set, if not set it!
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property
		Public ReadOnly Property DBFieldItem(WhichField As Unique.DTO.Table.BaseReportSummary.Fields) As DBField
			Get
				Return DataFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property Fn(WhichField As DTO.Table.BaseReportSummary.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim strFN As String
				' Unlike the enum-based Fn of the template and FnAdditional, this reads PermName
				' from the field definition, so the field must be present in DataFields.
				strFN = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then strFN = TableOrViewName & "." & strFN
				Return strFN
			End Get
		End Property
		Public Function SQLJoin(ByVal WhichField As Unique.DTO.Table.BaseReportSummary.Fields, [Operator] As String, Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

	End Class
	''' <summary>
	''' Adds Number_Of_Minutes to the base summary fields. The table name stays "ReportSummary"
	''' unless it is overridden.
	''' </summary>
	Public Class BillingReportSummary
		Inherits BaseReportSummary

		Public Enum AdditionalFields
			Number_Of_Minutes
		End Enum
		''' <summary>
		''' This is separate from the base class's private field. DataFields reads and fills the
		''' base one.
		''' </summary>
		Private m_DbFields As DBFieldCollection
		Protected Overrides Function GetFields() As DBFieldCollection
			'Call Base Classes
			m_DbFields = MyBase.GetFields
			m_DbFields.Add(New DBField(TableOrViewName, AdditionalFields.Number_Of_Minutes.ToString,
										False, p_dataType:=GetType(Double),
									   p_fieldDefaultValue:=DbFieldDefault.Hide))
			Return m_DbFields
		End Function

		Public ReadOnly Property AdditionalDBFieldItem(WhichField As AdditionalFields) As DBField
			Get
				Return DataFields(WhichField.ToString)
			End Get
		End Property
		Public ReadOnly Property FnAdditional(WhichField As AdditionalFields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim strFN As String
				strFN = WhichField.ToString
				' With the default table name, FnAdditional(Number_Of_Minutes, True) gives
				' "ReportSummary.Number_Of_Minutes".
				If IncludeTableInName Then strFN = TableOrViewName & "." & strFN
				Return strFN
			End Get
		End Property
	End Class
End Namespace
