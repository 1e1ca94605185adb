namespace Unique.Lib.Model.Constant
{
	using System.Web.UI;
	
	/// <summary>
	/// This class is a collection of Table names and Field Names that are used in the ResourceManagerMain.cs Model Class.
	/// No values or objects should ever be stored in this class.
	/// Only static constants that reference Table and Field names.
	/// </summary>
	public static class ResourceManagerMain
	{
		/// <summary>
		/// The Table Name.
		/// </summary>
		public const string TableName = "ResourceManagerMain";
	
		/// <summary>
		/// A list of all field names.
		/// </summary>
		public static readonly string[] Fields = { Field.GUID, Field.Resource_Manager, Field.Job_Title };
	
		/// <summary>
		/// Column names of ResourceManagerMain. RMSubMain declares the same Resource_Manager string
		/// as its own constant. Fields lists three names, GUID first.
		/// </summary>
		public static class Field
		{
			public const string GUID = "GUID";
			public const string Resource_Manager = "Resource_Manager";
			public const string Job_Title = "Job_Title";
		}
	}
}
