' Each nested class describes one stored table for a schema layer. A class gives its table name
' through TableOrViewName, a set of action class names through GetMetaProperties, and a column
' list built on first use by DataFields. Its Fields enum names the columns, so callers pick a
' column by enum member rather than by typed string. DBFieldItem turns that member into the
' DBField with the same name, and Fn turns it into a column name for SQL text. All three classes
' repeat this shape, so a new table can copy any one of them.
Imports Unique.Utilities
Imports Unique.Cairs.APIBase
Imports Unique.Remedy
Imports Unique.Meta

Namespace Schema
''' <summary>
''' Works only as a container: it has no members of its own, so each table class is reached as
''' XML.ClassName.
''' </summary>
Public Class XML

#Region "XML.BillingFinancialSummary"
	Public Class BillingFinancialSummary
		Implements IClsDataDefinition
		''' <summary>
		''' Stays Nothing until DataFields is first read, then holds the one collection that every
		''' later lookup uses.
		''' </summary>
		Private m_DbFields As DBFieldCollection
		Public Const TblName As String = "BillingFinancialSummary"
		#Region "ITable Implementations"
		''' <summary>
		''' A new object is built on each call, so a caller that changes the returned lists does not
		''' affect later calls. This table lists two action class names.
		''' </summary>
		Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim retval As New DBSchema.MetaSchemaProperties
			retval.ActionClass.Add("BillingAccount")
			retval.ActionClass.Add("BillingReportTemplate")
			Return retval
		End Function
		ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		''' <summary>
		''' Assigns m_DbFields itself as well as returning it, so the assignment in DataFields
		''' stores this same instance; any other call would replace the cached collection with a
		''' fresh one.
		''' </summary>
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			#Region "Field Definitions"
				' Each column is registered under its Fields enum name, which is what lets
				' DBFieldItem find it by WhichField.ToString. A column added here needs a matching
				' enum member, and the enum member needs this Add.
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.CX.ToString(), False, GetType(System.String), 2, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The site/complex code.", False, Nothing, False, Nothing, Nothing))
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.JOB_ORD.ToString(), False, GetType(System.String), 5, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The account number/JON paying for the charges.", False, Nothing, False, Nothing, Nothing))
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.EXT.ToString(), False, GetType(System.String), 15, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The sub-organization responsible for the charges.", False, Nothing, False, Nothing, Nothing))
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.TS.ToString(), False, GetType(System.String), 2, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The type of service.  This value is saved with the equipment/service record.", False, Nothing, False, Nothing, Nothing))
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.AMT.ToString(), False, GetType(System.Decimal), 0, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The total cost for this account.", False, Nothing, False, Nothing, Nothing))
				' The brackets are needed because Date is a Visual Basic keyword; ToString still
				' gives the plain name "DATE".
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.[DATE].ToString(), False, GetType(System.DateTime), 0, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The date for this billing period.", False, Nothing, False, Nothing, Nothing))
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.FY.ToString(), False, GetType(System.String), 2, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The fiscal year of this billing period.", False, Nothing, False, Nothing, Nothing))
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.DTEE.ToString(), False, GetType(System.String), 4, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "A code that indicates the date of the billing period in a text format.", False, Nothing, False, Nothing, Nothing))
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.DESC.ToString(), False, GetType(System.String), 40, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "Additional description related to this bill summary record.", False, Nothing, False, Nothing, Nothing))
				' Mission_Funded_Cost is declared as String, unlike AMT, which is Decimal, so code
				' reading it gets text rather than a number.
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.Mission_Funded_Cost.ToString(), False, GetType(System.String), 40, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "Mission Funded Cost.", False, Nothing, False, Nothing, Nothing))
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.Invoice_Number.ToString(), False, GetType(System.String), 40, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "The Invoice Number.", False, Nothing, False, Nothing, Nothing))
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.Funding_Type.ToString(), False, GetType(System.String), 40, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, "Funding Type.", False, Nothing, False, Nothing, Nothing))
			#End Region
			Return m_DbFields
		End Function
		ReadOnly Property DataFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				' Lazy build: the first read creates the collection, and every later read returns
				' the cached one.
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property
		#End Region

		#Region "Field Definitions Enum"
		''' <summary>
		''' Member names must match, letter for letter, the names used in GetFields, because the
		''' lookups go by the enum's string form.
		''' </summary>
		Public Enum Fields
			CX
			JOB_ORD
			EXT
			TS
			AMT
			[DATE]
			FY
			DTEE
			DESC
			Mission_Funded_Cost
			Invoice_Number
			Funding_Type
		End Enum

		''' <summary>
		''' As the Default property, it lets a caller write instance(Fields.AMT) instead of naming
		''' DBFieldItem.
		''' </summary>
		Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DataFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Example: Fn(Fields.AMT, True) gives "BillingFinancialSummary." followed by AMT's
		''' PermName, and with the default False it gives only the PermName.
		''' </summary>
		ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim Result As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then Result = TableOrViewName & "." & Result
				Return Result
			End Get
		End Property

		#End Region

	End Class
#End Region

#Region "XML.DbWizardSettings"
	Public Class DbWizardSettings
		Implements IClsDataDefinition
		Private m_DbFields As DBFieldCollection
		Public Const TblName As String = "DbWizardSettings"

		#Region "ITable Implementations"
		''' <summary>
		''' Both wizard tables use the single action class name "Maintenance".
		''' </summary>
		Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim retval As New DBSchema.MetaSchemaProperties
			retval.ActionClass.Add("Maintenance")
			Return retval
		End Function
		ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			#Region "Field Definitions"
				' SettingName is the only column of this table whose third constructor argument is
				' True, and neither column has a description.
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.SettingName.ToString(), True, GetType(System.String), 0, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.Value.ToString(), False, GetType(System.String), 0, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
			#End Region
			Return m_DbFields
		End Function
		ReadOnly Property DataFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property
		#End Region

		#Region "Field Definitions Enum"
		Public Enum Fields
			SettingName
			Value
		End Enum

		Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DataFields(WhichField.ToString)
			End Get
		End Property
		ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim Result As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then Result = TableOrViewName & "." & Result
				Return Result
			End Get
		End Property

		#End Region

		''' <summary>
		''' This is a separate type from Fields.SettingName even though the names match, so code
		''' inside this class has to qualify which one it means, as GetFields does with
		''' Fields.SettingName.
		''' </summary>
		Public Enum SettingName
			ConnectionStringSqlServer
			CreateDatabase_CAIRS
			UserName
			EmailAddress
			Password
			FirstName
			LastName
			cbxCreateDBDefaults
			cbxCreateTestData
			cbxCreateDefaultUser
			cboViewCreationLoops
			DatabaseFileGroupPath
		End Enum

	End Class
#End Region

#Region "XML.DbWizardConnectionStrings"
	Public Class DbWizardConnectionStrings
		Implements IClsDataDefinition
		Private m_DbFields As DBFieldCollection
		Public Const TblName As String = "DbWizardConnectionStrings"

		#Region "ITable Implementations"
		Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
			Dim retval As New DBSchema.MetaSchemaProperties
			retval.ActionClass.Add("Maintenance")
			Return retval
		End Function
		ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection
			#Region "Field Definitions"
				' Unlike DbWizardSettings, both columns here pass True as the third argument.
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.Connection_String.ToString(), True, GetType(System.String), 0, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
				m_DbFields.Add(New DBField(Me.TableOrViewName(), Fields.Filegroup_Path.ToString(), True, GetType(System.String), 0, DbFieldDefault.AllowNull, Nothing, Nothing, DBField.SqlAggregateType.None, Nothing, False, Nothing, False, Nothing, Nothing))
			#End Region
			Return m_DbFields
		End Function
		ReadOnly Property DataFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property
		#End Region

		#Region "Field Definitions Enum"
		''' <summary>
		''' The underscores are part of the names, so the strings registered in GetFields are
		''' "Connection_String" and "Filegroup_Path" exactly.
		''' </summary>
		Public Enum Fields
			Connection_String
			Filegroup_Path
		End Enum

		Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
			Get
				Return DataFields(WhichField.ToString)
			End Get
		End Property
		''' <summary>
		''' Same rules as the other Fn properties, with this table's name as the prefix.
		''' </summary>
		ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				Dim Result As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then Result = TableOrViewName & "." & Result
				Return Result
			End Get
		End Property

		''' <summary>
		''' The result is the table-qualified field name, then Operator, then Value exactly as given.
		''' Value must therefore already be a complete SQL operand, such as another qualified column
		''' name.
		''' </summary>
		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			' No spaces are added, so SQLJoin(Fields.Connection_String, " = ", "T.Col") gives
			' "DbWizardConnectionStrings." plus the PermName, then " = T.Col"; passing "=" with no
			' spaces gives the parts joined directly.
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

		#End Region

	End Class
#End Region

    End Class
End Namespace
