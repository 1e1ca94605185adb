/*
 * Maps the DisplayChartsByUser table to code. SchemaDef holds the table and column names as
 * constants, and SchemaName turns them into plain or table-qualified names on request. DTOBasic is
 * the row object whose properties are bound to those columns by attributes, Compare checks two
 * rows column by column, and Query exposes a helper typed on both DTOBasic and SchemaName. Every
 * name flows from SchemaDef, so a column rename is made once there and is picked up by the
 * attributes, the name methods and the helper.
 */
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;
using System;


namespace Unique.DTO.Table.DisplayChartsByUser
{
    public class SchemaDef
    {
        public const string TableOrViewName = "DisplayChartsByUser";

        public const string FdGUID = "GUID";
        public const string FdUserGUID = "UserGUID";
        public const string FdChartKey = "ChartKey";
        public const string FdMenuKey = "MenuKey";

    }
    /// <summary>
    /// Its instance methods keep no state; each returns one name and can be called on any instance.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName ()
        {
            return Unique.DTO.Table.DisplayChartsByUser.SchemaDef.TableOrViewName;
        }
        /// <summary>
        /// Returns the bare column unless includeTableName is true, in which case it prefixes the
        /// table and a dot. FnGUID() gives "GUID" and FnGUID(true) gives
        /// "DisplayChartsByUser.GUID". No quoting or escaping is added, and the other Fn methods
        /// follow the same pattern.
        /// </summary>
        public string FnGUID (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayChartsByUser.SchemaDef.FdGUID;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayChartsByUser.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnUserGUID (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayChartsByUser.SchemaDef.FdUserGUID;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayChartsByUser.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnChartKey (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayChartsByUser.SchemaDef.FdChartKey;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayChartsByUser.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
        public string FnMenuKey (bool includeTableName = false)
        {
            string rtFieldName = Unique.DTO.Table.DisplayChartsByUser.SchemaDef.FdMenuKey;

            if (includeTableName)
            {
                rtFieldName = Unique.DTO.Table.DisplayChartsByUser.SchemaDef.TableOrViewName + "." + rtFieldName;
            } 

		            return rtFieldName;

        }
        
    }
	
    /// <summary>
    /// Each property carries two Column attributes, one per mapping library, and both point at the
    /// same SchemaDef constant so the two mappings stay in step.
    /// </summary>
    [Serializable]
    [TableOrView(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.PrimaryKey(SchemaDef.FdGUID)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Unique.Utilities.DTO.Reflection.PrimaryKey]
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)][Unique.Lib.NPoco.Column(SchemaDef.FdGUID)] public Guid GUID { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdUserGUID)][Unique.Lib.NPoco.Column(SchemaDef.FdUserGUID)] public Guid UserGUID { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdChartKey)][Unique.Lib.NPoco.Column(SchemaDef.FdChartKey)] public String ChartKey { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdMenuKey)][Unique.Lib.NPoco.Column(SchemaDef.FdMenuKey)] public String MenuKey { get; set; }
	


        /// <summary>
        /// MemberwiseClone gives a shallow copy; since the members are only Guid and string, the
        /// copy shares no mutable state with the original.
        /// </summary>
        public DTOBasic Copy ()
        {
            return (DTOBasic)this.MemberwiseClone ();
        }
    }

    public class Compare
    {

        /// <summary>
        /// Both arguments must be non-null, because their properties are read directly. Strings are
        /// compared by value and case-sensitively, so a ChartKey of "a" does not match one of "A".
        /// </summary>
        public static bool IsMatch (DTOBasic first, DTOBasic second)
        {
			
            if (first.GUID != second.GUID) return false; 
			
            if (first.UserGUID != second.UserGUID) return false; 
			
            if (first.ChartKey != second.ChartKey) return false; 
			
            if (first.MenuKey != second.MenuKey) return false; 
			    

            return true;

        }
    }

    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a fresh helper on each call and caches nothing.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper ()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }

}
