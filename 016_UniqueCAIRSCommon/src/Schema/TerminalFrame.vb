' Defines the TerminalFrame table, which holds named frames belonging to a terminal, using the
' same cached-field pattern: DBFields fills m_DbFields once, and Fn and the indexer resolve names
' through it. Two shared helpers let other tables point at a frame. RelateToFrameGUID adds the
' foreign key to a DataSet, and GUIDRelationship describes the link for a DBField definition, with
' Frame_Name listed as the column shown. TerminalRowBlockPin uses both helpers for its FrameGUID
' column.
Imports Unique.Utilities
Namespace Schema

	Public Class TerminalFrame
		Implements Unique.Utilities.IClsDataDefinition
		Implements IClsDatabaseSchema
#Region "Meta Schema"
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim retVal As New Unique.Meta.DBSchema.MetaSchemaProperties()
            retVal.ActionClass.Add("Building")
            Return retVal
        End Function
#End Region
		Public Const TblName As String = "TerminalFrame"
		ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
			Get
				Return TblName
			End Get
		End Property

		Enum Fields
			GUID
			TerminalGUID
			Frame_Name
		End Enum


		Private Function GetFields() As DBFieldCollection

			m_DbFields = New DBFieldCollection
			' All three columns pass True as the third argument, and GUID carries no relationship
			' or description.
			m_DbFields.Add(New DBField(Me.TableName, Me.Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Blank))
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.TerminalGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Blank, Terminal.GUIDRelationship, , , "Indentifies the Terminal."))
            m_DbFields.Add(New DBField(Me.TableName, Me.Fields.Frame_Name.ToString, True, GetType(String), 50, DbFieldDefault.Blank, , , , "Provides the Frame Name."))

			Return m_DbFields

		End Function

		ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
			Get
				If m_DbFields Is Nothing Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property

		''' <summary>
		''' Frame names are unique within a terminal rather than across all terminals. For example,
		''' two terminals may each have a frame named "A", but one terminal cannot have two.
		''' </summary>
		Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(TerminalFrame.Fields.TerminalGUID), Me.Fn(TerminalFrame.Fields.Frame_Name)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(TerminalFrame.Fields.GUID)})
        End Sub
		''' <summary>
		''' Passes Cascade for both rules, the same as TerminalConnection's terminal link.
		''' </summary>
		Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
			Terminal.RelateToTerminalGUID(dsNew, Me.TableName, Fn(TerminalFrame.Fields.TerminalGUID), Data.Rule.Cascade, Data.Rule.Cascade)
		End Sub
		''' <summary>
		''' No indexes are created beyond those implied by the constraints.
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
		''' Creates a temporary instance only to read the table name and GUID's PermName. The named
		''' column of p_TableToRelate becomes the child of TerminalFrame.GUID, with the caller's
		''' delete and update rules passed through.
		''' </summary>
		Friend Shared Sub RelateToFrameGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
			Dim o As New TerminalFrame
			Call ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, o.TableName, p_FieldToRelate, o.Fn(Fields.GUID, False), DeleteRule, , UpdateRule)
		End Sub
        ''' <summary>
        ''' Keys the relationship on GUID and lists Frame_Name as the extra column. These use enum
        ''' names, while RelateToFrameGUID uses PermName. CustomTranslatedFieldName is set to the
        ''' argument, which is Nothing when it is omitted.
        ''' </summary>
        Friend Shared Function GUIDRelationship(Optional ByVal p_customTranslatedFieldName As String = Nothing) As Utilities.DBField.SchemaRelationship
            Dim o As New TerminalFrame
            Dim retval As New Utilities.DBField.SchemaRelationship(o, Fields.GUID.ToString, New String() {Fields.Frame_Name.ToString})
            retval.CustomTranslatedFieldName = p_customTranslatedFieldName
            Return retval
        End Function
		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return True
			End Get
		End Property

        Public ReadOnly Property Description As String
            Get
                Return "Identifies the Terminal and provides the Frame Name Associated with the Terminal."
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
