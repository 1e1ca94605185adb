' Abstract base for producing a custom report. GetBuilder picks a concrete builder by system.
' CreateGenerateReportCommandGroup checks the template and record GUIDs and then queues three
' async commands: loading the template, loading report data (supplied by the subclass) and writing
' the Excel file. Subclasses also supply the schema root, the table structure for a template and
' the data source of each template cell, which the export code uses to fetch cell values.
Imports DS = Unique.CAIRS.Core.Business.CustomReport.Transfer.Data
Imports BaseVals = Unique.CAIRS.Common.Helpers.Table.CustomReport
Imports Unique.CAIRS.Common.Schema.CustomReportTemplateMain
Imports Unique.CoreBase.Root
Imports Unique.Utilities

Namespace CustomReport

    Public MustInherit Class ReportBuilder
#Region "Properties"
        Private m_systemRecordGUID As Guid
        ''' <summary>
        ''' Gets or sets the primary guid record that this report will be run on.
        ''' </summary>
        Public Property SystemRecordGUID As Guid
            Get
                Return m_systemRecordGUID
            End Get
            Set(ByVal value As Guid)
                m_systemRecordGUID = value
            End Set
        End Property


        Private m_templateGUID As Guid
        Public Property TemplateGUID As Guid
            Get
                Return m_templateGUID
            End Get
            Set(ByVal value As Guid)
                m_templateGUID = value
            End Set
        End Property

        ''' <summary>
        ''' Template mode needs only the template GUID. A normal run also needs the system record,
        ''' so an empty GUID for either throws before anything is queued.
        ''' </summary>
        Private Sub ValidateReportParameters(ByVal p_templateMode As Boolean)
            If TemplateGUID = Guid.Empty Then Throw New UniqueException("Custom Report Template reference was not provided.")

            ' System record is required when running a normal report
            If p_templateMode = True Then Return
            If SystemRecordGUID = Guid.Empty Then Throw New UniqueException("Primary system record reference to report on was not provided.")
        End Sub
#End Region


        Protected Sub New(ByVal p_currencySymbol As String)
            CurrencySymbol = p_currencySymbol
        End Sub


        ''' <summary>
        ''' Only the orders-and-troubles system has a builder. Any other SystemID throws instead of
        ''' returning Nothing.
        ''' </summary>
        Public Shared Function GetBuilder(ByVal p_systemID As SystemID, ByVal p_currencySymbol As String) As ReportBuilder
            Select Case p_systemID
                Case SystemID.Orders_And_Troubles
                    Return New Instance.WorkOrder.Builder(p_currencySymbol)
                Case Else
                    Throw New ApplicationException("No report builder exists for system, " & p_systemID.ToString)
            End Select
        End Function


        ''' <summary>
        ''' Passed to the concrete builder's constructor and later to the Excel export command.
        ''' </summary>
        Protected Property CurrencySymbol As String


        Private Sub AddLoadCustomReportTemplateCommandToQueue(ByVal groupCommand As GroupActionManager)
            groupCommand.AddAsyncCommandToQueue(New CoreCommand.SelectTemplateCommand(TemplateGUID))
        End Sub


        Protected MustOverride Sub AddLoadReportDataCommandToQueue(ByVal groupCommand As GroupActionManager)

        Private Sub AddGenerateReportExcelFileCommandToQueue(ByVal groupCommand As ReportActionManager)
            ' The builder passes itself and the command group, so the export step can call back
            ' into GetCellDataSource and the other overrides.
            groupCommand.AddAsyncCommandToQueue(New CoreCommand.ExportData.GenerateReportExcelFile(Me, groupCommand, CurrencySymbol))
        End Sub

        ''' <summary>
        ''' Validation runs first, so an invalid request never yields a command group. After that,
        ''' the three commands are queued in the order template, data, Excel export.
        ''' </summary>
        Public Function CreateGenerateReportCommandGroup(ByVal p_templateMode As Boolean) As ReportActionManager
            ValidateReportParameters(p_templateMode)

            Dim retGroup As New ReportActionManager

            ' Load the report template
            AddLoadCustomReportTemplateCommandToQueue(retGroup)

            ' Load the report data
            AddLoadReportDataCommandToQueue(retGroup)

            ' Create the excel output file.
            AddGenerateReportExcelFileCommandToQueue(retGroup)

            Return retGroup
        End Function


        ''' <summary>
        ''' This is the command group handed back to callers. It adds only a ReportFileName slot to
        ''' the base group manager.
        ''' </summary>
        Public Class ReportActionManager
            Inherits GroupActionManager

            Private m_reportFileName As String

            Public Property ReportFileName As String
                Get
                    Return m_reportFileName
                End Get
                Set(ByVal value As String)
                    m_reportFileName = value
                End Set
            End Property
        End Class

        ''' <summary>
        ''' Options for handling a requested table that does not exist: add it, return Nothing, or
        ''' throw.
        ''' </summary>
        Public Enum MissingTableAction
            AddTable
            ReturnNothing
            ThrowException
        End Enum

#Region "Building Custom functions"
        Public MustOverride ReadOnly Property SchRoot As IClsDataDefinition

        Public MustOverride Function GetTableStructure(ByVal p_template As Template, ByVal p_useDynamicBilling As Boolean) As DS.Table
        ''' <summary>
        ''' The row groups call this for each template cell. A result whose HasData is False means
        ''' no table data backs that cell, so the cell is skipped.
        ''' </summary>
        Public MustOverride Function GetCellDataSource(ByVal cellValue As BaseVals.Cell.FieldValueClass) As DS.CellDataProperties

#End Region 'Building Custom functions


    End Class


End Namespace
