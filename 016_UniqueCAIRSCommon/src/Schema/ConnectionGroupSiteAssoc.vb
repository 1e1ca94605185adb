' Describes the link table between connection groups and sites, which holds three Guid fields. The
' DBFieldCollection is built once, on the first read of DBFields. The IClsDatabaseSchema methods
' turn the schema into DataSet constraints, taking column names from fn. Rows are kept unique by
' GUID and by the ConnectionGroupGUID/SiteGUID pair. Through IClsSiteAssociationSchema, the class
' also exposes its table name and its record and site field names.
Imports Unique.CAIRS.Common.Schema.Interfaces
Imports Unique.Utilities

Namespace Schema

	Public Class ConnectionGroupSiteAssoc
		Implements IClsDatabaseSchema
		Implements IClsDataDefinition
		Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema

#Region " Member Variables "
		''' <summary>
		''' Stays Nothing until DBFields is first read.
		''' </summary>
		Private m_DbFields As DBFieldCollection
		Public Const TblName As String = "ConnectionGroupSiteAssoc"
#End Region

#Region " Enum of Fields "
		Public Enum Fields						'Sorted by SLQ Tableees Fields
            GUID					'[SortOrderNumberOne]

            'Association
            ConnectionGroupGUID     '[GroupSetting(??, "Association")][ForeignKey(ConnectionGroup.Name.GUID, "Connection Group")]
            SiteGUID                '[GroupSetting(??, "Association")][ForeignKey(Site.Name.SiteGuid, "Site")][AllowQUERY][AllowFlag][AllowMultiFlag][DropdownNew]
		End Enum
#End Region

#Region " Meta Properties "
        ''' <summary>
        ''' Each call returns a new object whose ActionClass list holds ConnectionGroup, then Site.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties()
            objMetaProperties.ActionClass.Add("ConnectionGroup")
            objMetaProperties.ActionClass.Add("Site")
            GetMetaProperties = objMetaProperties
        End Function
#End Region

#Region " Accessor Properties "
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.TableName
			Get
				Return TblName
			End Get
		End Property
#End Region

#Region " Schema "
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.AutoGUID))
            m_DbFields.Add(New DBField(TableName, Fields.ConnectionGroupGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.ParentTblFirstRec, , , , "Identifies the Connection Group that is associated with the Site."))
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.ParentTblFirstRec, , , , "Identifies the Site that is associated with the Connection Group."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read builds the collection, and later reads reuse it. GetFields also
                ' assigns m_DbFields itself, so calling it again would swap in a fresh collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' dsNew must already hold a table named TblName. The second constraint spans both link
            ' columns, so the pair (G1, S1) may occur once, while (G1, S2) and (G2, S1) are still
            ' allowed.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {fn(Fields.ConnectionGroupGUID), fn(Fields.SiteGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on the group side carries a deleted or re-keyed ConnectionGroup row through
            ' to its association rows. The Site link uses Rule.None, so site changes are not
            ' passed down into this table.
            ConnectionGroup.RelateToConnectionGUID(dsNew, TableName, fn(Fields.ConnectionGroupGUID), Data.Rule.Cascade, Data.Rule.Cascade)
            Site.RelateToSiteGuid(dsNew, TableName, fn(Fields.SiteGUID), Data.Rule.None, Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
		End Sub
#End Region

#Region " Public Properties "
        Default Public ReadOnly Property [DBFieldItem](ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Looks the field up in DBFields by its enum name and returns its PermName. With
        ''' IncludeTableInName True, SiteGUID gives "ConnectionGroupSiteAssoc." followed by that
        ''' PermName.
        ''' </summary>
        Public ReadOnly Property [fn](ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then fn = Me.TableName & "." & fn
            End Get
        End Property

        ''' <summary>
        ''' Plain concatenation with no added spaces or quoting. For example, Operator " = " and
        ''' Value "Site.SiteGuid" give the qualified field name followed by " = Site.SiteGuid".
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Gives the enum name itself, not the PermName that fn returns for the same field.
        ''' </summary>
        Public ReadOnly Property RecordGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.RecordGuidFieldName
            Get
                Return Fields.ConnectionGroupGUID.ToString
            End Get
        End Property

        Public ReadOnly Property SiteGuidFieldName As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.SiteGuidFieldName
            Get
                Return Fields.SiteGUID.ToString
            End Get
        End Property

		Public ReadOnly Property VisibleToUser As Boolean
			Get
				Return False
			End Get
		End Property

		Public ReadOnly Property Description() As String
			Get
				Return "Establishes the Association between Connection Groups and Sites."
			End Get
		End Property

#End Region

	End Class


End Namespace
