namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the RMSubscriber.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class RMSubscriber
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "RMSubscribers";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.RMGuid, Field.SubscriberGUID };
	
		/// <summary>
		/// TableName is "RMSubscribers", with a trailing s. RMGuid uses mixed-case Guid, unlike
		/// SubscriberGUID beside it.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string RMGuid = "RMGuid";
			public const string SubscriberGUID = "SubscriberGUID";
		}
	}
}
