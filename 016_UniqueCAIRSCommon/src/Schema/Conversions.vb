' Runs one-off and repeatable database conversion steps, each a class nested in Conversions that
' derives from BaseConvertData. Each step declares a display name, a required version, the phase
' it runs in through RunBeforeSetting, and skip and always-run flags, then does its work in
' RunConversion. Each step builds its own database access from params.ConnectionStringSQL, either
' an NPoco Database or a SQL Server DAO manager with a command builder, and shares no state with
' the other steps. Several steps first check that a table or column exists and return early when
' it does not, so running them on a database without that column changes nothing.
Imports System.Data.Common
Imports Unique.Cairs
Imports Unique.CoreBase
Imports Unique.DTO.Obsolete.Table.PreventiveMaintenanceJobMain
Imports Unique.DTO.Table
Imports Unique.Lib.NPoco
Imports Unique.Lib.NPoco.ExpressionTrees
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema

    Partial Public Class Conversions

        ''' <summary>
        ''' For every profile that has a "Projects-0" menu row, adds a "General Orders" menu row.
        ''' For every profile that has a "Vendor Invoices" row, adds "Call Detail" and "Call
        ''' Charges" rows. New rows copy SystemID, Enabled and Visible from the row that triggered
        ''' them.
        ''' </summary>
        Public Class AddGeneralOrdersPerm
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Add permissions for General Orders if they have permissions for All Active General Orders and General Orders History."
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.14.17007"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                ' All of the work, including opening the NPoco Database, happens in
                ' GiveProfilePermission.
                GiveProfilePermission(params)
            End Sub

            ''' <summary>
            ''' Makes two passes over ProfileMenuAssoc on one Database instance, each keyed on
            ''' MenuKey. The first pass only inserts "General Orders" when that profile has no such
            ''' row yet, so running the pass again adds nothing.
            ''' </summary>
            Private Sub GiveProfilePermission(ByVal params As IConvertDataParams)
                ' MenuKey value that selects the profiles in the first pass.
                Dim projectsKey As String = "Projects-0"
                Dim db As New Database(params.ConnectionStringSQL, DatabaseType.SqlServer2008)
                ' Produces "WHERE MenuKey = @0". The @0 placeholder is filled positionally by
                ' NPoco from the first argument that follows the SQL.
                Dim whereMenuKey As String = String.Format("WHERE {0} = @0", "MenuKey")
                ' Loads every ProfileMenuAssoc row whose MenuKey equals "Projects-0". One row per
                ' profile is expected, but each row returned gets its own iteration.
                Dim profileMenus As List(Of [Lib].Model.Display.ProfileMenuAssoc) = db.Fetch(Of [Lib].Model.Display.ProfileMenuAssoc)(whereMenuKey, projectsKey)
                Dim vendorInvoicesKey As String

                For Each profileMenu As [Lib].Model.Display.ProfileMenuAssoc In profileMenus
                    ' Extends the filter to "WHERE MenuKey = @0 AND ProfileGUID = @1". The
                    ' argument order in the SingleOrDefault calls below must match @0 then @1.
                    Dim whereProfile As String = whereMenuKey & String.Format(" AND {0} = @1", "ProfileGUID")
                    ' @0 is "General Orders" and @1 is this profile's GUID. SingleOrDefault
                    ' returns Nothing when no row matches.
                    Dim generalOrdersMenu As [Lib].Model.Display.ProfileMenuAssoc = db.SingleOrDefault(Of [Lib].Model.Display.ProfileMenuAssoc)(whereProfile, "General Orders", profileMenu.ProfileGUID)
                    ' Only profiles with no "General Orders" row get one, so an existing row keeps
                    ' its own Enabled and Visible values.
                    If generalOrdersMenu Is Nothing Then
                        Dim newMenu As New [Lib].Model.Display.ProfileMenuAssoc
                        newMenu.ProfileGUID = profileMenu.ProfileGUID
                        newMenu.SystemID = profileMenu.SystemID
                        newMenu.MenuKey = "General Orders"
                        ' The new row inherits visibility and enablement from the triggering row.
                        ' A profile with Projects-0 hidden therefore gets General Orders hidden as
                        ' well.
                        newMenu.Enabled = profileMenu.Enabled
                        newMenu.Visible = profileMenu.Visible
                        db.Save(Of [Lib].Model.Display.ProfileMenuAssoc)(newMenu)
                    End If
                Next

                vendorInvoicesKey = "Vendor Invoices"
                ' Reuses the same MenuKey filter with "Vendor Invoices" to select the profiles for
                ' the second pass.
                profileMenus = db.Fetch(Of [Lib].Model.Display.ProfileMenuAssoc)(whereMenuKey, vendorInvoicesKey)

                For Each profileMenu As [Lib].Model.Display.ProfileMenuAssoc In profileMenus
                    Dim whereProfile As String = whereMenuKey & String.Format(" AND {0} = @1", "ProfileGUID")
                    ' Looks up this profile's "Call Detail" row. The lookup on the next line uses
                    ' the same two-parameter filter for "Call Charges".
                    Dim callDetailMenu As [Lib].Model.Display.ProfileMenuAssoc = db.SingleOrDefault(Of [Lib].Model.Display.ProfileMenuAssoc)(whereProfile, "Call Detail", profileMenu.ProfileGUID)
                    Dim callChargesMenu As [Lib].Model.Display.ProfileMenuAssoc = db.SingleOrDefault(Of [Lib].Model.Display.ProfileMenuAssoc)(whereProfile, "Call Charges", profileMenu.ProfileGUID)
                    ' Rows are added only when both are absent. For example, a profile that
                    ' already has "Call Detail" but lacks "Call Charges" gets neither row added
                    ' here.
                    If callDetailMenu Is Nothing And callChargesMenu Is Nothing Then
                        Dim newMenu As New [Lib].Model.Display.ProfileMenuAssoc
                        newMenu.ProfileGUID = profileMenu.ProfileGUID
                        newMenu.SystemID = profileMenu.SystemID
                        newMenu.MenuKey = "Call Detail"
                        newMenu.Enabled = profileMenu.Enabled
                        newMenu.Visible = profileMenu.Visible
                        db.Save(Of [Lib].Model.Display.ProfileMenuAssoc)(newMenu)
                        newMenu.ProfileGUID = profileMenu.ProfileGUID
                        newMenu.SystemID = profileMenu.SystemID
                        newMenu.MenuKey = "Call Charges"
                        newMenu.Enabled = profileMenu.Enabled
                        newMenu.Visible = profileMenu.Visible
                        db.Save(Of [Lib].Model.Display.ProfileMenuAssoc)(newMenu)
                    End If
                Next
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Asks SPSubMenuManagement to create its default sub-menu items on every run, since
        ''' AlwaysRun is True.
        ''' </summary>
        Public Class AddSPSubMenuDefaults
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Adds the SP SubMenu defaults to the database after the it is updated"
                End Get
            End Property

            Public Overrides ReadOnly Property AlwaysRun As Boolean
                Get
                    Return True
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "0.0.0.0"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                ' Opens NPoco with the SqlServer2012 dialect, whereas AddGeneralOrdersPerm uses
                ' SqlServer2008. The menu helper receives this Database and does all of its own
                ' queries through it.
                Dim db = New Database(params.ConnectionStringSQL, DatabaseType.SqlServer2012)
                [Lib].Model.Display.SPSubMenuManagement.MakeDefaultMenuItems(db)
            End Sub
        End Class

        ''' <summary>
        ''' Makes sure the table behind SPMenuManagement holds at least one row, inserting a default
        ''' row when it is empty. AlwaysRun is True, so the check repeats on every run.
        ''' </summary>
        Public Class CheckPortalConfigRecord
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Check Portal Config Record"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.14.44"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                ' The SPMenuManagement instance supplies only the table name and field list. It is
                ' not loaded from the database.
                Dim schemaPortalConfig = New SPMenuManagement
                Dim argsBaseDataCommand As New DAODataCommand.ArgsBaseDataCommand
                ' The DAO manager is built here and carried in ArgsBaseDataCommand, so
                ' RunCheckMenuRecord can also be called with arguments prepared elsewhere.
                argsBaseDataCommand.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Me.RunCheckMenuRecord(argsBaseDataCommand, schemaPortalConfig)
            End Sub

            Public Sub New()
                MyBase.New()
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property AlwaysRun As Boolean
                Get
                    Return True
                End Get
            End Property

            ''' <summary>
            ''' Counts the rows in the table and returns if there is any. Otherwise it inserts one
            ''' row whose values are positional: a leading 0, then 'True' for each Boolean field in
            ''' DBFields order. The insert therefore depends on the table's column order being
            ''' exactly that leading column followed by those Boolean columns.
            ''' </summary>
            Public Sub RunCheckMenuRecord(args As DAODataCommand.ArgsBaseDataCommand, ByVal schSPConfig As SPMenuManagement)

                Dim cmdBuilderCheckCurrent As ICommandBuilder = args.DAOManager.CreateCommandBuilder()
                cmdBuilderCheckCurrent.AddRawSQLText("SELECT count(*) from ")
                cmdBuilderCheckCurrent.AddRawSQLText(schSPConfig.TableName)
                Dim currentCount As Integer
                ' Exit Sub inside this Using still disposes the command. The ExecuteScalar result
                ' is converted implicitly to Integer.
                Using cmdCheckCurrent As DbCommand = cmdBuilderCheckCurrent.BuildDbCommand(True)
                    currentCount = args.DAOManager.ExecutionManager.ExecuteScalar(cmdCheckCurrent)
                    ' Any existing row, even one with different values, stops the step. The step
                    ' never updates or duplicates an existing configuration row.
                    If currentCount > 0 Then Exit Sub
                End Using

                Dim cmdBuilderInsertCurrent As ICommandBuilder = args.DAOManager.CreateCommandBuilder()
                cmdBuilderInsertCurrent.AddRawSQLText("INSERT INTO ")
                cmdBuilderInsertCurrent.AddRawSQLText(schSPConfig.TableName)
                ' The first value is always the literal 0, written before any field is examined.
                cmdBuilderInsertCurrent.AddRawSQLText(" VALUES (0, ")

                ' isFirst governs only the comma before each Boolean value. The comma after the
                ' leading 0 is already part of the text above.
                Dim isFirst = True
                For Each field As Unique.Utilities.DBField In schSPConfig.DBFields
                    ' Fields of any other data type are skipped entirely and get no value in the
                    ' INSERT. For example, with three Boolean fields the SQL becomes "INSERT INTO
                    ' <table> VALUES (0, 'True', 'True', 'True') ".
                    If field.DataType Is GetType(Boolean) Then
                        If isFirst Then
                            cmdBuilderInsertCurrent.AddRawSQLText("'True'")
                            isFirst = False
                        Else
                            cmdBuilderInsertCurrent.AddRawSQLText(", 'True'")
                        End If
                    End If
                Next

                cmdBuilderInsertCurrent.AddRawSQLText(") ")
                Using cmdInsertCurrent As DbCommand = cmdBuilderInsertCurrent.BuildDbCommand(True)
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(cmdInsertCurrent)
                End Using

            End Sub
        End Class

        ''' <summary>
        ''' Empties the DuplicateCallProject table. AlwaysRun is True, so every run deletes all of
        ''' its rows.
        ''' </summary>
        Public Class ClearDuplicateCallProjects
            Inherits BaseConvertData
            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Clear Duplicate Call Projects"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.14.18304"
                End Get
            End Property
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim daoManager As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder()
                ' A DELETE with no WHERE clause, so every row in the table is removed.
                cmdBuilder.AddRawSQLText("DELETE FROM ")
                cmdBuilder.AddRawSQLText("DuplicateCallProject")

                Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
                    daoManager.ExecutionManager.ExecuteNonQuery(cmd)
                End Using

            End Sub
            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property
            Public Overrides ReadOnly Property AlwaysRun As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Hands the move of BillableCost pricing into BillableCostPricingHistory to
        ''' UpdateBillableCostPricingHistory. That helper receives the DAO manager and the run's
        ''' progress object.
        ''' </summary>
        Public Class CreateBillableCostPricingHistory
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Move BillableCost pricing into BillableCostPricingHistory table"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.14.18202"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim daoManager As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Dim billableCostConversion = New Unique.CAIRS.Common.Helpers.DAOCore.Repair.BillableCost.UpdateBillableCostPricingHistory(daoManager)
                ' params.Progress is passed straight through, so progress reporting for this step
                ' comes from the helper.
                billableCostConversion.RunConversion(params.Progress)
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        ''' <summary>
        ''' Sets Include_In_911 to 0 wherever it is NULL in CrossConnect. It runs in the
        ''' BeforeDiscrepancyChanges phase.
        ''' </summary>
        Public Class CrossConnectMakeIncludeIn911Required
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Update CrossConnect table's IncludeIn911 field to not allow nulls"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.14.21105"
                End Get
            End Property
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim args As New DAODataCommand.ArgsBaseDataCommand
                args.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                ' The DAO manager is wrapped in ArgsBaseDataCommand because LoadTableSchema inside
                ' the helper takes that argument type.
                Me.RunConversion_SetToDefault(args)
            End Sub

            ''' <summary>
            ''' Reads the live schema first and leaves the table untouched when the Include_In_911
            ''' column does not exist. This stops the UPDATE below from failing on a database that
            ''' lacks the column.
            ''' </summary>
            Private Sub RunConversion_SetToDefault(args As DAODataCommand.ArgsBaseDataCommand)
                Dim sch As New CrossConnect

                Using cmd As New DDL.Command.LoadTableSchema(args)
                    Dim tbl = cmd.Load(sch.TableName)
                    ' Exit Sub here still disposes the schema command through the enclosing Using.
                    If Not tbl.Columns.Contains("Include_In_911") Then Exit Sub
                End Using

                Dim cmdBuilder As ICommandBuilder = args.DAOManager.CreateCommandBuilder()
                cmdBuilder.AddUpdateClause()
                cmdBuilder.AddRawSQLText("CrossConnect")
                ' The replacement value is sent as a Byte parameter of 0.
                cmdBuilder.AddSQLSetExpression("Include_In_911", "=", 0, DbType.Byte)
                cmdBuilder.AddWhereClause()
                ' Restricts the update to rows where the column IS NULL, so rows that already hold
                ' 0 or 1 are left as they are.
                cmdBuilder.AddSQLNullExpression("Include_In_911", " IS ")
                Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(cmd)
                End Using
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Concatenates Circuit_Name onto Phone_Number in WorkOrderRelatedRecords. This only
        ''' happens while the table still has a Phone_Number column.
        ''' </summary>
        Public Class MergeWorkOrderRelatedRecordsNameNumber
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Merge WorkOrderRelatedRecords Phone Number and Circuits into Component_Number_or_Name"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.14.17202"
                End Get
            End Property
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property
            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim schWorkRequest As New WorkOrderRelatedRecords
                Dim daoManager As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                ' FillSchema reads the table's columns so the presence of Phone_Number can be
                ' tested. The False argument is passed as given.
                Dim tbl = daoManager.FillManager.FillSchema(schWorkRequest.TableName, False)
                ' When Phone_Number is gone, the step does nothing.
                If tbl.Columns.Contains("Phone_Number") Then
                    Dim cmdBuildMain As ICommandBuilder = daoManager.CreateCommandBuilder()
                    ' GetQueryString is called without parentheses, which Visual Basic allows for
                    ' a method with no parameters.
                    cmdBuildMain.AddRawSQLText(GetQueryString)
                    Using cmdQuery As DbCommand = cmdBuildMain.BuildDbCommand(True)
                        daoManager.ExecutionManager.ExecuteNonQuery(cmdQuery)
                    End Using
                End If
            End Sub

            ''' <summary>
            ''' Builds a single UPDATE with no WHERE clause, so every row is rewritten. The table
            ''' name fills all four placeholders.
            ''' </summary>
            Private Function GetQueryString() As String
                Dim schWorkOrderRelatedRecords As New WorkOrderRelatedRecords
                Dim results As New Text.StringBuilder(1024)
                ' ISNULL turns a missing part into an empty string. For example, Phone_Number
                ' '5551234' with Circuit_Name 'C7' becomes '5551234C7', a NULL Phone_Number with
                ' 'C7' becomes 'C7', and two NULLs become ''.
                results.Append(String.Format("UPDATE {0}
                    SET {1}.Phone_Number = 
                    ISNULL({2}.Phone_Number, '') + ISNULL({3}.Circuit_Name, '')",
                      schWorkOrderRelatedRecords.TableName, schWorkOrderRelatedRecords.TableName, schWorkOrderRelatedRecords.TableName, schWorkOrderRelatedRecords.TableName))
                Return results.ToString()
            End Function
        End Class

        ''' <summary>
        ''' Strips six punctuation characters from every FieldCustomization.Custom_Field_Name value.
        ''' </summary>
        Public Class CleanFieldCustomization
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Clean up custom field names that have invalid characters"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.14.16411"
                End Get
            End Property
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterDiscrepancyChanges
                End Get
            End Property
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim daoManager As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                ' One batch of six UPDATE statements, each with no WHERE clause, that remove in
                ' turn colon, "(", ")", comma, a single quote (written '''' in SQL) and a double
                ' quote (doubled in the VB literal). For example, "Cost (USD): a,b" becomes "Cost
                ' USD ab". Placeholders 0 to 17 simply repeat the table name, then the column name
                ' twice.
                Dim sqlQuery As String = String.Format(
                    "Update {0}
                Set {1}  = replace({2},':', '' )
                Update {3}
                Set {4}  = replace({5},'(', '' )
                Update {6}
                Set {7}  = replace({8},')', '' )
                Update {9}
                Set {10}  = replace({11},',', '' )
                Update {12}
                Set {13}  = replace({14},'''', '' )
                Update {15}
                Set {16}  = replace({17},'""', '' )", "FieldCustomization", "Custom_Field_Name", "Custom_Field_Name", "FieldCustomization", "Custom_Field_Name", "Custom_Field_Name", "FieldCustomization", "Custom_Field_Name", "Custom_Field_Name", "FieldCustomization", "Custom_Field_Name", "Custom_Field_Name", "FieldCustomization", "Custom_Field_Name", "Custom_Field_Name", "FieldCustomization", "Custom_Field_Name", "Custom_Field_Name")
                Dim cmdBuildMain As ICommandBuilder = daoManager.CreateCommandBuilder()
                ' The whole multi-statement text is sent as one command. All six replacements run
                ' in a single ExecuteNonQuery call.
                cmdBuildMain.AddRawSQLText(sqlQuery)
                Using cmdQuery As DbCommand = cmdBuildMain.BuildDbCommand(True)
                    daoManager.ExecutionManager.ExecuteNonQuery(cmdQuery)
                End Using
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Replaces the old single-value Preventive_Maintenance_Action column of the
        ''' PreventiveMaintenanceJobMain table with two Boolean flags. It adds the new columns,
        ''' translates each row's old value, then drops the old column.
        ''' </summary>
        Public Class ConvertPreventiveMaintenanceJobActionTypeField
            Inherits BaseConvertData

            ''' <summary>
            ''' Mirrors the stored byte codes of the old column. The Select Case below casts raw
            ''' values to this enum, so its numbers must match the stored codes.
            ''' </summary>
            Private Enum OldPreventiveMaintenanceAction As Byte
                Start_Order_or_Trouble = 0
                Send_Email = 1
                Both = 2
                None = 3
            End Enum

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Convert Preventive Maintenance Job Action Type Field"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.14.75"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.BeforeDiscrepancyChanges
                End Get
            End Property

            ''' <summary>
            ''' The order of steps matters. The new columns must exist before the rows are updated,
            ''' and the old column can be dropped only after every row has been translated from it.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim schPMJobMain As New PreventiveMaintenanceJobMain
                Dim oldPreventiveMaintenanceActionFieldName As String = "Preventive_Maintenance_Action"
                Dim daoManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                ' When the table is absent, the step ends without changes.
                If Not TableExists(daoManager, schPMJobMain.TableName) Then
                    Exit Sub
                End If
                Dim tblSch = LoadTableSchema(daoManager, schPMJobMain.TableName)
                ' When the old column is already gone, the conversion is treated as done, so the
                ' step does nothing on later runs.
                If Not tblSch.Columns.Contains(oldPreventiveMaintenanceActionFieldName) Then
                    Exit Sub
                End If

                ' Builds an empty DataTable from the current schema class. AddColumnsIfMissing
                ' then creates only the columns the live table lacks.
                Dim newData = Helpers.Utility.GetDataTableFromSchema(schPMJobMain, False, False)
                Using cmdAdd As New DDL.Command.AddColumnsIfMissing(daoManager)
                    cmdAdd.AddColumns(newData)
                End Using

                ' Loads every row into ConvertDTOBasic objects, which carry both the old action
                ' value and the new flags.
                Dim allData As List(Of ConvertDTOBasic) = LoadAllData(daoManager)

                Using cmdConn = daoManager.CreateConnectionManager
                    ' One connection manager and one update command are reused for all rows, so
                    ' each row is written back in turn.
                    Using cmdUpdate As New DAODataCommand.StandardUpdate(Of ConvertDTOBasic)(cmdConn)
                        For Each pmAction In allData
                            ' For example, a stored value of 2 maps to Both and sets both flags
                            ' True. A value of 3, or any value outside 0 to 2, falls to Case Else.
                            Select Case CType(pmAction.PreventiveMaintenanceAction, OldPreventiveMaintenanceAction)
                                Case OldPreventiveMaintenanceAction.Both
                                    pmAction.StartOrderorTroubleForJob = True
                                    pmAction.SendEmailForJob = True
                                ' Only the start flag is set here. SendEmailForJob keeps whatever
                                ' value it was loaded with.
                                Case OldPreventiveMaintenanceAction.Start_Order_or_Trouble
                                    pmAction.StartOrderorTroubleForJob = True
                                ' Email-only sets SendEmailForJob and explicitly clears
                                ' StartOrderorTroubleForJob.
                                Case OldPreventiveMaintenanceAction.Send_Email
                                    pmAction.SendEmailForJob = True
                                    pmAction.StartOrderorTroubleForJob = False
                                ' Clears only the start flag, leaving SendEmailForJob as it was
                                ' loaded.
                                Case Else
                                    pmAction.StartOrderorTroubleForJob = False
                            End Select

                            ' Writes each row as soon as its flags are set, before moving to the
                            ' next row.
                            cmdUpdate.Update(pmAction)
                        Next
                    End Using
                End Using

                ' Dropping the old column comes last. It also stops this step from running again,
                ' through the column check above.
                Using cmdDelete As New DDL.Command.DeleteColumn(daoManager)
                    cmdDelete.Delete(schPMJobMain.TableName, oldPreventiveMaintenanceActionFieldName)
                End Using

            End Sub
            ''' <summary>
            ''' Passing Nothing as the criteria loads every row. The Return inside Using disposes
            ''' the command after the list is produced.
            ''' </summary>
            Private Function LoadAllData(ByVal daoManager As IDAOManager) As List(Of ConvertDTOBasic)
                Using cmd As New DAODataCommand.StandardLoadByCriteria(Of ConvertDTOBasic)(daoManager, Nothing)
                    Return cmd.LoadAll
                End Using
            End Function
            ''' <summary>
            ''' Wraps the TableExists command so the command is disposed once the answer is
            ''' returned.
            ''' </summary>
            Private Function TableExists(ByVal daoManager As IDAOManager, ByVal tableName As String) As Boolean
                Using cmdExists As New DDL.Command.TableExists(daoManager)
                    Return cmdExists.Exists(tableName)
                End Using
            End Function
            ''' <summary>
            ''' Returns the live table's schema as a DataTable, used here only to test whether a
            ''' column exists.
            ''' </summary>
            Private Function LoadTableSchema(ByVal daoManager As IDAOManager, ByVal tableName As String) As Data.DataTable
                Using cmdLoad As New DDL.Command.LoadTableSchema(daoManager)
                    Return cmdLoad.Load(tableName)
                End Using
            End Function

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Clears Delete_Date on every BilledAssignment row whose Item_Type is the Number item
        ''' type. AlwaysRun is True, so the clearing repeats on every run.
        ''' </summary>
        Public Class FixNumberBilledAssignment
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Null out Billed Assignment Delete Date on Number Item Type"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.14.16409"
                End Get
            End Property
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim daoManager As IDAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                Dim cmdBuilder As ICommandBuilder = daoManager.CreateCommandBuilder()
                cmdBuilder.AddUpdateClause()
                cmdBuilder.AddRawSQLText("BilledAssignment")
                ' DBNull.Value is sent as a Date-typed parameter, so the column is set to NULL.
                cmdBuilder.AddSQLSetExpression("Delete_Date", "=", DBNull.Value, DbType.Date)
                cmdBuilder.AddWhereClause()
                ' Item_Type is compared as a Byte parameter, so ItemType.Number must fit in 0 to
                ' 255.
                cmdBuilder.AddSQLExpression("Item_Type", "=", DTO.Table.BilledAssignment.ItemType.Number, DbType.Byte)

                Using cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
                    daoManager.ExecutionManager.ExecuteNonQuery(cmd)
                End Using
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property AlwaysRun As Boolean
                Get
                    Return True
                End Get
            End Property

        End Class

        Partial Public Class InsertSwitchFeatureCodeIntoSetButtonFeatures
            Inherits BaseConvertData
            ''' <summary>
            ''' Runs after tables and views are created, and depends on SetButtonFeatures already
            ''' having its SwitchFeatureCodeGUID column.
            ''' </summary>
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Insert SwitchFeatureCode Into SetButtonFeatures"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.14.61"
                End Get
            End Property

            ''' <summary>
            ''' Checks the live SetButtonFeatures schema for SwitchFeatureCodeGUID and stops if the
            ''' column is absent. It then runs three updates in a fixed order, starting with
            ''' RunConversion_SetNullSetButtonFeatureCode, which resets that column on every row.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)
                Dim schSetButtonFeatures As New SetButtonFeatures
                Dim schSwitchFeatureCode As New SwitchFeatureCode
                Dim argsBaseDataCommand As New DAODataCommand.ArgsBaseDataCommand
                argsBaseDataCommand.DAOManager = DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)
                Using cmd As New DDL.Command.LoadTableSchema(argsBaseDataCommand)
                    Dim tbl = cmd.Load(schSetButtonFeatures.TableName)
                    If Not tbl.Columns.Contains(schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SwitchFeatureCodeGUID, False)) Then Exit Sub
                End Using

                ' The reset runs first, so the two following updates start from every row holding
                ' the same value in SwitchFeatureCodeGUID.
                RunConversion_SetNullSetButtonFeatureCode(argsBaseDataCommand, schSetButtonFeatures, schSwitchFeatureCode)
                RunConversion_UpdateAllSetButtonFeaturesToKeyFeatures(argsBaseDataCommand, schSetButtonFeatures, schSwitchFeatureCode)
                RunConversion_UpdateDirLineSetButtonFeaturesToCategoryFeatures(argsBaseDataCommand, schSetButtonFeatures, schSwitchFeatureCode)

            End Sub

            ''' <summary>
            ''' Issues one UPDATE with no WHERE clause against SetButtonFeatures. Every row's
            ''' SwitchFeatureCodeGUID is overwritten with the same constant.
            ''' </summary>
            Public Sub RunConversion_SetNullSetButtonFeatureCode(args As DAODataCommand.ArgsBaseDataCommand, ByVal schSetButtonFeatures As SetButtonFeatures, ByVal schSwitchFeatureCode As SwitchFeatureCode)
                Dim cmdBuilderUpdate As ICommandBuilder = args.DAOManager.CreateCommandBuilder()
                cmdBuilderUpdate.AddUpdateClause()
                cmdBuilderUpdate.AddRawSQLText(schSetButtonFeatures.TableName)
                cmdBuilderUpdate.AddSetClause()
                ' The value is built in SQL by casting 0 to binary and then to uniqueidentifier,
                ' so no parameter is sent.
                cmdBuilderUpdate.AddRawSQLText(schSetButtonFeatures.Fn(SetButtonFeatures.Fields.SwitchFeatureCodeGUID, True) & "=cast(cast(0 as binary) as uniqueidentifier)")
                Using cmdUpdate As DbCommand = cmdBuilderUpdate.BuildDbCommand(True)
                    args.DAOManager.ExecutionManager.ExecuteNonQuery(cmdUpdate)
                End Using
            End Sub
        End Class

    End Class

End Namespace
