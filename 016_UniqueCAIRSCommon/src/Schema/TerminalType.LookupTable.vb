' Defines the TerminalType lookup table: a GUID and a unique type name, with no foreign keys or
' indexes of its own. Other tables link to it through RelateToTerminalTypeGUID, which fixes both
' rules at None, or through GUIDRelationship, which lists Terminal_Type as the column shown. Field
' names resolve through the lazily built m_DbFields, as in the sibling schema classes. FnExtra
' builds numbered names from ExtraFields, whose one member is None.
Imports Unique.Utilities
Namespace Schema

	Public Class TerminalType
		Implements Unique.Utilities.IClsDataDefinition
		Implements IClsDatabaseSchema
		Public Const TblName As String = "TerminalType"

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim retVal As New Unique.Meta.DBSchema.MetaSchemaProperties()
            retVal.ActionClass.Add("Building")
            Return retVal
        End Function

		ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property
		Enum Fields
			GUID
			Terminal_Type

		End Enum

		Enum ExtraFields
			None
		End Enum


		Private Function GetFields() As DBFieldCollection

			m_DbFields = New DBFieldCollection
			' Unlike TerminalFrame's GUID, this call omits the default argument.
			m_DbFields.Add(New DBField(Me.TableName, Me.Fields.GUID.ToString, True, GetType(System.Guid), 0))
			m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Terminal_Type.ToString, True, GetType(String), 50, DbFieldDefault.Blank, , , , "Provides the Terminal Type.", , , False))

			Return m_DbFields

		End Function

		ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
		End Sub

		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

		End Sub
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Type names must be distinct; a second row with the same Terminal_Type is rejected.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(TerminalType.Fields.Terminal_Type)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(TerminalType.Fields.GUID)})
        End Sub
		Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField

			Get
				Return DBFields(WhichField.ToString)
			End Get

		End Property

		ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
			Get

				Dim strName As String = DBFieldItem(WhichField).PermName
				If IncludeTableInName Then
					Return Me.TableName & "." & strName
				Else
					Return strName
				End If
			End Get
		End Property

		''' <summary>
		''' Element 0 gives the bare enum name, and any other value is appended as digits. For
		''' example, FnExtra(None, 2) gives "None2". The Byte parameter limits the number to the
		''' range 0 to 255.
		''' </summary>
		ReadOnly Property FnExtra(ByVal whichExtraField As ExtraFields, ByVal elementNumber As Byte) As String
			Get
				If elementNumber = 0 Then
					Return whichExtraField.ToString
				Else
					Return whichExtraField.ToString & elementNumber
				End If
			End Get
		End Property

		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function

		''' <summary>
		''' Both rules are fixed at None rather than taken from the caller, unlike the TerminalFrame
		''' and Terminal helpers.
		''' </summary>
		Friend Shared Sub RelateToTerminalTypeGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String)
			Dim o As New TerminalType
			Call ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, o.TableName, p_FieldToRelate, o.Fn(TerminalType.Fields.GUID, False), _
			  Data.Rule.None, , Data.Rule.None)
		End Sub
		''' <summary>
		''' Takes no custom translated name, unlike TerminalFrame.GUIDRelationship, so
		''' CustomTranslatedFieldName is left unset.
		''' </summary>
		Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
			Dim o As New TerminalType
			Return New Utilities.DBField.SchemaRelationship(o, TerminalType.Fields.GUID.ToString, New String() {Fields.Terminal_Type.ToString})
		End Function


		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property

        Public ReadOnly Property Description As String
            Get
                Return "Identifies Terminal Types that can be used in categorizing Terminals."
            End Get
        End Property

#Region "class data"
        ''' <summary>
        ''' Cache filled on the first DBFields access.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection
#End Region
	End Class

End Namespace
