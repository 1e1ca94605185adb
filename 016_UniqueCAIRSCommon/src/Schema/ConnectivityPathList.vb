' Builds the SELECT for the ConnectivityPathList view, linking each connection path through its
' CrossPath rows to ConnectionMultiple. ViewFields caches the column list on first access, and
' CreateViewSelectQueryText turns that list into the select clause.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View


	Partial Public Class ConnectivityPathList
		Implements IClsDatabaseView, IClsDataDefinition


#Region " Enumerations "


#End Region

		''' <summary>
		''' Meta Schema Properties
		''' </summary>
		Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
			Dim msp As New Meta.DBSchema.MetaSchemaProperties
			msp.ActionClass.Add("Connectivity")
			Return msp
		End Function

		Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
			Get
				Dim cp As New CrossPath
				Dim pl As New ConnectionPath
				Dim cm As New ConnectionMultiple
				Dim sb As New System.Text.StringBuilder(1500)

				sb.Append(CreateSelectClause(ViewFields, databaseType))
				sb.Append(FROM)
				sb.Append(SQLInnerJoin(pl.TableName, pl.Fn(ConnectionPath.Fields.GUID), cp.TableName, cp.Fn(CrossPath.Fields.ConnectionPathGUID), True))
				sb.Append(SQLInnerJoin(cp.TableName, cp.Fn(CrossPath.Fields.MultipleGUID), cm.TableName, cm.Fn(ConnectionMultiple.Fields.GUID)))
				' ConnectionMultiple is joined a second time, through InMultipleGUID, under the
				' alias in mc_tnMultipleRenamed so its columns stay apart from the first join. As
				' a left outer join it keeps CrossPath rows whose InMultipleGUID finds no match
				' and leaves that side's columns null.
				sb.Append(SQLLeftOuterJoin(cp.TableName, cp.Fn(CrossPath.Fields.InMultipleGUID), cm.TableName, cm.Fn(ConnectionMultiple.Fields.GUID), False, mc_tnMultipleRenamed))

				Return sb.ToString

			End Get
		End Property

		Public ReadOnly Property Fn(ByVal whichField As Fields) As String
			Get
				Return whichField.ToString
			End Get
		End Property

		Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
			Get
				If IsNothing(m_DbFields) Then m_DbFields = GetFields()
				Return m_DbFields
			End Get
		End Property


	End Class
End Class
End Namespace
