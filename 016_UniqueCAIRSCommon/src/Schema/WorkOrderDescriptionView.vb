' Defines a read-only database view that lists each work order with its order number, description,
' status and time frame, alongside the names of its site, building and switch. GetFields builds
' the column list, mapping each source table column to a view column named after a member of
' Fields, and ViewFields caches it in m_DbFields. CreateViewSelectQueryText walks that cached list
' in order to write the SELECT clause, then joins the work order table to the site, switch and
' building tables on their GUIDs. Fn, ViewFieldItem and ViewName let callers address the view's
' columns and name without repeating strings.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.DBField.EnumDBType
Imports Unique.Meta.DBSchema
Imports System.Text

Namespace Schema

    Partial Public Class View

        Partial Public Class WorkOrderDescriptionView
            Implements IClsDatabaseView, IClsDataDefinition

            Public Sub New()
            End Sub

            ''' <summary>
            ''' Tags the view with the WorkOrder action class; a new MetaSchemaProperties is
            ''' returned on every call.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As New MetaSchemaProperties
                properties.ActionClass.Add("WorkOrder")
                Return properties
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim mainTable As New WorkOrderMain
                    Dim siteTable As New Site
                    Dim buildingTable As New Building
                    Dim switchTable As New Switch
                    Dim addComma As Boolean
                    Dim sql As New StringBuilder(1500)
                    sql.Append("SELECT ")
                    ' Columns appear in the order GetFields added them; addComma is False only
                    ' before the first column, so no leading or trailing comma is written.
                    For Each field As DBField In ViewFields
                        If addComma Then sql.Append(",")
                        sql.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        addComma = True
                    Next
                    sql.Append(FROM)
                    sql.Append(mainTable.TableName)
                    ' Site is an inner join, so a work order whose SiteGUID has no matching site
                    ' row is left out of the view.
                    sql.Append(INNERJOIN)
                    sql.Append(siteTable.TableName)
                    sql.Append([ON])
                    sql.Append(mainTable.Fn(WorkOrderMain.Fields.SiteGUID, True))
                    sql.Append("=")
                    sql.Append(siteTable.Fn(Site.Fields.GUID, True))
                    ' Switch and building are outer joins: a work order with no matching switch or
                    ' building still appears, with Switch_Name or Building_Name null.
                    sql.Append(" LEFT OUTER JOIN ")
                    sql.Append(switchTable.TableName)
                    sql.Append([ON])
                    sql.Append(mainTable.Fn(WorkOrderMain.Fields.SwitchGUID, True))
                    sql.Append("=")
                    sql.Append(switchTable.Fn(Switch.Fields.GUID, True))
                    sql.Append(" LEFT OUTER JOIN ")
                    sql.Append(buildingTable.TableName)
                    sql.Append([ON])
                    sql.Append(mainTable.Fn(WorkOrderMain.Fields.BuildingGUID, True))
                    sql.Append("=")
                    sql.Append(buildingTable.Fn(Building.Fields.GUID, True))
                    Return sql.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Returns the enum member's name, which is the view column name GetFields gave that
            ''' field; for example, Fn(Fields.Status) gives "Status", the column filled from the
            ''' work order's Current_Status.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Built on first access; later calls return the same collection.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Private Function GetFields() As DBFieldCollection
                Dim mainTable As New WorkOrderMain
                Dim siteTable As New Site
                Dim buildingTable As New Building
                Dim switchTable As New Switch
                m_DbFields = New DBFieldCollection()

                ' Each DBField pairs a source table and column with the view column name and the
                ' .NET type read from it; site, building and switch columns come from the joined
                ' tables, so their tables must be among those joined in CreateViewSelectQueryText.
                m_DbFields.Add(New DBField(mainTable.TableName, mainTable.Fn(WorkOrderMain.Fields.GUID), WorkOrderDescriptionView.Fields.GUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New DBField(mainTable.TableName, mainTable.Fn(WorkOrderMain.Fields.SiteGUID), WorkOrderDescriptionView.Fields.SiteGUID.ToString(), GetType(Guid)))
                m_DbFields.Add(New DBField(mainTable.TableName, mainTable.Fn(WorkOrderMain.Fields.Order_Number), WorkOrderDescriptionView.Fields.Order_Number.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(siteTable.TableName, siteTable.Fn(Site.Fields.Site), WorkOrderDescriptionView.Fields.Site_Name.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(buildingTable.TableName, buildingTable.Fn(Building.Fields.Building_Name), WorkOrderDescriptionView.Fields.Building_Name.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(mainTable.TableName, mainTable.Fn(WorkOrderMain.Fields.Description), WorkOrderDescriptionView.Fields.Description.ToString(), GetType(String)))
                ' Current_Status is renamed Status in the view and read as Byte, like
                ' Current_Time_Frame.
                m_DbFields.Add(New DBField(mainTable.TableName, mainTable.Fn(WorkOrderMain.Fields.Current_Status), WorkOrderDescriptionView.Fields.Status.ToString(), GetType(Byte)))
                m_DbFields.Add(New DBField(mainTable.TableName, mainTable.Fn(WorkOrderMain.Fields.Current_Time_Frame), WorkOrderDescriptionView.Fields.Current_Time_Frame.ToString(), GetType(Byte)))
                ' The switch joined in CreateViewSelectQueryText is shown by its name.
                m_DbFields.Add(New DBField(switchTable.TableName, switchTable.Fn(Switch.Fields.Switch_Name), WorkOrderDescriptionView.Fields.Switch_Name.ToString(), GetType(String)))

                Return m_DbFields
            End Function


            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    ' Looks up by the enum name, which matches the view name GetFields set for
                    ' each field.
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Retreives the name of the View
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

    End Class
End Namespace
