' Handles billed assignment records on top of the generic DAOBase handling by catching five custom
' action keys and passing every other key to the base class. One key makes sure that a SetMain
' parent row and one Number child row exist under it, creating or updating them with hand-built
' SQL on the billed assignment table. Another key sets or clears a row's delete date. The other
' three keys hand off to repair helpers and write the repair's text into the model state's
' "ReturnMessage" entry. Column names are resolved once per instance from the schema and reused in
' every query.
Imports Unique.Framework
Imports Unique.Framework.ClassicBilling
Imports Unique.Framework.ClassicBilling.Repair

Imports System.Data.Common

Imports Unique.Utilities.BaseClass.Progress

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.DTO.Table

Public Class BilledAssignment
    Inherits DAOBase

    ''' <summary>
    ''' Shared, so every construction replaces it through Settings, and all instances see the last
    ''' one created.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.BilledAssignment
    Private schBAS As New Schema.BilledAssignment
    ''' <summary>
    ''' Physical column names, looked up once per instance so every query below uses the same names.
    ''' </summary>
    Private fldGUID As String = schBAS.Fn(Schema.BilledAssignment.Fields.GUID)
    Private fldParentGUID As String = schBAS.Fn(Schema.BilledAssignment.Fields.ParentGUID)
    Private fldName As String = schBAS.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name)
    Private fldType As String = schBAS.Fn(Schema.BilledAssignment.Fields.Item_Type)
    Private fldInstDate As String = schBAS.Fn(Schema.BilledAssignment.Fields.Install_Date)
    Private fldDeleteDate As String = schBAS.Fn(Schema.BilledAssignment.Fields.Delete_Date)

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    ''' <summary>
    ''' Shared because it runs as the argument to MyBase.New, before any instance field exists.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.BilledAssignment
        Dim s As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Billed Assignment")
        s.SourceSchema = New Common.Schema.BilledAssignment
        s.Displays.InsertUpdate = "BilledAssignment.InsertUpdate"
        s.Displays.ListClass = m_actionClass.DisplayList
        Return s
    End Function

    '*********************START OF CAIRS.NET **********************************
    ''' <summary>
    ''' Manage the insert, update and delete IN CAIRS.NET ONLY PLEASE
    ''' </summary>


    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)

        Dim sAction As String = p_modelState.ActionKey

        ' Exact, case-sensitive string match on the full action key; an unknown key falls through
        ' to the base class.
        Select Case sAction

            Case "BilledAssignment.INSERT.AddParentChildBilledAssignment"
                DoInsertOrUpdateTwoBilledAssignment(p_modelState)

            Case "BilledAssignment.UPDATE.BilledAssignmentDeleteDate"
                DoUpdateDeleteDate(p_modelState)

            Case "BilledAssignment.DELETE.DeleteDuplicateDirectoryLineTelephoneRecords"
                DoDeleteDuplicateDirectoryLineTelephoneRecords(p_modelState)

            Case "BilledAssignment.DELETE.DeleteDuplicateOrderTroubleRecords"
                DoDeleteChildWorkOrderAssignments(p_modelState)

            Case "BilledAssignment.DELETE.ConvertToCallNumberBilling"
                DoConvertToCallNumberBilling(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select

    End Sub

    Private Sub DoConvertToCallNumberBilling(ByVal p_modelState As Utilities.ModelState)

        ' The repair gets a general DAO manager made with a Nothing argument.
        Dim clsConvertToCallNumberBilling As New Common.Helpers.DAOCore.Repair.Billing.ConvertToCallNumber.Conversion(CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing))

        Dim stats As New ProgressMessage
        clsConvertToCallNumberBilling.RunRepair(stats)

        ' The repair's final progress text plus the record counter, e.g. "Done" and 42 give "Done
        ' 42 billing records were read.".
        p_modelState.HashTable("ReturnMessage") = stats.CurrentMessage & " " & stats.CurrentRecord.ToString & " billing records were read."

    End Sub

    ''' <summary>
    ''' Expects the hash table keys GUID (the SetMain), AssignmentGUID (the child line), Name and
    ''' BillingEndDate; Name must be present because ToString is called on it.
    ''' </summary>
    Private Sub DoInsertOrUpdateTwoBilledAssignment(ByVal p_modelState As Utilities.ModelState)

        Dim guidSetBAS As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim guidDirLineBAS As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("AssignmentGUID"))
        Dim sName As String = p_modelState.HashTable("Name").ToString
        Dim delDate As Object = p_modelState.HashTable("BillingEndDate")

        ' The parent SetMain row is created first so the child row inserted below can point to it.
        If DoesSetMainBilledAssignmentExist(guidSetBAS) = False Then
            DoInsertBilledAssignmentSet(guidSetBAS, sName, delDate)
        End If

        ' The child is matched on its own GUID, its parent and the Number type, so a row under a
        ' different parent counts as missing.
        If DoesDirLineBilledAssignmentExist(guidSetBAS, guidDirLineBAS) = True Then
            DoUpdateDeleteDate(guidDirLineBAS, delDate)
        Else
            ' A new child row gets a fresh GUID from DoInsertBilledAssignmentDirectoryLine, so the
            ' AssignmentGUID value is used only for the lookup and the update.
            DoInsertBilledAssignmentDirectoryLine(guidSetBAS, sName, delDate)
        End If

    End Sub

    ''' <summary>
    ''' Counts rows with this GUID and the SetMain item type; any count above zero means it exists.
    ''' </summary>
    Private Function DoesSetMainBilledAssignmentExist(ByVal SetBASGuid As Guid) As Boolean

        Dim dh As New DAOHelper
        Dim cmdCB As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dh)
        cmdCB.AddRawSQLText("SELECT COUNT(*) AS HowMany FROM " & schBAS.TableName & " WHERE ")
        cmdCB.AddSQLExpression(fldGUID, "=", SetBASGuid, DbType.Guid)
        cmdCB.AddRawSQLText(" AND ")
        cmdCB.AddSQLExpression(fldType, "=", Unique.DTO.Table.BilledAssignment.ItemType.SetMain, DbType.Byte)

        Dim cmd As DbCommand = cmdCB.BuildDbCommand(True)
        Dim ds As DataSet = dh.DB.ExecuteDataSet(cmd)

        'If record count > 0 then exist
        If CType(ds.Tables(0).Rows(0).Item("HowMany"), Integer) > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' All three conditions must match, so the same GUID stored as another type or under another
    ''' parent returns False.
    ''' </summary>
    Private Function DoesDirLineBilledAssignmentExist(ByVal SetBASGuid As Guid, ByVal DirLineBASGuid As Guid) As Boolean

        Dim dh As New DAOHelper
        Dim cmdCB As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dh)
        cmdCB.AddRawSQLText("SELECT COUNT(*) AS HowMany FROM " & schBAS.TableName & " WHERE ")
        cmdCB.AddSQLExpression(fldGUID, "=", DirLineBASGuid, DbType.Guid)
        cmdCB.AddRawSQLText(" AND ")
        cmdCB.AddSQLExpression(fldParentGUID, "=", SetBASGuid, DbType.Guid)
        cmdCB.AddRawSQLText(" AND ")
        cmdCB.AddSQLExpression(fldType, "=", Unique.DTO.Table.BilledAssignment.ItemType.Number, DbType.Byte)

        Dim cmd As DbCommand = cmdCB.BuildDbCommand(True)
        Dim ds As DataSet = dh.DB.ExecuteDataSet(cmd)

        'If record count > 0 then exist
        If CType(ds.Tables(0).Rows(0).Item("HowMany"), Integer) > 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub DoInsertBilledAssignmentSet(ByVal basGUID As Guid, ByVal assignmentName As String, ByVal delDate As Object)
        ' A Guid.Empty parent makes DoInsertBilledAssignment leave the parent column out of the
        ' INSERT.
        DoInsertBilledAssignment(basGUID, Guid.Empty, assignmentName, Unique.DTO.Table.BilledAssignment.ItemType.SetMain, delDate)
    End Sub

    Private Sub DoInsertBilledAssignmentDirectoryLine(ByVal parentGUID As Guid, ByVal assignmentName As String, ByVal delDate As Object)
        ' Each call makes a new random GUID, so repeated calls add separate child rows.
        DoInsertBilledAssignment(Guid.NewGuid, parentGUID, assignmentName, Unique.DTO.Table.BilledAssignment.ItemType.Number, delDate)
    End Sub

    Private Sub DoInsertBilledAssignment(ByVal myGUID As Guid, ByVal parentGUID As Guid, ByVal assignmentName As String, ByVal assignmentType As Byte, ByVal deleteDate As Object)

        Dim dh As New DAOHelper
        Dim sqlConn As DbConnection = dh.DB.CreateConnection()
        Dim cmdCB As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dh)

        cmdCB.AddRawSQLText("INSERT INTO " & schBAS.TableName)
        cmdCB.AddRawSQLText("(" & fldGUID & ", ")
        'This is to select if we want to insert just the guid of parent or not
        'If DirectoryLine is null
        If parentGUID <> Guid.Empty Then
            cmdCB.AddRawSQLText(fldParentGUID & ", ")
        End If
        cmdCB.AddRawSQLText(fldName & ", " & fldType & ", " & fldInstDate)
        'if deleteDate is not null then include deleteDate in the insert
        If deleteDate IsNot DBNull.Value Then
            cmdCB.AddRawSQLText(", " & fldDeleteDate)
        End If
        ' The trailing quote opens the string literal for the row GUID that is appended next.
        cmdCB.AddRawSQLText(") VALUES ('")
        cmdCB.AddRawSQLText(myGUID.ToString() & "', ")
        If parentGUID <> Guid.Empty Then
            cmdCB.AddRawSQLText("'" & parentGUID.ToString() & "', ")
        End If
        ' Only the name is sent as a parameter; the type, the install date (the current local time
        ' as text) and the delete date are written into the SQL as literals.
        cmdCB.AddSQLParameter("assignmentName", assignmentName, DbType.String)
        cmdCB.AddRawSQLText(", " & assignmentType.ToString & ", '" & Now.ToString() & "'")
        If deleteDate IsNot DBNull.Value Then
            cmdCB.AddRawSQLText(", '" & CType(deleteDate, Date).ToString & "'")
        End If
        cmdCB.AddRawSQLText(")")

        dh.DB.ExecuteNonQuery(cmdCB.BuildDbCommand(True))

    End Sub

    ''' <summary>
    ''' Reads the row GUID and the new date from the hash table; a DBNull date clears the column.
    ''' </summary>
    Private Sub DoUpdateDeleteDate(ByVal p_modelState As Utilities.ModelState)

        Dim dirGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        Dim delDate As Object = p_modelState.HashTable("BillingEndDate")

        DoUpdateDeleteDate(dirGUID, delDate)

    End Sub

    ''' <summary>
    ''' The date is written as a literal from Date.ToString, or as NULL when delDate is
    ''' DBNull.Value.
    ''' </summary>
    Private Sub DoUpdateDeleteDate(ByVal dirGUID As Guid, ByVal delDate As Object)

        Dim dh As New DAOHelper
        Dim sqlConn As DbConnection = dh.DB.CreateConnection()
        Dim cmdCB As DAOHelper.DAOCommandBuilder = New DAOHelper.DAOCommandBuilder(dh)

        cmdCB.AddRawSQLText("UPDATE " & schBAS.TableName)
        cmdCB.AddRawSQLText(" SET ")
        If delDate IsNot DBNull.Value Then
            cmdCB.AddRawSQLText(fldDeleteDate & "= '" & CType(delDate, Date).ToString & "'")
        Else
            cmdCB.AddRawSQLText(fldDeleteDate & " = NULL")
        End If

        cmdCB.AddRawSQLText(" WHERE ")

        'Using this because I am using the parent in the Insert because for some reason I have a SetBAS associated with different Accounts
        cmdCB.AddSQLExpression(fldGUID, "=", dirGUID, DbType.Guid)

        Dim cmd As DbCommand = cmdCB.BuildDbCommand(True)

        dh.DB.ExecuteNonQuery(cmd)

    End Sub

    '***Allows User to run 'Delete DuplicateRecords' repair from a SetMain 
    '***Goes to each AccountBAS of a SetMain and if they are Directory Lines users can have, runs Delete Duplicate Records repair on them
    '***Determines which Directory Lines SetMains can have by seeing if a DirLineBAS is in the CRD table
    '***This repair does not work on any other module other than   SetDevice, SetMain, CellPhones
    Private Sub DoDeleteDuplicateDirectoryLineTelephoneRecords(ByVal p_modelState As Utilities.ModelState)

        Dim classRunDupRec As New Common.Helpers.DAOCore.Repair.BilledAssignment.DeleteDuplicateDirectoryLineTelephoneBilledAssignmentRecords
        ' The repair's return value becomes the message sent back to the caller.
        p_modelState.HashTable("ReturnMessage") = classRunDupRec.RunRepair
    End Sub

    ''' <summary>
    ''' Runs the repair that deletes duplicate order trouble billed assignment records
    ''' </summary>

    Private Sub DoDeleteChildWorkOrderAssignments(ByVal p_modelstate As Utilities.ModelState)

        Dim classRunDupRec As New Common.Helpers.DAOCore.Repair.BilledAssignment.DeleteDuplicateOrderTroubleBilledAssignmentRecords
        ' Same pattern as above: the repair's result text is stored under "ReturnMessage".
        p_modelstate.HashTable("ReturnMessage") = classRunDupRec.RunRepair

    End Sub
    '*********************END OF CAIRS.NET **********************************

End Class
