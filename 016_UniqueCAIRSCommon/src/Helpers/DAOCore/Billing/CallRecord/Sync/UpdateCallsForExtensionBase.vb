' Adds extension-based filters to the shared WHERE clause. Unless the option to update auth-code
' calls by extension when missing is on, it adds a comparison of the auth code with an empty
' string. When the UseTollTicketOption setting is on, it also adds conditions against every
' toll-ticket operator station number. Both settings and the operator numbers are read each time
' the WHERE clause is built, so at construction and again after IsForFailedCalls changes.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.Setting.System
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities.Search

Namespace Helpers.DAOCore.Billing.CallRecord.Sync

    Friend MustInherit Class UpdateCallsForExtensionBase

        Inherits UpdateCallsBase

        Protected Sub New(ByVal props As CallUpdateProperties)
            MyBase.New(props)
        End Sub

        Protected Overrides Sub ConfigureBuilder_AddWhereClause_AddCustomSearch(ByVal sqlBuilder As ICommandBuilder)
            Dim fnAuthCode = Sch.Fn(Schema.CallRecord.Fields.Auth_Code)
            Dim fnCellPhoneImported = Sch.Fn(Schema.CallRecord.Fields.Cell_Phone_Imported)
            Dim update_by_extension_if_null As Boolean = Properties.GetUpdateAuthCodeCallsByExtensionIfMissing()
            If Not update_by_extension_if_null Then
                sqlBuilder.AddAndClause()
                ' When the option is on, no auth-code condition is added at all.
                sqlBuilder.AddSQLValueOrNullExpression(fnAuthCode, "=", String.Empty, DbType.String)
            End If
            Using setting = New LoadValueByName()
                Dim UseTollTicketOption As Boolean = setting.GetValueAsBoolean("UseTollTicketOption", False)
                Properties.UpdateProgressMessage("Checked setting.  Use Toll tickets option is " + UseTollTicketOption.ToString())
                If UseTollTicketOption Then
                    'if using toll tickets add an and not in (operator stations)
                    Using tollOps = New Billing.CallRecord.Sync.CoreCmdTollTicketOperatorExtension()

                        Dim fnExtension = Sch.Fn(Schema.CallRecord.Fields.Extension)
                        Dim searchgrp = tollOps.GetAllNumbersForSearch(fnExtension, "<>")
                        ' With no operator numbers found, no AND is added, so the SQL stays valid.
                        If searchgrp.HasItems Then
                            Properties.UpdateProgressMessage("Found operator numbers to exclude.  Adding excluded numbers to search.")
                            sqlBuilder.AddAndClause()
                            sqlBuilder.AddRawSQLText("(")
                            sqlBuilder.AddSearchGroup(searchgrp)
                            sqlBuilder.AddRawSQLText(")")
                        End If
                    End Using
                End If
            End Using
        End Sub

    End Class

End Namespace
