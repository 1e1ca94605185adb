' Extends the work order data-access class with helpers for three jobs: linking related records to
' a work order, numbering and importing orders, and the custom business-object actions that load,
' display and save an order with its workflow, activity history and creator. For related records,
' CheckForRelatedRecords reads component GUIDs from a package row, a Find function writes a scalar
' SELECT for each component, GetNumberName runs it to get a display name, and BuildRelatedRecord
' passes the result to a new WorkOrder's Do_AssignComponent. Sub-order numbering pairs
' FindSubOrderNumbersCommand, which lists existing numbers in sorted order, with
' CreateSubOrderNumber and IncreaseSubOrderNumber, which choose the next free two-digit suffix.
' The custom actions share the model state hash table: the select step fills its DataSet first,
' and later steps read that DataSet and write display values back into the same table.
Option Explicit On
Option Strict On
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Core.Business
Imports System.Data.Common
Imports System.Text
Imports Unique.CoreBase
Imports Unique.CoreBase.DTO
Imports Unique.CoreBase.DTO.Table
Imports Unique.CoreBase.DTO.Transfer
Imports Unique.CAIRS.Common
Partial Public Class WorkOrderMain
    Inherits DAOBase

    ''' <summary>
    ''' Loads WorkOrderWorkCenterAssoc rows whose order GUID column matches a given GUID; the base
    ''' loader does the work and this class only names the column to search.
    ''' </summary>
    Private Class CmdLoadOrderWorkCenterAssocList
        Inherits Unique.CoreBase.Root.DAOCore.DAODataCommand.DataLoaderByGUID(Of Unique.CAIRS.Common.Schema.WorkOrderWorkCenterAssoc)

        ''' <summary>
        ''' Every constructor calls InitCommand after the base constructor has run, so the command
        ''' is set up the same way whichever connection source is passed in.
        ''' </summary>
        Public Sub New()
            MyBase.InitCommand()
        End Sub

        Public Sub New(ByVal eArgs As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
            MyBase.New(eArgs)
            MyBase.InitCommand()
        End Sub

        Public Sub New(ByVal p_daoHelper As Unique.CoreBase.Root.DAOCore.IDAOManager)
            MyBase.New(p_daoHelper)
            MyBase.InitCommand()
        End Sub

        Public Sub New(ByVal p_cnx As Unique.CoreBase.Root.DAOCore.IConnectionManager)
            MyBase.New(p_cnx)
            MyBase.InitCommand()
        End Sub

        ''' <summary>
        ''' Gives the base loader the OrderGUID column of WorkOrderWorkCenterAssoc as the field to
        ''' match against the search GUID.
        ''' </summary>
        Protected Overrides ReadOnly Property FnSearchGuid() As String
            Get
                Return MyBase.Sch.Fn(Unique.CAIRS.Common.Schema.WorkOrderWorkCenterAssoc.Fields.OrderGUID, False)
            End Get
        End Property

    End Class

#Region "Private Sub-Class: FixBilledAssignmentRelatedRecordUpdateCommand"

    ''' <summary>
    ''' Update command for WorkOrderRelatedRecords
    ''' </summary>
    Private Class FixBilledAssignmentRelatedRecordUpdateCommand
        Inherits Unique.Utilities.BaseClass.DisposableBase

#Region "Private Members and Constants"

        ''' <summary>
        ''' Update command
        ''' </summary>
        Private m_dbUpdateCommand As DbCommand

        ''' <summary>
        ''' Position of Billing Assignment Guid Parameter in the UPDATE command
        ''' </summary>
        Private mc_posParamBASGuid As Integer = 0

        ''' <summary>
        ''' Position of the Guid Parameter in the UPDATE command
        ''' </summary>
        Private mc_posParamGuid As Integer = 1

#End Region

#Region "Public Constructor"

        ''' <summary>
        ''' Public constuctor
        ''' </summary>
        Public Sub New(ByVal schRelated As Unique.CAIRS.Common.Schema.WorkOrderRelatedRecords, ByVal helperDAO As Unique.CAIRS.DAO.DAOHelper)
            ' Builds one parameterized UPDATE that sets the billed assignment GUID of the related
            ' record with a given GUID. Guid.Empty is only a placeholder that creates each
            ' parameter with the Guid type; callers replace both values through the setter methods
            ' before running UpdateCommand, so one command can be reused for many rows.
            MyBase.New()

            Dim bldrCommand As New DAOHelper.DAOCommandBuilder(helperDAO)
            Dim strFnBillingAssignmentGuid As String = schRelated.Fn(Unique.CAIRS.Common.Schema.WorkOrderRelatedRecords.Fields.BilledAssignmentGUID, False)
            Dim strFnGuid As String = schRelated.Fn(Unique.CAIRS.Common.Schema.WorkOrderRelatedRecords.Fields.GUID, False)
            bldrCommand.AddRawSQLText("UPDATE ")
            bldrCommand.AddRawSQLText(schRelated.TableName)
            bldrCommand.AddRawSQLText(" SET ")
            ' The SET expression is added first, so its parameter sits at index 0, which is where
            ' mc_posParamBASGuid points; swapping the SET and WHERE calls would make each setter
            ' write into the other parameter.
            bldrCommand.AddSQLExpression(strFnBillingAssignmentGuid, "=", System.Guid.Empty, System.Data.DbType.Guid)

            bldrCommand.AddRawSQLText(" WHERE ")
            ' The WHERE parameter is added second, at index 1, matching mc_posParamGuid.
            bldrCommand.AddSQLExpression(strFnGuid, "=", System.Guid.Empty, System.Data.DbType.Guid)

            m_dbUpdateCommand = bldrCommand.BuildDbCommand(True)
        End Sub

#End Region

#Region "UpdateCommand"

        ''' <summary>
        ''' Returns the data command
        ''' </summary>
        Public ReadOnly Property UpdateCommand() As DbCommand
            Get
                Return m_dbUpdateCommand
            End Get
        End Property

        ''' <summary>
        ''' Chooses the row to update by filling the WHERE parameter.
        ''' </summary>
        Public Sub SetGuidParameter(ByVal newValue As Guid)
            Me.UpdateCommand.Parameters(Me.mc_posParamGuid).Value = newValue
        End Sub

        ''' <summary>
        ''' Sets the value written into the billed assignment column.
        ''' </summary>
        Public Sub SetBilledAssignmentGuidParameter(ByVal newValue As Guid)
            Me.UpdateCommand.Parameters(Me.mc_posParamBASGuid).Value = newValue
        End Sub

#End Region

        ''' <summary>
        ''' Disposes the command built in the constructor and clears the field, so a second dispose
        ''' finds Nothing and does no further work.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            If m_dbUpdateCommand IsNot Nothing Then
                Me.m_dbUpdateCommand.Dispose()
                Me.m_dbUpdateCommand = Nothing
            End If
        End Sub

    End Class

#End Region

    ''' <summary>
    ''' Creates one related-record link for each non-empty component GUID in the package row,
    ''' checking circuits, authorization codes, cell phones, set devices, AS5300 sets and Cisco sets
    ''' in that order, so one row can yield from zero to six links. Each link's display name comes
    ''' from a lookup query and is an empty string when that lookup throws.
    ''' </summary>
    Private Sub CheckForRelatedRecords(workOrderGUID As Guid, drPackage As DataRow)
        Dim RelatedRecordType As String
        Dim RelatedRecordGUID As Guid
        Dim displayName As String

        If GuidHelper.ObjectToGuid(drPackage(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.CircuitGUID.ToString)) <> Guid.Empty Then
            RelatedRecordType = "Circuits"
            RelatedRecordGUID = GuidHelper.ObjectToGuid(drPackage(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.CircuitGUID.ToString))
            displayName = GetNumberName(FindCircuit(RelatedRecordGUID))

            BuildRelatedRecord(workOrderGUID, RelatedRecordGUID, RelatedRecordType, displayName)
        End If

        If GuidHelper.ObjectToGuid(drPackage(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.AuthCodeGUID.ToString)) <> Guid.Empty Then
            RelatedRecordType = "AuthCodes"
            RelatedRecordGUID = GuidHelper.ObjectToGuid(drPackage(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.AuthCodeGUID.ToString))
            displayName = GetNumberName(FindAuthCode(RelatedRecordGUID))

            BuildRelatedRecord(workOrderGUID, RelatedRecordGUID, RelatedRecordType, displayName)
        End If

        If GuidHelper.ObjectToGuid(drPackage(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.CellPhoneGUID.ToString)) <> Guid.Empty Then
            RelatedRecordType = "CellPhones"
            RelatedRecordGUID = GuidHelper.ObjectToGuid(drPackage(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.CellPhoneGUID.ToString))
            displayName = GetNumberName(FindCellPhone(RelatedRecordGUID))

            BuildRelatedRecord(workOrderGUID, RelatedRecordGUID, RelatedRecordType, displayName)
        End If

        If GuidHelper.ObjectToGuid(drPackage(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.SetMainGUID.ToString)) <> Guid.Empty Then
            RelatedRecordType = "SetDevices"
            RelatedRecordGUID = GuidHelper.ObjectToGuid(drPackage(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.SetMainGUID.ToString))
            displayName = GetNumberName(FindSetMain(RelatedRecordGUID))

            BuildRelatedRecord(workOrderGUID, RelatedRecordGUID, RelatedRecordType, displayName)
        End If

        ' These two columns are read by literal name rather than through the schema fields used
        ' above, so the package row must contain columns with exactly these names.
        If GuidHelper.ObjectToGuid(drPackage("AS5300PhoneGUID")) <> Guid.Empty Then
            RelatedRecordType = "AS5300Sets"
            RelatedRecordGUID = GuidHelper.ObjectToGuid(drPackage("AS5300PhoneGUID"))
            displayName = GetNumberName(FindAS5300(RelatedRecordGUID))

            BuildRelatedRecord(workOrderGUID, RelatedRecordGUID, RelatedRecordType, displayName)
        End If

        If GuidHelper.ObjectToGuid(drPackage("CiscoPhoneGUID")) <> Guid.Empty Then
            RelatedRecordType = "CiscoSets"
            RelatedRecordGUID = GuidHelper.ObjectToGuid(drPackage("CiscoPhoneGUID"))
            displayName = GetNumberName(FindCisco(RelatedRecordGUID))

            BuildRelatedRecord(workOrderGUID, RelatedRecordGUID, RelatedRecordType, displayName)
        End If

    End Sub

    ''' <summary>
    ''' Runs a scalar query through a new general DAO manager and returns the first column of the
    ''' first row as a string. Any exception from building, executing or converting is caught and
    ''' returned as an empty string, so callers never see a lookup failure.
    ''' </summary>
    Private Function GetNumberName(queryString As String) As String
        ' run this command, return a string
        Try
            Dim result As String = ""
            Dim dao As Unique.CoreBase.Root.DAOCore.IDAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
            Dim commandBuilder As ICommandBuilder = dao.CreateCommandBuilder()
            commandBuilder.Append(queryString)
            ' The Using block disposes the command as soon as the scalar has been read.
            Using cmd As DbCommand = commandBuilder.BuildDbCommand(True)
                result = StringManip.ObjectToCStr(dao.ExecutionManager.ExecuteScalar(cmd))
            End Using
            Return result
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Each Find function only builds SQL text and does not run it; GetNumberName executes it. The
    ''' GUID is written into the WHERE clause as a quoted literal in the hyphenated form produced by
    ''' Guid.ToString, and the 2400 passed to the StringBuilder is only its starting capacity.
    ''' </summary>
    Private Function FindCircuit(circuitGUID As Guid) As String
        Dim sbString As New System.Text.StringBuilder(2400)
        Dim schCircuit As New Unique.DTO.Table.Circuit.SchemaName()

        sbString.Append(String.Format("SELECT {0} FROM {1} WHERE {2}='{3}' ", schCircuit.FnCircuitName(True), schCircuit.TableOrViewName(), schCircuit.FnGUID(True), circuitGUID))

        Return sbString.ToString

    End Function

    Private Function FindCellPhone(cellPhoneMainGUID As Guid) As String
        Dim sbString As New System.Text.StringBuilder(2400)
        Dim schCellPhone As New Unique.DTO.Table.CellPhoneMain.SchemaName

        sbString.Append(String.Format("SELECT {0} FROM {1} WHERE {2}='{3}' ", schCellPhone.FnTelephoneNumber(True), schCellPhone.TableOrViewName(), schCellPhone.FnGUID(True), cellPhoneMainGUID))

        Return sbString.ToString

    End Function

    Private Function FindAuthCode(authCodeGUID As Guid) As String
        Dim sbString As New System.Text.StringBuilder(2400)
        Dim schAuthCode As New Unique.DTO.Table.AuthorizationCode.SchemaName

        sbString.Append(String.Format("SELECT {0} FROM {1} WHERE {2}='{3}' ", schAuthCode.FnAuthorizationCode(True), schAuthCode.TableOrViewName(), schAuthCode.FnGUID(True), authCodeGUID))

        Return sbString.ToString

    End Function

    ''' <summary>
    ''' Reads the directory number from a view rather than a table, matching the view's GUID column
    ''' against the set GUID; FindCisco below does the same with the Cisco view.
    ''' </summary>
    Private Function FindSetMain(setMainGUID As Guid) As String
        Dim sbString As New System.Text.StringBuilder(2400)
        Dim schSet As New Unique.DTO.View.PrimaryNumberOnSet.SchemaName

        sbString.Append(String.Format("SELECT {0} FROM {1} WHERE {2}='{3}' ", schSet.FnDirectoryNumber(True), schSet.TableOrViewName(), schSet.FnGUID(True), setMainGUID))

        Return sbString.ToString

    End Function

    Private Function FindAS5300(AS5300PhoneGUID As Guid) As String
        Dim sbString As New System.Text.StringBuilder(2400)
        Dim schAS5300 As New Unique.DTO.Table.AS5300Phone.SchemaName

        sbString.Append(String.Format("SELECT {0} FROM {1} WHERE {2}='{3}' ", schAS5300.FnUserDirectoryNumber(True), schAS5300.TableOrViewName(), schAS5300.FnGUID(True), AS5300PhoneGUID))

        Return sbString.ToString

    End Function

    Private Function FindCisco(ciscoPhoneGUID As Guid) As String
        Dim sbString As New System.Text.StringBuilder(2400)
        Dim schCisco As New Unique.DTO.View.PrimaryNumberOnSetCisco.SchemaName

        sbString.Append(String.Format("SELECT {0} FROM {1} WHERE {2}='{3}' ", schCisco.FnDirectoryNumber(True), schCisco.TableOrViewName(), schCisco.FnGUID(True), ciscoPhoneGUID))

        Return sbString.ToString

    End Function

    ''' <summary>
    ''' Assigns one component to a work order. The order GUID, component GUID, component type and
    ''' display name go into a model state under the action key WorkOrder.INSERT.ASSIGNCOMPONENT,
    ''' and that state is passed with the current user's privileges to a new WorkOrder instance. The
    ''' hash keys must match the names Do_AssignComponent reads, and a separate WorkOrder is created
    ''' for every component.
    ''' </summary>
    Private Sub BuildRelatedRecord(ByVal workOrderGUID As Guid, ByVal recGUID As Guid,
                                   ByVal recType As String, ByVal recName As String)

        Dim assignModelState As New Unique.Utilities.ModelState("WorkOrder.INSERT.ASSIGNCOMPONENT")
        Dim workOrderDao As WorkOrder

        workOrderDao = New WorkOrder

        assignModelState.HashTable.Add("WorkOrderGUID", workOrderGUID)
        assignModelState.HashTable.Add("ComponentRecordGUID", recGUID)
        assignModelState.HashTable.Add("Component", recType)
        assignModelState.HashTable.Add("ComponentName", recName)

        workOrderDao.Do_AssignComponent(assignModelState, m_UserPrivs)

    End Sub

    ''' <summary>
    ''' Finds the workflow configured for the row's package by matching the package GUID from the
    ''' row against the GUID column of ConfigurationPackage, then converting its WorkFlowGUID value
    ''' with GuidHelper.
    ''' </summary>
    Private Function GetWorkFlowGuidFromPackage(ByVal p_daoHelper As DAOHelper,
                                ByVal schPackage As Unique.CAIRS.Common.Schema.View.WorkPackageList,
                                ByVal drPackage As DataRow) As Guid

        GetWorkFlowGuidFromPackage = GuidHelper.ObjectToGuid(ExecuteScalarByRecord(p_daoHelper,
                                                "ConfigurationPackage",
                                                Unique.CAIRS.Common.Schema.ConfigurationPackage.Fields.WorkFlowGUID.ToString,
                                                CType(drPackage(schPackage.Fn(Unique.CAIRS.Common.Schema.View.WorkPackageList.Fields.PackageGUID, False)), Guid),
                                                "GUID", False))
    End Function

    ''' <summary>
    ''' Reads DaysToCompletion from the WorkFlowMain row whose GUID matches and converts the scalar
    ''' with CInt.
    ''' </summary>
    Private Function GetWorkFlow_DaysToCompletion(ByVal p_daoHelper As DAOHelper,
            ByVal WorkFlowGuid As Guid) As Integer

        ' Returns DaysToCompletion exactly as stored; no unit conversion is done
        ' here.
        GetWorkFlow_DaysToCompletion = CInt(ExecuteScalarByRecord(p_daoHelper,
                                              "WorkFlowMain",
                                              Unique.CAIRS.Common.Schema.WorkFlowMain.Fields.DaysToCompletion.ToString,
                                              WorkFlowGuid,
                                              "GUID", False))
    End Function

    ''' <summary>
    ''' Picks the next sub-order number for a project from the numbers returned by
    ''' dcMainOrderCommand. That command must return the numbers sorted ascending in its first
    ''' column, as FindSubOrderNumbersCommand does. Suffixes have two digits, so one project can use
    ''' the numbers 01 through 99.
    ''' </summary>
    Private Function CreateSubOrderNumber(ByVal projectNumber As String, ByVal dcMainOrderCommand As DbCommand, ByVal p_daoHelper As DAOHelper) As String

        Dim dtSubOrders As DataTable
        Dim strOrderNumber1 As String
        Dim strOrderNumber2 As String
        Dim strSubOrderNumber As String

        ' Get ordered list of current sub Ids 
        dtSubOrders = p_daoHelper.FillDataTable(dcMainOrderCommand, "WorkOrderMain", True, False)

        ' Assume its the first one, then bump if 01 already exists.
        ' At this point the sub order could all be "OR" numbers or even contain 01.  If Blank is allowed in the future - the logic would change in this method.
        strOrderNumber1 = projectNumber & "-" & StrDup(2, "0"c)

        ' Starting from project-00 and increasing it once gives project-01, which is returned when
        ' no sub-orders exist and is also the first candidate for the gap search below.
        strOrderNumber1 = IncreaseSubOrderNumber(strOrderNumber1, projectNumber, 2)

        If dtSubOrders.Rows.Count = 0 Then Return strOrderNumber1

        ' The last row holds the highest number in string order. Because suffixes have a fixed
        ' two-digit width, it is also the highest number numerically, so the usual result is that
        ' number plus one: a last row of P-07 gives P-08.
        strOrderNumber2 = dtSubOrders.Rows(dtSubOrders.Rows.Count - 1).Item(0).ToString

        strSubOrderNumber = Mid(strOrderNumber2, projectNumber.Length + 2)

        strOrderNumber2 = IncreaseSubOrderNumber(strOrderNumber2, projectNumber, 2)

        ' An empty result means the last number was 99 or had a suffix that is not a plain
        ' two-digit number, so the method falls back to searching for a gap.
        If strOrderNumber2 <> "" Then
            Return strOrderNumber2
        End If

        ' With 99 or more matching rows, every slot from 01 to 99 may already be used, so the
        ' method throws instead of searching.
        If dtSubOrders.Rows.Count >= 99 Then
            Throw New Exception("No more sub-orders can be created for this project.  The maximum number of sub-orders has been reached.")
        End If

        ' Method 2 ----------------------------
        For Each row In dtSubOrders.Rows
            strOrderNumber2 = CType(row, DataRow).Item(0).ToString
            ' Walks the sorted rows with a candidate that starts at 01 and returns the candidate
            ' at the first row that differs from it, which is the first gap. Example: for rows
            ' P-01, P-02 and P-99, the quick path fails because the last row is 99. P-01 and P-02
            ' match and move the candidate up to P-03; P-99 differs, so P-03 is returned.
            If strOrderNumber2 <> strOrderNumber1 Then
                Return strOrderNumber1
            End If

            strSubOrderNumber = Mid(strOrderNumber2, projectNumber.Length + 2)
            Dim i As Integer = CInt(strSubOrderNumber)
            ' The next candidate is the current row's suffix plus one, padded to two digits.
            strOrderNumber1 = projectNumber & "-" & Format(i + 1, StrDup(2, "0"c))
        Next

        ' Reached only when every row matched in sequence, so the candidate is one past the last
        ' row.
        Return strOrderNumber1

    End Function


    ''' <summary>
    ''' Returns orderNumber with its suffix raised by one, or an empty string when that is not
    ''' possible. The suffix is the text after the project number and its hyphen, and it must be
    ''' numeric, exactly subOrderNumberDigitCount characters long and below all nines. Example:
    ''' project P123 with order P123-07 has suffix 07 and becomes P123-08, while P123-99 and P123-OR
    ''' both return an empty string.
    ''' </summary>
    Private Function IncreaseSubOrderNumber(ByVal orderNumber As String, ByVal projectNumber As String, ByVal subOrderNumberDigitCount As Integer) As String

        Dim subOrder As String = Mid(orderNumber, projectNumber.Length + 2)

        'NOTE: Could add alphabetical possibilities IE A, B, C .... With more logic or aother function
        If Not IsNumeric(subOrder) Then Return ""
        If subOrder.Length <> subOrderNumberDigitCount Then Return ""

        ' IsNumeric accepts two-character text such as 1. or -1 or +1, so the decimal point and
        ' both signs are rejected separately to keep the suffix to digits only.
        If subOrder.Contains(".") Then Return ""
        If subOrder.Contains("-") Then Return ""
        If subOrder.Contains("+") Then Return ""
        If subOrder = StrDup(subOrderNumberDigitCount, "9"c) Then Return ""

        Dim i As Integer = CInt(subOrder)

        ' Format pads the result back to the digit count, so a suffix of 07 plus one becomes 08,
        ' not 8.
        Return projectNumber & "-" & Format(i + 1, StrDup(subOrderNumberDigitCount, "0"c))

    End Function

    ''' <summary>
    ''' Builds a query for every Order_Number that starts with the main order number followed by a
    ''' hyphen, sorted ascending, which is the input CreateSubOrderNumber expects. The LIKE pattern
    ''' is passed as a string parameter rather than written into the SQL text.
    ''' </summary>
    Private Function FindSubOrderNumbersCommand(ByVal mainOrderNumber As String, ByVal p_daoHelper As DAOHelper) As DbCommand

        Dim fldName As String = Unique.CAIRS.Common.Schema.WorkOrderMain.Fields.Order_Number.ToString()

        Dim bldrCommand As New DAOHelper.DAOCommandBuilder(p_daoHelper)

        bldrCommand.AddRawSQLText("SELECT ")
        bldrCommand.AddRawSQLText(fldName)
        bldrCommand.AddRawSQLText(" FROM ")
        bldrCommand.AddRawSQLText("Work_Order_Main")
        bldrCommand.AddRawSQLText(" WHERE ")

        bldrCommand.AddSQLExpression(fldName, " LIKE ", mainOrderNumber & "-%", DbType.String)

        bldrCommand.AddRawSQLText(" ORDER BY ")
        bldrCommand.AddRawSQLText(fldName)

        FindSubOrderNumbersCommand = bldrCommand.BuildDbCommand(True)

    End Function

    ''' <summary>
    ''' Prepares the import form. After the base insert setup runs, the DataSet is read from the
    ''' model state, the order number column of its first table is made non-nullable, and the order
    ''' number, workflow and organization columns are made visible and editable.
    ''' </summary>
    Private Sub Do_ImportInsertBegin(ByVal p_modelState As ModelState)
        MyBase.DoInsertBegin(p_modelState)

        Dim ds As DataSet = p_modelState.GetValueFromHash(Of DataSet)("DataSet")
        Dim table As DataTable = ds.Tables(0)

        Dim sch As Unique.CAIRS.Common.Schema.WorkOrderMain = New Unique.CAIRS.Common.Schema.WorkOrderMain()
        Dim column As System.Data.DataColumn = table.Columns(sch.Fn(Unique.CAIRS.Common.Schema.WorkOrderMain.Fields.Order_Number, False))
        column.AllowDBNull = False

        Me.Do_ImportInsertBegin_ProcessColumns(table, Unique.CAIRS.Common.Schema.WorkOrderMain.Fields.Order_Number,
                                               Unique.CAIRS.Common.Schema.WorkOrderMain.Fields.WorkFlowGUID,
                                               Unique.CAIRS.Common.Schema.WorkOrderMain.Fields.OrganizationGUID)

    End Sub

    ''' <summary>
    ''' Marks the column of each listed field visible and not read-only, looking up each column by
    ''' its unqualified schema name.
    ''' </summary>
    Private Sub Do_ImportInsertBegin_ProcessColumns(ByRef dt As DataTable, ByVal ParamArray flds As Unique.CAIRS.Common.Schema.WorkOrderMain.Fields())

        Dim sch As Unique.CAIRS.Common.Schema.WorkOrderMain = New Unique.CAIRS.Common.Schema.WorkOrderMain()

        For Each fieldItem As Unique.CAIRS.Common.Schema.WorkOrderMain.Fields In flds
            Dim column As System.Data.DataColumn = dt.Columns(sch.Fn(fieldItem, False))
            Unique.CAIRS.Common.Display.Properties.ColumnVisible(column, True) = True
            Unique.CAIRS.Common.Display.Properties.ColumnReadOnly(column) = False
        Next
    End Sub

    ''' <summary>
    ''' Imports a single order. Only the first row of the first table is converted into a
    ''' WorkOrderMain DTO; it is stamped with the current user as creator and passed to
    ''' CreateEntireOrder, which creates it.
    ''' </summary>
    Private Sub Do_ImportInsert(ByVal p_modelState As ModelState)

        Dim ds As DataSet = p_modelState.GetValueFromHash(Of DataSet)("DataSet")
        Dim table As DataTable = ds.Tables(0)

        Dim orderFromTransfer As New TransferFromDataSet(Of Unique.DTO.Table.WorkOrderMain.DTOBasic)
        Dim order = orderFromTransfer.TransferFromDataRow(table.Rows(0))
        order.CreatedByUserGUID = Me.m_UserPrivs.UserGUID

        Dim createOrder As New Unique.Framework.Orders.Data.CreateEntireOrder
        createOrder.CreateNewOrder(order)

    End Sub

    ''' <summary>
    ''' Chooses the insert/update display key: trouble orders get the Trouble display and every
    ''' other order gets the Order display.
    ''' </summary>
    Private Function GetCustomBODisplayKey(p_modelState As ModelState) As String
        Dim modelStateHelper = New Unique.Framework.Orders.CustomBO.WorkFlow.Model.OrderMainLoadModel(p_modelState)
        If modelStateHelper.IsTrouble Then
            Return "WorkOrderCustomBO.InsertUpdate.Trouble"
        Else
            Return "WorkOrderCustomBO.InsertUpdate.Order"
        End If

    End Function

    ''' <summary>
    ''' The base select must run first, because each later step reads the loaded DataSet from the
    ''' model state and then adds or overwrites display values in the hash table.
    ''' </summary>
    Private Sub CustomBOSelect(p_modelState As ModelState)
        MyBase.DoSelect(p_modelState, Me.GetCustomBODisplayKey(p_modelState))
        Me.CustomBOGetCreatedByUser(p_modelState)
        Me.CustomBOGetActivityData(p_modelState)
        Me.CustomBOGetWorkFlowTranslation(p_modelState)
    End Sub

    ''' <summary>
    ''' Replaces the WorkFlowGUID entry in the hash table with the workflow's name for display. The
    ''' entry is left unchanged when the GUID is empty or no workflow with that GUID is found.
    ''' </summary>
    Private Sub CustomBOGetWorkFlowTranslation(p_modelState As ModelState)

        Dim workFlowGUID = Unique.Utilities.GuidHelper.ObjectToGuid(Me.GetValueFromDatasetInModel(p_modelState, ("WorkFlowGUID")))
        If workFlowGUID <> System.Guid.Empty Then
            Using cmd As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.WorkFlowMain.DTOBasic)
                Dim workFlow = cmd.TryLoadDataByGuid(workFlowGUID)
                If workFlow Is Nothing Then Exit Sub
                p_modelState.HashTable("WorkFlowGUID") = workFlow.WorkFlowName
            End Using
        End If

    End Sub

    ''' <summary>
    ''' Returns the named field from the first row of the first table in the model's DataSet, or
    ''' Nothing when the DataSet has no rows.
    ''' </summary>
    Private Function GetValueFromDatasetInModel(p_modelState As ModelState, fieldName As String) As Object
        Dim mainDataset = DirectCast(p_modelState.HashTable("DataSet"), System.Data.DataSet)
        If Not ADOMod.IsDatasetWithRows(mainDataset) Then
            Return Nothing
        End If
        Dim mainDataRow = mainDataset.Tables(0).Rows(0)
        Return mainDataRow(fieldName)
    End Function

    ''' <summary>
    ''' Reads the order's activities from newest to oldest. The newest activity supplies
    ''' Activity_Date and the display name of its user. If its OrderStatus is 2, the loop keeps
    ''' walking back while the status stays 2. At the first older activity with another status, it
    ''' stores the date of the oldest activity in that run under the key Open. Example:
    ''' newest-to-oldest statuses 2, 2, 5 with dates D3, D2, D1 give Activity_Date D3 and Open D2.
    ''' If every activity has status 2, Open is never set.
    ''' </summary>
    Private Sub CustomBOGetActivityData(p_modelState As ModelState)

        Dim record = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))

        Dim args As Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo = Unique.CoreBase.Root.DAOCore.DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
        args.OrderByDefaultList.Add(New Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem("Activity_Date", Unique.CoreBase.Root.DAOCore.DAODataCommand.SortItem.SortDirection.Descending))
        Using cmd As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadByRelatedGuid(Of Unique.DTO.Table.WorkOrderActivity.DTOBasic)(args)
            cmd.SearchGuidFieldName = "OrderGUID"
            Using cmdReader As Unique.CoreBase.Root.DAOCore.DAODataCommand.LoadByCriteriaReadManager(Of Unique.DTO.Table.WorkOrderActivity.DTOBasic) = cmd.LoadReadManager(record)

                Dim nextActivity As Unique.DTO.Table.WorkOrderActivity.DTOBasic = Nothing

                While (cmdReader.Read())

                    Dim currentActivity = cmdReader.LoadCurrent()

                    If (nextActivity Is Nothing) Then
                        p_modelState.HashTable("Activity_Date") = currentActivity.ActivityDate.ToString()
                        Using cmdGetUser As New Unique.Framework.Security.Data.UserReferenceLoader

                            ' A missing user GUID on the activity is passed to the lookup as
                            ' Guid.Empty.
                            p_modelState.HashTable("UserGUID") = cmdGetUser.LookupUserOrDefault(currentActivity.UserGUID.GetValueOrDefault()).DisplayName

                        End Using
                        'look backs
                        If currentActivity.OrderStatus <> 2 Then
                            Exit While
                        End If
                    Else
                        If currentActivity.OrderStatus <> 2 Then
                            p_modelState.HashTable(Unique.DTO.Table.WorkOrderMain.CurrentStatus.Open.ToString()) = nextActivity.ActivityDate.ToString()
                            Exit While
                        End If
                    End If
                    nextActivity = currentActivity
                End While

            End Using
        End Using

    End Sub

    ''' <summary>
    ''' Stores the user reference object returned by the lookup, not a GUID, under the
    ''' Created_By_User_GUID key, replacing whatever that key held before.
    ''' </summary>
    Private Sub CustomBOGetCreatedByUser(p_modelState As ModelState)

        Using _userLoader As New Unique.Framework.Security.Data.UserReferenceLoader
            Dim userGuid As System.Guid = Me.GetCreatedByUserGuid(p_modelState)
            p_modelState.HashTable("Created_By_User_GUID") = _userLoader.LookupUserOrDefault(userGuid)
        End Using
    End Sub

    ''' <summary>
    ''' Takes the first order in the model's DataSet and returns its creating user GUID. It falls
    ''' back to the portal subscriber GUID, and returns Guid.Empty when the DataSet has no orders or
    ''' neither GUID is set.
    ''' </summary>
    Private Function GetCreatedByUserGuid(p_modelState As ModelState) As System.Guid
        Dim mainDs = DirectCast(p_modelState.HashTable("DataSet"), DataSet)
        Dim transferFromDs = New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of Unique.DTO.Table.WorkOrderMain.DTOBasic)
        Dim mainDtoList = transferFromDs.TransferFromDataSet(mainDs)
        If Not mainDtoList.Any() Then
            Return Guid.Empty
        End If
        Dim mainDto = mainDtoList.First()
        If mainDto.CreatedByUserGUID.HasValue Then
            Return mainDto.CreatedByUserGUID.Value
        ElseIf mainDto.PortalCreatedBySubscriberGUID.HasValue Then
            Return mainDto.PortalCreatedBySubscriberGUID.Value
        Else
            Return Guid.Empty
        End If

    End Function

    ''' <summary>
    ''' Update, insert-begin and insert each choose the display key from the current model state
    ''' before calling the base, so the same settings object switches between trouble and regular
    ''' order displays on every call. Update and insert-begin then reload the workflow dropdown.
    ''' </summary>
    Private Sub CustomBOUpdate(p_modelState As ModelState)
        Me.m_settings.Displays.InsertUpdate = GetCustomBODisplayKey(p_modelState)
        MyBase.DoUpdate(p_modelState)
        Unique.Framework.Orders.CustomBO.StandardActions.LoadWorkFlowDropdown(p_modelState)
    End Sub

    Private Sub CustomBOInsertBegin(p_modelState As ModelState)
        Me.m_settings.Displays.InsertUpdate = GetCustomBODisplayKey(p_modelState)
        MyBase.DoInsertBegin(p_modelState)
        Unique.Framework.Orders.CustomBO.StandardActions.LoadWorkFlowDropdown(p_modelState)
    End Sub

    Private Sub CustomBOInsert(p_modelState As ModelState)
        Me.m_settings.Displays.InsertUpdate = GetCustomBODisplayKey(p_modelState)
        MyBase.DoInsert(p_modelState)
    End Sub

    ''' <summary>
    ''' The workflow load, new-workflow load and save actions each wrap the model state in a
    ''' WorkFlowModelHelper limited to the work centers in the current user's privileges, then pass
    ''' it to the shared action.
    ''' </summary>
    Private Sub CustomBOLoadWorkFlow(p_modelState As ModelState)
        Dim mainDataWorkFlowHelper = New Unique.Framework.Orders.CustomBO.WorkFlow.Model.WorkFlowModelHelper(p_modelState)
        mainDataWorkFlowHelper.HsAllowedWorkCenters = Me.m_UserPrivs.WorkCenterGuids
        Unique.Framework.Orders.CustomBO.StandardActions.LoadWorkFlow(mainDataWorkFlowHelper)
    End Sub

    Private Sub CustomBOLoadNewWorkFlow(p_modelState As ModelState)
        Dim mainDataWorkFlowHelper = New Unique.Framework.Orders.CustomBO.WorkFlow.Model.WorkFlowModelHelper(p_modelState)
        mainDataWorkFlowHelper.HsAllowedWorkCenters = Me.m_UserPrivs.WorkCenterGuids
        Unique.Framework.Orders.CustomBO.StandardActions.LoadNewWorkFlow(mainDataWorkFlowHelper)
    End Sub

    Private Sub CustomBOLoadAsyncData(p_modelState As ModelState)
        Unique.Framework.Orders.CustomBO.StandardActions.LoadCustomAsyncData(p_modelState)
    End Sub

    Private Sub CustomBOSaveWorkFlow(p_modelState As ModelState)
        Dim mainDataWorkFlowHelper = New Unique.Framework.Orders.CustomBO.WorkFlow.Model.WorkFlowModelHelper(p_modelState)
        mainDataWorkFlowHelper.HsAllowedWorkCenters = Me.m_UserPrivs.WorkCenterGuids
        Unique.Framework.Orders.CustomBO.StandardActions.SaveWorkFlow(mainDataWorkFlowHelper)
    End Sub

    ''' <summary>
    ''' Unlike the workflow actions, this helper is given no work-center list before the shared
    ''' component load runs.
    ''' </summary>
    Private Sub CustomBOLoadComponents(p_modelState As ModelState)
        Dim modelHelperForComponent = New Unique.Framework.Orders.CustomBO.Component.Model.ComponentModelHelper(p_modelState)
        Unique.Framework.Orders.CustomBO.StandardActions.LoadComponents(modelHelperForComponent)
    End Sub


End Class
