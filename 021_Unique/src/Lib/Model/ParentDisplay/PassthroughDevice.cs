namespace Unique.Lib.Model.ParentDisplay
{
	/// <summary>
	/// Implementation of Unique.Lib.Model.ParentDisplay.PassthroughDevice.
	/// Defines a connection to a passthrough device for connecting to a network device such as a switch
	///
	///
	/// </summary>
	[Unique.Lib.NPoco.ExplicitColumns]
	[Unique.Lib.NPoco.DisplayModel]
	public class PassthroughDevice : Unique.Lib.Model.Display.PassthroughDevice
	{
		// fields to store one-to-many records retrieved through a foreign key reference

		/// <summary>
		/// A list of Unique.Lib.Model.Display.AliFileTransferRecords, reference to PassthroughDeviceGUID, SqlTable=AliFileTransfer
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "AliFileTransfer", TargetColumn = "PassthroughDeviceGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<AliFileTransfer> AliFileTransferRecords {get; set;}
		/// <summary>
		/// A list of Unique.Lib.Model.Display.SwitchConnectionRecords, reference to PassthroughDeviceGUID, SqlTable=SwitchConnection
		/// </summary>
		[Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchConnection", TargetColumn = "PassthroughDeviceGUID")]
		[Unique.Lib.NPoco.Ignore]
		public System.Collections.Generic.IEnumerable<Unique.Lib.Model.Display.SwitchConnection> SwitchConnectionRecords {get; set;}

		#region Constructors

		/// <summary>
		/// Implementation of <see cref="Unique.Lib.Model.ParentDisplay.PassthroughDevice"/>.
		/// </summary>
		public PassthroughDevice(): base()
		{
		}

		#endregion // Constructors


	} // class PassthroughDevice
} // namespace Unique.Lib.Model.ParentDisplay
