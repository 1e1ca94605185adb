' Declares the contracts used by the bill report builder. A bill report helper adds the call
' detail, call summary, one-time charge and recurring charge sections, each filtered by a
' ChargeTypeIncludeOption. A section data value reads and writes fields keyed by ElementDataField,
' and a section builder builds one report section from its arguments and body element.
Imports Unique.CAIRS.Common.Helpers.Table.Report.Config

Namespace Billing.Report.Builder
	''' <summary>
	''' Extends IReportHelper, so any bill report helper also exposes the CommonValues and
	''' SectionValues data values.
	''' </summary>
	Friend Interface IBillReportHelper
		Inherits IReportHelper


		Sub AddCallDetailSection(args As ArgsReportSection, myElement As BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
		Sub AddCallDetailByTypeSection(args As ArgsReportSection, myElement As BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
		Sub AddCallSummaryByTypeSection(args As ArgsReportSection, myElement As BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
		Sub AddOneTimeChargeSection(args As ArgsReportSection, myElement As BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
		Sub AddRecurringChargeSection(args As ArgsReportSection, myElement As BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
		Sub AddRecurringChargeSummaryByItemSection(args As ArgsReportSection, myElement As BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)
		Sub AddOneTimeChargeSummaryByItemSection(args As ArgsReportSection, myElement As BillingReportBody.BodyFieldValueClass, p_chargeType As ChargeTypeIncludeOption)


		ReadOnly Property BillHistory As Common.Helpers.Billing.History

	End Interface

	Friend Interface IReportHelper
		ReadOnly Property CommonValues() As ISectionDataValue
		ReadOnly Property SectionValues() As List(Of ISectionDataValue)
	End Interface

	Friend Interface ISectionDataValue
		''' <summary>
		''' Links each data value back to a report helper, through which it can reach CommonValues
		''' and SectionValues.
		''' </summary>
		ReadOnly Property ReportHelper() As IReportHelper

		''' <summary>
		''' ContainsValue lets a caller check for a field before calling GetValue, whose result
		''' comes back as an untyped Object.
		''' </summary>
		Function ContainsValue(whichElement As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField) As Boolean

		Function GetValue(whichElement As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField) As Object

		Sub SetValue(whichElement As DTO.Table.BaseBillingReportConfigurationSection.ElementDataField, newValue As Object)

	End Interface

	Friend Interface ISectionBuilder
		Sub BuildReportSection(args As ArgsReportSection, myElement As BillingReportBody.BodyFieldValueClass)
	End Interface

End Namespace
