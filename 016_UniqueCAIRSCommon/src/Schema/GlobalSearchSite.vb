' Defines a global search view over sites, reading only the Site table. GetFields lists the
' columns and ViewFields caches them. CreateViewSelectQueryText builds the SELECT from that cached
' list and appends FROM with the site table name. Fn maps the Fields enum to column names,
' optionally qualified with the view name.
Imports Unique.Utilities
Imports Unique.Meta
Imports System.Text

Namespace Schema

    Partial Public Class View

        Partial Public Class GlobalSearchSite
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim metaProp = New Meta.DBSchema.MetaSchemaProperties
                metaProp.ActionClass.Add(CAIRSActionClassProperties.GlobalSearch.ToString)

                Return metaProp
            End Function

            ''' <summary>
            ''' Produces five columns: the site GUID twice under different names, a constant
            ''' category key, the site name as the primary search field, and the description as a
            ''' secondary field.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                ' use fully qualified star
                Dim tabSch As New Site

                Dim qFields As New DBFieldCollection
                With qFields
                    .Add(DBField.CreateStringExpressionDBField(tabSch.Fn(Site.Fields.GUID), Me.Fn(View.GlobalSearchSite.Fields.GUID)))
                    ' Quoting the category key makes it a SQL string literal, so every row gets
                    ' the Site category.
                    .Add(DBField.CreateStringExpressionDBField(String.Format("'{0}'", Unique.Utilities.GlobalSearch.SearchCategoryDefinition.FnCategoryKey(Unique.Utilities.GlobalSearch.SearchCategoryDefinition.CategoryKey.Site)), Me.Fn(View.GlobalSearchSite.Fields.SolrCategory)))
                    .Add(tabSch(Site.Fields.GUID), Me.Fn(View.GlobalSearchSite.Fields.SiteGUID))
                    .Add(tabSch(Site.Fields.Site), Me.Fn(View.GlobalSearchSite.Fields.PrimarySearchField_Site))
                    .Add(tabSch(Site.Fields.Site_Description), Me.Fn(View.GlobalSearchSite.Fields.SecondarySearchField_Site_Description))
                End With

                Return qFields
            End Function

            ''' <summary>
            ''' With no joins, each site row yields exactly one view row.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim tabSch As New Site

                    Dim sbSql As New StringBuilder(1024)
                    sbSql.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

                    sbSql.Append([FROM])
                    sbSql.Append(tabSch.TableName)

                    Return sbSql.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum name, with ViewNameShared and a dot in front when includeViewName
            ''' is True.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As GlobalSearchSite.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName = True Then
                        Return View.GlobalSearchSite.ViewNameShared & "." & whichField.ToString()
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
            ''' Builds the list if needed, then looks the field up by the enum member's name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As GlobalSearchSite.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If

                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return View.GlobalSearchSite.ViewNameShared
                End Get
            End Property

        End Class

    End Class

End Namespace
