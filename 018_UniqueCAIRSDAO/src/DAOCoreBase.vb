' Answers list requests by reading a special key from the model state's hash table: an empty key
' takes the standard display path, and two local-cache keys fetch either a version-stamped value
' list or the rows for a set of record GUIDs. Both cache paths need the source schema to implement
' IClsCacheableTable, and both store a one-table DataSet under "DataSet" in the model state. The
' record-group path builds its empty target table from the insert/update display schema. It then
' runs one parameterized command per GUID over a single open connection.
Option Explicit On

Imports System.Collections.Generic
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Exceptions
Imports Unique.Utilities

Public Class DAOCoreBase
    Inherits DAOBase
    Public Sub New(ByVal settings As DAOBaseHelper)
        MyBase.New(settings)
    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        Dim specialKey As String = StringManip.ObjectToCStr(p_modelState.HashTable("Core.SpecialKey"))
        Dim displayKey As String = StringManip.ObjectToCStr(p_modelState.HashTable("Core.DisplayKey"))

        ' Only the three listed keys are handled; any other value ends the call with
        ' KeyNotImplementedException.
        Select Case specialKey
            Case String.Empty
                Me.DoListStandard(p_modelState, displayKey)
            Case "Core.Action.LocalCache.GetValueList"
                Me.DoListGetValueList(p_modelState)
            Case "Core.Action.LocalCache.GetRecordGroup"
                Me.DoListGetRecordGroup(p_modelState, displayKey)
            Case Else
                Throw New KeyNotImplementedException(specialKey)
        End Select
    End Sub

    Protected Sub DoListStandard(ByVal p_modelState As ModelState, ByVal displayKey As String)
        Dim di As DisplayItemBase

        ' An empty display key falls back to the list display class; any other key is resolved
        ' through the core display class.
        Select Case displayKey
            Case String.Empty
                di = m_settings.Displays.ListClass
            Case Else
                di = m_settings.Displays.CoreDisplayClass.GetDisplayItemClass(displayKey)
        End Select

        Me.DoListStandard_GetData(p_modelState, di)
    End Sub

    Protected Sub DoListStandard_GetData(ByVal p_modelState As ModelState, ByVal displayItem As DisplayItemBase)
        'NOTE: THERE ISN'T ANY SQL THAT NORMALLY PERFORMS THIS... SQL LISTS ARE EQUAL TO VALUE LISTS.
        'EVERYTHING ELSE IS HANDLED IN THE OBJECT LIST OR ASSOICATION LIST.
    End Sub

    Protected Sub DoListGetValueList(ByVal p_modelState As ModelState)
        ' Throws NotImplementedException before any database work if the source schema is not
        ' cacheable.
        Dim schCacheTable As IClsCacheableTable = GetCachableTableSchema()

        Using daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim param As String
            Dim resultTable As DataTable

            ' The GUID field name is joined with the version-stamp field cast to BIGINT. The
            ' result is passed in the argument slot where DoListGetRecordGroup passes "*".
            param = schCacheTable.FnGUID & "," & ADOMod.SQLCast(schCacheTable.FnVersionStamp, SqlDbType.BigInt)

            Using cmd As DbCommand = Me.BuildCommandWithoutDisplay(daoHelper, schCacheTable.TableName, Nothing, 0, param, Nothing, False)
                resultTable = daoHelper.FillDataTable(cmd, schCacheTable.TableName, False, False)

                'Output results
                Dim resultSet As New DataSet
                resultSet.Tables.Add(resultTable)
                p_modelState.HashTable("DataSet") = resultSet
            End Using
        End Using
    End Sub

    Protected Sub DoListGetRecordGroup(ByVal p_modelState As ModelState, ByVal displayKey As String)
        ' A value that is not a List(Of Guid) fails the cast, and a missing entry gives Nothing,
        ' which makes the For Each below throw.
        Dim recordGroupKeys As List(Of Global.System.Guid) = DirectCast(p_modelState.HashTable("Core.LocalCache.RecordGroupKeys"), List(Of Guid))
        Dim schCacheTable As IClsCacheableTable = Me.GetCachableTableSchema()
        ' The empty table decides which columns are copied. Reader values are read by each
        ' column's ordinal, so the command's result columns must line up by position with the
        ' display schema columns.
        Dim resultTable As DataTable = Me.DoListGetEmptyCacheDataTable(p_modelState, schCacheTable)

        Dim iDBResult As DataSet

        Using daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
            ' The search value given here is overwritten with each record key before every
            ' execution, so the command is built only once.
            Dim guidSearch As New Search.Item(schCacheTable.FnGUID, "=", Guid.Empty, DbType.Guid, "", Search.SimpleSqlFunctionType.None)

            Using cmd As DbCommand = MyBase.BuildCommandWithoutDisplay(daoHelper, resultTable.TableName, guidSearch, Nothing, 0, "*", Nothing, False)
                ' One connection serves every key, and each reader is closed by its Using block
                ' before the next execution on it.
                Using conn As DbConnection = daoHelper.DB.CreateConnection()
                    conn.Open()
                    cmd.Connection = conn

                    For Each recordKey As Guid In recordGroupKeys
                        ' This relies on the GUID search producing the command's first parameter.
                        cmd.Parameters(0).Value = recordKey

                        Using reader As DbDataReader = cmd.ExecuteReader()
                            ' Duplicate keys append the same rows again, and an empty key list
                            ' returns a table with columns but no rows.
                            While reader.Read()
                                Dim row As DataRow = resultTable.NewRow()

                                For Each dc As DataColumn In resultTable.Columns
                                    row(dc) = reader.GetValue(dc.Ordinal)
                                Next

                                ' AcceptChanges is never called, so the returned rows stay in the
                                ' Added state.
                                resultTable.Rows.Add(row)
                            End While
                        End Using
                    Next
                End Using
            End Using
        End Using

        iDBResult = New DataSet
        iDBResult.Tables.Add(resultTable)

        p_modelState.HashTable("DataSet") = iDBResult
    End Sub
    Private Function DoListGetEmptyCacheDataTable(ByVal p_modelState As ModelState, ByVal schCacheTable As IClsCacheableTable) As DataTable
        Dim iDBResult As DataSet

        Dim display As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, m_settings)

        ' A fresh ModelState with an empty key is passed in place of the caller's, and only the
        ' first table of the privilege-filtered insert/update schema is used.
        iDBResult = display.BuildDisplaySchemaByUserPrivileges(New ModelState(String.Empty), m_settings.Displays.InsertUpdate, m_UserPrivs, Nothing)

        'Create an empty table
        Dim table As DataTable = iDBResult.Tables(0)
        Dim newTable As New DataTable(table.TableName)
        Dim dc As DataColumn

        For Each schCol As DataColumn In table.Columns
            ' Only the name, type and maximum length are copied; the new table has no keys or
            ' other constraints.
            dc = New DataColumn(schCol.ColumnName, schCol.DataType)
            dc.MaxLength = schCol.MaxLength

            ' The GUID and version-stamp columns reject nulls, so a row with a null in either
            ' fails at Rows.Add; all other columns accept nulls.
            Select Case dc.ColumnName
                Case schCacheTable.FnGUID
                    dc.AllowDBNull = False
                Case schCacheTable.FnVersionStamp
                    dc.AllowDBNull = False
                Case Else
                    dc.AllowDBNull = True
            End Select

            newTable.Columns.Add(dc)
        Next

        Return newTable
    End Function

    Private Function GetCachableTableSchema() As IClsCacheableTable
        Dim schCacheTable As IClsCacheableTable

        If Me.SupportsLocalCaching() = False Then
            Throw New NotImplementedException(m_settings.SourceSchema.TableOrViewName & " does not support local caching.  The following interface must be implemented to support local caching: " & GetType(IClsCacheableTable).Name)
        End If

        ' CObj lets DirectCast convert the schema object to the interface that
        ' SupportsLocalCaching has just checked for.
        schCacheTable = DirectCast(CObj(m_settings.SourceSchema), IClsCacheableTable)
        Return schCacheTable
    End Function

    Protected Function SupportsLocalCaching() As Boolean
        Return TypeOf CObj(Me.m_settings.SourceSchema) Is IClsCacheableTable
    End Function
End Class
