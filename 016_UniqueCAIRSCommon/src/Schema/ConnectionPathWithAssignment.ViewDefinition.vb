' Defines the ConnectionPathWithAssignment database view, which lists each connection path
' together with its assignment-by-path entry, its cross-path link and that link's cross-connect.
' GetFields builds the view's column list. Most columns come from the connection path, three come
' from the assignment listing, and two are SQL expressions. ViewFields caches that list on first
' use, and ViewFieldItem reads from the same cache. CreateViewSelectQueryText turns the cached
' list into the SELECT clause and appends the FROM chain of left joins, so every column's source
' must be one of the joined tables.
Imports System.Text
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

  Partial Public Class ConnectionPathWithAssignment
    Implements IClsDatabaseView, Utilities.IClsDataDefinition

#Region "Interface"

#Region "Field enumeration"

    ''' <summary>
    ''' Each member's name is both the column alias in the view and the key ViewFieldItem looks up;
    ''' GetFields adds the columns in this same order, so renaming a member renames the view column.
    ''' </summary>
    Enum Fields
      GUID
      ConnectionGroupGUID
      Path_Number
      Path_Information
      Port
      Item_Number_or_Name
      AssignmentGUID
      Is_Connected
      Dedicated_Plant
      Reserved
      Working
      [Protected]
      Loaded
      Path_Misc_1
      Path_Misc_2

    End Enum

#End Region

#Region "Schema specific code"

    ''' <summary>
    ''' Both interface names resolve to the single fixed name returned by ViewNameShared.
    ''' </summary>
    Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
      Get
        Return ViewNameShared
      End Get
    End Property

    ''' <summary>
    ''' Builds "SELECT columns FROM joins" in one StringBuilder: CreateSelectClause renders the
    ''' cached ViewFields for the given database type, then DAOSqlJoin writes each join into the
    ''' same builder.
    ''' </summary>
    Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
      Get
        Dim sb = New StringBuilder(1024)
        sb.Append(View.CreateSelectClause(ViewFields, databaseType))
        sb.Append(FROM)
        Dim sch = New QuerySchema

        Dim join = New DAOSqlJoin(sb)
        ' Paths are the base and the rest is left-joined, so a path with no assignment or no
        ' cross-path still yields a row, with NULL in those columns; only this first join passes
        ' True, the later ones leave that flag at its default.
        join.AddLeftOuterJoin(sch.ConnectPath.TableName, sch.ConnectPath.Fn(Schema.ConnectionPath.Fields.GUID),
                         sch.AssignmentListByPath.ViewName, sch.AssignmentListByPath.Fn(View.AssignmentListByPath.Fields.PathGUID), True)
        join.AddLeftOuterJoin(sch.ConnectPath.TableName, sch.ConnectPath.Fn(Schema.ConnectionPath.Fields.GUID),
                              sch.CrossPath.TableName, sch.CrossPath.Fn(Schema.CrossPath.Fields.ConnectionPathGUID))
        ' The cross-connect is reached through the cross-path, so this join must follow the
        ' previous one; with no cross-path its columns are NULL as well.
        join.AddLeftOuterJoin(sch.CrossPath.TableName, sch.CrossPath.Fn(Schema.CrossPath.Fields.CrossConnectGUID),
                              sch.CrossConnect.TableName, sch.CrossConnect.Fn(Schema.CrossConnect.Fields.GUID))


        Return sb.ToString
      End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.Port, True) gives "ConnectionPathWithAssignment.Port" and Fn(Fields.Port)
    ''' gives "Port"; the prefix is a literal that has to stay equal to ViewNameShared.
    ''' </summary>
    Public ReadOnly Property Fn(whichField As View.ConnectionPathWithAssignment.Fields, Optional includeViewName As Boolean = False) As String
      Get
        If includeViewName Then
          Return "ConnectionPathWithAssignment." & whichField.ToString
        Else
          Return whichField.ToString
        End If
      End Get
    End Property

    ''' <summary>
    ''' Lazily built: the first call runs GetFields and stores the result in m_DbFields, and later
    ''' calls return that same collection.
    ''' </summary>
    Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields

      End Get
    End Property

    Public ReadOnly Property ViewFieldItem(whichField As View.ConnectionPathWithAssignment.Fields) As DBField
      Get
        ' Going through ViewFields fills the cache before the lookup; the key is the enum member's
        ' name, the same string GetFields registers each column under.
        If IsNothing(m_DbFields) Then m_DbFields = ViewFields
        Return m_DbFields.Item(whichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Because the cross-path is left-joined, its GUID is NULL exactly when the path has no
    ''' cross-path row, giving 'No'; any matching row gives 'Yes'.
    ''' </summary>
    Private Function CreateIsConnected(sch As QuerySchema) As String
      Dim ptn_guid = sch.CrossPath.Fn(Schema.CrossPath.Fields.GUID, True)
      Return "(CASE WHEN " & ptn_guid & " IS NOT NULL THEN " & "'Yes' ELSE " & "'No' END)"
    End Function

    ''' <summary>
    ''' A path with no matching cross-connect gets DedicatedPlant.Not_Dedicated instead of NULL.
    ''' </summary>
    Private Function CreateDedicatedPlantField(sch As QuerySchema) As String
      Return "IsNull(" & sch.CrossConnect.Fn(CrossConnect.Fields.Dedicated_Plant, True) & ", " & DTO.Table.CrossConnect.DedicatedPlant.Not_Dedicated & ")"
    End Function


    ''' <summary>
    ''' Each Add maps a source column to a view name from Fields; table columns reuse the
    ''' definitions held by a fresh QuerySchema, while the two computed columns get an empty table
    ''' name and a SQL expression in place of a column.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

      Dim sch = New QuerySchema

      Dim fieldList = New DBFieldCollection
      fieldList.Add(sch.ConnectPath.DBFieldItem(Schema.ConnectionPath.Fields.GUID), Fields.GUID.ToString)
      fieldList.Add(sch.ConnectPath.DBFieldItem(Schema.ConnectionPath.Fields.ConnectionGroupGUID), Fields.ConnectionGroupGUID.ToString)
      fieldList.Add(sch.ConnectPath.DBFieldItem(Schema.ConnectionPath.Fields.Path_Number), Fields.Path_Number.ToString)
      fieldList.Add(sch.ConnectPath.DBFieldItem(Schema.ConnectionPath.Fields.Path_Information), Fields.Path_Information.ToString)

      fieldList.Add(sch.AssignmentListByPath.ViewFieldItem(View.AssignmentListByPath.Fields.Port), Fields.Port.ToString)
      fieldList.Add(sch.AssignmentListByPath.ViewFieldItem(View.AssignmentListByPath.Fields.Item_Number_or_Name), Fields.Item_Number_or_Name.ToString)
      fieldList.Add(sch.AssignmentListByPath.ViewFieldItem(View.AssignmentListByPath.Fields.AssignmentGUID), Fields.AssignmentGUID.ToString)

      fieldList.Add(New DBField(String.Empty, CreateIsConnected(sch), ConnectionPathWithAssignment.Fields.Is_Connected.ToString, GetType(Boolean)))
      ' The enum dropdown manager lets the numeric Byte value be shown and chosen as a
      ' DedicatedPlant member.
      fieldList.Add(New DBField(String.Empty, CreateDedicatedPlantField(sch), ConnectionPathWithAssignment.Fields.Dedicated_Plant.ToString, GetType(Byte), , , New DBField.EnumDropdownManagerClass(Of DTO.Table.CrossConnect.DedicatedPlant)))
      fieldList.Add(sch.ConnectPath.DBFieldItem(Schema.ConnectionPath.Fields.Reserved), Fields.Reserved.ToString)
      fieldList.Add(sch.ConnectPath.DBFieldItem(Schema.ConnectionPath.Fields.Working), Fields.Working.ToString)
      fieldList.Add(sch.ConnectPath.DBFieldItem(Schema.ConnectionPath.Fields.[Protected]), Fields.[Protected].ToString)
      fieldList.Add(sch.ConnectPath.DBFieldItem(Schema.ConnectionPath.Fields.Loaded), Fields.Loaded.ToString)

      fieldList.Add(sch.ConnectPath.DBFieldItem(Schema.ConnectionPath.Fields.Path_Misc_1), Fields.Path_Misc_1.ToString)
      fieldList.Add(sch.ConnectPath.DBFieldItem(Schema.ConnectionPath.Fields.Path_Misc_2), Fields.Path_Misc_2.ToString)

      Return fieldList
    End Function

    Private Shared Function ViewNameShared() As String
      Return "ConnectionPathWithAssignment"
    End Function
#End Region

#End Region

#Region "Instance vars"

    ''' <summary>
    ''' Cache behind ViewFields; Nothing until the first ViewFields or ViewFieldItem call.
    ''' </summary>
    Private m_DbFields As DBFieldCollection

#End Region

  End Class

End Class
End Namespace
