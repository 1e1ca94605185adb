' Builds the per-extension call detail and call summary-by-type report commands. Each class
' extends a base call command by adding an extension condition to the SQL it generates. At run
' time it copies the section's configured item name or number into that condition's parameter
' before running the reader. Both classes follow the same two steps: the builder hook adds the
' condition once, when the command is built, and ExecuteReader fills in its value for each report
' section.
Imports System.Data.Common
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Namespace Billing.Report.Builder

    ''' <summary>
    ''' Reads call detail rows for one extension at a time; only the extension value changes between
    ''' sections, while the rest of the built command is reused.
    ''' </summary>
    Friend Class CmdCallDetailByExtension
        Inherits BaseCmdCallDetails

#Region "Constructor"
        Public Sub New( _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New( _
 ByVal e As DAOCore.DAODataCommand.ArgsBaseDataCommand, _
            ByVal p_helpBillHistory As Common.Helpers.Billing.History, _
            ByVal p_chargeType As ChargeTypeIncludeOption, _
            ByVal p_currencySymbol As String)
            MyBase.New(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub
#End Region

#Region "statement builder"
        'Charge Detail by Extension 
        Protected Overrides Function ExecuteReader(ByVal values As ISectionDataValue) As DbDataReader
            ' The section's configured item name or number supplies the extension to filter on.
            Dim myExtension As String = values.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Name_Or_Number).ToString

            ' Resolves to the private String overload below, because VB names are
            ' case-insensitive, so the overridden reader is not re-entered.
            Return ExecuteReader(myExtension)
        End Function

        Private Overloads Function executereader(ByVal extension As String) As DbDataReader
            ' Index 1 is assumed to be the extension condition; if the base adds conditions ahead
            ' of it in a different order, another condition's value would be overwritten instead.
            m_dbCommand.Parameters(1).Value = extension
            Return DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
        End Function

        Protected Overrides Sub ConfigureBuilder_AddOtherSearchFields(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
            ' Avoid selecting records with no extension
            ' they will be added when processing the Global_Telco_Errors by itemName AT THE BOTTOM OF THE REPORT
            sqlBuilder.AddAndClause()
            With Sch
                ' The empty string is only the build-time value; ExecuteReader replaces it with
                ' the section's extension before every run.
                sqlBuilder.AddSQLExpression(.Fn(.Fields.Extension), "=", String.Empty, DbType.String)
            End With

            ' Base conditions are appended after the extension condition, so their parameters
            ' follow it in the command's parameter list.
            MyBase.ConfigureBuilder_AddOtherSearchFields(sqlBuilder)
        End Sub
#End Region

    End Class


    ''' <summary>
    ''' Applies the same extension filtering as CmdCallDetailByExtension, but to the summary-by-type
    ''' query.
    ''' </summary>
    Friend Class CmdCallSummaryByTypeForExtension
        Inherits BaseCmdCallSummaryByType

#Region "Constructor"
        Public Sub New(ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub

        Public Sub New(ByVal e As DAOCore.DAODataCommand.ArgsBaseDataCommand, ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(e, p_helpBillHistory, p_chargeType, p_currencySymbol)
        End Sub
#End Region

#Region "statement builder"
        'Charge Detail by Extension 
        Protected Overrides Function ExecuteReader(ByVal values As ISectionDataValue) As DbDataReader
            Dim s As String = values.GetValue(DTO.Table.BaseBillingReportConfigurationSection.ElementDataField.Configured_Item_Name_Or_Number).ToString

            Return ExecuteReader(s)
        End Function

        Private Overloads Function ExecuteReader(ByVal extension As String) As DbDataReader
            ' As in the detail class, parameter 1 must remain the extension condition for this
            ' assignment to target it.
            m_dbCommand.Parameters(1).Value = extension
            Return DAOManager.ExecutionManager.ExecuteReader(m_dbCommand)
        End Function

        Protected Overrides Sub ConfigureBuilder_AddOtherSearchFields(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
            ' Avoid selecting records with no extension
            ' they will be added when processing the Global_Telco_Errors by itemName AT THE BOTTOM OF THE REPORT
            sqlBuilder.AddAndClause()
            With Sch
                sqlBuilder.AddSQLExpression(.Fn(.Fields.Extension), "=", String.Empty, DbType.String)
            End With

            MyBase.ConfigureBuilder_AddOtherSearchFields(sqlBuilder)
        End Sub
#End Region

    End Class

End Namespace
