' Defines the TerminalRowBlockPin table: one row per row and block of a frame, holding a start and
' end pin number, a reserved flag and free-text notes. Field names resolve through the lazily
' built m_DbFields, as in the other schema classes. The triple (FrameGUID, Row_Number,
' Block_Number) is made unique here and is exposed through RelateToFrameGUIDRowAndBlock, so other
' tables can reference a block with a three-column foreign key. Deleting or changing a frame
' cascades to its rows through the FrameGUID key.
Imports Unique.Utilities
Namespace Schema

	Public Class TerminalRowBlockPin
		Implements Unique.Utilities.IClsDataDefinition
		Implements IClsDatabaseSchema
#Region "Meta Schema"
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim retVal As New Unique.Meta.DBSchema.MetaSchemaProperties()
            retVal.ActionClass.Add("Building")
            Return retVal
        End Function
#End Region
		Public Const TblName As String = "TerminalRowBlockPin"
		ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Enum Fields
			GUID
			FrameGUID
			Row_Number
			Block_Number
			Start_Pin_Number
			End_Pin_Number
			Reserved
			Notes

		End Enum


		Private Function GetFields() As DBFieldCollection
			m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.GUID.ToString, True, GetType(System.Guid), 0, Utilities.DbFieldDefault.Blank))
            ' FrameGUID uses TerminalFrame's relationship description, so it is linked by GUID
            ' with Frame_Name listed.
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.FrameGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Blank, TerminalFrame.GUIDRelationship, , , "Identifies the Frame."))
			' Row, block and pin numbers are Short; Row_Number's description is an empty string.
			m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Row_Number.ToString, True, GetType(Short), 0, DbFieldDefault.Blank, , , , ""))
			m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Block_Number.ToString, True, GetType(Short), 0, DbFieldDefault.Blank, , , , "Provides the Block Number."))
			m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Start_Pin_Number.ToString, True, GetType(Short), 0, DbFieldDefault.Blank, , , , "Provides the Start Pin Number."))
			m_DbFields.Add(New DBField(Me.TableName, Me.Fields.End_Pin_Number.ToString, True, GetType(Short), 0, DbFieldDefault.Blank, , , , "Provides the End Pin Number."))
			m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Reserved.ToString, True, GetType(Boolean), 0, DbFieldDefault.Blank, , , , "Provides information about the TerminalRowBlockPin - Reserved."))
			' Notes is the only column passing False as the third argument, and it has the largest
			' length, 255.
			m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Notes.ToString, False, GetType(String), 255, DbFieldDefault.Blank, , , , "Allows the User to input Notes regarding information relating to the TerminalRowBlockPin."))

			Return m_DbFields

		End Function

		ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
			Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(TerminalRowBlockPin.Fields.GUID)})
			' Each frame can hold a given row and block pair only once. For example, frame F, row
			' 2, block 1 can appear in one row only, so one pin range is stored per block.
			Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(TerminalRowBlockPin.Fields.FrameGUID), Me.Fn(TerminalRowBlockPin.Fields.Row_Number), Me.Fn(TerminalRowBlockPin.Fields.Block_Number)})
		End Sub
		''' <summary>
		''' Cascade for both rules: removing or re-keying a TerminalFrame row carries through to its
		''' blocks.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			Call TerminalFrame.RelateToFrameGUID(dsNew, Me.TableName, Fn(TerminalRowBlockPin.Fields.FrameGUID), Data.Rule.Cascade, Data.Rule.Cascade)
		End Sub

		''' <summary>
		''' No indexes are created here.
		''' </summary>
		Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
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

		Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
			Return Fn(WhichField, True) & [Operator] & Value
		End Function
		''' <summary>
		''' The three child column names pair by position with FrameGUID, Row_Number and
		''' Block_Number, so they must be passed in that order. Under ADO.NET relation rules, their
		''' types must match the parent's Guid, Short, Short.
		''' </summary>
		Friend Shared Sub RelateToFrameGUIDRowAndBlock(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FrameGuidField As String, ByVal p_RowNumberField As String, ByVal p_BlockNumberField As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
			Dim o As New TerminalRowBlockPin
			Call ADOMod.CreateForeignKeyMultipleKeys(p_dsNew, p_TableToRelate, o.TableName, New String() {p_FrameGuidField, p_RowNumberField, p_BlockNumberField}, _
			 New String() {o.Fn(Fields.FrameGUID, False), o.Fn(Fields.Row_Number, False), o.Fn(Fields.Block_Number, False)}, DeleteRule, , UpdateRule)
		End Sub
		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property

        Public ReadOnly Property Description As String
            Get
                Return "Identifies Row Block and Pin information and the Terminal Type.  Also provides the Start Row Number and End Row Number, and the Start Pin Number and End Pin Number."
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
