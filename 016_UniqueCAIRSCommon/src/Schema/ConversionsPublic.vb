' Copies legacy work order data into the work ticket tables as one database conversion step.
' RunConversion opens a transaction on the supplied connection and runs four stages in a fixed
' order. Work orders become tickets, work center associations become ticket work center rows,
' non-component data fields become ticket fields with positions, and component data fields become
' ticket data components with positions. Each stage reads its whole source set with a data adapter
' inside the transaction, then issues one INSERT per row and throws as soon as an insert reports
' no rows. Target rows reuse source GUIDs, so later stages link to rows written earlier just by
' copying the source keys, while duplicate checks and custom field lookups and inserts run on
' separate short-lived connections.
Imports Unique.Utilities
Imports Unique.CoreBase.CDBConnection
Imports Unique.CAIRS.BusObj.workOrderMain
Imports Unique.CAIRS.Common.WorkOrders
Imports Unique.CAIRS.Common.Schema.ConversionsPublic
Imports Unique.CoreBase.CRecord
Imports Unique.Cairs.DB.WorkOrderView
Imports WorkOrderDataField = Unique.CAIRS.Common.Schema.View.WorkOrderDataField

Namespace Schema
    Public Class ConversionsPublic
        ''' <summary>
        ''' Conversion step whose settings are overridden properties and whose work is done by
        ''' shared helpers. The only state kept between calls is the two shared fields below, so
        ''' every run in the same process shares them.
        ''' </summary>
        Public Class Convert4_0_5_WorkOrder : Inherits BaseConvertData
            ''' <summary>
            ''' Holds the connection from the most recent RunConversion. AddNewCustomField copies
            ''' its connection string, so it must be set before any custom field is created, which
            ''' RunConversion does before the first stage.
            ''' </summary>
            Private Shared m_DBConnection As SqlClient.SqlConnection
            ''' <summary>
            ''' Suffix counter for repeated order numbers. It starts at 1 once per process and is
            ''' never reset, so numbering carries on across groups and across runs. If orders "A"
            ''' and "B" each appear twice, the rows become "A 1", "A 2", "B 3" and "B 4".
            ''' </summary>
            Private Shared m_AddOnNumber As Integer = 1

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    ' The field and component stages select from WorkOrderDataField, which this
                    ' code models with the View.WorkOrderDataField type, and this option places
                    ' the run after table and view creation.
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Work Order"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "10.0.0.0"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    ' Returns True unconditionally, whereas the other settings carry specific
                    ' values.
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' Runs all four stages on one transaction so their inserts commit or roll back
            ''' together. The order matters because tickets must exist before the work center, field
            ''' and component rows that carry their GUIDs as WorkTicketGUID.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim cTick As WorkTicket = New WorkTicket
                Dim cWo As WorkOrderMain = New WorkOrderMain
                ' Stored before any stage runs because AddNewCustomField, called from inside
                ' ConvertWorkFields, reads its connection string from this field.
                m_DBConnection = params.DBConnection
                ' While this transaction is pending, SqlClient requires every command on this
                ' connection to be given it. That is why each stage sets Transaction on its
                ' commands, and why side lookups open their own connections.
                Dim cTran As SqlClient.SqlTransaction = params.DBConnection.BeginTransaction
                Try
                    ConvertWorkOrders(cTran, params.DBConnection)
                    ConvertWorkCenters(cTran, params.DBConnection)
                    ConvertWorkFields(cTran, params.DBConnection)
                    ConvertWorkComponents(cTran, params.DBConnection)
                Catch ex As Exception
                    ' Undoes every insert made through the transaction when any stage throws.
                    ' Custom field definitions written by AddNewCustomField on their own
                    ' connection are already committed and are not undone.
                    cTran.Rollback()
                    ' Callers see a plain Exception carrying only the message, not the original
                    ' UniqueException or SqlException type.
                    Throw New Exception(ex.Message)
                End Try
                ' Reached only when no stage threw.
                cTran.Commit()
            End Sub

            ''' <summary>
            ''' Reads every work order row and lets checkDupworkOrderNumber rename repeated order
            ''' numbers, then inserts each row as a ticket. Only the in-memory DataRow changes, so
            ''' the source table keeps its original numbers.
            ''' </summary>
            Private Shared Sub ConvertWorkOrders(ByRef cTran As SqlClient.SqlTransaction, ByRef dbConn As SqlClient.SqlConnection)
                Dim cTick As WorkTicket = New WorkTicket
                Dim cWo As WorkOrderMain = New WorkOrderMain
                Dim Errors As Integer = 0
                ' Duplicate counts run on this second connection with no transaction. They read
                ' only the source table, which the transaction does not modify, so the counts
                ' always reflect the original data.
                Dim connDupe As SqlClient.SqlConnection = New SqlClient.SqlConnection(dbConn.ConnectionString)
                connDupe.Open()
                Try
                Dim insertSql As String = "Select * from " & cWo.TableName
                Dim sqlCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(insertSql, dbConn)
                sqlCommand.Transaction = cTran
                Dim ticketTable As DataTable = New DataTable
                Dim adpTickets As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
                adpTickets.SelectCommand = sqlCommand
                ' Reads the whole source table into memory first, so the connection is free for
                ' the per-row INSERT commands in the loop.
                adpTickets.Fill(ticketTable)
                For Each newRow As DataRow In ticketTable.Rows
                    ' Must come before the insert so the ticket receives the suffixed order
                    ' number.
                    checkDupworkOrderNumber(newRow, connDupe)
                    If (Not InsertNewTicketRow(newRow, cTran, dbConn)) Then
                        Throw New UniqueException("Error adding new tickets during conversion")
                    End If
                Next
                Finally
                    ' Runs whether or not an insert threw, so the side connection is never left
                    ' open.
                    connDupe.Close()
                End Try
                connDupe = Nothing
            End Sub

            ''' <summary>
            ''' Builds one literal INSERT that copies 24 work order columns into the ticket table.
            ''' The column list and value list follow the same order and must stay aligned when a
            ''' column is added. Free text is quoted with embedded single quotes doubled, so O'Brien
            ''' becomes 'O''Brien'. GUIDs go through ConvHelper.GUIDConvert with no quotes added
            ''' here, while DateConvert results are wrapped in quotes.
            ''' </summary>
            Private Shared Function InsertNewTicketRow(ByVal drOrder As DataRow, ByVal cTran As SqlClient.SqlTransaction, ByVal dbConn As SqlClient.SqlConnection) As Boolean
                Dim cTick As WorkTicket = New WorkTicket
                ' cWo supplies the source column names and cTick the target names. Some are
                ' spelled differently, such as Created_By_User_GUID feeding CreatedByUserGUID and
                ' IsTroubleTicket feeding Is_Trouble_Ticket.
                Dim cWo As WorkOrderMain = New WorkOrderMain
                ' Current_Status and IsTroubleTicket are written with ToString inside quotes, so a
                ' DBNull there becomes an empty string literal rather than NULL.
                ' Current_Time_Frame goes through CInt, so a null there throws and rolls back the
                ' whole conversion.
                Dim InsertSQL As String = "INSERT INTO " & _
                    cTick.TableName & "(" & _
                    cTick.Fn(WorkTicket.Fields.GUID) & "," & _
                    cTick.Fn(WorkTicket.Fields.AccountGUID) & "," & _
                    cTick.Fn(WorkTicket.Fields.Alternate_Order_Number) & "," & _
                    cTick.Fn(WorkTicket.Fields.BuildingGUID) & "," & _
                    cTick.Fn(WorkTicket.Fields.Close_Date) & "," & _
                    cTick.Fn(WorkTicket.Fields.Contact_Name) & "," & _
                    cTick.Fn(WorkTicket.Fields.Contact_Phone) & "," & _
                    cTick.Fn(WorkTicket.Fields.CreatedByUserGUID) & "," & _
                    cTick.Fn(WorkTicket.Fields.Current_Status) & "," & _
                    cTick.Fn(WorkTicket.Fields.Current_Time_Frame) & "," & _
                    cTick.Fn(WorkTicket.Fields.Description) & "," & _
                    cTick.Fn(WorkTicket.Fields.Due_Date) & "," & _
                    cTick.Fn(WorkTicket.Fields.Is_Trouble_Ticket) & "," & _
                    cTick.Fn(WorkTicket.Fields.Open_Date) & "," & _
                    cTick.Fn(WorkTicket.Fields.Order_Number) & "," & _
                    cTick.Fn(WorkTicket.Fields.OrganizationGUID) & "," & _
                    cTick.Fn(WorkTicket.Fields.Portal_Request) & "," & _
                    cTick.Fn(WorkTicket.Fields.SiteGUID) & "," & _
                    cTick.Fn(WorkTicket.Fields.SubscriberGUID) & "," & _
                    cTick.Fn(WorkTicket.Fields.SwitchGUID) & "," & _
                    cTick.Fn(WorkTicket.Fields.System_Close_Date) & "," & _
                    cTick.Fn(WorkTicket.Fields.System_Open_Date) & "," & _
                    cTick.Fn(WorkTicket.Fields.TCOGuid) & "," & _
                    cTick.Fn(WorkTicket.Fields.WorkFlowGUID) & ")" & _
                    " VALUES (" & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(workOrderMain.Fields.GUID))) & "," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(workOrderMain.Fields.AccountGUID))) & ",'" & _
                    Replace(drOrder(cWo.Fn(workOrderMain.Fields.Alternate_Order_Number)).ToString, "'", "''") & "'," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(workOrderMain.Fields.BuildingGUID))) & ",'" & _
                    ConvHelper.DateConvert(drOrder(cWo.Fn(workOrderMain.Fields.Close_Date))) & "','" & _
                    Replace(drOrder(cWo.Fn(workOrderMain.Fields.Contact_Name)).ToString, "'", "''") & "','" & _
                    Replace(drOrder(cWo.Fn(workOrderMain.Fields.Contact_Phone)).ToString, "'", "''") & "'," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(workOrderMain.Fields.Created_By_User_GUID))) & ",'" & _
                    drOrder(cWo.Fn(workOrderMain.Fields.Current_Status)).ToString & "','" & _
                    CInt(drOrder(cWo.Fn(workOrderMain.Fields.Current_Time_Frame))) & "','" & _
                    Replace(drOrder(cWo.Fn(workOrderMain.Fields.Description)).ToString, "'", "''") & "','" & _
                    ConvHelper.DateConvert(drOrder(cWo.Fn(workOrderMain.Fields.Due_Date))) & "','" & _
                    drOrder(cWo.Fn(workOrderMain.Fields.IsTroubleTicket)).ToString & "','" & _
                    ConvHelper.DateConvert(drOrder(cWo.Fn(workOrderMain.Fields.Open_Date))) & "','" & _
                    Replace(drOrder(cWo.Fn(workOrderMain.Fields.Order_Number)).ToString, "'", "''") & "'," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(workOrderMain.Fields.OrganizationGUID))) & ",'" & _
                    (Replace(drOrder(cWo.Fn(workOrderMain.Fields.Portal_Request)).ToString, "'", "''")) & "'," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(workOrderMain.Fields.SiteGUID))) & "," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(workOrderMain.Fields.SubscriberGUID))) & "," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(workOrderMain.Fields.SwitchGUID))) & ",'" & _
                    ConvHelper.DateConvert(drOrder(cWo.Fn(workOrderMain.Fields.System_Close_Date))) & "','" & _
                    ConvHelper.DateConvert(drOrder(cWo.Fn(workOrderMain.Fields.System_Open_Date))) & "'," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(workOrderMain.Fields.TCOGuid))) & "," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(workOrderMain.Fields.WorkFlowGUID))) & ")"


                Dim sqlCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(InsertSQL, dbConn)
                sqlCommand.Transaction = cTran
                Dim rowsAdded As Int32 = sqlCommand.ExecuteNonQuery
                ' ExecuteNonQuery returns the affected row count. The implicit Integer-to-Boolean
                ' conversion treats any nonzero count as success and 0 as failure, which the
                ' caller turns into an exception.
                If (rowsAdded) Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' Counts the source work orders that share this row's order number, passing the number
            ''' as a parameter. A count of 0 or 1 leaves the row alone. A count above 1 suffixes
            ''' every such row, the first one included, because the count comes from the unchanged
            ''' source table rather than from rows already renamed.
            ''' </summary>
            Private Shared Sub checkDupworkOrderNumber(ByRef drOrder As DataRow, ByVal dbconn As SqlClient.SqlConnection)
                Dim cWo As WorkOrderMain = New workOrderMain
                Dim sSql As String = "SELECT COUNT(*) FROM " & cWo.TableName & " WHERE " & cWo.Fn(WorkOrderMain.Fields.Order_Number) & " = @OrderNumber"
                Dim sqlCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(sSql, dbconn)
                sqlCommand.Parameters.AddWithValue("@OrderNumber", drOrder(cWo.Fn(WorkOrderMain.Fields.Order_Number)).ToString)
                Dim cnt As Integer = CType(sqlCommand.ExecuteScalar, Integer)
                If (cnt > 1) Then
                    ' Str puts a leading space before a positive number, so order "100" with the
                    ' counter at 7 becomes "100 7". The DataRow is a reference, so the caller's
                    ' row sees the change.
                    drOrder(cWo.Fn(WorkOrderMain.Fields.Order_Number)) = drOrder(cWo.Fn(WorkOrderMain.Fields.Order_Number)).ToString & Str(m_AddOnNumber)
                    m_AddOnNumber = m_AddOnNumber + 1
                End If

            End Sub

            ''' <summary>
            ''' Copies every work order work center association into the ticket work center table
            ''' inside the transaction. It uses the same fill-then-insert loop as ConvertWorkOrders
            ''' but does no duplicate handling.
            ''' </summary>
            Private Shared Sub ConvertWorkCenters(ByRef cTran As SqlClient.SqlTransaction, ByRef dbConn As SqlClient.SqlConnection)
                Dim cTick As WorkTicketWorkCenterAssoc = New WorkTicketWorkCenterAssoc
                Dim cWo As WorkOrderWorkCenterAssoc = New WorkOrderWorkCenterAssoc
                Dim Errors As Integer = 0

                Dim sSql As String = "Select * from " & cWo.TableName
                Dim sqlCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(sSql, dbConn)
                sqlCommand.Transaction = cTran
                Dim ticketTable As DataTable = New DataTable
                Dim adpTickets As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
                adpTickets.SelectCommand = sqlCommand
                adpTickets.Fill(ticketTable)
                For Each newRow As DataRow In ticketTable.Rows
                    If (Not InsertNewWorkCenterRow(newRow, cTran, dbConn)) Then
                        Throw New UniqueException("Error adding new work centers during conversion")
                    End If
                Next
            End Sub

            ''' <summary>
            ''' The source OrderGUID becomes WorkTicketGUID, which matches the ticket written
            ''' earlier because tickets keep their work order GUIDs. Time_Frame feeds both the
            ''' Time_Frame and PositionInTimeFrame columns, so a source value of 3 writes 3 to each.
            ''' Time_Frame and Current_Status go through CInt unquoted, so a null in either throws.
            ''' Optional_Stop is written as the literal 'True' or 'False'. Notes and AttnMsg go
            ''' through ConvHelper.StringConvert with no quotes added here.
            ''' </summary>
            Private Shared Function InsertNewWorkCenterRow(ByVal drOrder As DataRow, ByVal ctran As SqlClient.SqlTransaction, ByVal dbConn As SqlClient.SqlConnection) As Boolean
                Dim cWo As WorkOrderWorkCenterAssoc = New WorkOrderWorkCenterAssoc
                Dim cTick As WorkTicketWorkCenterAssoc = New WorkTicketWorkCenterAssoc
                Dim sSql As String = "INSERT INTO " & cTick.TableName & "(" & cTick.Fn( _
                    WorkTicketWorkCenterAssoc.Fields.GUID) & "," & cTick.Fn( _
                    WorkTicketWorkCenterAssoc.Fields.WorkTicketGUID) & "," & cTick.Fn( _
                    WorkTicketWorkCenterAssoc.Fields.Time_Frame) & "," & cTick.Fn( _
                    WorkTicketWorkCenterAssoc.Fields.WorkCenterGUID) & "," & cTick.Fn( _
                    WorkTicketWorkCenterAssoc.Fields.Current_Status) & "," & cTick.Fn( _
                    WorkTicketWorkCenterAssoc.Fields.Notes) & "," & cTick.Fn( _
                    WorkTicketWorkCenterAssoc.Fields.PositionInTimeFrame) & "," & cTick.Fn( _
                    WorkTicketWorkCenterAssoc.Fields.SentToUserGUID) & "," & cTick.Fn( _
                    WorkTicketWorkCenterAssoc.Fields.Optional_Stop) & "," & _
                     cTick.Fn(WorkTicketWorkCenterAssoc.Fields.Attention_Message) & _
                    ") VALUES (" & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(WorkOrderWorkCenterAssoc.Fields.GUID))) & "," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(WorkOrderWorkCenterAssoc.Fields.OrderGUID))) & "," & _
                    CInt(drOrder(cWo.Fn(WorkOrderWorkCenterAssoc.Fields.Time_Frame))) & "," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(WorkOrderWorkCenterAssoc.Fields.WorkCenterGUID))) & "," & _
                    CInt(drOrder(cWo.Fn(WorkOrderWorkCenterAssoc.Fields.Current_Status))) & "," & _
                    ConvHelper.StringConvert(drOrder(cWo.Fn(WorkOrderWorkCenterAssoc.Fields.Notes))) & "," & _
                    CInt(drOrder(cWo.Fn(WorkOrderWorkCenterAssoc.Fields.Time_Frame))) & "," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(WorkOrderWorkCenterAssoc.Fields.SentToUserGUID))) & ",'" & _
                     CBool(drOrder(cWo.Fn(WorkOrderWorkCenterAssoc.Fields.Optional_Stop))).ToString & "'," & _
                     ConvHelper.StringConvert(drOrder(cWo.Fn(WorkOrderWorkCenterAssoc.Fields.AttnMsg))) & _
                     ")"
                Dim sqlCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(sSql, dbConn)
                sqlCommand.Transaction = ctran
                Dim rowsAdded As Integer = sqlCommand.ExecuteNonQuery
                If (rowsAdded) Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' Handles data fields whose IsComponent is 'FALSE' and leaves component rows to
            ''' ConvertWorkComponents. Each row needs a custom field definition, found by name or
            ''' created on the fly. Each row then yields a field row followed by a position row that
            ''' points to it. The source table name is written literally as WorkOrderDataField
            ''' rather than taken from cWo.
            ''' </summary>
            Private Shared Sub ConvertWorkFields(ByRef cTran As SqlClient.SqlTransaction, ByRef dbConn As SqlClient.SqlConnection)
                Dim cTick As WorkTicketField = New WorkTicketField
                Dim cWo As WorkOrderDataField = New View.WorkOrderDataField
                Dim Errors As Integer = 0

                Dim customFieldDictionary As Dictionary(Of String, Guid) = New Dictionary(Of String, Guid)
                ' Loaded once before the loop. AddNewCustomField adds to this same dictionary, so
                ' a later row with a name seen earlier reuses that GUID instead of inserting
                ' again.
                LoadCustomFieldDictionary(customFieldDictionary, dbConn)

                Dim sSql As String = "Select * from WorkOrderDataField WHERE " & cWo.Fn(View.WorkOrderDataField.Fields.IsComponent) & " = 'FALSE'"
                Dim sqlCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(sSql, dbConn)
                sqlCommand.Transaction = cTran
                Dim ticketTable As DataTable = New DataTable
                Dim adpTickets As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
                adpTickets.SelectCommand = sqlCommand
                adpTickets.Fill(ticketTable)
                For Each newRow As DataRow In ticketTable.Rows
                    If (Not InsertNewFieldRow(newRow, cTran, dbConn, customFieldDictionary)) Then
                        Throw New UniqueException("Error adding new custom field rows during conversion")
                    End If
                    If (Not InsertNewFieldPositionRow(newRow, cTran, dbConn, customFieldDictionary)) Then
                        Throw New UniqueException("Error adding new field position rows during conversion.")
                    End If
                Next
            End Sub
            ''' <summary>
            ''' preload the custom field dictionary with existing custom fields so we don't start duplicating them
            ''' </summary>
            ''' <param name="cfDictionary"></param>
            ''' <param name="dbConn"></param>
            ''' <remarks></remarks>
            Private Shared Sub LoadCustomFieldDictionary(ByRef cfDictionary As Dictionary(Of String, Guid), ByVal dbConn As SqlClient.SqlConnection)
                ' A command on dbConn without the pending transaction would be rejected by
                ' SqlClient, so the definitions are read on this separate connection.
                ' Dictionary.Add throws if two existing definitions share a name, which aborts the
                ' conversion before any field rows are inserted.
                Dim cField As WorkFlowCustomField = New WorkFlowCustomField
                Dim cnnew As SqlClient.SqlConnection = New SqlClient.SqlConnection(dbConn.ConnectionString)
                cnnew.Open()
                Try
                Dim iSQL As String = "SELECT " & cField.Fn(WorkFlowCustomField.Fields.Field_Name) & "," & _
                                cField.Fn(WorkFlowCustomField.Fields.GUID) & " FROM " & cField.TableName
                Dim cmdInfo As SqlClient.SqlCommand = New SqlClient.SqlCommand(iSQL, cnnew)
                Dim sqlDR As SqlClient.SqlDataReader = cmdInfo.ExecuteReader
                While (sqlDR.Read)
                    ' sqlDR(1) is converted to Guid implicitly. Keys use the dictionary's default
                    ' case-sensitive comparer, so "Color" and "color" count as different fields
                    ' here and in GetCustomFieldGUID.
                    cfDictionary.Add(sqlDR(0).ToString, sqlDR(1))
                End While
                sqlDR.Close()
                Finally
                    cnnew.Close()
                End Try
            End Sub

            ''' <summary>
            ''' Writes the position row with the data field's own GUID as both its GUID and its
            ''' TicketFieldGUID. It therefore references the WorkTicketField row that
            ''' InsertNewFieldRow inserted under that same GUID, and must run after it for the same
            ''' source row. FieldPosition goes through CInt, so a null position throws.
            ''' </summary>
            Private Shared Function InsertNewFieldPositionRow(ByVal drOrder As DataRow, ByVal cTran As SqlClient.SqlTransaction, ByVal dbConn As SqlClient.SqlConnection, ByRef cfDictionary As Dictionary(Of String, Guid)) As Boolean
                Dim cTick As WorkTicketFieldPosition = New WorkTicketFieldPosition
                Dim cWo As WorkOrderDataField = New View.WorkOrderDataField
                Dim sSql As String = "INSERT INTO " & cTick.TableName & "(" & cTick.Fn( _
                    WorkTicketFieldPosition.Fields.GUID) & "," & cTick.Fn( _
                    WorkTicketFieldPosition.Fields.TicketWorkCenterGUID) & "," & cTick.Fn( _
                    WorkTicketFieldPosition.Fields.TicketFieldGUID) & "," & cTick.Fn( _
                    WorkTicketFieldPosition.Fields.FieldPosition) & _
                    ") VALUES (" & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(WorkOrderDataField.Fields.GUID))) & "," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(WorkOrderDataField.Fields.OrderWorkCenterGUID))) & "," & _
                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(WorkOrderDataField.Fields.GUID))) & "," & _
                    CInt(drOrder(cWo.Fn(WorkOrderDataField.Fields.FieldPosition))) & _
                    ")"
                Dim sqlCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(sSql, dbConn)
                sqlCommand.Transaction = cTran
                Dim rowsAdded As Integer = sqlCommand.ExecuteNonQuery
                If (rowsAdded) Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' Inserts the WorkTicketField row keyed by the data field's GUID, linked to the ticket
            ''' through OrderGUID and to the ticket work center through OrderWorkCenterGUID.
            ''' Required is the negation of IsOptional written as a quoted literal: IsOptional True
            ''' gives 'False', and False gives 'True'. A null IsOptional makes CBool throw.
            ''' </summary>
            Private Shared Function InsertNewFieldRow(ByVal drOrder As DataRow, ByVal cTran As SqlClient.SqlTransaction, ByVal dbConn As SqlClient.SqlConnection, ByRef cfDictionary As Dictionary(Of String, Guid)) As Boolean
                Dim cTick As WorkTicketField = New WorkTicketField
                Dim cWo As WorkOrderDataField = New View.WorkOrderDataField
                ' Resolved before the SQL is built because it may insert a new custom field
                ' definition and extend the dictionary.
                Dim customFieldGUID As String = GetCustomFieldGUID(cfDictionary, drOrder)
                Dim sSql As String = "Insert INTO " & cTick.TableName & "(" & cTick.Fn(WorkTicketField.Fields.GUID) & "," & cTick.Fn( _
                                         WorkTicketField.Fields.WorkTicketGUID) & "," & cTick.Fn( _
                                         WorkTicketField.Fields.WorkFlowCustomFieldGUID) & "," & cTick.Fn( _
                                         WorkTicketField.Fields.WorkTicketWorkCenterGUID) & "," & cTick.Fn( _
                                         WorkTicketField.Fields.Value) & "," & cTick.Fn( _
                                         WorkTicketField.Fields.Required) & ")" & _
                                     " VALUES (" & _
                                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(WorkOrderDataField.Fields.GUID))) & "," & _
                                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(WorkOrderDataField.Fields.OrderGUID))) & "," & _
                                    ConvHelper.GUIDConvert(customFieldGUID) & "," & _
                                    ConvHelper.GUIDConvert(drOrder(cWo.Fn(WorkOrderDataField.Fields.OrderWorkCenterGUID))) & "," & _
                                    ConvHelper.StringConvert(drOrder(cWo.Fn(WorkOrderDataField.Fields.Value))) & ",'" & _
                                    (Not CBool(drOrder(cWo.Fn(WorkOrderDataField.Fields.IsOptional)))).ToString & "')"
                Dim sqlComm As SqlClient.SqlCommand = New SqlClient.SqlCommand(sSql, dbConn)
                sqlComm.Transaction = cTran
                Dim rowsAdded As Int32 = sqlComm.ExecuteNonQuery
                If (rowsAdded) Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' Looks up Standard_Field_Name in the dictionary. On a miss it creates the definition
            ''' through AddNewCustomField, which also records it, so only the first data field with
            ''' a given name causes an insert. For example, two rows named "Color" produce one
            ''' definition. The returned string is passed through ConvHelper.GUIDConvert again by
            ''' InsertNewFieldRow.
            ''' </summary>
            Private Shared Function GetCustomFieldGUID(ByRef CustomFieldDict As Dictionary(Of String, Guid), ByVal drField As DataRow) As String
                Dim cWo As View.WorkOrderDataField = New View.WorkOrderDataField
                Dim fieldName As String = drField(cWo.Fn(View.WorkOrderDataField.Fields.Standard_Field_Name)).ToString
                Dim GUIDtmp As String = String.Empty

                If ((CustomFieldDict.ContainsKey(fieldName))) Then
                    GUIDtmp = ConvHelper.GUIDConvert(CustomFieldDict.Item(fieldName))
                Else
                    GUIDtmp = AddNewCustomField(CustomFieldDict, fieldName)
                End If

                Return GUIDtmp.ToString
            End Function

            ''' <summary>
            ''' Creates a text-type custom field in group 'Conversion' with a fresh GUID, passing
            ''' the name as a parameter. It runs on a new connection built from m_DBConnection's
            ''' connection string, outside the conversion transaction, so the definition remains
            ''' even if the conversion later rolls back. On a rerun, LoadCustomFieldDictionary finds
            ''' that definition and it is reused rather than inserted again.
            ''' </summary>
            Private Shared Function AddNewCustomField(ByRef custFieldDict As Dictionary(Of String, Guid), ByVal p_fieldName As String) As String
                Dim cField As WorkFlowCustomField = New WorkFlowCustomField
                Dim newGuid As Guid = Guid.NewGuid
                Dim iSQL As String = "INSERT INTO " & cField.TableName & "(" & cField.Fn(WorkFlowCustomField.Fields.GUID) & "," & cField.Fn(WorkFlowCustomField.Fields.Group_Name) _
                                & "," & cField.Fn(WorkFlowCustomField.Fields.Field_Name) & "," & cField.Fn(WorkFlowCustomField.Fields.Field_Type) & ") VALUES ( " & _
                                ConvHelper.GUIDConvert(newGuid) & ",'Conversion',@FieldName," & CType(WorkFlowCustomField.Type.Text, Byte) & ")"

                Dim cnNew As SqlClient.SqlConnection = New SqlClient.SqlConnection(m_DBConnection.ConnectionString)
                cnNew.Open()
                Try
                Dim cmdInfo As SqlClient.SqlCommand = New SqlClient.SqlCommand(iSQL, cnNew)
                cmdInfo.Parameters.AddWithValue("@FieldName", p_fieldName)
                ' A zero row count throws and leaves the dictionary unchanged. The dictionary
                ' gains the name only after the insert reports a row.
                If (cmdInfo.ExecuteNonQuery()) Then
                    custFieldDict.Add(p_fieldName, newGuid)
                Else
                    Throw New UniqueException("Could not add custom field, please call your support team.")
                End If
                Finally
                    ' Closes the connection on both success and failure, so each new definition
                    ' holds a connection only for the single insert.
                    cnNew.Close()
                End Try
                cnNew = Nothing
                Return newGuid.ToString
            End Function

            ''' <summary>
            ''' Counterpart of ConvertWorkFields for rows whose IsComponent is 'TRUE'. Each row
            ''' becomes a data component row plus a position row that shares its GUID. Components
            ''' are identified by a fixed numeric type from GetComponentID, so no custom field
            ''' definitions are read or created here.
            ''' </summary>
            Private Shared Sub ConvertWorkComponents(ByRef cTran As SqlClient.SqlTransaction, ByRef dbConn As SqlClient.SqlConnection)
                Dim cTick As WorkTicketDataComponent = New WorkTicketDataComponent
                Dim cWo As WorkOrderDataField = New View.WorkOrderDataField
                Dim Errors As Integer = 0
                Dim sSql As String = "Select * from WorkOrderDataField WHERE " & cWo.Fn(View.WorkOrderDataField.Fields.IsComponent) & " = 'TRUE'"
                Dim sqlCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(sSql, dbConn)
                sqlCommand.Transaction = cTran
                Dim ticketTable As DataTable = New DataTable
                Dim adpTickets As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter
                adpTickets.SelectCommand = sqlCommand
                adpTickets.Fill(ticketTable)
                For Each newRow As DataRow In ticketTable.Rows
                    If (Not InsertNewComponentRow(newRow, cTran, dbConn)) Then
                        Throw New UniqueException("Error adding new tickets during conversion")
                    End If
                    If (Not InsertNewComponentPositionRow(newRow, cTran, dbConn)) Then
                        Throw New UniqueException("Error adding new field position rows during conversion.")
                    End If
                Next
            End Sub
            ''' <summary>
            ''' Insert a new component position row
            ''' </summary>
            ''' <param name="drComponentPosition"></param>
            ''' <param name="cTran"></param>
            ''' <param name="dbConn"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Private Shared Function InsertNewComponentPositionRow(ByVal drComponentPosition As DataRow, ByVal cTran As SqlClient.SqlTransaction, ByVal dbConn As SqlClient.SqlConnection) As Boolean
                ' Like field positions, this row reuses the source GUID for both its GUID and its
                ' TicketDataComponentGUID. It points at the component row that
                ' InsertNewComponentRow inserted just before under that GUID, so the call order in
                ' ConvertWorkComponents must stay.
                Dim cTick As WorkTicketDataComponentPosition = New WorkTicketDataComponentPosition
                Dim cWo As WorkOrderDataField = New View.WorkOrderDataField
                Dim sSql As String = "INSERT INTO " & cTick.TableName & "(" & cTick.Fn( _
                    WorkTicketDataComponentPosition.Fields.GUID) & "," & cTick.Fn( _
                    WorkTicketDataComponentPosition.Fields.TicketWorkCenterGUID) & "," & cTick.Fn( _
                    WorkTicketDataComponentPosition.Fields.TicketDataComponentGUID) & "," & cTick.Fn( _
                    WorkTicketDataComponentPosition.Fields.FieldPosition) & _
                    ") VALUES (" & _
                    ConvHelper.GUIDConvert(drComponentPosition(cWo.Fn(WorkOrderDataField.Fields.GUID))) & "," & _
                    ConvHelper.GUIDConvert(drComponentPosition(cWo.Fn(WorkOrderDataField.Fields.OrderWorkCenterGUID))) & "," & _
                    ConvHelper.GUIDConvert(drComponentPosition(cWo.Fn(WorkOrderDataField.Fields.GUID))) & "," & _
                    CInt(drComponentPosition(cWo.Fn(WorkOrderDataField.Fields.FieldPosition))) & _
                    ")"
                Dim sqlCommand As SqlClient.SqlCommand = New SqlClient.SqlCommand(sSql, dbConn)
                sqlCommand.Transaction = cTran
                Dim rowsAdded As Integer = sqlCommand.ExecuteNonQuery
                If (rowsAdded) Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' Uses the same column layout as InsertNewFieldRow, except the custom field GUID is
            ''' replaced by a WorkFlowDataComponentID number written unquoted. Required is again the
            ''' inverse of IsOptional, so IsOptional True writes 'False'.
            ''' </summary>
            Private Shared Function InsertNewComponentRow(ByVal drComponent As DataRow, ByVal cTran As SqlClient.SqlTransaction, ByVal dbConn As SqlClient.SqlConnection) As Boolean
                Dim cTick As WorkTicketDataComponent = New WorkTicketDataComponent
                Dim cWo As WorkOrderDataField = New View.WorkOrderDataField
                ' Standard_Field_Name selects the component type. A name that GetComponentID does
                ' not list yields 0.
                Dim componentID As Byte = GetComponentID(drComponent(cWo.Fn(View.WorkOrderDataField.Fields.Standard_Field_Name)).ToString)
                Dim sSql As String = "Insert INTO " & cTick.TableName & "(" & cTick.Fn(WorkTicketDataComponent.Fields.GUID) & "," & cTick.Fn( _
                                         WorkTicketDataComponent.Fields.WorkTicketGUID) & "," & cTick.Fn( _
                                         WorkTicketDataComponent.Fields.WorkFlowDataComponentID) & "," & cTick.Fn( _
                                         WorkTicketDataComponent.Fields.WorkTicketWorkCenterGUID) & "," & cTick.Fn( _
                                         WorkTicketDataComponent.Fields.Value) & "," & cTick.Fn( _
                                         WorkTicketDataComponent.Fields.Required) & ")" & _
                                     " VALUES (" & _
                                    ConvHelper.GUIDConvert(drComponent(cWo.Fn(View.WorkOrderDataField.Fields.GUID))) & "," & _
                                    ConvHelper.GUIDConvert(drComponent(cWo.Fn(View.WorkOrderDataField.Fields.OrderGUID))) & "," & _
                                    componentID & "," & _
                                    ConvHelper.GUIDConvert(drComponent(cWo.Fn(View.WorkOrderDataField.Fields.OrderWorkCenterGUID))) & "," & _
                                    ConvHelper.StringConvert(drComponent(cWo.Fn(View.WorkOrderDataField.Fields.Value))) & ",'" & _
                                    (Not CBool(drComponent(cWo.Fn(View.WorkOrderDataField.Fields.IsOptional)))).ToString & "')"
                Dim sqlComm As SqlClient.SqlCommand = New SqlClient.SqlCommand(sSql, dbConn)
                sqlComm.Transaction = cTran

                Dim rowsAdded As Integer = sqlComm.ExecuteNonQuery
                If (rowsAdded) Then
                    Return True
                Else
                    Return False
                End If
            End Function

            ''' <summary>
            ''' Maps the four source component names to woDataComponents.componentType values. Any
            ''' other name matches no Case, which leaves componentID at the enum's default of 0, so
            ''' 0 is returned instead of an error. CByte throws an overflow if the chosen value does
            ''' not fit in 0 to 255.
            ''' </summary>
            Private Shared Function GetComponentID(ByVal ComponentName As String) As Byte
                Dim componentID As woDataComponents.componentType

                Select Case ComponentName
                    Case "SetDevice"
                        componentID = woDataComponents.componentType.Set_Device
                    Case "Subscriber"
                        componentID = woDataComponents.componentType.Subscriber
                    Case "Circuit"
                        componentID = woDataComponents.componentType.Circuit
                    Case "Account"
                        componentID = woDataComponents.componentType.Account
                End Select

                Return CByte(componentID)
            End Function
        End Class
    End Class
End Namespace
