namespace Unique.DTO.Table.CESRepairQueue
{
	public enum RepairType : byte
	{
		 /// <summary>
		 /// RelinkBillingPeriodImportedTransfer is 0, so an unset repair reads as a relink.
		 /// </summary>
		 RelinkBillingPeriodImportedTransfer = 0,
		 SummarizeAndTransferCalls = 1,
		 /// <summary>
		 /// The runner's names for the two repairs that the client queues: the relink of the
		 /// imported transfers to their original charge records, and the summary of the calls.
		 /// </summary>
		 CreateMissingChargeOriginalGUID = RelinkBillingPeriodImportedTransfer,
		 ConvertImportedCallToImportChargeAndTransfer = SummarizeAndTransferCalls,
	}
}
