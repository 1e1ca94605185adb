/*
 * Represents one row of the PortDetailDataSync table as a mutable object that two mapping layers
 * can read. The DTOReflection attributes and the NPoco attributes each name the table, the GUID
 * primary key and every column, all drawn from the SchemaDef constants, so both layers agree on
 * names. ExplicitColumns tells NPoco to map only properties carrying a Column attribute. Apart
 * from the first five properties, properties come in pairs: a plain column and a counterpart whose
 * column name ends in _CAIRS. Compare.IsMatch checks every one of them, and Copy produces an
 * independent duplicate.
 */
using Unique.CoreBase.DTO;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using System;
using Unique.Lib.NPoco;
using System.Web;

namespace Unique.DTO.Table.PortDetailDataSync
{
    [Serializable]
    [DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
	{
		/// <summary>
		/// GUID carries both primary key markers, one for each mapping layer, matching the key
		/// SchemaDef.FdGUID named on the class.
		/// </summary>
		[DTOReflection.PrimaryKey]
		[DTOReflection.Column(SchemaDef.FdGUID)]
		[Column(SchemaDef.FdGUID)]
		public Guid GUID { get; set; }

		[DTOReflection.Column(SchemaDef.FdSyncProjectGUID)]
		[Column(SchemaDef.FdSyncProjectGUID)]
		public Guid SyncProjectGUID { get; set; }

		/// <summary>
		/// ProcessingState and RecordState are non-nullable bytes, so a newly constructed object
		/// holds 0 in both until they are set.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdProcessingState)]
		[Column(SchemaDef.FdProcessingState)]
		public byte ProcessingState { get; set; }

		[DTOReflection.Column(SchemaDef.FdRecordState)]
		[Column(SchemaDef.FdRecordState)]
		public byte RecordState { get; set; }

		/// <summary>
		/// Status is a string, so unlike the two byte fields it starts as null.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdStatus)]
		[Column(SchemaDef.FdStatus)]
		public string Status { get; set; }

		/// <summary>
		/// From here on every value-type property is nullable, so these columns can carry null.
		/// Each CAIRS property has the same type as the property before it.
		/// </summary>
		[DTOReflection.Column(SchemaDef.FdPortDetailGUID)]
		[Column(SchemaDef.FdPortDetailGUID)]
		public Guid? PortDetailGUID { get; set; }

		[DTOReflection.Column(SchemaDef.FdPortDetailGUIDCAIRS)]
		[Column(SchemaDef.FdPortDetailGUIDCAIRS)]
		public Guid? PortDetailGUIDCAIRS { get; set; }

		[DTOReflection.Column(SchemaDef.FdPortGroupGUID)]
		[Column(SchemaDef.FdPortGroupGUID)]
		public Guid? PortGroupGUID { get; set; }

		[DTOReflection.Column(SchemaDef.FdPortGroupGUIDCAIRS)]
		[Column(SchemaDef.FdPortGroupGUIDCAIRS)]
		public Guid? PortGroupGUIDCAIRS { get; set; }

		[DTOReflection.Column(SchemaDef.FdPortName)]
		[Column(SchemaDef.FdPortName)]
		public string PortName { get; set; }

		[DTOReflection.Column(SchemaDef.FdPortNameCAIRS)]
		[Column(SchemaDef.FdPortNameCAIRS)]
		public string PortNameCAIRS { get; set; }

		[DTOReflection.Column(SchemaDef.FdCardType)]
		[Column(SchemaDef.FdCardType)]
		public byte? CardType { get; set; }

		[DTOReflection.Column(SchemaDef.FdCardTypeCAIRS)]
		[Column(SchemaDef.FdCardTypeCAIRS)]
		public byte? CardTypeCAIRS { get; set; }

		[DTOReflection.Column(SchemaDef.FdCardName)]
		[Column(SchemaDef.FdCardName)]
		public string CardName { get; set; }

		[DTOReflection.Column(SchemaDef.FdCardNameCAIRS)]
		[Column(SchemaDef.FdCardNameCAIRS)]
		public string CardNameCAIRS { get; set; }

		[DTOReflection.Column(SchemaDef.FdStartOption)]
		[Column(SchemaDef.FdStartOption)]
		public byte? StartOption { get; set; }

		[DTOReflection.Column(SchemaDef.FdStartOptionCAIRS)]
		[Column(SchemaDef.FdStartOptionCAIRS)]
		public byte? StartOptionCAIRS { get; set; }

		[DTOReflection.Column(SchemaDef.FdBad)]
		[Column(SchemaDef.FdBad)]
		public bool? Bad { get; set; }

		[DTOReflection.Column(SchemaDef.FdBadCAIRS)]
		[Column(SchemaDef.FdBadCAIRS)]
		public bool? BadCAIRS { get; set; }

		[DTOReflection.Column(SchemaDef.FdMultiModeServiceType)]
		[Column(SchemaDef.FdMultiModeServiceType)]
		public byte? MultiModeServiceType { get; set; }

		[DTOReflection.Column(SchemaDef.FdMultiModeServiceTypeCAIRS)]
		[Column(SchemaDef.FdMultiModeServiceTypeCAIRS)]
		public byte? MultiModeServiceTypeCAIRS { get; set; }

		[DTOReflection.Column(SchemaDef.FdReusable)]
		[Column(SchemaDef.FdReusable)]
		public bool? Reusable { get; set; }

		[DTOReflection.Column(SchemaDef.FdReusableCAIRS)]
		[Column(SchemaDef.FdReusableCAIRS)]
		public bool? ReusableCAIRS { get; set; }

		[DTOReflection.Column(SchemaDef.FdDoNotSync)]
		[Column(SchemaDef.FdDoNotSync)]
		public bool? DoNotSync { get; set; }

		[DTOReflection.Column(SchemaDef.FdDoNotSyncCAIRS)]
		[Column(SchemaDef.FdDoNotSyncCAIRS)]
		public bool? DoNotSyncCAIRS { get; set; }

		[DTOReflection.Column(SchemaDef.FdChannel)]
		[Column(SchemaDef.FdChannel)]
		public string Channel { get; set; }

		[DTOReflection.Column(SchemaDef.FdChannelCAIRS)]
		[Column(SchemaDef.FdChannelCAIRS)]
		public string ChannelCAIRS { get; set; }

		[DTOReflection.Column(SchemaDef.FdNotes)]
		[Column(SchemaDef.FdNotes)]
		public string Notes { get; set; }

		[DTOReflection.Column(SchemaDef.FdNotesCAIRS)]
		[Column(SchemaDef.FdNotesCAIRS)]
		public string NotesCAIRS { get; set; }

		/// <summary>
		/// MemberwiseClone makes a shallow copy. Every property is a value type, a nullable value
		/// type or an immutable string, so changing the copy's properties never alters the
		/// original.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

	}
}
