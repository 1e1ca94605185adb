Imports System.Data.Common
Imports Unique.CAIRS.Common.Helpers.Table.Report.Config
Imports Unique.CAIRS.UI.Root.Export.Builder
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities

Namespace Billing.Report.Builder

    ''' <summary>
    ''' Base of the bill report section commands: one query for one bill history and charge option,
    ''' built once when the command is created, whose rows are drawn as a grid of m_lstColumns.
    ''' </summary>
    Friend MustInherit Class BaseSharedReportBuilderCommand
        Inherits BaseCommand
        Implements ISectionBuilder

        Protected m_helpBillHistory As Common.Helpers.Billing.History
        Protected m_chargeType As ChargeTypeIncludeOption
        Protected m_lstColumns As List(Of IGridColumnManager)
        Private m_currencySymbol As String

        Public Sub New(ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New()
            InitOtherVariables(p_helpBillHistory, p_chargeType, p_currencySymbol)
            InitCommand()
        End Sub

        Public Sub New(ByVal e As ArgsBaseDataCommand, ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            MyBase.New(e)
            InitOtherVariables(p_helpBillHistory, p_chargeType, p_currencySymbol)
            InitCommand()
        End Sub

        ''' <summary>
        ''' Runs before the command is built, so overrides set up what ConfigureBuilder reads.
        ''' </summary>
        Protected Overridable Sub InitOtherVariables(ByVal p_helpBillHistory As Common.Helpers.Billing.History, ByVal p_chargeType As ChargeTypeIncludeOption, ByVal p_currencySymbol As String)
            m_helpBillHistory = p_helpBillHistory
            m_chargeType = p_chargeType
            m_currencySymbol = p_currencySymbol
        End Sub

        Protected ReadOnly Property CurrencySymbol As String
            Get
                Return m_currencySymbol
            End Get
        End Property

        Protected Function GetCurrencyFormat() As String
            Return UCConstants.Currency.decimalDigitOpt(CurrencySymbol, False)
        End Function

        ''' <summary>
        ''' Runs the command for one section; commands filtered by the section's values set their
        ''' parameters from them first.
        ''' </summary>
        Protected Overridable Overloads Function ExecuteReader(ByVal values As ISectionDataValue) As DbDataReader
            Return ExecuteReader()
        End Function

        Public Overridable Sub BuildReportSection(ByVal args As ArgsReportSection, ByVal myElement As BillingReportBody.BodyFieldValueClass) Implements ISectionBuilder.BuildReportSection
            Using reader = ExecuteReader(args.SectionValue)
                Dim builder = New GridBuilder()
                builder.LstColumns = GetReportColumns(reader)
                builder.MasterBand = args.Band
                builder.Reader = reader
                builder.TextStyle = args.GetTextStyle(myElement)

                BuildReportSection_BuildGrid(builder, args, myElement)
            End Using
        End Sub

        ''' <summary>
        ''' A preview (no bill history) shows a blank row when there is no data.
        ''' </summary>
        Protected Overridable Sub BuildReportSection_BuildGrid(ByVal builder As GridBuilder, ByVal args As ArgsReportSection, ByVal myElement As BillingReportBody.BodyFieldValueClass)
            builder.BuildGrid(args.BilledHistoryGuid = Guid.Empty)
        End Sub

        ''' <summary>
        ''' Points each grid column at the reader column of its field; a qualified field name
        ''' ("Table.Field") is found by its last part.
        ''' </summary>
        Protected Function GetReportColumns(ByVal reader As DbDataReader) As List(Of IGridColumnManager)
            For Each col In m_lstColumns
                col.DataIndex = GetOrdinal(reader, col.FieldName)
            Next
            Return m_lstColumns
        End Function

        Private Shared Function GetOrdinal(ByVal reader As DbDataReader, ByVal fieldName As String) As Integer
            For i As Integer = 0 To reader.FieldCount - 1
                If String.Equals(reader.GetName(i), fieldName, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Dim lastPart As String = fieldName.Substring(fieldName.LastIndexOf("."c) + 1).Trim("["c, "]"c)
            Return reader.GetOrdinal(lastPart)
        End Function

        ''' <summary>
        ''' Adds the field to the select list and a grid column for it, named by the field's alias.
        ''' </summary>
        Protected Sub AddSelectField(ByVal allFields As List(Of ISelectField), ByVal field As ISelectField, ByVal relativeWidth As Single, ByVal isCurrency As Boolean, ByVal headingCaption As String)
            allFields.Add(field)
            Dim col As IGridColumnManager
            If isCurrency Then
                col = New CurrencyGridColumnManager(field.NameAs, CurrencySymbol)
            Else
                col = New GridColumnManager(field.NameAs)
            End If
            col.RelativeWidth = relativeWidth
            If headingCaption IsNot Nothing Then col.HeadingCaption = headingCaption
            m_lstColumns.Add(col)
        End Sub

    End Class

End Namespace
