' Defines a flat list view of land radios. Each row holds every LandRadio column plus site,
' building name, radio type, and organization name and path. GetFields collects these columns and
' ViewFields caches them. CreateViewSelectQueryText emits the SELECT from that list and then
' chains left outer joins outward from LandRadio. The AdditionalFields names become the aliases of
' the looked-up columns.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Meta
Imports System.Text

Namespace Schema

    Partial Public Class View

        ''' <summary>
        ''' Representation of Land Radio.
        ''' </summary>
        Partial Public Class LandRadioSimpleList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Tags the view with the LandRadio action class; each call returns a new properties
            ''' object.
            ''' </summary>
            Public Overloads Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim metaProp = New Meta.DBSchema.MetaSchemaProperties
                metaProp.ActionClass.Add(CAIRSActionClassProperties.LandRadio.ToString)
                Return metaProp
            End Function

            ''' <summary>
            ''' The six lookup columns are added first under AdditionalFields aliases, then all
            ''' LandRadio columns are appended.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim tabSchema As New ViewSchema
                Dim qFields As New DBFieldCollection

                ' Site GUID is taken from the Building row, since sites are reached only through a
                ' radio's building.
                qFields.AddWithoutRelationship(tabSchema.Building(Schema.Building.Fields.SiteGUID), Me.FnAdditional(AdditionalFields.SiteGUID))
                qFields.Add(tabSchema.Site(Schema.Site.Fields.Site), Me.FnAdditional(AdditionalFields.Site))
                qFields.Add(tabSchema.Building(Schema.Building.Fields.Building_Name), Me.FnAdditional(AdditionalFields.Building_Name))
                qFields.Add(tabSchema.Type(Schema.LandRadioType.Fields.Radio_Type), Me.FnAdditional(AdditionalFields.Radio_Type))
                qFields.Add(tabSchema.OrgPath(Schema.OrgData.Fields.Organization_Name), Me.FnAdditional(AdditionalFields.Organization_Name))
                qFields.Add(tabSchema.OrgPath(Schema.OrgData.Fields.Organization_Path), Me.FnAdditional(AdditionalFields.Organization_Path))

                ' land and radio fields
                qFields.AddRange(tabSchema.LandRadio.DBFields)
                ' Runs after AddRange, so the LandRadio columns also lose their Relationship, and
                ' every column in the view ends up with none.
                For Each qField In qFields
                    qField.Relationship = Nothing
                Next

                Return qFields
            End Function

            ''' <summary>
            ''' Every join is a left outer join, so a radio with no building, type or organization
            ''' still appears, with nulls in those columns. The site is reached through the
            ''' building, so it is null whenever the building is.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String _
 Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sbSelectQuery As New StringBuilder(1024)
                    sbSelectQuery.Append(View.CreateSelectClause(Me.ViewFields, databaseType))

                    sbSelectQuery.Append([FROM])

                    Dim tabSchema As New ViewSchema
                    ' DAOSqlJoin is handed sbSelectQuery, and the method returns that builder's
                    ' text. The joins added below are therefore expected to land in it.
                    Dim sbSql As New DAOSqlJoin(sbSelectQuery)

                    ' First join from LandRadio to Building on the building GUID; only this call
                    ' passes True.
                    sbSql.AddLeftOuterJoin(tabSchema.LandRadio.TableName, tabSchema.LandRadio.Fn(LandRadio.Fields.BuildingGUID), tabSchema.Building.TableName, tabSchema.Building.Fn(Building.Fields.GUID), True)
                    ' Site hangs off Building rather than LandRadio.
                    sbSql.AddLeftOuterJoin(tabSchema.Building.TableName, tabSchema.Building.Fn(Building.Fields.SiteGUID), tabSchema.Site.TableName, tabSchema.Site.Fn(Site.Fields.GUID))
                    ' Type and organization both join directly from LandRadio on their own GUID
                    ' columns.
                    sbSql.AddLeftOuterJoin(tabSchema.LandRadio.TableName, tabSchema.LandRadio.Fn(LandRadio.Fields.RadioTypeGUID), tabSchema.Type.TableName, tabSchema.Type.Fn(LandRadioType.Fields.GUID))
                    sbSql.AddLeftOuterJoin(tabSchema.LandRadio.TableName, tabSchema.LandRadio.Fn(LandRadio.Fields.OrganizationGUID), tabSchema.OrgPath.TableName, tabSchema.OrgPath.Fn(OrgData.Fields.GUID))

                    Return sbSelectQuery.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Returns a fully qualified column name when refering to a column from LandRadio
            ''' </summary>
            Public ReadOnly Property FnLandRadio(ByVal whichField As LandRadio.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName = True Then
                        Return ViewNameShared & "." & whichField.ToString()
                    Else
                        Return whichField.ToString()
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns a fully qualified column name when referring to one of the additional column
            ''' </summary>
            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName = True Then
                        Return ViewNameShared & "." & whichField.ToString()
                    Else
                        Return whichField.ToString()
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gets as DBField item
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As AdditionalFields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = Me.ViewFields
                    End If

                    Return m_DbFields.Item(whichField.ToString)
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
            ''' Delegates to ViewNameShared, the same name FnLandRadio and FnAdditional use for
            ''' qualification.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return Me.ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' The member names are the view aliases of the looked-up columns, so renaming a member
            ''' renames its column.
            ''' </summary>
            Public Enum AdditionalFields
                SiteGUID
                Site
                Building_Name
                Radio_Type
                Organization_Name
                Organization_Path
            End Enum
        End Class

    End Class

End Namespace
