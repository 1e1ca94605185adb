' Defines a global search view over buildings. Each row carries the building GUID, a constant
' category key, site and type GUIDs, the building name as the primary search field, and the other
' text columns as secondary search fields. GetFields builds the column list, which ViewFields
' caches. CreateViewSelectQueryText turns that cached list into the SELECT clause and adds the
' FROM and join text.
Imports Unique.Utilities
Imports Unique.Meta
Imports System.Text

Namespace Schema

    Partial Public Class View

        Partial Public Class GlobalSearchBuilding
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            ''' <summary>
            ''' Tags the view with the GlobalSearch action class; a new properties object is created
            ''' per call.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim metaProp = New Meta.DBSchema.MetaSchemaProperties
                metaProp.ActionClass.Add(CAIRSActionClassProperties.GlobalSearch.ToString)

                Return metaProp
            End Function

            ''' <summary>
            ''' Each column comes from the Building, Site or BuildingType schema objects through
            ''' their indexers. Where a second argument is given, it is the view column name taken
            ''' from this view's Fields enum.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                ' use fully qualified star
                Dim tabSch As New Building
                Dim tabSch_Site As New Site
                Dim tabSch_BuildingType As New BuildingType

                Dim qFields As New DBFieldCollection
                With qFields
                    .Add(tabSch(Building.Fields.GUID))
                    ' The category key is wrapped in single quotes so the SQL emits it as a string
                    ' literal. Every building row therefore carries the same Building category
                    ' value in SolrCategory.
                    .Add(DBField.CreateStringExpressionDBField(String.Format("'{0}'", Unique.Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Unique.Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Building)), Me.Fn(View.GlobalSearchBuilding.Fields.SolrCategory)))
                    .Add(tabSch(Building.Fields.SiteGUID))
                    .Add(tabSch(Building.Fields.BuildingTypeGUID))
                    ' Only the building name is marked primary; the remaining text columns are all
                    ' secondary search fields.
                    .Add(tabSch(Building.Fields.Building_Name), Me.Fn(View.GlobalSearchBuilding.Fields.PrimarySearchField_Building_Name))
                    .Add(tabSch(Building.Fields.Directory_Building_Name), Me.Fn(View.GlobalSearchBuilding.Fields.SecondarySearchField_Directory_Building_Name))
                    .Add(tabSch(Building.Fields.Description), Me.Fn(View.GlobalSearchBuilding.Fields.SecondarySearchField_Description))
                    .Add(tabSch(Building.Fields.Building_Misc_1), Me.Fn(View.GlobalSearchBuilding.Fields.SecondarySearchField_Building_Misc_1))
                    .Add(tabSch(Building.Fields.Building_Misc_2), Me.Fn(View.GlobalSearchBuilding.Fields.SecondarySearchField_Building_Misc_2))
                    .Add(tabSch(Building.Fields.Building_Misc_3), Me.Fn(View.GlobalSearchBuilding.Fields.SecondarySearchField_Building_Misc_3))
                    .Add(tabSch(Building.Fields.Building_Misc_4), Me.Fn(View.GlobalSearchBuilding.Fields.SecondarySearchField_Building_Misc_4))
                    .Add(tabSch(Building.Fields.Building_Misc_5), Me.Fn(View.GlobalSearchBuilding.Fields.SecondarySearchField_Building_Misc_5))
                    .Add(tabSch_Site(Site.Fields.Site), Me.Fn(View.GlobalSearchBuilding.Fields.SecondarySearchField_Site))
                    .Add(tabSch_BuildingType(BuildingType.Fields.Building_Type), Me.Fn(View.GlobalSearchBuilding.Fields.SecondarySearchField_Building_Type))
                End With

                Return qFields
            End Function

            ''' <summary>
            ''' The SELECT list comes from ViewFields, so the columns defined in GetFields and the
            ''' query text stay in step.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim tabSch As New Building
                    Dim tabSch_Site As New Site
                    Dim tabSch_BuildingType As New BuildingType

                    Dim sbSql As New StringBuilder(1024)
                    ' CreateSelectClause receives the requested database type; the join text below
                    ' does not depend on it.
                    sbSql.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

                    sbSql.Append([FROM])

                    ' Inner join from Building to Site on the site GUID, so buildings without a
                    ' matching site are excluded. Only this first join passes True.
                    sbSql.Append(Unique.Utilities.ADOMod.SQLInnerJoin(tabSch.TableName, tabSch.Fn(Building.Fields.SiteGUID), tabSch_Site.TableName, tabSch_Site.Fn(Site.Fields.GUID), True))
                    ' Attaches BuildingType to the same Building table. Buildings without a
                    ' matching type are also excluded.
                    sbSql.Append(Unique.Utilities.ADOMod.SQLInnerJoin(tabSch.TableName, tabSch.Fn(Building.Fields.BuildingTypeGUID), tabSch_BuildingType.TableName, tabSch_BuildingType.Fn(BuildingType.Fields.GUID)))

                    Return sbSql.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum name, prefixed with ViewNameShared and a dot when includeViewName
            ''' is True.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As GlobalSearchBuilding.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName = True Then
                        Return View.GlobalSearchBuilding.ViewNameShared & "." & whichField.ToString()
                    Else
                        Return whichField.ToString()
                    End If
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Forces the column list to be built if needed, then looks the field up by the enum
            ''' member's name. Each member asked for must therefore match a name in the collection.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As GlobalSearchBuilding.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If

                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Delegates to ViewNameShared, the same name Fn uses when qualifying columns.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return View.GlobalSearchBuilding.ViewNameShared
                End Get
            End Property

        End Class

    End Class

End Namespace
