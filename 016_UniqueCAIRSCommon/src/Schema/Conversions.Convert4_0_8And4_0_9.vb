' Holds data conversion steps for the schema upgrade, most of them BaseConvertData subclasses that
' report a name, a version string, when they run relative to table and view creation and whether
' to skip, and that do their work in RunConversion. The SQL-based conversions begin a transaction
' on the supplied connection and keep it in a field so every helper's command can enlist in it.
' They then run one or more UPDATE statements built from schema helper table and column names, and
' commit, or roll back and rethrow on any error. Other conversions create a DAO manager from the
' connection string and hand the work to repair classes, passing the progress reporter along, or
' issue raw deletes through its command builder. The 4.0.7 class here only supplies two lookups
' over billed assignment to organization links that read inside the same kind of transaction
' field.
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common.Billing
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CoreBase
Imports Unique.CAIRS.APIBase.Core.MiscClasses
Imports Unique.CAIRS.Common.Search
Imports Unique.Meta
Imports Unique.CAIRS.Common.ReportParameter
Imports Unique.CAIRS.Common.DataTransfer
Imports BilledAssignmentItemTypes = Unique.DTO.Table.BilledAssignment.ItemType

Namespace Schema

    Partial Public Class Conversions

        Partial Public Class Convert4_0_7_BilledAssignmentUpdateForOrg
            Inherits BaseConvertData

            ''' <summary>
            ''' Transaction the two lookups below enlist in. SqlClient rejects a command on a
            ''' connection that has a pending local transaction unless the command's Transaction is
            ''' that transaction, so this must hold it before either lookup runs.
            ''' </summary>
            Private m_convertTransaction As SqlTransaction

            ' Given an existing OrgGUID, this function attempts to return the 
            ' BasicAssignment Parent GUID based on the related BASOrgAssoc 
            ' Returns Nothing ("Nothing GUID") if record can not be found.
            Private Function GetBASGuidFromOrgGuid(ByVal dbConn As SqlConnection, ByVal orgGUID As Guid) As Guid

                ' The table is always created here, so the Nothing test further down only ever
                ' depends on the row count.
                Dim resultDt As New DataTable
                Dim adptr As New SqlDataAdapter

                ' Builds "SELECT <BilledAssignmentGUID> FROM <assoc table> WHERE
                ' <OrganizationGUID> = @OrgGUID"; the organization GUID goes in as a parameter
                ' rather than as text spliced into the statement.
                Dim basAssignmentSql As String = "SELECT " & schAss.Fn(BilledAssignmentOrgAssoc.Fields.BilledAssignmentGUID)
                basAssignmentSql &= " FROM " & schAss.TableName & " WHERE "
                basAssignmentSql &= schAss.Fn(BilledAssignmentOrgAssoc.Fields.OrganizationGUID) & " = @OrgGUID"

                ' Create command object
                Dim command As New SqlCommand(basAssignmentSql, dbConn)
                ' AddWithValue infers the SQL type from the Guid value, so the parameter is sent
                ' as a uniqueidentifier.
                command.Parameters.AddWithValue("@OrgGUID", orgGUID)

                ' Fire SP and check return 
                '---------------------------
                Try

                    command.Transaction = m_convertTransaction
                    adptr.SelectCommand = command

                    ' Fill leaves an already open connection open, which a pending transaction
                    ' needs; it only opens and closes the connection itself when the connection
                    ' starts closed.
                    adptr.Fill(resultDt)


                Catch ex As Exception
                    ' The original error is kept as the inner exception, so the SQL Server message
                    ' is still available to the caller.
                    Throw New Exception("Failed to get ""BilledAssignment GUIDs"" from BilledAssignment Table ", ex)
                End Try

                ' Only the first row is read. If an organization is linked to several billed
                ' assignments, which GUID comes back depends on the order SQL Server returns,
                ' because the query has no ORDER BY.
                If (Not resultDt Is Nothing AndAlso resultDt.Rows.Count > 0) Then
                    Return GuidHelper.ObjectToGuid(resultDt.Rows(0)(schAss.Fn(BilledAssignmentOrgAssoc.Fields.BilledAssignmentGUID)))
                Else
                    ' In VB, Nothing for a Guid return type yields Guid.Empty, so a caller detects
                    ' the no-match case by comparing the result with Guid.Empty.
                    Return Nothing
                End If

            End Function


            ''' <summary>
            ''' Returns one row per organization-type billed assignment that has no ParentGUID while
            ''' its linked organization does have one, pairing the assignment GUID with the
            ''' organization's ParentGUID. Example: organization B has ParentGUID A and is linked to
            ''' assignment X with a NULL ParentGUID, giving the row (X, A). If X already has a
            ''' parent, or B has none, no row is returned.
            ''' </summary>
            Private Function GetListOfMissingBilledAssignmentParentGUIDForOrg(ByVal dbConn As SqlConnection) As DataTable

                Dim resultDt As New DataTable
                Dim adptr As New SqlDataAdapter

                ' Every column is written in the True form, the form this file uses wherever
                ' several tables take part in one statement.
                Dim basAssignmentSql As String = "SELECT " & schBAS.Fn(BilledAssignment.Fields.GUID, True) & ", " & schOrg.Fn(OrgData.Fields.ParentGUID, True)
                basAssignmentSql &= " FROM " & schBAS.TableName & " INNER JOIN " & schAss.TableName & " ON "
                basAssignmentSql &= schBAS.Fn(BilledAssignment.Fields.GUID, True) & " = " & schAss.Fn(BilledAssignmentOrgAssoc.Fields.BilledAssignmentGUID, True)
                basAssignmentSql &= " INNER JOIN " & schOrg.TableName & " ON "
                basAssignmentSql &= schAss.Fn(BilledAssignmentOrgAssoc.Fields.OrganizationGUID, True) & " = " & schOrg.Fn(OrgData.Fields.GUID, True)
                ' The item type enum is cast to a byte and written as a number, so the filter
                ' compares against the stored numeric code.
                basAssignmentSql &= " WHERE " & schBAS.Fn(BilledAssignment.Fields.Item_Type, True) & " = " & CByte(BilledAssignmentItemTypes.Organization) & " And "
                ' The two NULL tests keep only assignments that still lack a parent and that have
                ' an organization parent available to supply one.
                basAssignmentSql &= schBAS.Fn(BilledAssignment.Fields.ParentGUID, True) & " IS NULL AND " & schOrg.Fn(OrgData.Fields.ParentGUID, True) & " IS NOT NULL"

                ' Create command object
                Dim command As New SqlCommand(basAssignmentSql, dbConn)

                Try

                    command.Transaction = m_convertTransaction
                    adptr.SelectCommand = command

                    adptr.Fill(resultDt)


                Catch ex As Exception
                    Throw New Exception("Failed to get ""BilledAssignment GUIDs"" from BilledAssignment Table ", ex)
                End Try

                ' When nothing matches, the result is an empty table rather than Nothing.
                Return resultDt
            End Function
        End Class


        ' Conversion for updating Vendor Media Import Template, set Media_Type to Fixed_Width 
        Public Class Convert4_0_8_AddFixedWidthToVMIMediaType
            Inherits BaseConvertData

            ''' <summary>
            ''' Transaction opened by RunConversion and read by the update helper so that its
            ''' command enlists in it.
            ''' </summary>
            Private m_convertTransaction As SqlTransaction

            Private oldName As String = "Extension"
            Private newName As String = CallRecord.Fields.Extension.ToString()

            ''' <summary>
            ''' Runs after tables and views are created, so the template table and its columns
            ''' already exist when the UPDATE runs.
            ''' </summary>
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Fix Flat File Media Type which is Fixed Width to Fixed_Width"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.8.100"
                End Get
            End Property

            ''' <summary>
            ''' Begins the transaction, runs the single update and commits. On any exception it
            ''' rolls back and rethrows with Throw alone, which keeps the original stack, and the
            ''' Finally disposes the transaction on both paths.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal [params] As IConvertDataParams)

                Try

                    m_convertTransaction = [params].DBConnection.BeginTransaction

                    ChangeMediaTypeToFixed_Width([params].DBConnection)
                    m_convertTransaction.Commit()

                Catch ex As Exception
                    m_convertTransaction.Rollback()
                    Throw
                Finally
                    m_convertTransaction.Dispose()
                End Try

            End Sub

            ''' <summary>
            ''' Example: a template with Media_Type 0 and Fixed_Width_String '10,5,8' is changed to
            ''' Media_Type 2. One with Media_Type 0 and a NULL or empty string stays at 0, and rows
            ''' with any other Media_Type are untouched. Running the conversion again changes
            ''' nothing, because the changed rows no longer have Media_Type 0.
            ''' </summary>
            Private Sub ChangeMediaTypeToFixed_Width(dbConn As SqlConnection)
                Dim vmi As New VendorMediaImportTemplate()
                Dim sql As New Text.StringBuilder()

                Dim mediaTypeFieldname As String = vmi.Fn(VendorMediaImportTemplate.Fields.Media_Type)
                Dim fixedWidthStringFieldname As String = vmi.Fn(VendorMediaImportTemplate.Fields.Fixed_Width_String)

                sql.Append("UPDATE ").Append(vmi.TableName).Append(" SET ")
                ' The byte values are written into the SQL text as plain numbers, not as
                ' parameters.
                sql.Append(mediaTypeFieldname & " = " & CByte(2))
                sql.Append(" WHERE ")
                sql.Append(mediaTypeFieldname & " = " & CByte(0))
                sql.Append(" AND ")
                sql.Append(fixedWidthStringFieldname & " IS NOT NULL ")
                sql.Append(" AND ")
                ' T-SQL LEN ignores trailing spaces, so a string made only of spaces has a length
                ' of 0 and its row is left at Media_Type 0.
                sql.Append("LEN(" & fixedWidthStringFieldname & ") > 0")

                Dim command As New SqlCommand(sql.ToString(), dbConn)

                ' Fire SP and check return 
                '---------------------------
                Try
                    ' Required because the connection has a pending transaction. Without it,
                    ' ExecuteNonQuery throws before any row is changed.
                    command.Transaction = m_convertTransaction
                    command.ExecuteNonQuery()

                Catch ex As Exception
                    Throw New Exception("Failed to change Extension to Number.", ex)
                End Try
            End Sub
        End Class


        ' Conversion for updating Vendor Media Import Related Column Name 
        Public Class Convert4_0_8_ChangeFieldNameExtensionToNumber
            Inherits BaseConvertData

            ''' <summary>
            ''' Transaction shared between RunConversion and ChangeFieldNameExtensionToNumber. The
            ''' two name fields below supply the old and new Related_Column_Name values.
            ''' </summary>
            Private m_convertTransaction As SqlTransaction

            Private oldName As String = "Number"
            ''' <summary>
            ''' ToString on an enum member gives the member's name as text, and that text is what
            ''' gets stored.
            ''' </summary>
            Private newName As String = CallRecord.Fields.Extension.ToString()

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Fix missing assignment name in BilledAssignment records relating to set main records"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.8.100"
                End Get
            End Property

            ''' <summary>
            ''' Same begin, commit or roll back and rethrow pattern as the other transaction-based
            ''' conversions, here wrapping one UPDATE.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal [params] As IConvertDataParams)

                Try

                    m_convertTransaction = [params].DBConnection.BeginTransaction

                    ChangeFieldNameExtensionToNumber([params].DBConnection)
                    m_convertTransaction.Commit()

                Catch ex As Exception
                    m_convertTransaction.Rollback()
                    Throw
                Finally
                    m_convertTransaction.Dispose()
                End Try

            End Sub

            ''' <summary>
            ''' Rewrites every template column row whose Related_Column_Name equals oldName so that
            ''' it holds newName instead. Example: a row holding 'Number' is given the text of the
            ''' enum member's name, and rows holding anything else are untouched. A second run finds
            ''' no 'Number' rows left and changes nothing.
            ''' </summary>
            Private Sub ChangeFieldNameExtensionToNumber(dbConn As SqlConnection)
                Dim vmi As New VendorMediaImportTemplateColumn()
                Dim sql As New Text.StringBuilder()
                Dim relatedColName As String = vmi.Fn(VendorMediaImportTemplateColumn.Fields.Related_Column_Name)

                sql.Append("UPDATE ").Append(vmi.TableName).Append(" SET ")
                ' Both names are placed between single quotes as SQL literals, so neither may
                ' contain a quote character.
                sql.Append(relatedColName & " = " & "'" & newName & "'")
                sql.Append(" WHERE ")
                sql.Append(relatedColName & " = " & "'" & oldName & "'")

                Dim command As New SqlCommand(sql.ToString(), dbConn)

                ' Fire SP and check return 
                '---------------------------
                Try
                    command.Transaction = m_convertTransaction
                    command.ExecuteNonQuery()

                Catch ex As Exception
                    Throw New Exception("Failed to change Extension to Number.", ex)
                End Try
            End Sub
        End Class


        Public Class Convert4_0_8_FixBilledAssignmentSetMainAddMissingAssignmentName
            Inherits BaseConvertData


            ''' <summary>
            ''' Transaction shared between RunConversion and the update helper.
            ''' </summary>
            Private m_convertTransaction As SqlTransaction

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Fix missing assignment name in BilledAssignment records relating to set main records"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.8.5"
                End Get
            End Property

            ''' <summary>
            ''' The single update runs inside the transaction. Any error rolls it back, leaving
            ''' every SetMain row as it was before the run.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal [params] As IConvertDataParams)

                Try

                    m_convertTransaction = [params].DBConnection.BeginTransaction

                    GetBilledAssignmentSetMainMissingAssignmentName([params].DBConnection)

                    m_convertTransaction.Commit()

                Catch ex As Exception

                    m_convertTransaction.Rollback()
                    Throw

                Finally
                    m_convertTransaction.Dispose()
                End Try

            End Sub

            ''' <summary>
            ''' Fills the blank name of each SetMain billed assignment from its children. Example:
            ''' SetMain S has a NULL name and three children: C1 with a NULL name, C2 named 'A' and
            ''' C3 named 'B' with a later install date than C2. C1 is filtered out and ordering puts
            ''' C2 first, so S gets 'A'. If no child of S has a name, the subquery yields NULL and S
            ''' stays NULL. SetMain rows that already have a name are not touched.
            ''' </summary>
            Private Sub GetBilledAssignmentSetMainMissingAssignmentName(dbConn As SqlConnection)
                Dim basTable As New BilledAssignment()
                Dim sql As New Text.StringBuilder()

                Dim relatedColName As String = basTable.Fn(BilledAssignment.Fields.Item_Number_or_Name)

                sql.Append("UPDATE ").Append(basTable.TableName).Append(" SET ").Append(relatedColName)
                sql.Append("=")
                ' The alias lets the subquery read the same table that the outer UPDATE writes.
                ' The unqualified column in its SELECT binds to the alias, because SQL Server
                ' resolves a name to the innermost scope first.
                sql.Append("(SELECT TOP 1 ").Append(relatedColName).Append(" FROM ").Append(basTable.TableName)
                sql.Append(" AS ").Append("ChildBASTable")
                sql.Append(" WHERE ").Append("ChildBASTable").Append(".").Append(basTable.Fn(BilledAssignment.Fields.ParentGUID))
                ' The True form names the outer table here, which correlates the subquery so that
                ' each SetMain row is matched only with rows whose ParentGUID is its own GUID.
                sql.Append("=").Append(basTable.Fn(BilledAssignment.Fields.GUID, True))
                sql.Append(" AND ").Append("ChildBASTable").Append(".").Append(relatedColName).Append(" IS NOT NULL")
                ' The order is ascending, so the earliest install date wins. SQL Server sorts NULL
                ' first when ascending, so a named child with no install date would be picked
                ' ahead of dated ones.
                sql.Append(" ORDER BY ").Append("ChildBASTable").Append(".").Append(basTable.Fn(BilledAssignment.Fields.Install_Date)) ' need child that has AssignmentName
                sql.Append(") ")
                sql.Append(" WHERE ")
                ' The outer WHERE uses unqualified columns, which refer to the table being
                ' updated. The SetMain type is compared as its numeric byte code.
                sql.Append(basTable.Fn(BilledAssignment.Fields.Item_Type)).Append("=").Append(CByte(BilledAssignmentItemTypes.SetMain))
                sql.Append(" AND ")
                sql.Append(basTable.Fn(BilledAssignment.Fields.Item_Number_or_Name)).Append(" IS NULL")

                Dim command As New SqlCommand(sql.ToString(), dbConn)
                ' Fire SP and check return 
                '---------------------------
                Try
                    command.Transaction = m_convertTransaction
                    command.ExecuteNonQuery()

                Catch ex As Exception
                    Throw New Exception("Failed to update missing billed assignment name.", ex)
                End Try

            End Sub
        End Class


        Public Class Convert4_0_8_WorkOrderRelatedRecords
            Inherits BaseConvertData

            ''' <summary>
            ''' Transaction shared by both helper updates, so they commit or roll back together.
            ''' </summary>
            Private m_convertTransaction As SqlTransaction

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Set the IsRequiredInWorkFlow field on existing work orders"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.8.27"
                End Get
            End Property

            ' Conversion can be performed before OR after table and view creation 
            '---------------------------------------------------------------------
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property


            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property


            ''' <summary>
            ''' The phone update runs before the circuit update inside one transaction. If the
            ''' circuit update fails, the rollback also undoes the phone numbers already written.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

                Try
                    m_convertTransaction = params.DBConnection.BeginTransaction

                    SetPhoneNumberInRelatedRecord(params.DBConnection)

                    SetCircuitNameInRelatedRecord(params.DBConnection)

                    m_convertTransaction.Commit()

                Catch ex As Exception

                    m_convertTransaction.Rollback()
                    Throw

                Finally
                    m_convertTransaction.Dispose()
                End Try

            End Sub
            ''' <summary>
            ''' Copies Number from the SetManagementList view into Phone_Number of related records
            ''' with ComponentType 0. Example: a record whose RecordGUID equals a view row's GUID
            ''' and whose Phone_Number is NULL receives that row's Number. Records with no matching
            ''' view row (inner join) or with a phone number already set are unchanged.
            ''' </summary>
            Private Sub SetPhoneNumberInRelatedRecord(ByVal dbConnection As SqlConnection)
                Dim workCenterAssoc As New WorkOrderWorkCenterAssoc
                Dim basAssRels As New WorkOrderRelatedRecords()

                Dim phoneNumb As New View.SetManagementList()
                Dim sql As New Text.StringBuilder
                ' The target column is named by a literal here rather than through the schema
                ' helper.
                Dim phoneNumberColumn As String = "Phone_Number"
                Dim phoneNumber = phoneNumb.Fn(Unique.CAIRS.Common.Schema.View.SetManagementList.Fields.Number)


                sql.Append("UPDATE ").Append(basAssRels.TableName).Append(" SET ")
                sql.Append(phoneNumberColumn).Append(" = ").Append(phoneNumber)

                ' This is the T-SQL UPDATE ... FROM form. If one record matched several view rows,
                ' SQL Server would take the value from one of them without any defined choice
                ' among them.
                sql.Append(" FROM ").Append(basAssRels.TableName)

                sql.Append(" INNER JOIN ").Append(phoneNumb.ViewName).Append(" ON ")
                sql.Append(basAssRels.Fn(WorkOrderRelatedRecords.Fields.RecordGUID, True))
                sql.Append(" = ")
                sql.Append(phoneNumb.Fn(Unique.CAIRS.Common.Schema.View.SetManagementList.Fields.GUID, True))


                sql.Append(" WHERE ")
                ' Only ComponentType 0 records are joined to the view here. The circuit update
                ' below handles ComponentType 1 against the circuit table.
                sql.Append(basAssRels.Fn(WorkOrderRelatedRecords.Fields.ComponentType)).Append(" = ").Append("0")
                sql.Append(" AND ")

                sql.Append("Phone_Number").Append(" IS NULL")

                Dim command As New SqlCommand(sql.ToString(), dbConnection)
                ' Fire SP and check return 
                '---------------------------
                Try
                    ' Enlists in the shared transaction, which SqlClient requires while the
                    ' transaction is pending on the connection.
                    command.Transaction = m_convertTransaction
                    command.ExecuteNonQuery()

                Catch ex As Exception
                    Throw New Exception("Failed to update WorkOrderRelatedRecord phone number.", ex)
                End Try
            End Sub

            ''' <summary>
            ''' Same shape as the phone update, but it joins the circuit table on RecordGUID and
            ''' fills Circuit_Name for ComponentType 1 records whose Circuit_Name is still NULL.
            ''' Records without a matching circuit row keep their NULL value.
            ''' </summary>
            Private Sub SetCircuitNameInRelatedRecord(ByVal dbConnection As SqlConnection)
                Dim workCenterAssoc As New WorkOrderWorkCenterAssoc
                Dim basAssRels As New WorkOrderRelatedRecords()

                Dim ckt As New Circuit()
                Dim sql As New Text.StringBuilder
                Dim CircuitNameColumn As String = "Circuit_Name"
                ' The source column is taken in the True form, the form used for the joined tables
                ' in this statement.
                Dim circuitName = ckt.Fn(Circuit.Fields.Circuit_Name, True)


                sql.Append("UPDATE ").Append(basAssRels.TableName).Append(" SET ")
                sql.Append(CircuitNameColumn).Append(" = ").Append(circuitName)

                sql.Append(" FROM ").Append(basAssRels.TableName)

                sql.Append(" INNER JOIN ").Append(ckt.TableName).Append(" ON ")
                sql.Append(basAssRels.Fn(WorkOrderRelatedRecords.Fields.RecordGUID, True))
                sql.Append(" = ")
                sql.Append(ckt.Fn(Circuit.Fields.GUID, True))


                sql.Append(" WHERE ")
                sql.Append(basAssRels.Fn(WorkOrderRelatedRecords.Fields.ComponentType)).Append(" = ").Append("1")
                sql.Append(" AND ")

                ' A name already present is never overwritten, so running the conversion again
                ' only fills records that are still empty.
                sql.Append("Circuit_Name").Append(" IS NULL ")

                Dim command As New SqlCommand(sql.ToString(), dbConnection)
                ' Fire SP and check return 
                '---------------------------
                Try
                    command.Transaction = m_convertTransaction
                    command.ExecuteNonQuery()

                Catch ex As Exception
                    Throw New Exception("Failed to update WorkOrderRelatedRecord phone number.", ex)
                End Try
            End Sub

        End Class

        Public Class Convert4_0_8_WorkOrderWorkCenterAssoc
            Inherits BaseConvertData

            ''' <summary>
            ''' Transaction shared between RunConversion and SetIsRequiredInTimeFrameFlag.
            ''' </summary>
            Private m_convertTransaction As SqlTransaction

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Set the IsRequiredInWorkFlow field on existing work orders"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.8.6"
                End Get
            End Property

            ' Conversion can be performed before OR after table and view creation 
            '---------------------------------------------------------------------
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property


            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property


            ''' <summary>
            ''' The single flag update runs inside the transaction and is rolled back as a whole if
            ''' it throws.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal params As IConvertDataParams)

                Try
                    m_convertTransaction = params.DBConnection.BeginTransaction

                    SetIsRequiredInTimeFrameFlag(params.DBConnection)

                    m_convertTransaction.Commit()

                Catch ex As Exception

                    m_convertTransaction.Rollback()
                    Throw

                Finally
                    m_convertTransaction.Dispose()
                End Try

            End Sub
            ''' <summary>
            ''' Sets IsRequiredInWorkFlow to 1 on work center association rows with Time_Frame 0,
            ''' PositionInTimeFrame 1 and Current_Status 0 or 6. Example: a row with those values
            ''' and status 6 is set. The same row with status 3, or with Time_Frame 1, is left
            ''' alone. Rows already at 1 are simply rewritten with 1.
            ''' </summary>
            Private Sub SetIsRequiredInTimeFrameFlag(ByVal dbConnection As SqlConnection)
                Dim workCenterAssoc As New WorkOrderWorkCenterAssoc
                Dim sql As New Text.StringBuilder
                Dim isRequiredColumn = workCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.IsRequiredInWorkFlow)

                sql.Append("UPDATE ").Append(workCenterAssoc.TableName).Append(" SET ")
                sql.Append(isRequiredColumn).Append(" = 1")
                sql.Append(" WHERE ")

                sql.Append(workCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.Time_Frame)).Append(" = 0 ")
                sql.Append(" AND ")
                sql.Append(workCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.PositionInTimeFrame)).Append(" = 1")
                sql.Append(" AND ")
                ' The parentheses are needed because AND binds tighter than OR. Without them, any
                ' row with status 6 would match whatever its time frame and position.
                sql.Append("( " & workCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.Current_Status))
                sql.Append(" = 0 OR ").Append(workCenterAssoc.Fn(WorkOrderWorkCenterAssoc.Fields.Current_Status)).Append(" = 6)")


                Dim command As New SqlCommand(sql.ToString(), dbConnection)
                ' Fire SP and check return 
                '---------------------------
                Try
                    command.Transaction = m_convertTransaction
                    command.ExecuteNonQuery()

                Catch ex As Exception
                    Throw New Exception("Failed to update IsRequiredInTimeFrameFlag.", ex)
                End Try
            End Sub

        End Class
        Partial Public Class Convert4_0_9_BilledAssignmentGeneralTaskAssoc
            Inherits BaseConvertData

            ''' <summary>
            ''' Transaction plus two schema objects that the update helper uses to read table and
            ''' column names.
            ''' </summary>
            Private m_convertTransaction As SqlTransaction
            Private schBAS As BilledAssignment
            Private schBASTaskAssoc As BilledAssignmentGeneralTaskAssoc

            ''' <summary>
            ''' The schema objects are created once per instance, before RunConversion can reach the
            ''' update helper that reads them.
            ''' </summary>
            Sub New()
                schBAS = New BilledAssignment
                schBASTaskAssoc = New BilledAssignmentGeneralTaskAssoc
            End Sub

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Fix wrong Assignment Type of Billed Assignment for General Task"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.9.1"
                End Get
            End Property

            ''' <summary>
            ''' Runs the single Item_Type update in a transaction. An error rolls it back and is
            ''' rethrown unchanged.
            ''' </summary>
            Public Overrides Sub RunConversion(ByVal [params] As IConvertDataParams)

                Try
                    m_convertTransaction = [params].DBConnection.BeginTransaction

                    UpdateAssignmentTypeForGeneralTask([params].DBConnection)

                    m_convertTransaction.Commit()

                Catch ex As Exception

                    m_convertTransaction.Rollback()
                    Throw

                Finally
                    m_convertTransaction.Dispose()
                End Try

            End Sub

            ''' <summary>
            ''' Changes Item_Type from Task to General_Task for each billed assignment whose GUID
            ''' appears in the general task association table. Example: a Task assignment listed
            ''' there becomes General_Task, a Task assignment not listed stays Task, and a listed
            ''' assignment of any other type keeps its type. There is no local Try here, so a
            ''' failure reaches RunConversion's Catch without being wrapped.
            ''' </summary>
            Private Sub UpdateAssignmentTypeForGeneralTask(ByVal dbConn As SqlConnection)

                Dim command As New SqlCommand
                Dim adptr As New SqlDataAdapter
                Dim sql As String

                sql = "UPDATE " & schBAS.TableName
                sql &= " SET " & schBAS.Fn(BilledAssignment.Fields.Item_Type) & " = " & CByte(BilledAssignmentItemTypes.General_Task).ToString
                sql &= " WHERE " & schBAS.Fn(BilledAssignment.Fields.GUID) & " IN ("
                ' The subquery's column is unqualified but bound to the association table named in
                ' its own FROM.
                sql &= " SELECT " & schBASTaskAssoc.Fn(BilledAssignmentGeneralTaskAssoc.Fields.BilledAssignmentGUID) _
                    & " FROM " & schBASTaskAssoc.TableName

                ' Requiring the current type to be Task keeps the update from touching other
                ' types, and a second run finds no Task rows left to change.
                sql &= ") AND " & schBAS.Fn(BilledAssignment.Fields.Item_Type) & " = " & CByte(BilledAssignmentItemTypes.Task).ToString

                command.Connection = dbConn
                command.CommandText = sql
                ' Enlists in the transaction begun by RunConversion; ExecuteNonQuery would throw
                ' without it.
                command.Transaction = m_convertTransaction

                command.ExecuteNonQuery()

            End Sub

        End Class

        Public Class Convert4_0_9_BillingCycleReference
            Inherits BaseConvertData
            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Add Billing Cycle Reference to Billed History"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.9.1"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal [params] As IConvertDataParams)
                ' The DAO manager is built from the SQL connection string, not from the
                ' DBConnection that the transaction-based conversions use. All the data work
                ' happens inside the repair class.
                Dim m = CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager([params].ConnectionStringSQL)
                Dim repair As New Common.Helpers.DAOCore.Repair.Billing.FixBillingCyclePlanReferenceInBilledHistory(m)
                ' The progress reporter from the conversion parameters is passed straight to the
                ' repair.
                repair.RunRepair([params].Progress)
            End Sub


            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class Convert4_0_9_BilledHistoryAddPreviousStatementBalance
            Inherits BaseConvertData
            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Add Previous Statement Balance to Billed History"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.9.2"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal [params] As IConvertDataParams)
                ' Same delegation pattern: a DAO manager from the connection string and a repair
                ' class that does all the work.
                Dim m = CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager([params].ConnectionStringSQL)
                Dim repair As New Common.Helpers.DAOCore.Repair.Billing.AddPreviousStatementBalanceToBilledHistory(m)
                repair.RunRepair([params].Progress)
            End Sub


            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class Convert4_0_9_UpdateVendorMediaImportProjGroupGUID
            Inherits BaseConvertData

            Private m_convertTransaction As SqlTransaction

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property
            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Update VendorMediaImportGroupGUID for CallRecord and BilledAssignmentItem"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.9.8"
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal [params] As IConvertDataParams)
                ' Uses the same DAO manager and repair-class pattern as the billing history
                ' conversions above.
                Dim m = CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager([params].ConnectionStringSQL)
                Dim repair As New Common.Helpers.DAOCore.Repair.Billing.UpdateVendorMediaImportGroupGUID(m)
                ' The call record repair runs first. If it throws, the billed assignment item
                ' repair is never reached.
                repair.RunRepairCallRecord([params].Progress)
                repair.RunRepairBilledAssignItem(params.Progress)
            End Sub

        End Class

#Region "4_0_11 conversions"
        ''' <summary>
        ''' Clears both UCE tables completely by sending raw DELETE statements through the DAO
        ''' manager's command builder.
        ''' </summary>
        Public Class Convert_4_0_11_EraseUCEMonitorRows
            Inherits BaseConvertData

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Erase BETA UCE Monitor information"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.11.41"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(params As IConvertDataParams)
                Dim m = CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager(params.ConnectionStringSQL)

                Dim builder = DirectCast(m, IBuilderProvider).CreateCommandBuilder
                ' The table name is formatted into the raw SQL text. With no WHERE clause, every
                ' row of the table is removed.
                builder.CreateRawSQLText(String.Format("delete from {0}", "UCE_Events"))
                ' Using disposes the built command once the execution manager has run it.
                Using command = builder.BuildDbCommand(True)
                    DirectCast(m, IExecutionProvider).ExecutionManager.ExecuteNonQuery(command)
                End Using

                ' A second builder is created for the second table rather than reusing the first
                ' one.
                Dim builder2 = DirectCast(m, IBuilderProvider).CreateCommandBuilder
                builder2.CreateRawSQLText(String.Format("delete from {0}", "UCE_State"))
                Using command = builder2.BuildDbCommand(True)
                    DirectCast(m, IExecutionProvider).ExecutionManager.ExecuteNonQuery(command)
                End Using
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class

        Public Class Convert4_0_11_UpdateHistoricalEquipmentInfo
            Inherits BaseConvertData
            Public Overrides ReadOnly Property ConversionName As String
                Get
                    Return "Update Historical Equipment Information"
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion As String
                Get
                    Return "4.0.11.34"
                End Get
            End Property

            Public Overrides ReadOnly Property RunBeforeSetting As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides Sub RunConversion(ByVal [params] As IConvertDataParams)
                ' Delegates the whole update to the repair class, using a DAO manager built from
                ' the connection string and passing the progress reporter through.
                Dim m = CoreBase.Root.DAOCore.DAOFactory.CreateSqlServerDAOManager([params].ConnectionStringSQL)
                Dim repair As New Common.Helpers.DAOCore.Repair.Billing.UpdateHistoricalEquipmentInfo(m)
                repair.RunRepair([params].Progress)
            End Sub

            Public Overrides ReadOnly Property SkipThisConversion As Boolean
                Get
                    Return False
                End Get
            End Property

        End Class

        Partial Public Class DeleteOldSystemSettings
            Inherits BaseConvertData

            ''' <summary>
            ''' The members shown here supply only the conversion's name, version string, run timing
            ''' and skip flag.
            ''' </summary>
            Public Overrides ReadOnly Property RunBeforeSetting() As IClsConvertData.RunBeforeOption
                Get
                    Return IClsConvertData.RunBeforeOption.AfterTableAndViewCreation
                End Get
            End Property

            Public Overrides ReadOnly Property ConversionName() As String
                Get
                    Return "Delete Old System Settings"
                End Get
            End Property

            Public Overrides ReadOnly Property SkipThisConversion() As Boolean
                Get
                    Return False
                End Get
            End Property

            Public Overrides ReadOnly Property NeededVersion() As String
                Get
                    Return "4.0.13.10"
                End Get
            End Property
        End Class
#End Region
    End Class

End Namespace
