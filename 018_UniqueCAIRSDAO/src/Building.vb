' Provides data access for building records on top of DAOBase. The shared Settings helper supplies
' the action set, source schema, default sort field and display keys to the base constructor.
' ManageCustomActionKey routes extra list action keys to private list routines. Most of these
' routines pass a display key, an optional distinct field and an ORDER BY clause to the base
' DoList. The site dropdown routine instead builds its own query and leaves the resulting DataSet
' in the model state's hashtable. Before a delete, the building is checked against connectivity
' and terminal/frame records, and the base check runs only if none of them match.
Option Strict On
Option Explicit On
Option Infer Off

Imports Unique
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Util

Public Class Building
    Inherits DAOBase

    Public Sub New()
        ' Settings is Shared so the helper can be built inside the MyBase.New call, which must be
        ' the first statement of the constructor.
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim dbh As New DAOBaseHelper(New Actions.Building(), "Building")

        dbh.PrimarySortField = Schema.Building.Fields.Building_Name.ToString
        dbh.SourceSchema = New Schema.Building
        dbh.Displays.InsertUpdate = Display.Keys.Building.InsertUpdate
        dbh.Displays.List = Display.Keys.Building.List

        Return dbh

    End Function

    ' Override in each DAO to manage Actions that are not the default
    ' ones to use:
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        ' BySite reuses the default DoList rather than a dedicated routine, and any key not listed
        ' here falls through to the base handler.
        Select Case p_modelState.ActionKey
            Case "Building.LIST.BySiteWithSiteNameDropdown"
                Do_ListbySiteWithSiteNameDropdown(p_modelState)
            Case "Building.LIST.BySite"
                DoList(p_modelState)
            Case "Building.LIST.ByService"
                Do_ListByCableService(p_modelState)
            Case "Building.LIST.ByServiceAllBuildings"
                Do_ListByCableServiceAllBuildings(p_modelState)
            Case "Building.LIST.ByTerminalAndFrame"
                Do_ListByTerminalAndFrame(p_modelState)
            Case "Building.LIST.ByConnectionPathRange"
                Do_ListByConnectionPathRange(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    Private Sub Do_ListByCableService(ByVal p_modelState As ModelState)

        Dim sortFields As New Text.StringBuilder
        sortFields.Append(" ORDER BY ")
        sortFields.Append(Schema.View.BuildingCableService.Fields.SiteName.ToString)
        sortFields.Append(",")
        sortFields.Append(Schema.View.BuildingCableService.Fields.Building_Name.ToString)

        ' This distinct-field argument is the only difference from
        ' Do_ListByCableServiceAllBuildings, which passes Nothing instead; both use the same
        ' display key and sort by site name, then building name.
        Dim selectDistinctFieldName As String = _
             CAIRS.Common.Schema.View.BuildingCableService.Fields.BuildingGuid.ToString

        MyBase.DoList(p_modelState _
                      , Display.Keys.Building.ListByConnectionService _
                      , selectDistinctFieldName _
                      , sortFields.ToString)
    End Sub

    Private Sub Do_ListByCableServiceAllBuildings(ByVal p_modelState As ModelState)

        Dim sortFields As New Text.StringBuilder
        sortFields.Append(" ORDER BY ")
        sortFields.Append(Schema.View.BuildingCableService.Fields.SiteName.ToString)
        sortFields.Append(",")
        sortFields.Append(Schema.View.BuildingCableService.Fields.Building_Name.ToString)

        MyBase.DoList(p_modelState _
                      , Display.Keys.Building.ListByConnectionService _
                      , Nothing _
                      , sortFields.ToString)
    End Sub
    Private Sub Do_ListbySiteWithSiteNameDropdown(ByVal p_modelState As ModelState)

        Dim dbHelper As New DAOHelper
        Dim b As New Schema.Building
        Dim s As New Schema.Site
        Dim ds As New DataSet
        Dim siteGuid As Guid
        Dim dataFieldName As String = String.Empty


        ' The site GUID entry is required: if it is absent a plain Exception is thrown before any
        ' SQL is built, and the stored value must already be a boxed Guid or the CType fails.
        If p_modelState.HashTable.Contains(b.Fn(Schema.Building.Fields.SiteGUID)) Then
            siteGuid = CType(p_modelState.HashTable.Item(b.Fn(Schema.Building.Fields.SiteGUID)), Guid)
        Else
            Throw New Exception("No Main Site GUID")
        End If

        ' Name is optional and only decides the table name given to the result further down.
        If p_modelState.HashTable.Contains("Name") Then
            dataFieldName = CType(p_modelState.HashTable.Item("Name"), String)
        End If

        Dim adpt As System.Data.Common.DbDataAdapter = dbHelper.GetAdapterWithCommandBuilder
        Dim conn As System.Data.Common.DbConnection = dbHelper.DB.CreateConnection
        Dim Cmd As New DAOHelper.DAOCommandBuilder(dbHelper)
        With Cmd
            ' The building GUID and name are aliased to DropDowns.ValueFieldName and
            ' DropDowns.DataFieldName, so the result carries a value/text column pair under those
            ' shared names.
            .AddRawSQLText("SELECT ")
            .AddRawSQLText(b.Fn(Schema.Building.Fields.GUID, True))
            .AddRawSQLText(" AS ")
            .AddRawSQLText(DropDowns.ValueFieldName)
            .AddCommaToSQLText()
            .AddRawSQLText(b.Fn(Schema.Building.Fields.Building_Name, True))
            .AddRawSQLText(" AS ")
            .AddRawSQLText(DropDowns.DataFieldName)
            .AddRawSQLText(" FROM ")
            ' building inner join site
            .AddRawSQLText(ADOMod.SQLInnerJoin _
                           (b.TableName _
                           , b.Fn(Schema.Building.Fields.SiteGUID) _
                           , s.TableName _
                           , s.Fn(Schema.Site.Fields.GUID)))
            .AddRawSQLText(" WHERE ")
            ' Unlike the other fragments, the site GUID is added through AddSQLExpression with
            ' DbType.Guid rather than as raw SQL text.
            .AddSQLExpression(b.Fn(Schema.Building.Fields.SiteGUID, True), "=", siteGuid, DbType.Guid)

            adpt.SelectCommand = .BuildDbCommand
        End With
        ' The connection is created but never opened here; DbDataAdapter.Fill opens a closed
        ' connection itself and closes it again afterwards.
        adpt.SelectCommand.Connection = conn

        adpt.Fill(ds)
        ' With no Name, the table takes the building table name; otherwise it takes the name that
        ' Display.Properties.DropDownTableName derives from it. The DataSet then goes back to the
        ' caller through the hashtable's DataSet entry.
        If dataFieldName = String.Empty Then
            ds.Tables(0).TableName = b.TableName
        Else
            ds.Tables(0).TableName = Display.Properties.DropDownTableName(dataFieldName)
        End If
        p_modelState.HashTable.Item("DataSet") = ds

    End Sub
    Private Sub Do_ListByTerminalAndFrame(ByVal p_modelState As ModelState)

        ' Sorted by first address line, then building name, with no distinct field.
        MyBase.DoList(p_modelState, Display.Keys.Building.ListByTerminalAndFrame, _
                                                     Nothing, _
                                                      " ORDER BY " & _
                                                      Schema.Building.Fields.Address_Line_1.ToString & "," & _
                                                      Schema.Building.Fields.Building_Name.ToString)
    End Sub

    Private Sub Do_ListByConnectionPathRange(ByVal p_modelState As ModelState)

        ' Uses a literal display key and passes Nothing for both the distinct field and the sort
        ' clause.
        MyBase.DoList(p_modelState, "Building.List.ByConnectionPathRange", Nothing, Nothing)

    End Sub

    Protected Overrides Sub DoDelete_CheckBeforeDelete(ByVal p_ModelState As Utilities.ModelState)
        ' if the building is the main for a crossconnect then error.
        ' Also check that building is not the frame location
        ' for a terminal (should have no terminals) but if it does have terminals
        ' check that none of the terminals are used in a record in Cross table.
        ' this should cover off everything
        Dim guidBuilding As Guid = Utilities.GuidHelper.ObjectToGuid(p_ModelState.HashTable("GUID"))
        ' One DAOHelper is passed to every lookup below. The checks run in a fixed order and the
        ' first match throws.
        Dim dbHelper As New DAOHelper
        If (CrossMainInUse(guidBuilding, dbHelper)) Then
            Throw New Utilities.UniqueException("This building cannot be deleted because this building is the assigned building in one or more connectivity records.")

        End If

        'determine related terminals
        Dim lstTerminals As List(Of Guid) = _
            GetRelatedTerminalGuids(guidBuilding, dbHelper)

        ' determine if these terminals are linked to the connectivity (cross object)
        If (CrossTerminalInUse(lstTerminals, dbHelper)) Then
            Throw New Utilities.UniqueException("This building cannot be deleted because one or more of this building's terminals are in use in one or more connectivity records.")
        End If

        ' determine if these terminals are linked to the frame/terminal object
        If (TerminalFrameInUse(lstTerminals, dbHelper)) Then
            Throw New Utilities.UniqueException("This building cannot be deleted because connection paths are assigned to one or more frames in this building.")
        End If

        ' Reached only when the building and all of its terminals pass the three checks. A
        ' building with no terminals always passes both terminal checks, because their loops have
        ' nothing to test.
        MyBase.DoDelete_CheckBeforeDelete(p_ModelState)
    End Sub

#Region "Delete check in use  "
    Private Function CrossMainInUse(ByVal buildingGuid As Guid _
            , ByVal dbHelper As DAOHelper) As Boolean
        ' The CrossConnect table and its BuildingGUID column are passed to RecordInUse. A building
        ' named as the assigned building of any connectivity row therefore counts as in use.
        Dim crrTable As New CAIRS.Common.Schema.CrossConnect

        Return RecordInUse(dbHelper, buildingGuid, crrTable.TableName, _
                   Schema.CrossConnect.Fields.BuildingGUID.ToString)


    End Function
    Private Function CrossTerminalInUse(ByVal lstTerminals As List(Of Guid) _
                                         , ByVal p_daoHelper As DAOHelper) As Boolean
        ' Each terminal is tested through the Terminal DAO. The loop returns True at the first
        ' terminal in use, and an empty list gives False.
        Dim trmDao As New Terminal
        For Each terminalGuid As Guid In lstTerminals
            If trmDao.CrossTerminalInUse(terminalGuid, p_daoHelper) Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Function TerminalFrameInUse(ByVal lstTerminals As List(Of Guid) _
                                       , ByVal p_daoHelper As DAOHelper) As Boolean
        ' Same short-circuit pattern as CrossTerminalInUse, using the Terminal DAO's frame check
        ' instead.
        Dim trmDao As New Terminal
        For Each terminalGuid As Guid In lstTerminals
            If trmDao.TerminalFrameInUse(terminalGuid, p_daoHelper) Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Function GetRelatedTerminalGuids(ByVal buildingGuid As Guid _
                                              , ByVal p_daoHelper As DAOHelper) As List(Of Guid)
        Dim trmTable As New Schema.Terminal
        Dim dtTerminals As DataTable
        Dim Cmd As New DAOHelper.DAOCommandBuilder(p_daoHelper)

        ' Just do a simple select
        With Cmd
            ' Selects only the terminal GUID column for terminals whose BuildingGUID equals the
            ' given building, with the GUID bound as a typed value.
            .AddRawSQLText("SELECT ")
            .AddRawSQLText(Schema.Terminal.Fields.GUID.ToString)
            .AddRawSQLText(" FROM ")
            .AddRawSQLText(trmTable.TableName)
            .AddRawSQLText(" WHERE ")
            .AddSQLExpression(trmTable.Fn(Schema.Terminal.Fields.BuildingGUID), "=", buildingGuid, DbType.Guid)

            ' The command is disposed when the Using block exits, including on the early Return
            ' inside it.
            Using sqlCmd As Data.Common.DbCommand = .BuildDbCommand

                dtTerminals = p_daoHelper.FillDataTable(sqlCmd, _
                                                   trmTable.TableName, _
                                                   True, _
                                                   False)
                Dim lstTerminals As New List(Of Guid)
                ' The column ordinal is looked up once so each row is read by index. When no
                ' terminals match, the list comes back empty.
                Dim guidIndex As Integer = dtTerminals.Columns(Schema.Terminal.Fields.GUID.ToString).Ordinal
                For Each row As DataRow In dtTerminals.Rows
                    lstTerminals.Add(CType(row(guidIndex), Guid))
                Next
                Return lstTerminals
            End Using
        End With
    End Function
#End Region

End Class
