' Manages switch line class codes, listed by line class code under a parent switch GUID, and runs
' a repair for one switch on request. The repair reads the switch's rows from the LineClassCodeFix
' view. It then chooses one class of service and one class of restriction, preferring an entry
' marked "Local" and otherwise taking the first row. Both GUIDs are written into the directory
' line properties record named by each view row, and the count of saved records goes under
' "NumberOfImported". Each read and each save builds its own DAOHelper, while the *Command
' functions only build the SQL that those helpers run.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class SwitchLineClassCode
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper

        Dim mySettings As New DAOBaseHelper(New Actions.SwitchLineClassCode, "Switch Line Class Code")
        With mySettings

            .PrimarySortField = Schema.SwitchLineClassCode.Fields.Line_Class_Code.ToString
            .ParentGuidFieldName = Schema.SwitchLineClassCode.Fields.SwitchGUID.ToString
            .SourceSchema = New Schema.SwitchLineClassCode

            .Displays.InsertUpdate = "SwitchLineClassCode.InsertUpdate"
            .Displays.List = "SwitchLineClassCode.InsertUpdate"

        End With

        Return mySettings

    End Function

    ''' <summary>
    ''' Defers entirely to the base list, so this override changes no behaviour.
    ''' </summary>
    Protected Overrides Sub DoList(p_modelState As ModelState)
        MyBase.DoList(p_modelState)
    End Sub

    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)

        Select Case p_modelState.ActionKey

            ' The repair needs a Guid under "SwitchGUID" in the model state and sets
            ' "NumberOfImported" when it finishes.
            Case "SwitchLineClassCode.UPDATE.RUNLINECLASSCODEFIX"
                Do_RunLineClassCodeFix(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    ''' <summary>
    ''' Builds a SetsBySwitch query that returns each set's GUID as ValueKEY and its set type name
    ''' as DataVALUE. It filters on the "SwitchType" entry, passed as an Int32 parameter.
    ''' </summary>
    Private Function GetSetTypeDropDownCommand(dao As DAOHelper, p_modelState As ModelState) As DbCommand
        Dim switchType As Integer = CInt(p_modelState.HashTable.Item("SwitchType"))
        Dim myCommand As New DAOHelper.DAOCommandBuilder(dao)
        myCommand.AddRawSQLText("SELECT " & Schema.View.SetsBySwitch.Fields.GUID.ToString & " AS ValueKEY, ")
        myCommand.AddRawSQLText(Schema.View.SetsBySwitch.Fields.Set_Type_Name.ToString & " AS DataVALUE FROM SetsBySwitch WHERE " & Schema.View.SetsBySwitch.Fields.SwitchType.ToString & "=")
        myCommand.AddSQLParameter(Schema.View.SetsBySwitch.Fields.SwitchType.ToString, switchType, DbType.Int32)
        Return myCommand.BuildDbCommand(True)
    End Function

    Private Sub Do_RunLineClassCodeFix(p_modelState As ModelState)
        Dim switchGuid As Guid = CType(p_modelState.HashTable.Item("SwitchGUID"), Guid)
        Dim viewlineClassCodeFix As DataTable = GetViewLineClassCodeFix_SwitchGUID(switchGuid) 'This dataset contains all of the DirectoryLine views wehere the ClassOfServiceGUID = Guid.Empty
        Dim intNumberOfimported As Integer
        ' With nothing to repair, the result is 0 and the class tables are never read, so a switch
        ' lacking class entries fails only when rows need fixing.
        If viewlineClassCodeFix.Rows.Count = 0 Then
            'No views to fix, return 0 for the number of rows imported
            intNumberOfimported = 0
        Else
            Dim classOfService As DataTable = GetSwitchClassOfService_SwitchGUID(switchGuid) 'This dataset contains all of the records from the switchClassOfService table where the switchGuid is equal to the passed switchGuid
            Dim classofRestriction As DataTable = GetSwitchClassOfRestriction_SwitchGUID(switchGuid) 'This dataset contains all of the records from the switchClassOfRestriction table where the switchGuid is equal to the passed switchGuid
            ' Both tables must have rows, since each fallback below reads Rows(0).
            If classOfService.Rows.Count = 0 OrElse classofRestriction.Rows.Count = 0 Then
                'No Class of Service and/or Class of Restriction found for the Switch, throw an exception
                Throw New Utilities.UniqueException("Repair requires that this switch has at least one Class Of Service and one Class Of Restriction.")
            End If
            Dim strLevel As String = ""
            ' Starts as Guid.Empty, which the check after the loop reads as "no Local row found".
            Dim cosGuid As Guid
            'First, lets find out if there is a local COS
            For Each cosRow As DataRow In classOfService.Rows
                ' The level must equal "Local" exactly, case included, and the first match wins.
                ' For example, levels "Toll", "Local", "Local" pick the second row.
                strLevel = CStr(cosRow.Item(Schema.SwitchClassOfService.Fields.ClassOfServiceLevel.ToString))
                If strLevel = "Local" Then
                    'This is the COS, set the GUID and exit the loop
                    cosGuid = CType(cosRow.Item(Schema.SwitchClassOfService.Fields.GUID.ToString), Guid)
                    Exit For
                End If
            Next
            If cosGuid = Guid.Empty Then
                'No local Class of Service Exists, just take the first one
                cosGuid = CType(classOfService.Rows(0).Item(Schema.SwitchClassOfService.Fields.GUID.ToString), Guid)
            End If
            Dim corLevel As String = ""
            Dim corGUID As Guid
            'First, lets find out if there is a local COR
            For Each corRow As DataRow In classofRestriction.Rows
                ' Same selection as for the class of service, comparing the Class_Of_Restriction
                ' column with "Local".
                corLevel = CStr(corRow.Item(Schema.SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString))
                If corLevel = "Local" Then
                    'This is the COR, set the GUID and exit the loop
                    corGUID = CType(corRow.Item(Schema.SwitchClassOfRestriction.Fields.GUID.ToString), Guid)
                    Exit For
                End If
            Next
            If corGUID = Guid.Empty Then
                'No local Class of Restriction Exists, just take the first one
                corGUID = CType(classofRestriction.Rows(0).Item(Schema.SwitchClassOfRestriction.Fields.GUID.ToString), Guid)
            End If
            Dim tblDirectoryLineProperties As DataTable
            ' Each view row names one directory line properties record by GUID. That record is
            ' fetched, given both chosen GUIDs and saved on its own; only saves that report
            ' changed rows are counted.
            For Each viewRow As DataRow In viewlineClassCodeFix.Rows

                Dim dirlinepropsGuid As Guid = CType(viewRow.Item(Schema.View.LineClassCodeFix.Fields.GUID.ToString), Guid)
                tblDirectoryLineProperties = GetDirectoryLineProperties_GUID(dirlinepropsGuid)
                ' Rows(0) requires the record to exist; an empty result throws here and ends the
                ' repair.
                tblDirectoryLineProperties.Rows(0).Item(Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString) = cosGuid
                tblDirectoryLineProperties.Rows(0).Item(Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString) = corGUID
                ' For example, three view rows where two saves report changed rows leave
                ' NumberOfImported at 2.
                If UpdateDirectoryLinePropertiesTable(tblDirectoryLineProperties) Then
                    'Increment the return counter by one
                    intNumberOfimported += 1
                End If

            Next

        End If
        'Add the returnInteger to the modstate hashtable
        p_modelState.HashTable.Item("NumberOfImported") = intNumberOfimported
    End Sub

    ''' <summary>
    ''' Each Get* reader builds its command on a fresh DAOHelper, runs it as a DataSet and returns
    ''' only the first table.
    ''' </summary>
    Private Function GetDirectoryLineProperties_GUID(ByVal dirLinePropsGUID As Guid) As DataTable
        Dim myDAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim myDS As New DataSet
        Dim myCommand As DbCommand = GetDirectoryLineProperties_GUIDCommand(myDAO, dirLinePropsGUID)
        myDS = myDAO.DB.ExecuteDataSet(myCommand)
        Return myDS.Tables(0)

    End Function

    Private Function GetSwitchClassOfService_SwitchGUID(ByVal switchGUID As Guid) As DataTable
        Dim myDAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim myDS As New DataSet
        Dim myCommand As DbCommand = GetSwitchClassOfService_SwitchGUIDCommand(myDAO, switchGUID)
        myDS = myDAO.DB.ExecuteDataSet(myCommand)
        Return myDS.Tables(0)

    End Function

    Private Function GetSwitchClassOfRestriction_SwitchGUID(ByVal switchGUID As Guid) As DataTable
        Dim myDAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim myDS As New DataSet
        Dim myCommand As DbCommand = GetSwitchClassOfRestriction_SwitchGUIDCommand(myDAO, switchGUID)
        myDS = myDAO.DB.ExecuteDataSet(myCommand)
        Return myDS.Tables(0)

    End Function

    Private Function GetViewLineClassCodeFix_SwitchGUID(ByVal switchGUID As Guid) As DataTable
        Dim myDAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim myDS As New DataSet
        Dim myCommand As DbCommand = GetViewLineClassCodeFix_SwitchGUIDCommand(myDAO, switchGUID)
        myDS = myDAO.DB.ExecuteDataSet(myCommand)
        Return myDS.Tables(0)

    End Function

    ''' <summary>
    ''' Used only as the adapter's SelectCommand in UpdateDirectoryLinePropertiesTable, where it
    ''' supplies the table name and columns. The rows to save come from the DataTable passed to that
    ''' method.
    ''' </summary>
    Private Function GetDirectoryLineProperties_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand

        Dim mySchema As New Schema.DirectoryLineProperties
        Dim myCommand As New DAOHelper.DAOCommandBuilder(doHelper)
        myCommand.AddRawSQLText("SELECT * From " & mySchema.TableName)
        myCommand.AddRawSQLText(" WHERE ")
        myCommand.AddSQLExpression(mySchema.Fn(Schema.DirectoryLineProperties.Fields.GUID, False), "=", System.Guid.Empty, DbType.Guid)

        Return myCommand.BuildDbCommand(True)

    End Function
    ''' <summary>
    ''' Fetches the whole directory line properties record for one GUID, giving the repair a table
    ''' whose first row it edits.
    ''' </summary>
    Private Function GetDirectoryLineProperties_GUIDCommand(ByVal doHelper As DAOHelper, ByVal dirLinePropsGUID As Guid) As DbCommand

        Dim mySchema As New Schema.DirectoryLineProperties
        Dim myCommand As New DAOHelper.DAOCommandBuilder(doHelper)
        myCommand.AddRawSQLText("SELECT * From " & mySchema.TableName)
        myCommand.AddRawSQLText(" WHERE ")
        myCommand.AddSQLExpression(mySchema.Fn(Schema.DirectoryLineProperties.Fields.GUID, False), "=", dirLinePropsGUID, DbType.Guid)

        Return myCommand.BuildDbCommand(True)

    End Function

    ''' <summary>
    ''' Returns every class of service row for the switch; the repair scans these for a Local level.
    ''' </summary>
    Private Function GetSwitchClassOfService_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As DbCommand

        Dim mySchema As New Schema.SwitchClassOfService
        Dim myCommand As New DAOHelper.DAOCommandBuilder(doHelper)
        myCommand.AddRawSQLText("SELECT * From " & mySchema.TableName)
        myCommand.AddRawSQLText(" WHERE ")
        myCommand.AddSQLExpression(mySchema.Fn(Schema.SwitchClassOfService.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)

        Return myCommand.BuildDbCommand(True)

    End Function

    ''' <summary>
    ''' Returns every class of restriction row for the switch, scanned the same way by the repair.
    ''' </summary>
    Private Function GetSwitchClassOfRestriction_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As DbCommand

        Dim mySchema As New Schema.SwitchClassOfRestriction
        Dim myCommand As New DAOHelper.DAOCommandBuilder(doHelper)
        myCommand.AddRawSQLText("SELECT * From " & mySchema.TableName)
        myCommand.AddRawSQLText(" WHERE ")
        myCommand.AddSQLExpression(mySchema.Fn(Schema.SwitchClassOfRestriction.Fields.SwitchGUID, False), "=", switchGUID, DbType.Guid)

        Return myCommand.BuildDbCommand(True)

    End Function

    ''' <summary>
    ''' Selects the switch's rows from the LineClassCodeFix view; each row's GUID names a directory
    ''' line properties record to repair.
    ''' </summary>
    Private Function GetViewLineClassCodeFix_SwitchGUIDCommand(ByVal doHelper As DAOHelper, ByVal switchGUID As Guid) As DbCommand

        Dim mySchema As New Schema.View.LineClassCodeFix
        Dim myCommand As New DAOHelper.DAOCommandBuilder(doHelper)
        myCommand.AddRawSQLText("SELECT * From " & mySchema.ViewName)
        myCommand.AddRawSQLText(" WHERE ")
        myCommand.AddSQLExpression(mySchema.Fn(Schema.View.LineClassCodeFix.Fields.SwitchGUID), "=", switchGUID, DbType.Guid)

        Return myCommand.BuildDbCommand(True)

    End Function

    ''' <summary>
    ''' DbDataAdapter.Update writes the table's changed rows and returns how many were affected. A
    ''' positive count means saved, 0 means nothing was written, and any other value throws.
    ''' </summary>
    Private Function UpdateDirectoryLinePropertiesTable(ByVal dtDirectoryLineProperties As DataTable) As Boolean
        Dim myDAO As New DAOHelper(Nothing, Nothing, Nothing)
        Dim myConnection As System.Data.Common.DbConnection = myDAO.DB.CreateConnection
        Dim myCommand As System.Data.Common.DbCommand = GetDirectoryLineProperties_BlankCommand(myDAO)
        Dim myAdapter As DbDataAdapter = myDAO.GetAdapterWithCommandBuilder

        myAdapter.SelectCommand = myCommand
        ' The select command gets its own connection from CreateConnection.
        myAdapter.SelectCommand.Connection = myConnection
        Dim ret As Integer = myAdapter.Update(dtDirectoryLineProperties)
        If ret > 0 Then
            Return True
        ElseIf ret = 0 Then
            Return False
        Else
            Throw New Utilities.UniqueException("Update failed to table: " & dtDirectoryLineProperties.TableName & ". Do not update any similar records, Contact Contoso!")
        End If

    End Function

End Class
