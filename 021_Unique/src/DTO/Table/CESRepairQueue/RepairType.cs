namespace Unique.DTO.Table.CESRepairQueue
{
	public enum RepairType : byte
	{
		 /// <summary>
		 /// RelinkBillingPeriodImportedTransfer is 0, so an unset repair reads as a relink.
		 /// </summary>
		 RelinkBillingPeriodImportedTransfer = 0,
		 SummarizeAndTransferCalls = 1,
		 CreateMissingChargeOriginalGUID = 2,
		 ConvertImportedCallToImportChargeAndTransfer = 3,
	}
}
