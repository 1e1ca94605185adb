' Defines a database view that gives one row per directory number assigned to a set, along with
' the set's port, set type, template and owning GUIDs. The SELECT list is not written by hand:
' CreateSelectClause builds it from the ViewFields collection, so GetFields decides the view's
' columns and their aliases. The query text then joins the set to its buttons, directory lines and
' number-plan listings with inner joins, and to type, port and template with left joins.
' ViewFields caches the field collection after the first build, and ViewFieldItem and Fn look
' columns up by enum name.
Imports Unique.Utilities
Imports Unique.DTO.Table
Imports Unique.DTO.View

Namespace Schema
Partial Public Class View

    Partial Public Class SetDeviceByOwner
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region " Define Field Names"

        Public Enum Fields
            GUID
            Directory_Number
            Port_Name
            Set_Type_Name
            Set_Template
            SiteGUID
            SubscriberGUID
            OrganizationGUID
            TCOGuid
            SwitchGUID
        End Enum

#End Region

#Region "Query"

        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Unique.Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Create aliases
                Dim aliasSet As New SetMain
                Dim aliasButton As New SetButton
                Dim aliasDirectoryLine As New DirectoryLine
                Dim aliasNumberPlanListing As New NumberPlanListing
                Dim aliasPortDetail As New PortDetail
                Dim aliasSetType As New SetType
                Dim aliasSetTemplate As New SetTemplate




                '=============================================================================================
                ' Create view if item is associated to a set
                '=============================================================================================

                Dim str As New System.Text.StringBuilder


                ' Create select clause
                str.Append(CreateSelectClause(ViewFields, databaseType))

                ' Add From Clause
                '=================================================================================================================
                str.Append(FROM)

                ' Add tables
                '=================================================================================================================
                str.Append(SQLInnerJoin(aliasSet.TableName, aliasSet.Fn(SetMain.Fields.GUID), aliasButton.TableName, aliasButton.Fn(SetButton.Fields.SetGUID), True))
                ' Set, button, directory line and listing are chained with inner joins, giving one
                ' row per directory line. A set with two buttons that each carry one line gives
                ' two rows, and a set with no line is dropped. Only the first join passes True;
                ' each later join's left-hand table has already been brought in by an earlier
                ' join.
                str.Append(SQLInnerJoin(aliasButton.TableName, aliasButton.Fn(SetButton.Fields.GUID), aliasDirectoryLine.TableName, aliasDirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID)))

                str.Append(SQLInnerJoin(aliasDirectoryLine.TableName, aliasDirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID), aliasNumberPlanListing.TableName, aliasNumberPlanListing.Fn(NumberPlanListing.Fields.GUID)))

                ' Left joins keep a set that has no type, port or template, with those columns
                ' returned as null.
                str.Append(SQLLeftOuterJoin(aliasSet.TableName, aliasSet.Fn(SetMain.Fields.SetTypeGUID), aliasSetType.TableName, aliasSetType.Fn(SetType.Fields.GUID)))

                str.Append(SQLLeftOuterJoin(aliasSet.TableName, aliasSet.Fn(SetMain.Fields.PortGUID), aliasPortDetail.TableName, aliasPortDetail.Fn(PortDetail.Fields.GUID)))

                str.Append(SQLLeftOuterJoin(aliasSet.TableName, aliasSet.Fn(SetMain.Fields.SetTemplateGUID), aliasSetTemplate.TableName, aliasSetTemplate.Fn(SetTemplate.Fields.GUID)))


                ' Return view
                Return str.ToString
            End Get

        End Property

#End Region

        ''' <summary>
        ''' Each Add pairs a source column with its view alias. Because the SELECT clause is
        ''' generated from this collection, adding or removing an entry here changes the view's
        ''' columns.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection


            Dim dbFields As New DBFieldCollection

            Dim aliasSet As New SetMain
            Dim aliasNumberPlanListing As New NumberPlanListing
            Dim aliasPort As New PortDetail
            Dim aliasSetType As New SetType
            Dim aliasTemplate As New SetTemplate

            dbFields.Add(aliasSet(SetMain.Fields.GUID), Fields.GUID.ToString)

            dbFields.Add(aliasNumberPlanListing(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString)

            dbFields.Add(aliasPort(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString)

            dbFields.Add(aliasSetType(SetType.Fields.Set_Type_Name), Fields.Set_Type_Name.ToString)

            ' The view exposes the template's Template_Name column under the alias Set_Template.
            dbFields.Add(aliasTemplate(SetTemplate.Fields.Template_Name), Fields.Set_Template.ToString)

            ' The owning GUIDs are copied straight from SetMain, so callers can filter the view by
            ' owner without further joins.
            dbFields.Add(aliasSet(SetMain.Fields.SiteGUID), Fields.SiteGUID.ToString)
            dbFields.Add(aliasSet(SetMain.Fields.SubscriberGUID), Fields.SubscriberGUID.ToString)
            dbFields.Add(aliasSet(SetMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString)
            dbFields.Add(aliasSet(SetMain.Fields.TCOGuid), Fields.TCOGuid.ToString)
            dbFields.Add(aliasSet(SetMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString)
            Return dbFields

        End Function

        ''' <summary>
        ''' The collection is built once and cached; later calls return the same instance.
        ''' </summary>
        ReadOnly Property ViewFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields

            Get
                If m_viewFields Is Nothing Then
                    m_viewFields = GetFields()

                End If

                Return m_viewFields
            End Get

        End Property

        ''' <summary>
        ''' The lookup is by enum name, so each enum member must match an alias given in GetFields.
        ''' </summary>
        ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                Return ViewFields(whichField.ToString)
            End Get
        End Property

        ReadOnly Property ViewName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return SharedViewName
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare alias without a table prefix.
        ''' </summary>
        ReadOnly Property Fn(whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property


    End Class


End Class
End Namespace
