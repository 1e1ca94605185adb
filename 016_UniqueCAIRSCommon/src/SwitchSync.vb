' Builds the ModelState requests that drive a switch data sync, each naming an action and carrying
' its inputs in a hash table. GetScriptList asks for a switch's scripts tied to the EWSD sync-log
' table. AddRequest reads a run list and its parameter table from a given state and fills the
' parameter rows with the report type, dump range and time values. It then returns a request
' holding the switch, the first script identifier and those parameters. In both methods,
' fromService picks the Windows service action name.
Imports Unique.CoreBase
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Public Class SwitchSync

''' <summary>
''' The hash table carries the switch, the sync-log table name and the Any_Update row-state filter
''' for the action to use.
''' </summary>
Public Function GetScriptList(ByVal switchGUID As Guid, ByVal fromService As Boolean) As ModelState
        Dim switchSyncLog_EWSD As Schema.SwitchSyncLog_EWSD = New Schema.SwitchSyncLog_EWSD
Dim ScriptModelState As ModelState
If fromService Then
ScriptModelState = New ModelState("WindowService.GetScriptList")
Else
ScriptModelState = New ModelState("SwitchScript.LIST.GETSCRIPTLIST")
End If
Dim tableName As String = switchSyncLog_EWSD.TableName
Dim rowState As Schema.SwitchScriptTableAssoc.DataRowState = Schema.SwitchScriptTableAssoc.DataRowState.Any_Update
ScriptModelState.HashTable.Add("SwitchGUID", switchGUID)
ScriptModelState.HashTable.Add("Table_Name", tableName)
ScriptModelState.HashTable.Add("RowState", rowState)
Return ScriptModelState
End Function

    Public Function AddRequest(ByVal ScriptModelState As ModelState, ByVal switchGUID As Guid, ByVal switchType As Byte, ByVal syncType As Byte, ByVal fromService As Boolean, Optional ByVal dumpRange As String = "x", Optional ByVal hourTime As String = "", Optional ByVal minuteTime As String = "") As ModelState

'==========================================================================================================
        'Switch Sync 
        'Copy the script object to Switch Request.
        '1. Leave existing Script object as is
        '2. Create new switch request Object
        'Create new Switch Request Objects
        'Copy the Script Object to Switch Request
'==========================================================================================================

Dim arrySSLstRunList As ArrayList
Dim dtSSLstScript As DataTable
' The incoming state must hold both keys: the list supplies the script identifier at index 0, and
' the table supplies the parameter rows edited below.
arrySSLstRunList = ScriptModelState.HashTable.Item("ListOfRunList")
        dtSSLstScript = CType(ScriptModelState.HashTable.Item("DtListOfRunList"), DataTable)
        ' Create the Switch Request Parameter Object which to persist to the database
        ' As well as the Schema Repository and Script repository
        ' from the Script Parameter Object.  The call will retrieve the
        ' corresponding CAIRS Schema for this Switch Version by table
        ' as it's detailed in the Script Parameter Object.
        Dim switchRequestParameter As New Schema.SwitchRequestParameter
        Dim switchScriptParameter As New Schema.SwitchScriptParameter
        ' Rows are changed in place, so the caller's DataTable also ends up with the new
        ' RelatedCAIRSField values.
        Dim rows = dtSSLstScript.Rows
        Dim dsSwtichSync As DataSet
        For Each rowRunList As DataRow In rows

            ' Only RelatedCAIRSField is set, and Parameter_Name decides the value; rows with other
            ' names pass through unchanged.
            If rowRunList.Item("Parameter_Name").ToString = "ReportType" Then
                ' For an EWSD switch, sync types 100 to 104 each pick a report code; for example,
                ' syncType 101 sets FKMP. Any other type is only logged, and the row keeps its old
                ' value.
                If switchType = DTO.Table.Switch.SwitchType.EWSD Then
                    ' Each string literal is compared against the byte's numeric value, so a byte
                    ' of 102 matches "102".
                    If syncType = "102" Then
                        rowRunList.Item(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField.ToString) = "SDNDAT"
                    ElseIf syncType = "100" Then
                        rowRunList.Item(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField.ToString) = "EQN"
                    ElseIf syncType = "101" Then
                        rowRunList.Item(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField.ToString) = "FKMP"
                    ElseIf syncType = "103" Then
                        rowRunList.Item(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField.ToString) = "MLHG"
                    ElseIf syncType = "104" Then
                        rowRunList.Item(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField.ToString) = "TIMESYNC"
                    Else
                        EventLogWriter.WriteToEventLog("Sync Type" & syncType & "not supported for EWSD data sync.", EventLogEntryType.Information)
                    End If
                ElseIf switchType = DTO.Table.Switch.SwitchType.CS2100 Or switchType = DTO.Table.Switch.SwitchType.Avaya Then
                    If syncType = "0" Then
                        rowRunList.Item(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField.ToString) = "LNINV"
                    Else
                        EventLogWriter.WriteToEventLog("Sync Type" & syncType & "not supported for CS2100 data sync.", EventLogEntryType.Information)
                    End If
                Else
                    EventLogWriter.WriteToEventLog("Switch Type " & switchType & "not supported for data sync.", EventLogEntryType.Information)
                End If
            ElseIf rowRunList.Item("Parameter_Name").ToString = "DumpRange" Then
                If syncType = "102" Then
                    rowRunList.Item(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField.ToString) = dumpRange
                End If
            ElseIf rowRunList.Item("Parameter_Name").ToString = "Hours" Then
                If switchType = DTO.Table.Switch.SwitchType.EWSD And syncType = "104" Then
                    rowRunList.Item(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField.ToString) = hourTime
                End If
            ElseIf rowRunList.Item("Parameter_Name").ToString = "Minutes" Then
                If switchType = DTO.Table.Switch.SwitchType.EWSD And syncType = "104" Then
                    rowRunList.Item(Schema.SwitchScriptParameter.Fields.RelatedCAIRSField.ToString) = minuteTime
                End If
            End If
        Next

        ' The table is added to a new DataSet, so it must not already belong to another DataSet,
        ' or Tables.Add throws.
        dsSwtichSync = New DataSet
        dsSwtichSync.Tables.Add(dtSSLstScript)
        Dim switchRequestModelState As ModelState
        If fromService Then
            switchRequestModelState = New ModelState("WindowService.AddRequest")
        Else
            switchRequestModelState = New ModelState("SwitchRequest.UPDATE.ADDREQUEST")
        End If

        switchRequestModelState.HashTable.Add("SwitchGUID", switchGUID)
        ' Index 0 of the run list becomes the script identifier, so an empty list throws here.
        switchRequestModelState.HashTable.Add("ScriptGUID", arrySSLstRunList(0))
        switchRequestModelState.HashTable.Add("ScriptParameters", dsSwtichSync)
        Return switchRequestModelState

    End Function

    ''' <summary>
    ''' Returns a bare request with the time-sync action name and no hash table entries.
    ''' </summary>
    Public Function GetTimeSync() As ModelState
        Dim ScriptModelState As New ModelState("WindowService.EWSDTimeSync")
        Return ScriptModelState
    End Function
End Class
