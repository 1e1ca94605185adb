' Serves the field records of project work packages. It configures the base DAO for them,
' dispatches custom action keys, and adds routines that close packages, clear cancel dates and
' update work orders. DoInsertBegin builds an empty grid table whose columns follow the package's
' configuration rows, plus a dataset of dropdown tables returned under "SecondaryDataset".
' DoSelect reuses that grid and fills one row with the stored values. DoInsert first copies
' workflow custom field GUIDs into the rows, lets the base class write them, then pushes
' description, notes and custom values into the owning work order. The close routines stamp dates
' on WorkPackage rows and ask PortalRequest to close the project once none of its packages is
' still open.
Imports UNI = Unique.CAIRS.Common
Imports system.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Action.Standard
Imports unique.CAIRS.common.Display
Imports Unique.CAIRS.Common.Display.Properties
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.Display
Imports unique.CAIRS.common.Schema.Utility
Imports unique.CAIRS.common.Schema.Customization
Imports utils = Unique.Utilities
Imports Unique.Utilities

''' <summary>
''' Every method below that touches the database creates its own DAOHelper and command builder, so
''' the only state kept between calls is the base class configuration and the cache inside the
''' nested Package class.
''' </summary>
Public Class WorkProjectPackageFields
    Inherits DAOBase

    Public Sub New()
        ' Settings is Shared because the argument to MyBase.New is evaluated before the instance
        ' exists and cannot use instance members.
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Builds the configuration handed to the base constructor, with the WorkPackageFields schema
    ''' as the source table of this DAO.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim rv As New DAOBaseHelper(New UNI.Actions.WorkProjectPackageFields, "Project Package Fields")
        With rv
            Dim custCust As New UNI.Schema.WorkPackageFields
            .SourceSchema = custCust
            ' Field rows are children of a work package and are sorted by Display_Name, then
            ' Field_Name.
            .ParentGuidFieldName = custCust.[Fn](UNI.Schema.WorkPackageFields.Fields.WorkOrderPackageGUID, False)
            .PrimarySortField = custCust.[Fn](UNI.Schema.WorkPackageFields.Fields.Display_Name, False)
            .SecondarySortField = custCust.[Fn](UNI.Schema.WorkPackageFields.Fields.Field_Name, False)
            ' Insert/update and list both resolve to the same display key.
            .Displays.InsertUpdate="WorkProjectPackageFields.InsertUpdate"
            .Displays.List="WorkProjectPackageFields.InsertUpdate"
        End With
        
        Return rv
    End Function

    ''' <summary>
    ''' Each matched case returns at once, so the base handler does not also run for it; any other
    ''' key falls through to MyBase.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Unique.Utilities.ModelState)
        Dim actionkey As String = p_modelState.ActionKey
        Select Case actionkey
            Case "WorkProjectPackageFields.UPDATE.AddAdditionalNotesToWO"
                ' Expects a boxed Guid under the WorkPackageGUID key and, optionally, the work
                ' order under the WorkOrderGUID key.
                AddPackageInformationToWorkOrder(p_modelState)
                Return
            Case "WorkProjectPackageFields.UPDATE.UpdatePackageFieldsSP"
                DoUpdatePackageFieldsSP(p_modelState)
                Return
            Case "WorkProjectPackageFields.UPDATE.CLOSEPACKAGE"
                ' Expects a boxed Guid under "WorkOrderGUID".
                doClosePackage(p_modelState)
                Return
            Case "WorkProjectPackageFields.UPDATE.CLOSEPACKAGENOORDER"
                ' Expects the packages to cancel in HashTable("DataTable") and their project in
                ' HashTable("ProjectGUID").
                doClosePackage_NoOrder(p_modelState)
                Return
            Case "WorkProjectPackageFields.UPDATE.CLEARCANCELDATE"
                ' Expects the package as a boxed Guid under "GUID".
                doClearCancelDate(p_modelState)
                Return
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoUpdatePackageFieldsSP(ByVal p_modelState As Utils.ModelState)
        Dim dst As DataSet = CType(p_modelState.HashTable.Item("DataSet"), DataSet)
    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoUpdate(p_modelState)
    End Sub

    Protected Overrides Sub DoList(ByVal p_modelState As Unique.Utilities.ModelState)
        MyBase.DoList(p_modelState)

        Return
    End Sub

    '****************************************************************************************
    'Close all packages of the work order.  
    '   Then close the Project if all of its packages are closed
    '****************************************************************************************
    Private Sub doClosePackage(ByVal p_modelState As Utils.ModelState)
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sql As New DAOHelper.DAOCommandBuilder(db)

        Dim schWorkPackage As New UNI.Schema.WorkPackage

        ' The CType requires a boxed System.Guid under this key; any other type makes it fail
        ' before anything is written.
        Dim guidWorkOrder As System.Guid = CType(p_modelState.HashTable("WorkOrderGUID"), System.Guid)
        ' One timestamp serves both the package Completion_Date written below and the date handed
        ' to CheckAndCloseProject, so the packages and the project record the same moment.
        Dim dtCancelDate As DateTime = Now
        Dim cmd As DbCommand
        Dim guidProject As System.Guid
        Dim dst As DataSet
        Dim blnCloseProject As Boolean

        sql.AddRawSQLText("Update " & schWorkPackage.TableName)
        sql.AddRawSQLText(" Set ")
        ' The value is passed as DbType.Date, a date-only type, so the time part of Now may not be
        ' kept.
        sql.AddSQLExpression(schWorkPackage.Fn(UNI.Schema.WorkPackage.Fields.Completion_Date, False), "=", dtCancelDate, DbType.Date)
        sql.AddRawSQLText(" WHERE ")
        sql.AddSQLExpression(schWorkPackage.Fn(UNI.Schema.WorkPackage.Fields.OrderGUID, False), "=", guidWorkOrder, DbType.Guid)
        cmd = sql.BuildDbCommand(True)
        Call db.DB.ExecuteNonQuery(cmd)

        '*******************************************************************************
        'Get the Project of the work order
        '*******************************************************************************
        sql.Reset()
        ' The builder was reset first so the UPDATE text and its parameter are not carried into
        ' this SELECT; the same builder serves all three statements.
        sql.AddRawSQLText("SELECT " & schWorkPackage.Fn(UNI.Schema.WorkPackage.Fields.ProjectGUID, False))
        sql.AddRawSQLText(" FROM " & schWorkPackage.TableName)
        sql.AddRawSQLText(" WHERE ")
        sql.AddSQLExpression(schWorkPackage.Fn(UNI.Schema.WorkPackage.Fields.OrderGUID, False), "=", guidWorkOrder, DbType.Guid)

        cmd = sql.BuildDbCommand(True)
        ' ExecuteScalar returns the first column of the first row, so only the project on the
        ' first returned package row is checked.
        guidProject = CType(db.DB.ExecuteScalar(cmd), System.Guid)

        '*******************************************************************************
        'Look at all packages within this project to see if all of them have 
        'package cancel dates or package completion dates
        '*******************************************************************************
        sql.Reset()
        sql.AddRawSQLText("SELECT " & schWorkPackage.Fn(UNI.Schema.WorkPackage.Fields.PackageGUID, False))
        sql.AddRawSQLText("," & schWorkPackage.Fn(UNI.Schema.WorkPackage.Fields.Completion_Date, False))
        sql.AddRawSQLText("," & schWorkPackage.Fn(UNI.Schema.WorkPackage.Fields.Cancel_Date, False))
        sql.AddRawSQLText(" FROM " & schWorkPackage.TableName)
        sql.AddRawSQLText(" WHERE ")
        sql.AddSQLExpression(schWorkPackage.Fn(UNI.Schema.WorkPackage.Fields.ProjectGUID, False), "=", guidProject, DbType.Guid)

        cmd = sql.BuildDbCommand(True)
        dst = db.DB.ExecuteDataSet(cmd)
        ' The flag starts True and turns False at the first package with neither date. Example:
        ' packages A (completed), B (cancelled) and C (both null) stop the loop at C. With no
        ' package rows the loop never runs and the project is still passed on.
        blnCloseProject = True
        For Each drPACKAGE As DataRow In dst.Tables(0).Rows
            If drPACKAGE(schWorkPackage.Fn(UNI.Schema.WorkPackage.Fields.Completion_Date, False)) Is DBNull.Value AndAlso _
                drPACKAGE(schWorkPackage.Fn(UNI.Schema.WorkPackage.Fields.Cancel_Date, False)) Is DBNull.Value Then
                blnCloseProject = False
                Exit For
            End If
        Next
        '******************************************************
        'Close Project
        '*******************************************************
        If blnCloseProject Then
            PortalRequest.CheckAndCloseProject(guidProject, dtCancelDate)
        End If
    End Sub


    ''' <summary>
    ''' This must close all packages with ProjectGUID on the requested Projects even if
    ''' there is no WorkOrder associated with the packages.
    ''' </summary>
    ''' <param name="p_modelState"></param>
    Private Sub doClosePackage_NoOrder(ByVal p_modelState As Utils.ModelState)
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sql As New DAOHelper.DAOCommandBuilder(db)
        Dim schWorkPack As New UNI.Schema.WorkPackage

        ' Each row of this table is read through its "GUID" column. The project check afterwards
        ' uses HashTable("ProjectGUID") rather than a work order, so packages without an order are
        ' covered too.
        Dim dtDeletedPackages As DataTable = CType(p_modelState.HashTable.Item("DataTable"), DataTable)

        Dim guidOriginalProject As Guid = CType(p_modelState.HashTable.Item("ProjectGUID"), Guid)
        Dim guidCurrentPackage As Guid
        Dim dtCancelDate As DateTime = Now
        Dim cmd As DbCommand

        Dim dst As DataSet
        Dim blnCloseProject As Boolean

        ' Each package gets its own UPDATE statement. The builder is reset at the end of each pass
        ' so one package's parameters are not appended to the next statement. An empty table skips
        ' straight to the project check.
        For Each drPACKAGE As DataRow In dtDeletedPackages.Rows
            guidCurrentPackage = GuidHelper.ObjectToGuid(drPACKAGE("GUID"))

            '*********************************************
            'Set Cancel Date for this Work Package
            '*********************************************
            sql.AddRawSQLText("Update " & schWorkPack.TableName)
            sql.AddRawSQLText(" Set ")
            ' Cancelling writes Cancel_Date, whereas doClosePackage writes Completion_Date; the
            ' project check below accepts either.
            sql.AddSQLExpression(schWorkPack.Fn(UNI.Schema.WorkPackage.Fields.Cancel_Date, False), "=", dtCancelDate, DbType.Date)
            sql.AddRawSQLText(" WHERE ")
            sql.AddSQLExpression(schWorkPack.Fn(UNI.Schema.WorkPackage.Fields.GUID, False), "=", guidCurrentPackage, DbType.Guid)

            cmd = sql.BuildDbCommand(True)
            Call db.DB.ExecuteNonQuery(cmd)
            sql.Reset()
        Next
        '*******************************************************************************
        'Look at all packages within this project to see if all of them have 
        'package cancel dates or package completion dates
        '*******************************************************************************
        sql.AddRawSQLText("SELECT " & schWorkPack.Fn(UNI.Schema.WorkPackage.Fields.PackageGUID, False))
        sql.AddRawSQLText("," & schWorkPack.Fn(UNI.Schema.WorkPackage.Fields.Completion_Date, False))
        sql.AddRawSQLText("," & schWorkPack.Fn(UNI.Schema.WorkPackage.Fields.Cancel_Date, False))
        sql.AddRawSQLText(" FROM " & schWorkPack.TableName)
        sql.AddRawSQLText(" WHERE ")
        sql.AddSQLExpression(schWorkPack.Fn(UNI.Schema.WorkPackage.Fields.ProjectGUID, False), "=", guidOriginalProject, DbType.Guid)

        cmd = sql.BuildDbCommand(True)
        dst = db.DB.ExecuteDataSet(cmd)
        ' Same rule as in doClosePackage: any package row with both dates null keeps the project
        ' open.
        blnCloseProject = True
        For Each drPACKAGE As DataRow In dst.Tables(0).Rows
            If drPACKAGE(schWorkPack.Fn(UNI.Schema.WorkPackage.Fields.Completion_Date, False)) Is DBNull.Value AndAlso _
                drPACKAGE(schWorkPack.Fn(UNI.Schema.WorkPackage.Fields.Cancel_Date, False)) Is DBNull.Value Then
                blnCloseProject = False
                Exit For
            End If
        Next
        '******************************************************
        'Close Project
        '*******************************************************
        If blnCloseProject Then
            PortalRequest.CheckAndCloseProject(guidOriginalProject, dtCancelDate)

            ' The cancel date is returned to the caller under the PackageCancelDate key only when
            ' CheckAndCloseProject was called, so the key's presence tells the caller the project
            ' was passed on for closing.
            p_modelState.HashTable(UNI.Schema.WorkPackage.Fields.PackageCancelDate.ToString) = dtCancelDate
        End If

    End Sub

    '****************************************************************************************
    'Clear the cancel date of a package
    '****************************************************************************************
    Private Sub doClearCancelDate(ByVal p_modelState As Utils.ModelState)
        ' The CType requires a boxed Guid under "GUID".
        Dim guidPackage As System.Guid = CType(p_modelState.HashTable("GUID"), System.Guid)
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sql As New DAOHelper.DAOCommandBuilder(db)

        Dim schWorkPack As New UNI.Schema.WorkPackage

        Dim cmd As DbCommand

        sql.AddRawSQLText("Update " & schWorkPack.TableName)
        ' NULL is written as literal SQL text, so the only parameter is the one in the WHERE
        ' clause. With Cancel_Date cleared, the close routines treat the package as open again
        ' unless it has a Completion_Date.
        sql.AddRawSQLText(String.Format(" Set {0} = NULL", schWorkPack.Fn(UNI.Schema.WorkPackage.Fields.Cancel_Date, False)))
        sql.AddRawSQLText(" WHERE ")
        sql.AddSQLExpression(schWorkPack.Fn(UNI.Schema.WorkPackage.Fields.GUID, False), "=", guidPackage, DbType.Guid)

        cmd = sql.BuildDbCommand(True)
        Call db.DB.ExecuteNonQuery(cmd)
        sql.Reset()
    End Sub

    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As Utils.ModelState)
        ' dsMain is read after the base call, so the configuration table is added to the dataset
        ' that the base call leaves in HashTable("DataSet").
        MyBase.DoInsertBegin(p_modelState)

        
        Dim dsMain As DataSet

        dsMain = CType(p_modelState.HashTable("DataSet"), DataSet)

   
        ' A separate ModelState keeps the configuration list's DataSet from replacing the caller's
        ' HashTable("DataSet"). Only "GUID" is copied, and it is matched against the configuration
        ' rows' PackageGUID.
        Dim configModelState As New utils.ModelState(p_modelState.ActionKey)
        configModelState.HashTable("GUID") = p_modelState.HashTable("GUID")
        ' Configuration rows are filtered by PackageGUID equal to the passed "GUID". Their
        ' order (Sort_Position, Custom_Field_Name, Field_Name) becomes the order of the grid columns.
        MyBase.DoList(configModelState, "ConfigurationPackageFields.List", UNI.Schema.ConfigurationPackageFields.Fields.PackageGUID.ToString _
            , "ORDER BY " & UNI.Schema.ConfigurationPackageFields.Fields.Sort_Position.ToString _
            & "," & UNI.Schema.ConfigurationPackageFields.Fields.Custom_Field_Name.ToString _
            & "," & UNI.Schema.ConfigurationPackageFields.Fields.Field_Name.ToString)

        Dim dsCONFIG As DataSet = CType(configModelState.HashTable("DataSet"), DataSet)
        Dim dt As DataTable
        dt = dsCONFIG.Tables(0)
        ' The table is detached from dsCONFIG because a DataTable can belong to only one DataSet;
        ' it is added to dsMain at the end.
        dsCONFIG.Tables.RemoveAt(0)

        Dim schConfig As New UNI.Schema.ConfigurationPackageFields
        Dim helper As New DisplayBuilderHelper

        Dim strDISPLAYKEY As String = schConfig.Fn(UNI.Schema.ConfigurationPackageFields.Fields.Display_Name, False)
        Dim strFIELDNAME As String = schConfig.Fn(UNI.Schema.ConfigurationPackageFields.Fields.Field_Name, False)
        Dim strCAPTION As String = schConfig.Fn(UNI.Schema.ConfigurationPackageFields.Fields.Custom_Field_Name, False)
        Dim strAVAILABILITY As String = schConfig.Fn(UNI.Schema.ConfigurationPackageFields.Fields.Availability, False)
        Dim strWFGUIDFieldName As String = schConfig.Fn(UNI.Schema.ConfigurationPackageFields.Fields.WorkFlowCustomFieldGUID, False)

        Dim iOrdinalWorkflowGuid As Integer = dt.Columns(strWFGUIDFieldName).Ordinal

        '******************************************************
        'Initialize DAO to get back information about Custom Fields
        '******************************************************
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sql As New DAOHelper.DAOCommandBuilder(db)

        Dim schWorkFlowCustomField As New UNI.Schema.WorkFlowCustomField

        '******************************************************
        'Get DataType for Custom Field
        '******************************************************
        sql.AddRawSQLText("SELECT ")
        sql.AddRawSQLText(schWorkFlowCustomField.Fn(UNI.Schema.WorkFlowCustomField.Fields.Field_Type, False))
        sql.AddRawSQLText(" FROM ")
        sql.AddRawSQLText(schWorkFlowCustomField.TableName)
        sql.AddRawSQLText(" WHERE ")
        ' The command is built once with a placeholder GUID and reused for each custom field by
        ' overwriting Parameters(0).Value, which relies on this expression being the builder's
        ' only parameter.
        sql.AddSQLExpression(schWorkFlowCustomField.Fn(UNI.Schema.WorkFlowCustomField.Fields.GUID, False), "=", System.Guid.Empty, DbType.Guid)
        Dim customFieldCmd As DbCommand = sql.BuildDbCommand(True)

        ' Display schemas are cached per display key, so several fields from the same display
        ' build that schema once and contribute its dropdown tables once.
        Dim displaySchemaCache As New Hashtable
        Dim dataset_AllDropdownTables As New DataSet
        ' GridTable is added first and so is table 0 of the secondary dataset; DoSelect reads it
        ' back by that position.
        Dim dt_GridTable As New DataTable("GridTable")
        dataset_AllDropdownTables.Tables.Add(dt_GridTable)

        For Each dr As DataRow In dt.Rows
            Dim tbname As String = dr(strDISPLAYKEY).ToString
            Dim fname As String = dr(strFIELDNAME).ToString
            Dim caption As String = dr(strCAPTION).ToString
            ' Availability is stored as a byte. Hidden rows produce no grid column at all.
            Dim availability As UNI.Schema.ConfigurationPackageFields.Availability = CType(dr(strAVAILABILITY), Byte)

            If availability = UNI.Schema.ConfigurationPackageFields.Availability.Hidden Then
                'nothing to do yet
            ElseIf tbname = "WorkFlowCustomField.List" Then

                ' Workflow custom fields start as 255-character text columns that allow nulls; the
                ' type query below may turn them into Boolean or DateTime columns. Changing
                ' DataType after Columns.Add works because GridTable has no rows yet.
                Dim dc As New DataColumn(fname, GetType(String))
                dc.MaxLength = 255

                ' A blank configured caption falls back to the field name.
                If caption = String.Empty Then
                    dc.Caption = fname
                Else
                    dc.Caption = caption
                End If

                dc.AllowDBNull = True
                ' An availability byte of 0 leaves the column editable; any other value that
                ' reaches this point makes it read-only.
                dc.ReadOnly = If(CType(availability, Byte) = 0, False, True)

                dt_GridTable.Columns.Add(dc)

                Dim workFlowFieldGuid As Guid = GuidHelper.ObjectToGuid(dr.Item(iOrdinalWorkflowGuid))
                ' Rows without a workflow GUID keep the default text column.
                If workFlowFieldGuid <> System.Guid.Empty Then
                    'get the field value type
                    customFieldCmd.Parameters(0).Value = workFlowFieldGuid
                    Dim strType As Object = db.DB.ExecuteScalar(customFieldCmd)
                    ' When no WorkFlowCustomField row matches, ExecuteScalar gives Nothing and the
                    ' text column is kept as it is.
                    If Not strType Is Nothing Then
                        ' YesNo and EntryDate reset MaxLength to -1, the no-limit value, before
                        ' switching the column type; any other type keeps the text column.
                        Select Case CType(strType, UNI.Schema.WorkFlowCustomField.Type)
                            Case UNI.Schema.WorkFlowCustomField.Type.YesNo
                                dc.MaxLength = -1
                                dc.DataType = GetType(Boolean)

                            Case UNI.Schema.WorkFlowCustomField.Type.DropDown
                                'DO NOT set dc.MaxLength to a positive value here, value must be -1.
                                'Some dropdown values are larger, for example, the CIR Comments.
                                'The dc.maxlength is set in the DropdownControl datapanel so that
                                'it is not truncated there.

                                Dim dropDownTableName As String = UNI.Display.Properties.DropDownTableName(fname)
                                ' Each dropdown table is loaded once per table name. The column is
                                ' flagged as a dropdown only in the pass that first adds its
                                ' table.
                                If Not dataset_AllDropdownTables.Tables.Contains(dropDownTableName) Then
                                    Dim schemaValues As New UNI.Schema.WorkFlowCustomDropDownValues
                                    Dim strPARENTGUIDFIELDNAME As String = schemaValues.Fn(UNI.Schema.WorkFlowCustomDropDownValues.Fields.CustomField_GUID, False)
                                    Dim strVALUEFIELDNAME As String = schemaValues.Fn(UNI.Schema.WorkFlowCustomDropDownValues.Fields.DataValue, False)
                                    Dim strSORTFIELDNAME As String = schemaValues.Fn(UNI.Schema.WorkFlowCustomDropDownValues.Fields.DataDescription, False)

                                    '*************************************************************************
                                    'to table of all displayed drop down table details for current object
                                    '*************************************************************************
                                    Dim srcCriteria As New utils.Search.Item(strPARENTGUIDFIELDNAME, "=", workFlowFieldGuid, DbType.Guid, "", utils.Search.SimpleSqlFunctionType.None)
                                    ' Values are exposed as ValueKEY and descriptions as DataVALUE,
                                    ' sorted by SortOrder and then DataDescription.
                                    Dim tbl As DataTable = MyBase.DoSelectWithoutDisplay(schemaValues.TableName, srcCriteria, _
                                        False, String.Concat(" ORDER BY ", schemaValues.Fn(UNI.Schema.WorkFlowCustomDropDownValues.Fields.SortOrder, False), ",", strSORTFIELDNAME), _
                                        0, String.Concat(strVALUEFIELDNAME, " AS ValueKEY,", strSORTFIELDNAME, " AS DataVALUE"), Nothing, False)
                                    ' The table is named with DropDownTableName(fname), the same
                                    ' name DoSelect uses to find a field's dropdown table in
                                    ' SecondaryDataset.
                                    tbl.TableName = dropDownTableName
                                    dataset_AllDropdownTables.Tables.Add(tbl)
                                    UNI.Display.Properties.ColumnIsDropdown(dc) = True
                                End If

                            Case UNI.Schema.WorkFlowCustomField.Type.EntryDate
                                dc.MaxLength = -1
                                dc.DataType = GetType(DateTime)
                        End Select
                    End If
                End If

            Else
                Dim dsDisplaySchema As DataSet
                If displaySchemaCache.Contains(tbname) Then
                    dsDisplaySchema = CType(displaySchemaCache.Item(tbname), DataSet)
                Else
                    ' The schema is built once for each display key. Its table 0 supplies the
                    ' column definitions below, and every table it contains is offered as a
                    ' dropdown table.
                    dsDisplaySchema = helper.BuildDisplaySchemaByUserPrivileges(p_modelState, tbname, m_UserPrivs, Nothing)


                    For Each tblDropdown As DataTable In dsDisplaySchema.Tables
                        If Not dataset_AllDropdownTables.Tables.Contains(tblDropdown.TableName) Then
                            ' Copies are added because the originals still belong to the cached
                            ' schema DataSet; when a name is already present, the first table with
                            ' that name is kept.
                            dataset_AllDropdownTables.Tables.Add(tblDropdown.Copy)
                        End If
                    Next

                    displaySchemaCache.Add(tbname, dsDisplaySchema)
                End If

                Dim table As DataTable = dsDisplaySchema.Tables(0)
                ' A field absent from the schema's table 0 gets no grid column, so DoSelect later
                ' skips its value.
                If table.Columns.Contains(fname) Then
                    Dim sourceColumn As DataColumn = table.Columns(fname)
                    Dim dc As New DataColumn(fname, sourceColumn.DataType)
                    ' The source MaxLength is copied only when it is limited; -1 is already the
                    ' default of a new DataColumn.
                    If sourceColumn.MaxLength <> -1 Then
                        dc.MaxLength = sourceColumn.MaxLength
                    End If

                    If caption = String.Empty Then
                        ' A blank configured caption falls back to the source column's caption,
                        ' not to the field name.
                        dc.Caption = sourceColumn.Caption
                    Else
                        dc.Caption = caption
                    End If

                    dc.AllowDBNull = True
                    dc.ReadOnly = If(CType(availability, Byte) = 0, False, True)

                    ' Extended properties are copied entry by entry so the new column carries the
                    ' same metadata as its source; the new column starts with none, so Add meets
                    ' no duplicate keys.
                    Dim enumProps As IDictionaryEnumerator = sourceColumn.ExtendedProperties.GetEnumerator
                    While enumProps.MoveNext
                        Dim de As Object = enumProps.Current
                        Dim kvp As DictionaryEntry = CType(de, DictionaryEntry)
                        dc.ExtendedProperties.Add(kvp.Key, kvp.Value)
                    End While

                    dt_GridTable.Columns.Add(dc)
                End If
            End If

        Next

        ' Additional_Request_Notes becomes an editable text column unless a configuration row
        ' already produced one; its caption turns underscores into spaces, giving "Additional
        ' Request Notes". DoSelect fills it from the package's RequestNotes.
        Dim dc1 As New DataColumn("Additional_Request_Notes", GetType(String))
        dc1.AllowDBNull = True
        dc1.Caption = Replace(dc1.ColumnName, "_", Space(1))
        dc1.ReadOnly = False
        If Not dt_GridTable.Columns.Contains(dc1.ColumnName) Then
            dt_GridTable.Columns.Add(dc1)
        End If

        ' dsMain receives the raw configuration rows, while the grid and its dropdown tables
        ' travel separately under SecondaryDataset.
        dsMain.Tables.Add(dt)
        p_modelState.HashTable("SecondaryDataset") = dataset_AllDropdownTables
    End Sub

    Protected Overrides Sub DoInsert(ByVal p_modelState As Utils.ModelState)
        Dim dsMain As DataSet = CType(p_modelState.HashTable("DataSet"), DataSet)

        ' The posted rows must be in a table named "WorkPackageFields" in HashTable("DataSet").
        Dim dtPack As DataTable = dsMain.Tables("WorkPackageFields")
        Dim schConfigFields As New UNI.Schema.ConfigurationPackageFields

        ' This runs before the base insert so the filled WorkFlowCustomFieldGUID values are
        ' written together with the rows.
        Call Me.DoInsert_UpdateWorkFlowCustomFieldGuidValues(dtPack, schConfigFields)
        '*****************************************************************
        'Call DoInsert to Write all data to database.
        '*****************************************************************
        MyBase.DoInsert(p_modelState)

        '*************************************************************************************
        'Update Package Description and Notes fields in WorkOrder 
        '*************************************************************************************
        Dim drPACKAGE As DataRow = dtPack.Rows(0)
        ' Only the first row is read, so at least one row must be present; its GUID is read with
        ' the name of the ConfigurationPackageFields GUID field.
        Dim guidConfigID As System.Guid = GuidHelper.ObjectToGuid(drPACKAGE(schConfigFields.Fn(UNI.Schema.ConfigurationPackageFields.Fields.GUID, False)))

        Dim guidPackage As Guid = GuidHelper.ObjectToGuid(ExecuteScalarByRecord(New DAOHelper(Nothing, Nothing, Nothing), "WorkPackageFields", UNI.Schema.WorkPackageFields.Fields.WorkOrderPackageGUID.ToString, guidConfigID, "GUID", False))
        Dim guidWorkOrder As New Guid
        ' guidWorkOrder starts empty and is passed ByRef, so the overload resolves the work order
        ' itself and leaves the last GUID it resolved here.
        AddPackageInformationToWorkOrder(guidPackage, dtPack, guidWorkOrder)

        ' A resolved order is returned to the caller in HashTable("WorkOrderGUID"); when none is
        ' found the key is left untouched.
        If guidWorkOrder <> System.Guid.Empty Then
            p_modelState.HashTable("WorkOrderGUID") = guidWorkOrder
        End If
    End Sub

    'All Package Fields are static (CONFIGURATIONPACKAGEFIELDS) except 
    'fields that have a WorkFlowCustomField/Values (WorkFlowCustomFields). 
    '
    'This method will retrieve the WorkFlowCustomField GUID from the values stored with the 
    'CONFIGURATIONPACKAGEFIELDS and saves it in the hidden WorkFlowCustomFieldGUID column
    'of the package fields before they are inserted.
    Private Sub DoInsert_UpdateWorkFlowCustomFieldGuidValues(ByVal dtPack As DataTable, ByVal schConfigFields As UNI.Schema.ConfigurationPackageFields)
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sql As New DAOHelper.DAOCommandBuilder(db)

        '*******************************************************************************************************
        'Get WorkFlowCustomFieldGUID for current workPacket FieldName using DisplayKey
        '*******************************************************************************************************
        sql.AddRawSQLText("SELECT ")
        sql.AddRawSQLText(schConfigFields.Fn(UNI.Schema.ConfigurationPackageFields.Fields.WorkFlowCustomFieldGUID, False))
        sql.AddRawSQLText(" FROM ")
        sql.AddRawSQLText(schConfigFields.TableName)
        sql.AddRawSQLText(" WHERE ")
        ' Both parameters start as empty strings and are overwritten for each row, so the command
        ' is built once. Parameter 0 is the display name and parameter 1 the field name, in the
        ' order they were added.
        sql.AddSQLExpression(schConfigFields.Fn(UNI.Schema.ConfigurationPackageFields.Fields.Display_Name, False), "=", String.Empty, DbType.String)
        sql.AddRawSQLText(" AND ")
        sql.AddSQLExpression(schConfigFields.Fn(UNI.Schema.ConfigurationPackageFields.Fields.Field_Name, False), "=", String.Empty, DbType.String)
        Dim cmd As DbCommand = sql.BuildDbCommand(True)

        Dim schemaFields As New UNI.Schema.WorkPackageFields
        Dim iOrdinalDisplay As Integer = dtPack.Columns(schemaFields.Fn(UNI.Schema.WorkPackageFields.Fields.Display_Name, False)).Ordinal
        Dim iOrdinalFieldname As Integer = dtPack.Columns(schemaFields.Fn(UNI.Schema.WorkPackageFields.Fields.Field_Name, False)).Ordinal
        Dim iOrdinalWFGuid As Integer = dtPack.Columns(schemaFields.Fn(UNI.Schema.WorkPackageFields.Fields.WorkFlowCustomFieldGUID, False)).Ordinal

        '*******************************************************************************************************
        'Find current dataRow using current DISPLAYKEY and FIELDNAME
        '*  Get the current rows' WorkFlowCustomFieldGUID and save in the hidden WorkFlowCustomFieldGUID Column
        '*******************************************************************************************************
        For Each drPack As DataRow In dtPack.Rows
            Dim strDisplay As String = drPack(iOrdinalDisplay).ToString
            ' Only workflow custom field rows are looked up; other rows keep whatever
            ' WorkFlowCustomFieldGUID they already had.
            If strDisplay = "WorkFlowCustomField.List" Then
                Dim strFieldname As String = drPack(iOrdinalFieldname).ToString
                cmd.Parameters(0).Value = strDisplay
                cmd.Parameters(1).Value = strFieldname

                ' The configuration lookup matches by display name and field name only, and
                ' ExecuteScalar takes the first matching row.
                Dim oWorkFlowGuid As Object = db.DB.ExecuteScalar(cmd)
                ' The TypeOf test skips both Nothing (no row) and DBNull (no GUID stored), leaving
                ' the cell as it was.
                If TypeOf (oWorkFlowGuid) Is System.Guid Then
                    drPack(iOrdinalWFGuid) = oWorkFlowGuid
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Entry point for the AddAdditionalNotesToWO action. It loads every WorkPackageFields row
    ''' whose WorkOrderPackageGUID equals the given package and hands them to the private overload.
    ''' </summary>
    Protected Friend Sub AddPackageInformationToWorkOrder(ByVal p_modelState As Utils.ModelState)
        Dim dst_PackageFields As New DataSet
        ' The CType requires a boxed Guid under the WorkPackageGUID key.
        Dim guidPackage As Guid = CType(p_modelState.HashTable.Item(UNI.Schema.WorkPackageFields.Fields.WorkPackageGUID.ToString), Guid)
        Dim guidWorkOrder As Guid = Guid.Empty
        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sql As New DAOHelper.DAOCommandBuilder(db)
        sql.AddRawSQLText("SELECT * FROM ")
        sql.AddRawSQLText("WorkPackageFields")
        sql.AddRawSQLText(" WHERE ")
        sql.AddSQLExpression(UNI.Schema.WorkPackageFields.Fields.WorkOrderPackageGUID.ToString, "=", guidPackage, DbType.Guid)
        Dim cmd As DbCommand = sql.BuildDbCommand(True)
        dst_PackageFields = db.DB.ExecuteDataSet(cmd)

        ' Without a work order key the GUID stays empty and the overload looks the order up
        ' itself.
        If p_modelState.HashTable.Contains(UNI.Schema.WorkPackage.Fields.WorkOrderGUID.ToString) Then
            guidWorkOrder = GuidHelper.ObjectToGuid(p_modelState.HashTable.Item(UNI.Schema.WorkPackage.Fields.WorkOrderGUID.ToString))
        End If

        AddPackageInformationToWorkOrder(guidPackage, dst_PackageFields.Tables(0), guidWorkOrder)
    End Sub

    ''' <summary>
    ''' Copies description, notes and workflow custom field values from package field rows into the
    ''' work order. orderGUID is ByRef: an empty value is first resolved from WorkPackage, and if
    ''' that still gives no order the method returns without changes. The caller sees the GUID last
    ''' resolved inside the loop.
    ''' </summary>
    Private Sub AddPackageInformationToWorkOrder(ByVal workPackageGUID As System.Guid, ByVal dtPackageField As DataTable, ByRef orderGUID As System.Guid)
        '*******************************************************************************************************
        'Get Back Field Name, Portal Work Order Value is compared to see if it should be added to the Additional Requestor Notes
        '********************************************************************************************************
        If orderGUID = Guid.Empty Then
            orderGUID = GuidHelper.ObjectToGuid _
                (ExecuteScalarByRecord(New DAOHelper(Nothing, Nothing, Nothing), "WorkPackage", _
                UNI.Schema.WorkPackage.Fields.OrderGUID.ToString, workPackageGUID, "GUID", False))
            If orderGUID = Guid.Empty Then Exit Sub
        End If

        Dim strDescription As String = String.Empty
        Dim strNotes As String = String.Empty

        '**********************************************************************
        'Get the Additional Description If it is in the Portal Package
        '   Description and Notes WorkOrder Fields attached to the Request
        '***********************************************************************
        Dim schemaPack As New UNI.Schema.WorkPackageFields
        ' iOrdinalDisplayName holds the Field_Name ordinal and OriginalFieldValue holds the
        ' ExtendedValue ordinal, so the Select below compares field names.
        Dim iOrdinalDisplayName As Integer = dtPackageField.Columns(schemaPack.Fn(UNI.Schema.WorkPackageFields.Fields.Field_Name, False)).Ordinal
        Dim iOrdinalFieldValue As Integer = dtPackageField.Columns(schemaPack.Fn(UNI.Schema.WorkPackageFields.Fields.Value, False)).Ordinal
        Dim OriginalFieldValue As Integer = dtPackageField.Columns(schemaPack.Fn(UNI.Schema.WorkPackageFields.Fields.ExtendedValue, False)).Ordinal
        Dim iOrdinalCustomGuid As Integer = dtPackageField.Columns(schemaPack.Fn(UNI.Schema.WorkPackageFields.Fields.WorkFlowCustomFieldGUID, False)).Ordinal
        For Each drPackFields As DataRow In dtPackageField.Rows
            Dim strDisplayname As String = drPackFields(iOrdinalDisplayName).ToString
            ' Each row re-resolves the work order from its own WorkOrderPackageGUID value,
            ' replacing whatever orderGUID held before.
            Dim guidConfigID As System.Guid = IsItDBNull.GetGuid(drPackFields(schemaPack.Fn(UNI.Schema.WorkPackageFields.Fields.WorkOrderPackageGUID, False)))
            orderGUID = GuidHelper.ObjectToGuid _
                (ExecuteScalarByRecord(New DAOHelper(Nothing, Nothing, Nothing), "WorkPackage", _
                UNI.Schema.WorkPackage.Fields.OrderGUID.ToString, guidConfigID, "GUID", False))


            '*******************************************************************************
            'Get Additional Description and Notes from the Portal Package
            '*******************************************************************************
            Select Case strDisplayname
                Case "Additional_Request_Notes"
                    strDescription = AddPackageInformationToWorkOrder_GetFieldValue(drPackFields, iOrdinalFieldValue, OriginalFieldValue)
                Case "Additional_Req_From_SP"
                    strNotes = AddPackageInformationToWorkOrder_GetFieldValue(drPackFields, iOrdinalFieldValue, OriginalFieldValue)
            End Select

            '*****************************************************************
            'Update the Description and Notes of the WorkOrder
            '****************************************************************
            If Len(strDescription) > 0 OrElse Len(strNotes) > 0 Then
                WorkOrder.DoUpdate_WODesc(orderGUID, strDescription, strNotes)
                strDescription = String.Empty
                strNotes = String.Empty
            End If

            '*************************************************************************************
            'Save the Additional Notes from the Package Fields to record in WORKORDERFIELD table
            '*************************************************************************************
            Dim guidCustom As Guid = GuidHelper.ObjectToGuid(drPackFields(iOrdinalCustomGuid))
            ' Only rows linked to a workflow custom field are copied into WorkOrderField, and an
            ' empty value is skipped rather than written over the stored one.
            If guidCustom <> Guid.Empty Then
                Dim fieldvalue As String = AddPackageInformationToWorkOrder_GetFieldValue(drPackFields, iOrdinalFieldValue, OriginalFieldValue)
                If fieldvalue = String.Empty Then
                    Continue For
                End If
                Dim schemaWOField As New UNI.Schema.WorkOrderField
                ' The And group matches WorkOrderField rows by order GUID, by a standard field
                ' name equal to this row's Field_Name, and by Active equal to False.
                Dim group As New utils.Search.Group(Unique.Utilities.Search.SearchOperator.[And])
                group.AddItemToSearch(New utils.Search.Item(schemaWOField.Fn(UNI.Schema.WorkOrderField.Fields.OrderGUID, False), "=", orderGUID, System.Data.DbType.Guid, "", utils.Search.SimpleSqlFunctionType.None))
                group.AddItemToSearch(New utils.Search.Item(schemaWOField.Fn(UNI.Schema.WorkOrderField.Fields.Standard_Field_Name, False), "=", strDisplayname, System.Data.DbType.String, "", utils.Search.SimpleSqlFunctionType.None))

                group.AddItemToSearch(New utils.Search.Item(schemaWOField.Fn(UNI.Schema.WorkOrderField.Fields.Active, False), "=", False, System.Data.DbType.Boolean, "", utils.Search.SimpleSqlFunctionType.None))
                Dim dtWOFIELD As DataTable = DoSelectWithoutDisplay(schemaWOField.TableName, group, True, Nothing, 0, "*", Nothing, False, False)
                Dim iOrdinalNewFieldValue As Integer = dtWOFIELD.Columns(schemaWOField.Fn(UNI.Schema.WorkOrderField.Fields.Value, False)).Ordinal
                ' If the value is longer than OriginalFieldValue allows, it goes to NewFieldValue
                ' instead. A MaxLength of -1 means no limit, so the value stays in OriginalFieldValue.
                If dtWOFIELD.Columns(iOrdinalNewFieldValue).MaxLength <> -1 AndAlso dtWOFIELD.Columns(iOrdinalNewFieldValue).MaxLength < fieldvalue.Length Then
                    ' Example: a 300-character value with a Value column MaxLength of 255 is
                    ' written to ExtendedValue; with a MaxLength of -1, or of 300 or more, it goes
                    ' to Value.
                    iOrdinalNewFieldValue = dtWOFIELD.Columns(schemaWOField.Fn(UNI.Schema.WorkOrderField.Fields.ExtendedValue, False)).Ordinal
                End If

                ' Every matched row receives the value; when nothing matches, no row is changed.
                For Each drWOF As DataRow In dtWOFIELD.Rows
                    drWOF(iOrdinalNewFieldValue) = fieldvalue
                Next

                MyBase.DoUpdateWithoutDisplay(dtWOFIELD, Nothing)
            End If
        Next
    End Sub


    ''' <summary>
    ''' ExtendedValue wins unless it is blank or only whitespace; then Value is returned as stored,
    ''' untrimmed. DBNull cells become empty strings through ToString. Example: ExtendedValue "  "
    ''' and Value "Rush" give "Rush".
    ''' </summary>
    Private Function AddPackageInformationToWorkOrder_GetFieldValue(ByVal drPackageField As DataRow, _
        ByVal posValueField As Integer, ByVal posExtendedValue As Integer) As String

        'Notes/Description/Date could be edited in the Portal that could be changed, 
        'so we need to pick one which is from portal.
        Dim fieldvalue As String = drPackageField(posExtendedValue).ToString
        If fieldvalue.Trim = String.Empty Then
            fieldvalue = drPackageField(posValueField).ToString
        End If

        Return fieldvalue
    End Function

    ''' <summary>
    ''' Shows one package's field values as a single grid row. HashTable("GUID") names the package
    ''' whose values are listed; the GUID looked up from it selects the configuration that
    ''' DoInsertBegin turns into grid columns. Dropdown tables, including pairs added here, stay in
    ''' SecondaryDataset for the caller.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As Unique.Utilities.ModelState)
        '****************************************************
        'PURPOSE: Read Package GUID from the WorkPackageFields
        '****************************************************

        Dim guidWORKPACKAGEFIELDS As System.Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        ' A non-empty work order GUID switches the grid to display text instead of GUIDs.
        Dim guidWORKORDER As System.Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable(UNI.Schema.WorkPackage.Fields.WorkOrderGUID.ToString))

        Dim db As New DAOHelper(Nothing, Nothing, Nothing)

        Dim CONNGUID As System.Guid = GuidHelper.ObjectToGuid _
            (ExecuteScalarByRecord(db, "WorkPackage", UNI.Schema.WorkPackage.Fields.PackageGUID.ToString, guidWORKPACKAGEFIELDS, "GUID", False))

        '*********************************
        'Enable Portal Edit , if configuration is from PORTAL
        'otherwise set it to Read-Only
        '********************************
        Dim blnReadOnly As Boolean = False
        ' Anything other than a true "Subscriber Portal" flag, including a missing key, makes the
        ' grid read-only.
        If Not ConvHelper.TryBoolean(p_modelState.HashTable("Subscriber Portal"), False) Then
            blnReadOnly = True
        End If

        ' DoInsertBegin filters configuration rows by HashTable("GUID"), so the key is overwritten
        ' with the looked-up GUID before the call. The original stays in guidWORKPACKAGEFIELDS for
        ' the values and notes below.
        p_modelState.HashTable("GUID") = CONNGUID
        Me.DoInsertBegin(p_modelState)
        Dim dt As DataTable = CType(p_modelState.HashTable("SecondaryDataset"), DataSet).Tables(0)

        '*******************************************************************************************
        'When a work order is given the values are displayed as text, so the GUID columns
        'of the grid are changed to text columns.
        'This must be done after DoInsertBegin. 
        '******************************************************************************************  
        Dim blnDisplayTextNOTGuids As Boolean = (guidWORKORDER <> System.Guid.Empty)
        If blnReadOnly OrElse blnDisplayTextNOTGuids Then
            If blnDisplayTextNOTGuids Then
                ' Changing DataType is allowed only while GridTable has no rows, so this must also
                ' come before the row is added below.
                For Each column As DataColumn In dt.Columns
                    If column.DataType Is GetType(System.Guid) Then
                        column.DataType = GetType(String)
                    End If
                Next
            End If
        End If

        ' A separate ModelState with the list action key keeps the values DataSet out of the
        ' caller's HashTable; the list runs with the original GUID.
        Dim listModelState As New utils.ModelState(m_settings.Actions.ListKey)
        listModelState.HashTable("GUID") = guidWORKPACKAGEFIELDS

        MyBase.DoList(listModelState)

        Dim dtValues As DataTable = CType(listModelState.HashTable("DataSet"), DataSet).Tables(0)
        ' Only one row is built; each package field value fills the column named by its
        ' Field_Name.
        Dim RowNew As DataRow = dt.NewRow

        '*****************************************************************************
        'Get all the Values of the package fields and put them into the grid table
        '*****************************************************************************

        Dim iOrdinalFIELDNAME As Integer = dtValues.Columns(UNI.Schema.WorkPackageFields.Fields.Field_Name.ToString).Ordinal
        Dim iOrdinalPortalValue As Integer = dtValues.Columns(UNI.Schema.WorkPackageFields.Fields.Value.ToString).Ordinal
        Dim iOrdinalPortalOriginalValue As Integer = dtValues.Columns(UNI.Schema.WorkPackageFields.Fields.ExtendedValue.ToString).Ordinal
        Dim iOrdinalFieldDataType As Integer = dtValues.Columns(UNI.Schema.WorkPackageFields.Fields.DataType.ToString).Ordinal
        Dim iOrdinalSOURCEDISPLAYKEY As Integer = dtValues.Columns(UNI.Schema.WorkPackageFields.Fields.Display_Name.ToString).Ordinal
        Dim iOrdinalSourceValue As Integer = dtValues.Columns(UNI.Schema.WorkPackageFields.Fields.RelatedGUID.ToString).Ordinal
        Dim oConfig As Object = Nothing
        Dim strPACKAGEFIELDNAME As String = UNI.Schema.WorkPackageFields.Fields.PackageFieldName.ToString
        Dim strFIELDORDER As String = UNI.Schema.WorkPackageFields.Fields.FieldOrder.ToString
        Dim strCUSTOMSOURCEFIELD As String = "Additional_Req_From_SP"
        If dt.Columns.Contains("Additional_Request_Notes") Then
            ' The package DTO is loaded on first access to ie through the nested Package class.
            Dim pkg As New Package(guidWORKPACKAGEFIELDS)
            RowNew.Item("Additional_Request_Notes") = pkg.ie.RequestNotes
        End If
        For Each drPackageField As DataRow In dtValues.Rows
            Dim strFieldName As String = CStr(drPackageField(iOrdinalFIELDNAME))

            Dim oPortalOriginalValue As Object = Nothing

            '*************************************************************
            'Save original value
            '**************************************************************
            If Not drPackageField(iOrdinalSourceValue) Is DBNull.Value Then
                oPortalOriginalValue = drPackageField(iOrdinalSourceValue)
            End If

            Dim strFieldType As String = CStr(drPackageField(iOrdinalFieldDataType))

            ' Values whose Field_Name has no grid column, such as hidden fields, are skipped.
            If dt.Columns.Contains(strFieldName) Then
                Dim oNewFieldValue As Object

                ' ExtendedValue is preferred when it is non-empty, otherwise Value, the same
                ' preference as AddPackageInformationToWorkOrder_GetFieldValue.
                If StringManip.ObjectToString(drPackageField(iOrdinalPortalOriginalValue)) = String.Empty Then
                    oNewFieldValue = drPackageField(iOrdinalPortalValue)
                Else
                    oNewFieldValue = drPackageField(iOrdinalPortalOriginalValue)
                End If

                '*****************************************************************
                'Update the NEW INFORMATION and ORIGINAL INFORMATION
                '*****************************************************************
                If blnReadOnly AndAlso strFieldType = GetType(System.Guid).ToString Then

                    '****************************************************************
                    'Two Values for ComboBox cell, Object and toString in DataTable
                    '****************************************************************
                    Dim strSourceDisplayKey As String = CStr(drPackageField(iOrdinalSOURCEDISPLAYKEY))
                    Dim CallBackInfo As UNI.Display.Utilities.RelatedInfo = UNI.Display.Utilities.GetRelatedInfoFromDisplayKeyAndFieldName(strSourceDisplayKey, strFieldName)

                    oPortalOriginalValue = drPackageField(iOrdinalSourceValue)
                    oNewFieldValue = oPortalOriginalValue
                    ' oConfig is declared outside the loop and is set in this read-only GUID
                    ' branch. The display-text branch further down reads it.
                    oConfig = GetValueFromGUID(oPortalOriginalValue, CallBackInfo)

                    '*******************************************************************************
                    'Fill the CALLBACK Table With the value and the DataText of the Value pair.
                    '*******************************************************************************
                    Dim drpDownTableName As String = UNI.Display.Properties.DropDownTableName(strFieldName)
                    Dim DropdownTable As New UNI.Schema.Utility.DropdownTableStandard(drpDownTableName)


                    Dim DataSetSECONDARY As DataSet
                    Dim dtSECONDARY As DataTable

                    '*****************************************************************************
                    'Access Special DataSet that hold Dropdown values in this Special Hashtable
                    '*****************************************************************************
                    DataSetSECONDARY = CType(p_modelState.HashTable("SecondaryDataset"), DataSet)
                    ' A dropdown table that DoInsertBegin already loaded under this name is
                    ' reused. Otherwise an empty one is built from DropdownTableStandard and added
                    ' to SecondaryDataset, the same DataSet object the caller receives.
                    If DataSetSECONDARY.Tables.Contains(drpDownTableName) Then
                        dtSECONDARY = DataSetSECONDARY.Tables(drpDownTableName)
                    Else
                        dtSECONDARY = UNI.Schema.Helpers.Utility.GetDataTableFromSchema(DropdownTable, False, False)
                        DataSetSECONDARY.Tables.Add(dtSECONDARY)
                    End If
                    CType(DropdownTable, UNI.Schema.Customization.DropdownTableStandard).AddToTable(dtSECONDARY, oPortalOriginalValue, oConfig.ToString)
                End If

                '********************************************************
                'STEP #1: Insert GUID AS OBJECT if it is a GUID
                '********************************************************
                If GuidHelper.IsItGuid(oNewFieldValue) AndAlso Not blnDisplayTextNOTGuids Then
                    ' GUID values stay GUIDs in the cell only when no work order was given, and
                    ' the column is flagged as a dropdown.
                    UNI.Display.Properties.ColumnIsDropdown(dt.Columns(strFieldName)) = True
                    RowNew.Item(strFieldName) = oNewFieldValue

                    '*******************************************************************************
                    'Stores the STRING Value for the GUID
                    '*******************************************************************************
                ElseIf GuidHelper.IsItGuid(oNewFieldValue) AndAlso blnDisplayTextNOTGuids Then
                    ' With a work order the GUID columns were already turned into text, so the
                    ' looked-up display text is stored and the column is no longer flagged as a
                    ' dropdown.
                    UNI.Display.Properties.ColumnIsDropdown(dt.Columns(strFieldName)) = False
                    If Not (blnReadOnly AndAlso strFieldType = GetType(System.Guid).ToString) Then
                        oConfig = GetValueFromGUID(oNewFieldValue, UNI.Display.Utilities.GetRelatedInfoFromDisplayKeyAndFieldName(CStr(drPackageField(iOrdinalSOURCEDISPLAYKEY)), strFieldName))
                    End If
                    RowNew.Item(strFieldName) = oConfig

                    '************************************************************
                    'STEP #2: else insert Value
                    '************************************************************
                Else
                    ' Empty strings and DBNull leave the cell at its default DBNull, which the
                    ' grid columns allow.
                    If oNewFieldValue Is DBNull.Value OrElse CType(oNewFieldValue, String) = String.Empty Then
                    Else
                        'If a real value was returned and not a GUID and not a DBNULL Value then
                        'display it.
                        RowNew.Item(strFieldName) = oNewFieldValue
                    End If
                End If

            End If
        Next

        dt.Rows.Add(RowNew)
        ' AcceptChanges marks the new row Unchanged, so later edits to it show as modifications
        ' rather than as an added row.
        dt.AcceptChanges()

        For Each column As DataColumn In dt.Columns
            ' The read-only flag follows the work order test and the portal flag.
            UNI.Display.Properties.ColumnReadOnly(column) = blnDisplayTextNOTGuids OrElse blnReadOnly
        Next
    End Sub

    Private Function GetPackageNotes(ByVal packageGuid As Guid) As String
        Return "Package Notes"
    End Function

    'get value from corresponding table based on the guid provided
    Private Function GetValueFromGUID(ByVal p_Guid As Object, ByVal clsRelatedItems As UNI.Display.Utilities.RelatedInfo) As Object
        ' Returns the RelatedFieldName value of the first RelatedTableName row whose
        ' RelatedGUIDName equals the given GUID. DBNull, an empty value, missing related info or
        ' any blank name gives the fixed placeholder text instead. A GUID with no matching row is
        ' returned unchanged.
        Dim InfoNotFound As String = "<<Unable to display selection>>"

        If p_Guid Is DBNull.Value Then
            Return InfoNotFound
        End If

        If p_Guid.ToString = String.Empty Then
            Return InfoNotFound
        End If

        If clsRelatedItems Is Nothing Then
            Return InfoNotFound
        End If

        Dim RelatedTableName As String = clsRelatedItems.RelatedTableName
        Dim RelatedFieldName As String = clsRelatedItems.RelatedFieldName
        Dim RelatedGUIDFieldName As String = clsRelatedItems.RelatedGUIDName
        If RelatedFieldName.Trim = String.Empty Then
            Return InfoNotFound
        End If
        If RelatedGUIDFieldName.Trim = String.Empty Then
            Return InfoNotFound
        End If
        If RelatedTableName.Trim = String.Empty Then
            Return InfoNotFound
        End If

        Dim relatedDataSet As New DataSet

        Dim db As New DAOHelper(Nothing, Nothing, Nothing)
        Dim sql As New DAOHelper.DAOCommandBuilder(db)
        sql.AddRawSQLText("SELECT * FROM ")
        sql.AddRawSQLText(RelatedTableName)
        sql.AddRawSQLText(" WHERE ")
        ' The value is parsed from its string form, so a boxed Guid and a GUID string both work; a
        ' string that is not a GUID makes the Guid constructor throw.
        sql.AddSQLExpression(RelatedGUIDFieldName, "=", New Guid(p_Guid.ToString), DbType.Guid)
        Dim cmd As DbCommand = sql.BuildDbCommand(True)
        relatedDataSet = db.DB.ExecuteDataSet(cmd)
        ' Only the first matching row is used, and its field may itself be DBNull.
        If relatedDataSet.Tables(0).Rows.Count > 0 Then
            Return relatedDataSet.Tables(0).Rows(0).Item(RelatedFieldName)
        End If

        Return p_Guid
    End Function


     ''' <summary>
     ''' Lazily loads the package DTO (ie) and its project DTO. Each is loaded on first access and
     ''' reused while non-Nothing. Project reads ie.ProjectGUID, so the package is always loaded
     ''' before the project.
     ''' </summary>
     Private Class Package
        Private _packageGuid As Guid
        Private _project As Unique.DTO.Table.WorkProject.DTOBasic
        Private _package As Unique.DTO.Table.WorkPackage.DTOBasic
        Public Sub New(ByVal packageGuid As Guid)
            _packageGuid = packageGuid
        End Sub
        Public ReadOnly Property ie() As Unique.DTO.Table.WorkPackage.DTOBasic
            Get
                If _package Is Nothing Then
                    Using loader As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.WorkPackage.DTOBasic)
                        _package = loader.ForceLoadDataByGuid(_packageGuid)
                    End Using
                End If
                Return _package
            End Get
        End Property
        Public ReadOnly Property Project() As Unique.DTO.Table.WorkProject.DTOBasic
            Get
                If _project Is Nothing Then
                    Using loader As New Unique.CoreBase.Root.DAOCore.DAODataCommand.StandardLoadSingle(Of Unique.DTO.Table.WorkProject.DTOBasic)
                        _project = loader.ForceLoadDataByGuid(ie.ProjectGUID)
                    End Using
                End If
                Return _project
            End Get
        End Property
    End Class
End Class
