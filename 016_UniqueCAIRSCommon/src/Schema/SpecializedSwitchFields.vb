' Defines the column set of the Service_Order_Original_Request_Details_Specialized_Switch table
' for the schema utilities. The Fields enum is the single source of column names: GetFields turns
' each member into a DBField through ToString, and DBFields builds that collection on first read
' and keeps it. DBFieldItem and Fn translate an enum member into its field or into its plain or
' table-qualified name. Contains answers the same question for a raw string by scanning the enum
' names, without touching DBFields. The metadata marks the schema with the action class Switch.
Namespace Schema

	''' <summary>
	''' Represents the schema that all potential Specialized Switch fields map too.
	''' </summary>
	''' <remarks></remarks>
	Public Class SpecializedSwitchFields
		Implements IClsDatabaseSchema
		Implements Utilities.IClsDataDefinition

		'***** IMPORTANT ********
		'When adding fields you also must adjust the Balancing_FieldCategories collection in
		'Additional_Order_Fields_Data.vb
		''***********************

#Region "Metadata interfaces"
		''' <summary>
		''' Builds a fresh MetaSchemaProperties on every call, carrying the single action class
		''' Switch; a caller that changes the returned object does not affect later calls.
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
			Dim oItem As New Meta.DBSchema.MetaSchemaProperties

			oItem.ActionClass.Add("Switch")

			Return oItem
		End Function


		''' <summary>
		''' Returns the shared TblName, so GetFields and Fn use the same text as code that reads
		''' TblName without an instance.
		''' </summary>
		Public Shadows ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
#End Region

#Region "Field Enumeration"
		''' <summary>
		''' Enumerates all possible fields of the Service Order original request details table.
		''' </summary>
		''' <remarks></remarks>
		Public Enum Fields
			''' <summary>
			''' Each member's name is used verbatim as the column name, so renaming a member renames
			''' the column that GetFields defines and that Fn returns. EquipmentBillable is the only
			''' field passed True as the third DBField argument; every other field passes False.
			''' </summary>
			EquipmentBillable
			ExistingEquipment
			PrimaryDN
			CurrentPort
			ButtonNumberOriginType
			ButtonNumberExist
			AreaCode
			CurrentNumber
			AnalogEQN
			AnalogDSNAccess
			AnalogPSTNAccess
			AnalogRAX
			AnalogCXGRP
			AnalogCATCOD
			AnalogFeatures
			AnalogCPU
			AnalogCPUOptions
			AnalogIntercom
			AnalogIntercomAddress

		    ' Columns the client's set management (001 ConfiguredSet*, MultilineHuntManagement, ConfiguredSetEWSDSpeedDialGroup ...) names; nullable, added under the session-8 ruling.
		    AddParameter
		    DeleteParameter
		    Button
		    DirectoryLine
		    DirectoryLineGUID
		    FEATURE_NUMBERS
		    Features
		    PartyLineNumber
		    SwitchLineType
		    TypeGuid
		    ' The last analog appearance's port, class of service/restriction names and port position, named by the client's LastAnalogAppearanceManager; nullable, session-8 ruling.
		    PortName
		    CosName
		    CorName
		    Offset
		    Span
		    ''' <summary>
		    ''' Contains reads this enum, not DBFields, so a member listed here without a matching
		    ''' m_DbFields.Add still counts as contained.
		    ''' </summary>
		    Platform
		End Enum
#End Region

#Region "Table Name"
        ''' <summary>
        ''' Shared and ReadOnly, so the name is fixed before any instance exists.
        ''' </summary>
        Public Shared ReadOnly TblName As String = "Service_Order_Original_Request_Details_Specialized_Switch"
#End Region

#Region " Field Definitions "

#Region "DbFields"

		''' <summary>
		''' Stays Nothing until DBFields is first read; GetFields also assigns it, so calling
		''' GetFields again would replace the cached collection with a new one.
		''' </summary>
		Private m_DbFields As Utilities.DBFieldCollection

		Private Function GetFields() As Utilities.DBFieldCollection
			' Fields are added in enum order; the first nineteen are Strings limited to 25
			' characters, given positionally.
			m_DbFields = New Utilities.DBFieldCollection()


			'The list of fields that can be added to a schema
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.EquipmentBillable.ToString(), _
									  True, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.ExistingEquipment.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.PrimaryDN.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.CurrentPort.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.ButtonNumberOriginType.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.ButtonNumberExist.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AreaCode.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.CurrentNumber.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AnalogEQN.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AnalogDSNAccess.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AnalogPSTNAccess.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AnalogRAX.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))

			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AnalogCXGRP.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AnalogCATCOD.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))

			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AnalogFeatures.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AnalogCPU.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))

			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AnalogCPUOptions.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))
			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AnalogIntercom.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))

			m_DbFields.Add( _
				New Utilities.DBField(TableName, _
									  Fields.AnalogIntercomAddress.ToString(), _
									  False, _
									  GetType(String), _
									  25 _
											 ))

			' Columns the client's set management (001 ConfiguredSet*, MultilineHuntManagement, ConfiguredSetEWSDSpeedDialGroup ...) names; nullable, added under the session-8 ruling.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.AddParameter.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The Add Parameter of the switch-specific fields (named by the client's set management)."))
			' From here each field is given with named arguments for length and description;
			' lengths differ per column: 255 for DeleteParameter, FEATURE_NUMBERS and Features, 50
			' for most names, 20 for PartyLineNumber.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.DeleteParameter.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The Delete Parameter of the switch-specific fields (named by the client's set management)."))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Button.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Button of the switch-specific fields (named by the client's set management)."))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.DirectoryLine.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Directory Line of the switch-specific fields (named by the client's set management)."))
			' DirectoryLineGUID is stored as text rather than as Guid; a GUID in its usual
			' 36-character form, or 38 with braces, fits within the 50-character limit.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.DirectoryLineGUID.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Directory Line GUID of the switch-specific fields (named by the client's set management)."))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.FEATURE_NUMBERS.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The FEATURE NUMBERS of the switch-specific fields (named by the client's set management)."))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Features.ToString, False, GetType(String), p_maxLength:=255, p_fieldDescription:="The Features of the switch-specific fields (named by the client's set management)."))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.PartyLineNumber.ToString, False, GetType(String), p_maxLength:=20, p_fieldDescription:="The Party Line Number of the switch-specific fields (named by the client's set management)."))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.SwitchLineType.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The Switch Line Type of the switch-specific fields (named by the client's set management)."))
			' TypeGuid is the only field typed as Guid and so takes no maximum length.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.TypeGuid.ToString, False, GetType(Guid), p_fieldDescription:="The Type Guid of the switch-specific fields (named by the client's set management)."))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.PortName.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The port name of the last analog appearance (named by the client's last analog appearance handling)."))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.CosName.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The class of service name of the last analog appearance (named by the client's last analog appearance handling)."))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.CorName.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The class of restriction name of the last analog appearance (named by the client's last analog appearance handling)."))
			' Offset and Span are held as Strings of up to 50 characters, so any numeric use has
			' to parse them.
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Offset.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The port offset (starting terminal number) of the last analog appearance (named by the client's last analog appearance handling)."))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Span.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The port span of the last analog appearance (named by the client's last analog appearance handling)."))
			m_DbFields.Add(New Utilities.DBField(TableName, Fields.Platform.ToString, False, GetType(String), p_maxLength:=50, p_fieldDescription:="The port platform of the last analog appearance (named by the client's last analog appearance handling)."))
			' Returns the same instance it stored in m_DbFields, so the caller and the cache share
			' one collection.
			Return m_DbFields

		End Function

		''' <summary>
		''' A read only collection of valid schema fields.
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
			Get
				' Builds the collection on the first read only; later reads return that cached
				' instance, so field definitions stay fixed for the life of the schema object.
				If m_DbFields Is Nothing Then
					m_DbFields = GetFields()
				End If

				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Allows adding actions on all fields.
		''' </summary>
		''' <remarks></remarks>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

		End Sub

		''' <summary>
		''' Allows adding action to the table after all of the fields have been defined.
		''' </summary>
		''' <remarks></remarks>
		Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

		End Sub

		''' <summary>
		''' Allows adding action to the table after all of the fields and indexes have been defined.
		''' </summary>
		''' <remarks></remarks>
		Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

		End Sub
#End Region
#End Region

#Region "Accessor"

		''' <summary>
		''' Searches DBFields for the requested field.
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
			Get
				' Looks the field up by the enum member's name, the same text GetFields gave as
				' the column name; for example schema(Fields.AreaCode) finds the AreaCode entry.
				Return Me.DBFields(WhichField.ToString())
			End Get
		End Property
		''' <summary>
		''' Returns the Full name of the requested field.
		''' </summary>
		''' <value></value>
		''' <remarks></remarks>
		Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get
				' Fn(Fields.AreaCode) gives AreaCode, and Fn(Fields.AreaCode, True) gives
				' Service_Order_Original_Request_Details_Specialized_Switch.AreaCode; no quoting
				' or brackets are added.
				Dim strField As String = WhichField.ToString()
                If IncludeTableInName Then
                    strField = Me.TableName & "." & strField
                End If
				Return strField
			End Get
		End Property
#End Region

#Region " Field Tests "
        ''' <summary>
        ''' Shared, so it needs no instance; it compares after trimming both sides, so " AreaCode "
        ''' matches AreaCode. A Nothing relatedField throws NullReferenceException at Trim.
        ''' </summary>
        Public Shared Function Contains(relatedField As String) As Boolean
            ' GetNames builds a fresh array on each call, and the loop stops at the first match.
            For Each availableCustomField In System.Enum.GetNames(GetType(Fields))
                If availableCustomField.Trim = relatedField.Trim Then
                    Return True
                End If
            Next
            ' Reached when no enum name matches, for example for a column that exists only in
            ' another schema.
            Return False
        End Function
#End Region
#Region "DataDefinition"

        ''' <summary>
        ''' Returns true to denote the related schema field is visible to the user.
        ''' </summary>
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                'True to denote the related schema field is visible to the user.
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Nullable.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                'Nullable.
                Return ""
            End Get
        End Property

#End Region


	End Class
End Namespace
