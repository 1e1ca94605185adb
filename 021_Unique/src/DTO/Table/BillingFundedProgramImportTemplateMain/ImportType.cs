/*
 * Selects between the two funded program import kinds, coded 0 and 1.
 */
namespace Unique.DTO.Table.BillingFundedProgramImportTemplateMain
{
	public enum ImportType : byte
	{
		Status_of_Funds = 0,
		Funded_Program_Account_Details = 1,
	}
}
