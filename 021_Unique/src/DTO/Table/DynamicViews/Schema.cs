/*
 * Describes the views table, with a GUID key and one ViewName column. SchemaDef holds constant
 * names, SchemaName returns them with an optional "DynamicViews." prefix, and DTOBasic is the
 * mapped row. All three must use the same spellings.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.DynamicViews
{
    public class SchemaDef //nice to use
    {
        public const string TableOrViewName = "DynamicViews";
		public const string FdGUID = "GUID";
		public const string FdViewName = "ViewName";
    }

    
    /// <summary>
    /// For example, FnViewName(true) returns "DynamicViews.ViewName"; with false it returns just
    /// "ViewName".
    /// </summary>
    public class SchemaName
    {
        
        public string TableOrViewName()
        {
            return "DynamicViews";
        }
        
        public string FnGUID(bool includeTableName=false)
        {
            string fieldName="GUID";
            if (includeTableName)
            {
                fieldName = "DynamicViews." + fieldName;
            }
            return fieldName;
        }
        public string FnViewName(bool includeTableName=false)
        {
            string fieldName="ViewName";
            if (includeTableName)
            {
                fieldName = "DynamicViews." + fieldName;
            }
            return fieldName;
        }
    }


    /// <summary>
    /// Both imported namespaces define Column and PrimaryKey, so those attributes are written with
    /// their full namespace on each property.
    /// </summary>
    [Serializable]
    [TableOrView("DynamicViews")]
    [TableName("DynamicViews")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase,GUIDField
	{
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("ViewName")]
        [Unique.Lib.NPoco.Column("ViewName")]
        public string ViewName { get; set; }

		/// <summary>
		/// Shallow copy made by MemberwiseClone; a Guid and a string need no deeper copy.
		/// </summary>
		public DTOBasic Copy()
		{
			return (DTOBasic)MemberwiseClone();
		}
	}
}
