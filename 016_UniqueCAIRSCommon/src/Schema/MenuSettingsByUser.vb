' Describes a per-user table of menu and display preferences to a schema framework, which reads it
' through IClsDataDefinition and IClsDatabaseSchema. Each row has a Guid key, a user Guid and six
' Boolean flags, covering menu selection, menu buttons, dark and modern UI, and collapsed menus.
' Column names are taken from the Fields enum, so adding a setting means adding an enum member and
' a matching DBField line in GetFields. DBFields builds the collection once into m_DbFields and
' reuses it. CreateTableConstraints adds a unique constraint on GUID to the DataSet table named
' TableName.
#Region " Imports "

Imports System.Data.SqlTypes
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

#End Region

Namespace Schema

	Partial Public Class MenuSettingsByUser
		Partial Public Class TableDefinition
			Implements IClsDatabaseSchema
			Implements IClsDataDefinition

#Region " Table Schema "

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#Region " Table Fields "

#Region " DB Field Collection "

    ''' <summary>
    ''' Constructs a new collection of eight columns, stores it in m_DbFields and returns it. The
    ''' six flag columns are Boolean with a Null default, so a stored row may hold none of them set.
    ''' The two Guid columns pass True as the third argument, and each flag passes False.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.None))
        m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.Null, p_fieldDescription:="The user."))
        m_DbFields.Add(New DBField(TableName, Fields.SystemMenusSelected.ToString, False, GetType(Boolean), 0, DbFieldDefault.Null, p_fieldDescription:="Show system menus."))
        m_DbFields.Add(New DBField(TableName, Fields.FavoriteMenusSelected.ToString, False, GetType(Boolean), 0, DbFieldDefault.Null, p_fieldDescription:="Show favorite menus."))
        m_DbFields.Add(New DBField(TableName, Fields.ShowMenuButtons.ToString, False, GetType(Boolean), 0, DbFieldDefault.Null, p_fieldDescription:="Show menu buttons."))
        m_DbFields.Add(New DBField(TableName, Fields.ShowDark.ToString, False, GetType(Boolean), 0, DbFieldDefault.Null, p_fieldDescription:="Show dark ui."))
        m_DbFields.Add(New DBField(TableName, Fields.ShowModern.ToString, False, GetType(Boolean), 0, DbFieldDefault.Null, p_fieldDescription:="Show modern ui."))
        m_DbFields.Add(New DBField(TableName, Fields.CollapseMenus.ToString, False, GetType(Boolean), 0, DbFieldDefault.Null, p_fieldDescription:="Collapse Modern Menus."))

        Return m_DbFields
    End Function

                ''' <summary>
                ''' On first read, GetFields fills m_DbFields. Every later read returns that cached
                ''' instance, so a new field added to GetFields appears only in collections built
                ''' afterwards.
                ''' </summary>
                Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
                End Property

#End Region

            Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
                ' dsNew has to include the table named TableName, since DataSet.Tables returns
                ' Nothing for a missing name. Only the "GUID" column is made unique.
                CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

            End Sub

            Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            End Sub

            Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

            End Sub

#End Region


#Region " Specific Field Information "

            ''' <summary>
            ''' Default indexer: def(Fields.ShowDark) converts the enum to "ShowDark" and looks it
            ''' up in DBFields. A member with no matching DBField in GetFields would not be found.
            ''' </summary>
            Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
                Get
                    Return DBFields(WhichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Fn(Fields.CollapseMenus) returns "CollapseMenus". Passing True for
            ''' IncludeTableInName returns TableName + ".CollapseMenus".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
                Get
                    Dim retVal as String = WhichField.ToString
                    If IncludeTableInName Then retVal = String.Format("{0}.{1}", TableName, retVal)
                    Return retVal	
                End Get
            End Property

#End Region

#Region " Table Information "

            Public ReadOnly Property Description As String
                Get
                    Return "Stores chart grids per user."
                End Get
            End Property

            Public ReadOnly Property VisibleToUser As Boolean
                Get
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' Returns a new MetaSchemaProperties whose ActionClass list holds just "Users".
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim metaProperties As New MetaSchemaProperties
                metaProperties.ActionClass.Add("Users")

                Return metaProperties
            End Function

#End Region
    
#End Region

			''' <summary>
			''' Each member's name is the column name used throughout the class. The member order
			''' matches the order in which GetFields adds the columns.
			''' </summary>
			Public Enum Fields
			    GUID
			    UserGUID
			    SystemMenusSelected
			    FavoriteMenusSelected
			    ShowMenuButtons
			    ShowDark
			    ShowModern
			    CollapseMenus
			End Enum
		End Class

	End Class

End Namespace
