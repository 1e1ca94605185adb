' Prefixes call-record extensions with the NNX digits configured for their switch, in one UPDATE
' statement limited to a block of rows. DoUpdate creates the updater, runs the inherited
' UpdateCalls and reports the running total as a progress message. ConfigureBuilder writes UPDATE
' TOP ... SET Extension = CA.NNX + Extension FROM the call table CROSS APPLY a subquery aliased
' CA. ConfigureBuilder_CrossApply and its two helpers write that subquery. The subquery's
' conditions refer to the outer call row, so each call gets at most one detail row, chosen by
' switch, extension length and leading digits.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand

Namespace Helpers.DAOCore.Billing.CallRecord.Sync
    ''' <summary>Updates extensions by adding NNX info set in UCE_DigitsToAddDetails table 
    ''' </summary>
    ''' <remarks></remarks>
    Friend Class UpdateExtensions
        Inherits UpdateCallsBase

        ''' <summary>
        ''' Schema helpers that name the digits-to-add header and detail tables and their columns;
        ''' ConfigureBuilder replaces both with fresh instances before writing any SQL.
        ''' </summary>
        Private m_schUCEDigitsToAdd As UCE_DigitsToAdd = New UCE_DigitsToAdd
        Private m_schUCEDigitsToAddDetails As UCE_DigitsToAddDetails = New UCE_DigitsToAddDetails

        ''' <summary>
        ''' The Using block disposes the updater on success or failure. Any exception becomes a
        ''' progress message carrying the count updated so far, and it is not rethrown to the
        ''' caller.
        ''' </summary>
        Public Shared Sub DoUpdate(props As CallUpdateProperties)
            Using updater As UpdateExtensions = New UpdateExtensions(props)
                Try
                    updater.UpdateCalls()
                    updater.Properties.UpdateProgressMessage(updater.GetProcessName() & " process updated " & updater.Properties.TotalUpdated & " records.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
                Catch ex As Exception
                    updater.Properties.UpdateProgressMessage(updater.GetProcessName() & " did not update all records.  " & updater.Properties.TotalUpdated & " records were updated before the following error occurred:  " & ex.Message & ".  This could be due to a locking conflict in the database.")
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Private, so instances come only from DoUpdate.
        ''' </summary>
        Private Sub New(props As CallUpdateProperties)
            MyBase.New(props)
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)

            m_schUCEDigitsToAdd = New UCE_DigitsToAdd
            m_schUCEDigitsToAddDetails = New UCE_DigitsToAddDetails
            ' Alias of the CROSS APPLY result; the SET clause reads the digits through it.
            Dim tableRef As String = "CA"
            sqlBuilder.AddUpdateClause()

            sqlBuilder.AddTopClause(mc_BlockSize)

            sqlBuilder.AddRawSQLText(Sch.TableName)


            sqlBuilder.AddSetClause()

            sqlBuilder.AddRawSQLText(Sch.Fn(Schema.CallRecord.Fields.Extension, True) & " = ")
            ' The digits go in front of the old value: NNX 555 and extension 4321 give 5554321.
            sqlBuilder.AddRawSQLText(tableRef & "." & m_schUCEDigitsToAddDetails.Fn(UCE_DigitsToAddDetails.Fields.NNX_Info_To_Add) & " + " & Sch.Fn(Schema.CallRecord.Fields.Extension, True))
            sqlBuilder.AddFromClause()

            sqlBuilder.AddRawSQLText(Sch.TableName)
            ' CROSS APPLY keeps only call rows for which the subquery returns a row, so calls with
            ' no matching rule are left untouched.
            sqlBuilder.AddCrossApplyClause()
            sqlBuilder.AddRawSQLText(" (")
            ConfigureBuilder_CrossApply(sqlBuilder)
            sqlBuilder.AddRawSQLText(") " & tableRef)

        End Sub

        Private Sub ConfigureBuilder_CrossApply(sqlBuilder As ICommandBuilder)

            sqlBuilder.AddSelectClause()

            sqlBuilder.AddRawSQLText(sqlBuilder.ReturnSqlTopStatement(1))

            ' The CAST to nvarchar(50) makes the value a string, so the + in the SET clause joins
            ' text instead of adding numbers.
            sqlBuilder.AddRawSQLText(" CAST(" & m_schUCEDigitsToAddDetails.Fn(UCE_DigitsToAddDetails.Fields.NNX_Info_To_Add, True) & " as nvarchar(50)) AS " & m_schUCEDigitsToAddDetails.Fn(UCE_DigitsToAddDetails.Fields.NNX_Info_To_Add))

            ConfigureBuilder_AddFromClause_AddCustomView(sqlBuilder)

            ConfigureBuilder_AddWhereClause_AddCustomSearch(sqlBuilder)

            sqlBuilder.AddOrderByClause()

            ' Each matching Starting_With is a prefix of the same extension, and a string sorts
            ' after its own prefix. Descending order with TOP 1 therefore picks the longest
            ' prefix: for 4321, rule 43 beats rule 4.
            sqlBuilder.AddRawSQLText(m_schUCEDigitsToAddDetails.Fn(UCE_DigitsToAddDetails.Fields.Starting_With, True) & " DESC ")

        End Sub

        Private Sub ConfigureBuilder_AddFromClause_AddCustomView(sqlBuilder As ICommandBuilder)

            sqlBuilder.AddFromClause()

            sqlBuilder.AddRawSQLText(m_schUCEDigitsToAddDetails.TableName)

            sqlBuilder.AddRawSQLText(" JOIN ")
            sqlBuilder.AddRawSQLText(m_schUCEDigitsToAdd.TableName & " ON " & m_schUCEDigitsToAddDetails.Fn(UCE_DigitsToAddDetails.Fields.DigitsToAddGUID, True) & " = " & m_schUCEDigitsToAdd.Fn(UCE_DigitsToAdd.Fields.GUID, True))


        End Sub
        ''' <summary>
        ''' These conditions mix call-record columns with rule columns, tying the subquery to the
        ''' outer call row. Only unbilled calls not flagged Extension_Updated, on an enabled rule
        ''' for the same switch, qualify.
        ''' </summary>
        Protected Overrides Sub ConfigureBuilder_AddWhereClause_AddCustomSearch(ByVal sqlbuilder As ICommandBuilder)
            sqlbuilder.AddWhereClause()

            sqlbuilder.AddRawSQLText(Sch.Fn(Schema.CallRecord.Fields.IsBilled, True) & " <> 'TRUE'")

            sqlbuilder.AddAndClause()

            sqlbuilder.AddRawSQLText(Sch.Fn(Schema.CallRecord.Fields.Extension_Updated, True) & " <> 'TRUE'")

            sqlbuilder.AddAndClause()

            sqlbuilder.AddRawSQLText(m_schUCEDigitsToAdd.Fn(UCE_DigitsToAdd.Fields.Disable, True) & " = 'FALSE'")

            sqlbuilder.AddAndClause()

            sqlbuilder.AddCompareFieldExpression(m_schUCEDigitsToAdd.Fn(UCE_DigitsToAdd.Fields.SwitchGUID, True), " = ", Sch.Fn(Schema.CallRecord.Fields.SwitchGUID, True))

            sqlbuilder.AddAndClause()

            ' The extension length must equal Ext_Length exactly; after prefixing, the extension
            ' is longer, so that same rule no longer matches it.
            sqlbuilder.AddRawSQLText(m_schUCEDigitsToAddDetails.Fn(UCE_DigitsToAddDetails.Fields.Ext_Length, True) & " = LEN" & "(" & Sch.Fn(Schema.CallRecord.Fields.Extension, True) & ")")

            sqlbuilder.AddAndClause()

            ' Starting_With must equal the extension's first LEN(Starting_With) characters: 43
            ' matches 4321 but not 4432.
            sqlbuilder.AddRawSQLText(m_schUCEDigitsToAddDetails.Fn(UCE_DigitsToAddDetails.Fields.Starting_With, True) & " = LEFT" & "(" & Sch.Fn(Schema.CallRecord.Fields.Extension, True) & ", LEN(" & m_schUCEDigitsToAddDetails.Fn(UCE_DigitsToAddDetails.Fields.Starting_With, True) & "))")

        End Sub

        Protected Overrides Sub ConfigureBuilder_CreateSelectFromAccount(sqlBuilder As ICommandBuilder)

            'Not being used

        End Sub

        ''' <summary>
        ''' Text that opens both progress messages written by DoUpdate.
        ''' </summary>
        Protected Overrides Function GetProcessName() As String
            Return "update extension with NNX info to add"

        End Function


    End Class
End Namespace
