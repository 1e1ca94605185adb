/*
 * Names the CiscoCertificateOperation table and its three columns, GUID, SwitchGUID and
 * Certificate_Operation, as constants, with Fields listing the three in that order, the same shape
 * as CiscoAuthenticationMode.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoCertificateOperation
   {
		#region Table Name

		public const string TableName = "CiscoCertificateOperation";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			public const string Certificate_Operation = "Certificate_Operation";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.Certificate_Operation
										};

		#endregion


	}
}
#pragma warning restore 1591
