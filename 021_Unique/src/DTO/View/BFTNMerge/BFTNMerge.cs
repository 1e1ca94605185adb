/*
 * Maps the BFTNMerge view of SetButtonGUID and BFTN pairs with SchemaName, DTOBasic and Query.
 * There is no SchemaDef here, so the names come only from the SchemaName methods and the
 * attributes.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.BFTNMerge
{
	public class SchemaName
	{
		public string TableOrViewName() {return "BFTNMerge";}
		/// <summary>
		/// FnSetButtonGUID(true) returns "BFTNMerge.SetButtonGUID"; with the default false it
		/// returns "SetButtonGUID".
		/// </summary>
		public string FnSetButtonGUID(bool includeTableName=false) 
			{var fn = "SetButtonGUID";if(includeTableName) fn="BFTNMerge."+fn;return fn;}
		public string FnBFTN(bool includeTableName=false) 
			{var fn = "BFTN";if(includeTableName) fn="BFTNMerge."+fn;return fn;}
	}
	[System.Serializable]
	[TableOrView("BFTNMerge")]
    [Lib.NPoco.TableName("BFTNMerge")]
    [Lib.NPoco.ExplicitColumns]
	public partial class DTOBasic:IDTOBase
	{
        [Column("SetButtonGUID")]
        [Lib.NPoco.Column("SetButtonGUID")]
		public Guid SetButtonGUID { get; set; }
        [Column("BFTN")]
        [Lib.NPoco.Column("BFTN")]
		public string BFTN { get; set; }
		public DTOBasic Copy()
		{
			return (DTOBasic) this.MemberwiseClone();
		}
	}

	public class Query:CommonQuery<BFTNMerge.DTOBasic>
	{
	}

}
