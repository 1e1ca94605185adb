namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ServiceManagerCancellation.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ServiceManagerCancellation
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ServiceManagerCancellation";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.ServiceManagerGUID };
	
		/// <summary>
		/// One column only. Fields is a one-element array, so anything walking it sees just
		/// ServiceManagerGUID.
		/// </summary>
		public static class Field
		{
			public const string ServiceManagerGUID = "ServiceManagerGUID";
		}
	}
}
