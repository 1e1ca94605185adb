/*
 * Names the CiscoCertificationAuthorityProxyFunctionInformationGroup table and its eleven columns
 * as constants, with Fields listing the eleven in declaration order. The table name is spelled out
 * in full, exactly as the class is named, so reaching it through TableName avoids retyping the
 * long string.
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoCertificationAuthorityProxyFunctionInformationGroup
   {
		#region Table Name

		public const string TableName = "CiscoCertificationAuthorityProxyFunctionInformationGroup";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string CiscoPhoneGuid = "CiscoPhoneGuid";
			public const string CertificationOperationGuid = "CertificationOperationGuid";
			public const string AuthenticationModeGuid = "AuthenticationModeGuid";
			public const string Authentication_String = "Authentication_String";
			public const string Key_Order = "Key_Order";
			/// <summary>
			/// RSAKeySizeGuid and ECKeySizeGuid are two separate columns, placed at Fields[6] and
			/// Fields[7].
			/// </summary>
			public const string RSAKeySizeGuid = "RSAKeySizeGuid";
			public const string ECKeySizeGuid = "ECKeySizeGuid";
			public const string Operation_Completes_By = "Operation_Completes_By";
			public const string Certificate_Operation_Status = "Certificate_Operation_Status";
			/// <summary>
			/// This class uses Note, singular, where several sibling classes use Notes, and the two
			/// strings do not match.
			/// </summary>
			public const string Note = "Note";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.CiscoPhoneGuid, 
											Field.CertificationOperationGuid, 
											Field.AuthenticationModeGuid, 
											Field.Authentication_String, 
											Field.Key_Order, 
											Field.RSAKeySizeGuid, 
											Field.ECKeySizeGuid, 
											Field.Operation_Completes_By, 
											Field.Certificate_Operation_Status, 
											Field.Note
										};

		#endregion


	}
}
#pragma warning restore 1591
