/*
 * Describes the OutOfRangeButtons view, whose single column SetButtonGUID appears as a constant in
 * SchemaDef, as an optionally qualified string in SchemaName, and as a mapped property on
 * DTOBasic, which Query passes to CommonQuery as its type argument.
 */
using System;
using System.Data.SqlTypes;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.OutOfRangeButtons
{
	public class SchemaDef
	{
		public const string TableOrViewName = "OutOfRangeButtons";
		public const string FdSetButtonGUID = "SetButtonGUID";
	}

	public class SchemaName
	{
		public string TableOrViewName()
		{
			return "OutOfRangeButtons";
		}

		public string FnSetButtonGUID(bool includeTableName=false)
		{
			string field = "SetButtonGUID";
			if(includeTableName)
			{
				field = "OutOfRangeButtons."+field;
			}
			return field;
		}
	}

    /// <summary>
    /// Unlike the other DTOBasic classes in this document, this one has no GUID property and does
    /// not declare GUIDField; SetButtonGUID is its only mapped value.
    /// </summary>
    [Serializable]
	[TableOrView("OutOfRangeButtons")]
	[TableName("OutOfRangeButtons")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SetButtonGUID")]
        [Unique.Lib.NPoco.Column( "SetButtonGUID" )]
		public Guid SetButtonGUID {get;set;}
		
		public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
    public class Query: CommonQuery<DTOBasic>
    {
    }
}
