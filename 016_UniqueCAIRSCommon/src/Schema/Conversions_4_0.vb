' Runs data conversions during a schema upgrade, each a class deriving from BaseConvertData that
' reports its name, the version it needs, when it runs and whether to skip it, and does its work
' in RunConversion. The work flow conversion copies rows of the old work flow field table into
' separate field and component association tables, then empties the old table. The billable cost
' conversion renames rows that share a type GUID and equipment name by appending a counter,
' repeating passes until no duplicate group remains. The two account conversions add missing
' default address association rows and reset billed assignment parent GUIDs. Each conversion runs
' its writes on a SqlTransaction, held in a field or passed to the helpers, so a failure rolls
' back the current pass.
Option Strict Off
Option Explicit On

Imports Unique.CoreBase
Imports Unique.Framework.DataLayer
Imports System.Data.SqlClient
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.WorkOrders

Namespace Schema
Partial Public Class Conversions

#Region "4.0.5.15 conversions"
    Partial Public Class ConvertWorkFlow : Inherits BaseConvertData

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "Work Flow Field"
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.5.85"
            End Get
        End Property

        Public Overloads Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            Dim WFFA As New WorkFlowFieldAssociation
            Dim OldWFF As New WorkFlowFieldOld
            Dim WFCA As New WorkFlowComponentAssociation
            Dim WFWCA As New WorkFlowWorkCenterAssociation

            ' Everything below, the reads included, runs on this transaction, so the inserts and
            ' the final delete either all commit or none do. Each helper must be handed conTrans
            ' because a command on a connection with a pending local transaction has to be
            ' enlisted in it.
            Dim conTrans As SqlTransaction = params.DBConnection.BeginTransaction
            Dim sql As String = "SELECT * FROM " & OldWFF.TableName
            Dim sqLCom As New SqlCommand(sql, params.DBConnection)
            Try
                sqLCom.Transaction = conTrans
                Dim tbl As New DataTable
                Dim adp As New SqlDataAdapter
                adp.SelectCommand = sqLCom
                ' The whole old table is loaded into memory before any insert, so rows written
                ' during the loop don't change what is iterated.
                adp.Fill(tbl)

                For Each dr As DataRow In tbl.Rows
                    Dim WFWGUID As Guid = CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.WorkFlowGUID)), Guid)
                    Dim WFCGUID As Guid = CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.WorkCenterGUID)), Guid)
                    Dim TimeFrame As Integer = CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.Time_Frame)), Integer)
                    ' The association GUID is matched on work flow, work center and time frame
                    ' together; when no row matches, the lookup returns Guid.Empty, and that value
                    ' is then used in the existence check and the insert.
                    Dim WFAGUID As Guid = GetWFWCAGUID(params.DBConnection, conTrans, WFWGUID, WFCGUID, TimeFrame)
                    'Check if this record is for a component or a field
                    Dim IsComponent As Boolean = CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.IsComponent)), Boolean)
                    ' Rows split three ways: components go to the Else branch, data groups fall
                    ' through with nothing written, and the rest are treated as custom fields. A
                    ' DBNull in any of these flag columns makes the cast throw, which aborts and
                    ' rolls back the whole conversion.
                    If Not IsComponent Then
                        Dim IsDataGroup As Boolean = CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.IsDataGroup)), Boolean)
                        If Not IsDataGroup Then
                            'This is a field
                            'Get the fieldGUID first
                            Dim fieldName As String = CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.Field_Name)), String)
                            Dim tableName As String = CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.Table_Name)), String)
                            ' The custom field is matched by field name; an unmatched name comes
                            ' back as Guid.Empty, which the next test treats as a field that needs
                            ' no association.
                            Dim FGUID As Guid = GetCustomFieldGUID(params.DBConnection, conTrans, fieldName, tableName)
                            If FGUID = Guid.Empty Then
                                'assume that the fieldis GUID-ed in a table and no longer required. so do nothing.
                            Else
                                ' Skipping pairs already present means a given association GUID
                                ' and field GUID is inserted at most once, even when several old
                                ' rows name the same field.
                                Dim fexists As Boolean = CheckExistingFieldRecord(params.DBConnection, conTrans, WFAGUID, FGUID)
                                If Not fexists Then
                                    'Good! insert a new record. Assume all have not been copied
                                    Dim Required As Boolean = Not CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.IsOptional)), Boolean)
                                    Dim position As Integer = CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.Position)), Integer)
                                    If Not AddNewFieldRecord(params.DBConnection, conTrans, WFAGUID, FGUID, Required, position) Then
                                        Throw New Exception("Database error. Can not add field association record")
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ' Component rows keep the component name in the field name column.
                        Dim componentName As String = CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.Field_Name)), String)
                        Dim COM As woDataComponents.componentType
                        If componentName = "SetDevice" Then
                            COM = woDataComponents.componentType.Set_Device
                        ElseIf componentName = "Subscriber" Then
                            COM = woDataComponents.componentType.Subscriber
                        ElseIf componentName = "Circuit" Then
                            COM = woDataComponents.componentType.Circuit
                        ElseIf componentName = "Account" Then
                            COM = woDataComponents.componentType.Account
                        Else
                            ' Any unrecognised name is mapped to Set_Device, so it is dropped by
                            ' the next test along with real SetDevice rows; a name such as "Phone"
                            ' produces no association.
                            COM = woDataComponents.componentType.Set_Device
                        End If
                        If COM = woDataComponents.componentType.Set_Device Then
                            'ignore this set device record.
                        Else
                            ' Duplicates are checked by association GUID and component number, so
                            ' two old rows naming the same component under the same association
                            ' yield one new row.
                            Dim cexists As Boolean = CheckExistingComponentRecord(params.DBConnection, conTrans, WFAGUID, COM)
                            If Not cexists Then
                                'Good! insert a new record. Assume all have not been copied
                                Dim Required As Boolean = Not CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.IsOptional)), Boolean)
                                Dim position As Integer = CType(dr(OldWFF.Fn(WorkFlowFieldOld.Fields.Position)), Integer)
                                ' A False return means the INSERT reported zero rows affected.
                                If Not AddNewComponentRecord(params.DBConnection, conTrans, WFAGUID, COM, Required, position) Then
                                    MsgBox("Did not add association Record. " & COM.ToString & " WC: " & WFAGUID.ToString)
                                    Throw New Exception("Database error. Can not add new component association record.")
                                End If
                            End If
                        End If
                    End If
                Next
                ' The old rows are removed only after every row has been copied, and inside the
                ' same transaction, so a failure leaves them in place for the next run.
                If Not DropOldFieldsTable(params.DBConnection, conTrans) Then
                    Throw New Exception("Can't delete old work flow field table.")
                End If
                ' Commit is reached only when the loop and the delete both succeed; any exception
                ' skips it.
                conTrans.Commit()
            Catch ex As Exception
                ' The original error is kept as the inner exception; the uncommitted transaction
                ' is undone when it is disposed in Finally.
                Throw New Exception("Failed to convert", ex)
            Finally
                ' A transaction not committed by then is rolled back here.
                conTrans.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' Empties the old work flow field table rather than dropping it. With no rows it returns
        ''' True without running DELETE; otherwise it returns whether DELETE removed any rows.
        ''' </summary>
        Private Function DropOldFieldsTable(ByVal dbConn As SqlConnection, ByVal conTrans As SqlTransaction) As Boolean
            Dim WFF As New WorkFlowFieldOld
            'check for any existing records
            Dim sqlselect As String = "SELECT COUNT (*) FROM " & WFF.TableName
            Dim sqlCom As New SqlClient.SqlCommand(sqlselect, dbConn)
            sqlCom.Transaction = conTrans
            Dim count As Integer = CType(sqlCom.ExecuteScalar, Integer)
            If count > 0 Then
                Dim sqlDelete As String = "DELETE FROM " & WFF.TableName
                Dim SQLDel As New SqlClient.SqlCommand(sqlDelete, dbConn)
                SQLDel.Transaction = conTrans
                Dim cnt As Integer = SQLDel.ExecuteNonQuery
                Return cnt <> 0
            Else
                Return True
            End If
        End Function
        ''' <summary>
        ''' Inserts one component association row and returns whether the INSERT affected a row. The
        ''' component is written as its Byte value and isRequired is concatenated as the text True
        ''' or False, which SQL Server converts to a bit; Circuit, required, position 3 gives VALUES
        ''' ('guid', Circuit's Byte value, 'True', 3).
        ''' </summary>
        Private Function AddNewComponentRecord(ByVal dbconn As SqlClient.SqlConnection, ByVal conTrans As SqlClient.SqlTransaction, ByVal wcGUID As Guid, ByVal Component As woDataComponents.componentType, ByVal isRequired As Boolean, ByVal position As Integer) As Boolean
            'ok lat's go
            Dim WFCA As New WorkFlowComponentAssociation
            'lets add stuff to it.

            Dim strInsert As String = "INSERT INTO " & WFCA.TableName & "(" & WFCA.Fn(WorkFlowComponentAssociation.Fields.WorkFlowWorkCenterAssocGUID) & "," & WFCA.Fn(WorkFlowComponentAssociation.Fields.Data_Component) & "," & WFCA.Fn(WorkFlowComponentAssociation.Fields.Required) & "," & WFCA.Fn(WorkFlowComponentAssociation.Fields.Position) & ") VALUES " & "('" & wcGUID.ToString & "'," & CType(Component, Byte) & ",'" & isRequired & "'," & position & ")"
            Dim sql As New SqlCommand(strInsert, dbconn)
            sql.Transaction = conTrans
            Dim count As Integer = sql.ExecuteNonQuery
            Return count <> 0
        End Function
        ''' <summary>
        ''' Counts association rows with the given association GUID and component Byte value; any
        ''' count above zero means the pair already exists.
        ''' </summary>
        Private Function CheckExistingComponentRecord(ByVal dbconn As SqlClient.SqlConnection, ByVal conTrans As SqlTransaction, ByVal workCenterGUID As Guid, ByVal component As woDataComponents.componentType) As Boolean
            Dim isexists As Boolean = False
            Dim wfca As New WorkFlowComponentAssociation
            Dim strInsert As String = " SELECT COUNT(*) FROM " & wfca.TableName & " WHERE " & wfca.Fn(WorkFlowComponentAssociation.Fields.WorkFlowWorkCenterAssocGUID) & " ='" & workCenterGUID.ToString & "' " & "AND " & wfca.Fn(WorkFlowComponentAssociation.Fields.Data_Component) & " =" & CType(component, Byte)
            Dim SqlSEL As New SqlCommand(strInsert, dbconn)
            SqlSEL.Transaction = conTrans
            Dim count As Integer = SqlSEL.ExecuteScalar
            If count > 0 Then isexists = True
            SqlSEL.Dispose()
            Return isexists
        End Function
        ''' <summary>
        ''' Field counterpart of AddNewComponentRecord: both GUIDs are written as quoted strings,
        ''' the required flag as 'True' or 'False' and the position as a bare number.
        ''' </summary>
        Private Function AddNewFieldRecord(ByVal dbconn As SqlClient.SqlConnection, ByVal conTrans As SqlTransaction, ByVal wcGUID As Guid, ByVal fieldGUID As Guid, ByVal isRequired As Boolean, ByVal position As Integer) As Boolean
            'ok lat's go
            Dim wffa As New WorkFlowFieldAssociation
            'lets add stuff to it.

            Dim strInsert As String = "INSERT INTO " & wffa.TableName & "(" & wffa.Fn(WorkFlowFieldAssociation.Fields.WorkFlowWorkCenterAssocGUID) & "," & wffa.Fn(WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID) & "," & wffa.Fn(WorkFlowFieldAssociation.Fields.Required) & "," & wffa.Fn(WorkFlowFieldAssociation.Fields.Position) & ") VALUES " & "('" & wcGUID.ToString & "','" & fieldGUID.ToString & "','" & isRequired & "'," & position & ")"
            Dim sql As New SqlCommand(strInsert, dbconn)
            sql.Transaction = conTrans
            Dim count As Integer = sql.ExecuteNonQuery
            Return count <> 0
        End Function
        ''' <summary>
        ''' Returns True when at least one field association row already links this association GUID
        ''' to this field GUID.
        ''' </summary>
        Private Function CheckExistingFieldRecord(ByVal dbconn As SqlClient.SqlConnection, ByVal conTrans As SqlTransaction, ByVal workCenterGUID As Guid, ByVal fieldGUID As Guid) As Boolean
            Dim isexists As Boolean = False
            Dim wffa As New WorkFlowFieldAssociation
            Dim strInsert As String = " SELECT COUNT(*) FROM " & wffa.TableName & " WHERE " & wffa.Fn(WorkFlowFieldAssociation.Fields.WorkFlowWorkCenterAssocGUID) & " ='" & workCenterGUID.ToString & "' " & "AND " & wffa.Fn(WorkFlowFieldAssociation.Fields.WorkFlowCustomFieldGUID) & " ='" & fieldGUID.ToString & "'"
            Dim SqlSEL As New SqlCommand(strInsert, dbconn)
            SqlSEL.Transaction = conTrans
            Dim count As Integer = SqlSEL.ExecuteScalar
            If count > 0 Then isexists = True
            SqlSEL.Dispose()
            Return isexists
        End Function
        ''' <summary>
        ''' The field name is passed as a parameter so quotes in it don't break the SQL, and a
        ''' Nothing name is sent as an empty string. No matching row gives Nothing from
        ''' ExecuteScalar, which CType turns into Guid.Empty, the value RunConversion takes as not
        ''' found; a DBNull GUID would throw instead.
        ''' </summary>
        Private Function GetCustomFieldGUID(ByVal dbconn As SqlClient.SqlConnection, ByVal conTrans As SqlTransaction, ByVal FieldName As String, ByVal TableName As String) As Guid
            Dim WFCF As New WorkFlowCustomField
            Dim strSql As String = "SELECT " & WFCF.Fn(WorkFlowCustomField.Fields.GUID) & " FROM " & WFCF.TableName & " WHERE " & WFCF.Fn(WorkFlowCustomField.Fields.Field_Name) & " = @FieldName"
            Dim SqlSel As New SqlCommand(strSql, dbconn)
            SqlSel.Parameters.AddWithValue("@FieldName", If(FieldName, String.Empty))
            SqlSel.Transaction = conTrans
            Dim obj As Object = SqlSel.ExecuteScalar
            Dim g As Guid = CType(obj, Guid)
            SqlSel.Dispose()
            Return g
        End Function
        ''' <summary>
        ''' When several rows match, ExecuteScalar returns the first column of the first row; when
        ''' none match, the Nothing result converts to Guid.Empty.
        ''' </summary>
        Private Function GetWFWCAGUID(ByVal dbconn As SqlClient.SqlConnection, ByVal conTrans As SqlTransaction, ByVal WorkFlowGUID As Guid, ByVal WorkCenterGUID As Guid, ByVal TimeFrameInt As Integer) As Guid
            Dim WFWCA As New WorkFlowWorkCenterAssociation
            Dim strsql As String = "SELECT " & WFWCA.Fn(WorkFlowWorkCenterAssociation.Fields.GUID) & " FROM " & WFWCA.TableName & " WHERE " & WFWCA.Fn(WorkFlowWorkCenterAssociation.Fields.WorkFlowGUID) & " ='" & WorkFlowGUID.ToString & "' AND " & WFWCA.Fn(WorkFlowWorkCenterAssociation.Fields.WorkCenterGUID) & " ='" & WorkCenterGUID.ToString & "' AND " & WFWCA.Fn(WorkFlowWorkCenterAssociation.Fields.Time_Frame) & " = " & TimeFrameInt
            Dim sqlsel As New SqlCommand(strsql, dbconn)
            sqlsel.Transaction = conTrans
            Dim obj As Object = sqlsel.ExecuteScalar
            Dim g As Guid = CType(obj, Guid)
            sqlsel.Dispose()
            Return g
        End Function
        Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class 'ConvertWorkFlow

#Region "4.0.6.101"
    ''' <summary>
    ''' Makes each pair of billable cost type GUID and equipment name unique by renaming the extra
    ''' rows of every group that has more than one.
    ''' </summary>
    Public Class ConvertBillableCostUniqueConstraint : Inherits BaseConvertData

        Private schBCost As New EquipmentServiceMain
        ''' <summary>
        ''' Field initializers run in declaration order, so schBCost must stay above these three
        ''' column-name fields, which are read from it once per instance.
        ''' </summary>
        Private fldBCTypeGUID As String = schBCost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID)
        Private fldEqp_Name As String = schBCost.Fn(EquipmentServiceMain.Fields.Equipment_or_Service_Name)
        Private fldBC_GUID As String = schBCost.Fn(EquipmentServiceMain.Fields.GUID)
        ''' <summary>
        ''' Shared by every helper so each command joins the current pass's transaction; it is
        ''' replaced at the start of each pass.
        ''' </summary>
        Private m_convertTransaction As SqlClient.SqlTransaction

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterDiscrepancyChanges
            End Get
        End Property

        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "BillableCost Unique Constraint"
            End Get
        End Property

        Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.6.101"
            End Get
        End Property

        ''' <summary>
        ''' Repeats passes until one finds no duplicate group. Suffixes added in one pass can clash
        ''' with existing names: renaming a second "Pump" to "Pump1" when "Pump1" already exists
        ''' makes a new group of two, and the next pass renames its second row to "Pump11".
        ''' </summary>
        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            While (RunConversionAttempt(params.DBConnection))
            End While
        End Sub

        ''' <summary>
        ''' One pass over the duplicate groups, all in one transaction. It returns True when any
        ''' group had more than one row, so RunConversion runs another pass over the new names. Any
        ''' error rolls back the whole pass and is rethrown.
        ''' </summary>
        Private Function RunConversionAttempt(ByVal dbConnection As SqlClient.SqlConnection) As Boolean
            ' Groups are read before this pass's transaction starts, sorted by count descending.
            Dim tblbCost As DataTable = GetListOfBillableCost(dbConnection)
            Dim needsToBeRenamed As Boolean = False
            'Start Transaction here.
            Try
                m_convertTransaction = dbConnection.BeginTransaction

                For Each dr As DataRow In tblbCost.Rows
                    ' A group of two or more asks for another pass, since its renames may create
                    ' new clashes.
                    If CType(dr("CNT"), Integer) > 1 Then
                        needsToBeRenamed = True
                    End If

                    ' With groups sorted largest first, the first single-row group means no
                    ' duplicates remain, so the rest are skipped; an empty table leaves
                    ' needsToBeRenamed False and ends the repetition.
                    If CType(dr("CNT"), Integer) = 1 Then Exit For

                    UpdateBillableCost(dbConnection, GuidHelper.ObjectToGuid(dr(fldBCTypeGUID)), dr(fldEqp_Name).ToString)
                Next
                m_convertTransaction.Commit()
                m_convertTransaction = dbConnection.BeginTransaction
                Return needsToBeRenamed
            Catch ex As Exception
                m_convertTransaction.Rollback()
                Throw
            Finally
                m_convertTransaction.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Renames all but one row of a single duplicate group. The rows are read in the order the
        ''' server returns them, as the query has no ORDER BY; the first keeps its name and each
        ''' later one gets its position appended, so three "Pump" rows become "Pump", "Pump1" and
        ''' "Pump2".
        ''' </summary>
        Private Sub UpdateBillableCost(ByVal dbConn As SqlClient.SqlConnection, ByVal bcosTypeGUID As Guid, ByVal equipName As String)
            Dim dtTable As New DataTable
            Dim sbAdp As New SqlClient.SqlDataAdapter
            Dim sql As String = "SELECT " & fldBC_GUID & "," & fldEqp_Name
            sql &= " FROM " & schBCost.TableName
            sql &= " WHERE " & fldBCTypeGUID & " = '" & bcosTypeGUID.ToString & "'"
            sql &= " AND " & fldEqp_Name & " = @EquipName"
            Dim sqSL As New SqlClient.SqlCommand(sql, dbConn)
            ' The name goes in as a parameter so embedded quotes need no escaping; Nothing is sent
            ' as an empty string.
            sqSL.Parameters.AddWithValue("@EquipName", If(equipName, String.Empty))
            Try
                sqSL.Transaction = m_convertTransaction
                sbAdp.SelectCommand = sqSL
                sbAdp.Fill(dtTable)
            Catch ex As Exception
                Throw New Exception("Failed to get ""BillableCostTypeGUID or Equipment_Name"" from BillableCost Table ", ex)
            End Try

            'Now we want to take all the records from row 1 starting from 1 and rename the  Equipment_Name appened by count of loop

            Dim bcost As Integer = 0

            For Each dr As DataRow In dtTable.Rows
                ' bcost counts the rows seen so far, so row 0 is left alone and row n gets suffix
                ' n.
                If bcost > 0 Then UpdateEquipName(dbConn, GuidHelper.ObjectToGuid(dr(fldBC_GUID)), bcost)
                bcost = bcost + 1
            Next
        End Sub

        ''' <summary>
        ''' Appends the index as text to the stored name inside the UPDATE itself, so SQL Server
        ''' builds the new name from the current value; the row is picked by its own GUID.
        ''' </summary>
        Private Sub UpdateEquipName(ByVal dbConn As SqlClient.SqlConnection, ByVal bcosGUID As Guid, ByVal indx As Integer)
            Dim sbCom As New SqlClient.SqlCommand
            Dim sbAdp As New SqlClient.SqlDataAdapter
            Dim dd As New Framework.DataMask.MaskDropdown
            Dim sql As String = "UPDATE " & schBCost.TableName
            sql &= " SET " & fldEqp_Name & " = " & fldEqp_Name & " + '" & indx.ToString & "'"
            sql &= " WHERE " & fldBC_GUID & " = '" & bcosGUID.ToString & "'"
            sbCom.Connection = dbConn
            sbCom.CommandText = sql
            sbCom.Transaction = m_convertTransaction
            sbCom.ExecuteNonQuery()
        End Sub

        ''' <summary>
        ''' Returns one row per type GUID and equipment name with its row count in CNT, largest
        ''' first; RunConversionAttempt relies on that order to stop at the first CNT of 1.
        ''' </summary>
        Private Function GetListOfBillableCost(ByVal dbConn As SqlClient.SqlConnection) As DataTable
            Dim dtTable As New DataTable
            Dim sbAdp As New SqlClient.SqlDataAdapter
            Dim sql As String = "SELECT COUNT(*) AS CNT," & fldBCTypeGUID & "," & fldEqp_Name
            sql &= " FROM " & schBCost.TableName
            sql &= " GROUP BY " & fldBCTypeGUID & "," & fldEqp_Name
            sql &= " ORDER BY CNT DESC"
            Dim sqSL As New SqlClient.SqlCommand(sql, dbConn)
            Try
                sqSL.Transaction = m_convertTransaction
                sbAdp.SelectCommand = sqSL
                sbAdp.Fill(dtTable)
            Catch ex As Exception
                Throw New Exception("Failed to get ""BillableCostTypeGUID or Equipment_Name"" from BillableCost Table ", ex)
            End Try

            Return dtTable
        End Function
    End Class 'ConvertBillableCostUniqueConstraint
#End Region
#Region "Convert4_0_7 for BillingAccount"

    ''' <summary>
    ''' Adds an account address association row for each billing account whose billing address is
    ''' not yet associated with that account.
    ''' </summary>
    Public Class Convert4_0_7_AddDefaultToAccountAddressAssoc : Inherits BaseConvertData

        Private schBAC As New BillingAccount
        Private schAddAssoc As New BillingAccountAddressAssoc
        ''' <summary>
        ''' Shared with the insert helper so every INSERT joins the one transaction opened in
        ''' RunConversion.
        ''' </summary>
        Private m_convertTransaction As SqlTransaction

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "Add Default Address to Account Address Association Table"
            End Get
        End Property

        Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.7.500"
            End Get
        End Property

        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            ' The list is built before the transaction opens, so it reflects the data at the start
            ' of the run; all inserts then go in one transaction.
            Dim tblBAS As DataTable = GetListOfMissingDefaultAddressInAcctAddressAssoc(params.DBConnection)

            'Start Transaction here.
            Try
                m_convertTransaction = params.DBConnection.BeginTransaction

                ' Each row supplies the account GUID and its billing address GUID, and one
                ' association row is inserted for the pair.
                For Each dr As DataRow In tblBAS.Rows
                    InsertAddressGUIDToAssoc(params.DBConnection, GuidHelper.ObjectToGuid(dr( _
                                            schBAC.Fn(schBAC.Fields.GUID))), GuidHelper.ObjectToGuid(dr( _
                                            schBAC.Fn(schBAC.Fields.BillingAddressGUID))))
                Next
                m_convertTransaction.Commit()
                m_convertTransaction = params.DBConnection.BeginTransaction
            Catch ex As Exception
                ' Any failed insert undoes every insert of this run before the error is rethrown.
                m_convertTransaction.Rollback()
                Throw
            Finally
                m_convertTransaction.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' Writes one association row from the two GUIDs; the affected-row count is not checked, so
        ''' an exception from ExecuteNonQuery is the only failure signal.
        ''' </summary>
        Private Sub InsertAddressGUIDToAssoc(ByVal dbConn As SqlClient.SqlConnection, ByVal bacGUID As Guid, ByVal addressGuid As Guid)
            Dim sbCom As New SqlClient.SqlCommand
            Dim sbAdp As New SqlClient.SqlDataAdapter
            Dim sql As String = "INSERT INTO "
            sql &= schAddAssoc.TableName
            sql &= "(" & schAddAssoc.Fn(schAddAssoc.Fields.BillingAccountGUID)
            sql &= ", " & schAddAssoc.Fn(schAddAssoc.Fields.AddressGUID) & ") "
            sql &= " VALUES "
            sql &= "('" & bacGUID.ToString & "', '" & addressGuid.ToString & "')"
            sbCom.Connection = dbConn
            sbCom.CommandText = sql
            sbCom.Transaction = m_convertTransaction
            sbCom.ExecuteNonQuery()
        End Sub

        ''' <summary>
        ''' Selects accounts whose non-NULL billing address is absent from that account's own
        ''' association rows; the correlated subquery compares the association's account GUID with
        ''' the outer account, so the same address linked to another account still counts as
        ''' missing. If that account's association rows include a NULL address, NOT IN matches
        ''' nothing and the account is left out.
        ''' </summary>
        Private Function GetListOfMissingDefaultAddressInAcctAddressAssoc(ByVal dbConn As SqlClient.SqlConnection) As DataTable
            Dim DT As New DataTable
            Dim SbAdp As New SqlClient.SqlDataAdapter
            Dim sql As String = "SELECT " & schBAC.Fn(schBAC.Fields.GUID, True) & ", " & schBAC.Fn(schBAC.Fields.BillingAddressGUID, True)
            sql &= " FROM " & schBAC.TableName & " WHERE "
            sql &= schBAC.Fn(schBAC.Fields.BillingAddressGUID, True) & " IS NOT NULL AND "
            sql &= schBAC.Fn(schBAC.Fields.BillingAddressGUID, True) & " NOT IN  ("
            sql &= " SELECT " & schAddAssoc.Fn(schAddAssoc.Fields.AddressGUID, True) & " FROM "
            sql &= schAddAssoc.TableName & " WHERE " & schAddAssoc.Fn(schAddAssoc.Fields.BillingAccountGUID, True) & " = "
            sql &= schBAC.Fn(schBAC.Fields.GUID, True) & ")"
            Dim sqSL As New SqlClient.SqlCommand(sql, dbConn)
            Try
                sqSL.Transaction = m_convertTransaction
                SbAdp.SelectCommand = sqSL
                SbAdp.Fill(DT)
            Catch ex As Exception
                Throw New Exception("Failed to get ""BilledAssignment GUIDs"" from BilledAssignment Table ", ex)
            End Try

            Return DT
        End Function
    End Class 'Convert4_0_7_AddDefaultToAccountAddressAssoc
#End Region

#Region " Convert4_0_7_BilledAssignmentUpdateForOrg "

    Partial Public Class Convert4_0_7_BilledAssignmentUpdateForOrg : Inherits BaseConvertData

        Private schBAS As New BilledAssignment
        ''' <summary>
        ''' schOrg supplies the parent GUID column read from each result row.
        ''' </summary>
        Private schOrg As New OrgData
        Private schAss As New BilledAssignmentOrgAssoc

        Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
            Get
                Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
            End Get
        End Property

        Public Overrides ReadOnly Property ConversionName() As String
            Get
                Return "BilledAssignment ParentGUID Update for Organization"
            End Get
        End Property

        Public Overrides ReadOnly Property SkipThisConversion() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property NeededVersion() As String
            Get
                Return "4.0.7.500"
            End Get
        End Property

        Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
            ' The candidate rows are read before the transaction opens; each carries a billed
            ' assignment GUID and a parent GUID taken through the organization schema.
            Dim tblBAS As DataTable = GetListOfMissingBilledAssignmentParentGUIDForOrg(params.DBConnection)
            'Start Transaction here.
            Try
                m_convertTransaction = params.DBConnection.BeginTransaction

                ' Each update is keyed by the assignment's own GUID, so row order doesn't change
                ' the outcome.
                For Each dr As DataRow In tblBAS.Rows
                    UpdateAssignmentParentGUID(params.DBConnection, GuidHelper.ObjectToGuid(dr( _
                                            schBAS.Fn(schBAS.Fields.GUID))), GuidHelper.ObjectToGuid(dr( _
                                            schOrg.Fn(schOrg.Fields.ParentGUID))))
                Next
                m_convertTransaction.Commit()
                m_convertTransaction = params.DBConnection.BeginTransaction
            Catch ex As Exception
                ' A failure rolls back every update made by this run, and the error is
                ' rethrown.
                m_convertTransaction.Rollback()
                Throw
            Finally
                m_convertTransaction.Dispose()
            End Try
        End Sub

        ''' <summary>
        ''' The new parent value is obtained from GetBASGuidFromOrgGuid before the UPDATE is built
        ''' and is written as a quoted string; the target row is chosen by its own GUID.
        ''' </summary>
        Private Sub UpdateAssignmentParentGUID(ByVal dbConn As SqlClient.SqlConnection, ByVal basGUID As Guid, ByVal parentORGGuid As Guid)
            Dim sbCom As New SqlClient.SqlCommand
            Dim sbAdp As New SqlClient.SqlDataAdapter
            Dim newParentBASID As Guid = GetBASGuidFromOrgGuid(dbConn, parentORGGuid)
            Dim sql As String = "UPDATE " & schBAS.TableName
            sql &= " SET " & schBAS.Fn(schBAS.Fields.ParentGUID) & " = '" & newParentBASID.ToString & "'"
            sql &= " WHERE " & schBAS.Fn(schBAS.Fields.GUID) & " = '" & basGUID.ToString & "'"
            sbCom.Connection = dbConn
            sbCom.CommandText = sql
            sbCom.Transaction = m_convertTransaction
            sbCom.ExecuteNonQuery()
        End Sub

    End Class 'Convert4_0_7_BilledAssignmentUpdateForOrg
#End Region

#End Region

End Class 'Conversions
End Namespace
