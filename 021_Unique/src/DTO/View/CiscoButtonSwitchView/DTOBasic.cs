/*
 * Describes CiscoButtonSwitchView rows. SchemaDef keeps the view and column names, and SchemaName
 * returns them bare or qualified with the view name. DTOBasic carries one row with a Copy helper,
 * and Query binds the shared CommonQuery base to this row type.
 */
using System;

using Unique.CoreBase.Root;
using Unique.Lib.NPoco;
using Unique.Meta;
using Unique.Utilities.DTO.Reflection;

using EN = Unique.DTO.View.CiscoButtonSwitchView;




namespace Unique.DTO.View.CiscoButtonSwitchView
{
	public class SchemaDef
	{
		public const string							TableOrViewName	= "CiscoButtonSwitchView";
		public const string							FdGUID			= "GUID";
		public const string							FdSwitchGUID	= "SwitchGUID";
		public const string							FdCUCMGUID		= "CUCMGUID";
		public const string							FdButtonNumber	= "Button_Number";
		public const string							FdCiscoPhoneGUID	= "CiscoPhoneGUID";
	}


	/// <summary>
	/// Each method returns its SchemaDef constant, with the view name and a dot in front on
	/// request. For example, FnSwitchGUID() gives "SwitchGUID" and FnSwitchGUID(true) gives
	/// "CiscoButtonSwitchView.SwitchGUID".
	/// </summary>
	public class SchemaName
	{
		public string								TableOrViewName()
		{
			return SchemaDef.TableOrViewName;
		}

		public string								FnGUID(bool includeTableName = false)
		{
			string									result = SchemaDef.FdGUID;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnSwitchGUID(bool includeTableName = false)
		{
			string									result = SchemaDef.FdSwitchGUID;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnCUCMGUID(bool includeTableName = false)
		{
			string									result = SchemaDef.FdCUCMGUID;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnButtonNumber(bool includeTableName = false)
		{
			string									result = SchemaDef.FdButtonNumber;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
		public string								FnCiscoPhoneGUID(bool includeTableName = false)
		{
			string									result = SchemaDef.FdCiscoPhoneGUID;
			if (includeTableName)
			{
				result										= SchemaDef.TableOrViewName + "." + result;
			}
			return result;
		}
	}
}



namespace Unique.DTO.View.CiscoButtonSwitchView
{
	#region Basic



	[Serializable()]
	[TableOrView(SchemaDef.TableOrViewName),
	TableName(SchemaDef.TableOrViewName),
	ExplicitColumns]
	public class DTOBasic: Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
	{
		/// <summary>
		/// Both attributes take the same SchemaDef constant, so the reflection-based reader and
		/// NPoco map this property to one column.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		public Guid									GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdSwitchGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdSwitchGUID)]
		public Guid									SwitchGUID { get; set; }
		/// <summary>
		/// CUCMGUID is the one nullable identifier here, so a row can lack that reference, whereas
		/// SwitchGUID and CiscoPhoneGUID are plain Guid values that cannot be null.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCUCMGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCUCMGUID)]
		public Guid?								CUCMGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdButtonNumber)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdButtonNumber)]
		public int									ButtonNumber { get; set; }
		[Unique.Utilities.DTO.Reflection.ColumnAttribute(SchemaDef.FdCiscoPhoneGUID)]
		[Unique.Lib.NPoco.Column(SchemaDef.FdCiscoPhoneGUID)]
		public Guid									CiscoPhoneGUID { get; set; }


		#region Various copy constructors and copy functions

		/// <summary>
		/// Shallow copy through MemberwiseClone. All properties here are value types, so the copy
		/// is fully independent of the original.
		/// </summary>
		public DTOBasic								Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}

		#endregion Various copy constructors and copy functions
	}


	/// <summary>
	/// Declares no members of its own, so its behaviour is whatever CommonQuery provides when
	/// specialised for this DTOBasic.
	/// </summary>
	public class Query: Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
	{

	}


	#endregion
}
