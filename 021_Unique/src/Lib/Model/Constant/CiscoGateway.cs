/*
 * Names the CiscoGateway table and its seven columns as constants, and Fields lists the seven in
 * declaration order, ending with Protocol at Fields[6].
 */
#pragma warning disable 1591

namespace Unique.Lib.Model.Constant
{
   public static class CiscoGateway
   {
		#region Table Name

		public const string TableName = "CiscoGateway";

		#endregion
		#region Fields

		public static class Field
		{
			public const string GUID = "GUID";
			public const string SwitchGUID = "SwitchGUID";
			/// <summary>
			/// CucmGatewayGuid sits at Fields[2], after SwitchGUID, and is a separate name from the
			/// GUID column itself.
			/// </summary>
			public const string CucmGatewayGuid = "CucmGatewayGuid";
			public const string GatewayDomain = "GatewayDomain";
			public const string Description = "Description";
			public const string Product = "Product";
			public const string Protocol = "Protocol";
		}

		public static readonly string[] Fields = new string[]
										{
											Field.GUID, 
											Field.SwitchGUID, 
											Field.CucmGatewayGuid, 
											Field.GatewayDomain, 
											Field.Description, 
											Field.Product, 
											Field.Protocol
										};

		#endregion


	}
}
#pragma warning restore 1591
