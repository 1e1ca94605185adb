/*
 * Maps the PortAssignedBySwitchAndSite view: SchemaName returns each of its eight column names,
 * bare or prefixed with the view name, DTOBasic holds one row with the same eight columns, and
 * Query binds CommonQuery to that row type. Unlike the PortAssigned types, these attributes use
 * string literals. As a result, the view name is spelled out in TableOrView, TableName and every
 * Fn method, and each column name appears in both Column attributes and in its Fn method.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortAssignedBySwitchAndSite
{  
    public class SchemaName
    {
	     public string TableOrViewName()
        {
	        return "PortAssignedBySwitchAndSite";
        }

        /// <summary>
        /// FnGUID(true) returns "PortAssignedBySwitchAndSite.GUID", the form needed when this view
        /// is joined with another that also has a GUID column; FnGUID() returns just "GUID".
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
	        var fName = "GUID";
            if (includeTableName)
                fName = "PortAssignedBySwitchAndSite." + fName;

	        return fName;
        }

        public string FnPortGroupGUID(bool includeTableName = false)
        {
	        var fName = "PortGroupGUID";
            if (includeTableName)
                fName = "PortAssignedBySwitchAndSite." + fName;

	        return fName;
        }

        public string FnPortName(bool includeTableName = false)
        {
	        var fName = "Port_Name";
            if (includeTableName)
                fName = "PortAssignedBySwitchAndSite." + fName;

	        return fName;
        }

        public string FnCardType(bool includeTableName = false)
        {
	        var fName = "Card_Type";
            if (includeTableName)
                fName = "PortAssignedBySwitchAndSite." + fName;

	        return fName;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
	        var fName = "SwitchGUID";
            if (includeTableName)
                fName = "PortAssignedBySwitchAndSite." + fName;

	        return fName;
        }

        public string FnStartOption(bool includeTableName = false)
        {
	        var fName = "Start_Option";
            if (includeTableName)
                fName = "PortAssignedBySwitchAndSite." + fName;

	        return fName;
        }

        public string FnBad(bool includeTableName = false)
        {
	        var fName = "Bad";
            if (includeTableName)
                fName = "PortAssignedBySwitchAndSite." + fName;

	        return fName;
        }

        public string FnSiteGUID(bool includeTableName = false)
        {
	        var fName = "SiteGUID";
            if (includeTableName)
                fName = "PortAssignedBySwitchAndSite." + fName;

	        return fName;
        }

	}
	
	 /// <summary>
	 /// Both table attributes take the view name as a literal, which must match the prefix written
	 /// in each SchemaName method above.
	 /// </summary>
	 [System.Serializable]
	 [TableOrView("PortAssignedBySwitchAndSite")]
	 [Unique.Lib.NPoco.TableName("PortAssignedBySwitchAndSite")]
 	 [ExplicitColumns]
	 public class DTOBasic : IDTOBase , GUIDField
     {

		    [Unique.Utilities.DTO.Reflection.Column("GUID")]
		    [Unique.Lib.NPoco.Column("GUID")]
		    public System.Guid GUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("PortGroupGUID")]
		    [Unique.Lib.NPoco.Column("PortGroupGUID")]
		    public System.Guid PortGroupGUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Port_Name")]
		    [Unique.Lib.NPoco.Column("Port_Name")]
		    public string PortName { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Card_Type")]
		    [Unique.Lib.NPoco.Column("Card_Type")]
		    public byte CardType { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
		    [Unique.Lib.NPoco.Column("SwitchGUID")]
		    public System.Guid SwitchGUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Start_Option")]
		    [Unique.Lib.NPoco.Column("Start_Option")]
		    public byte StartOption { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Bad")]
		    [Unique.Lib.NPoco.Column("Bad")]
		    public bool Bad { get; set;

		    }

		    /// <summary>
		    /// SiteGUID is the only nullable property in this row type, so a row whose SiteGUID
		    /// column is NULL can be represented; GUID, PortGroupGUID and SwitchGUID are plain
		    /// Guid.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
		    [Unique.Lib.NPoco.Column("SiteGUID")]
		    public System.Guid? SiteGUID { get; set;

		    }
		
        /// Shallow copy
        public DTOBasic Copy()
        {
            // Every property is a value type, nullable value type or string, so this shallow copy
            // shares nothing that can be changed in place.
            var newItem = (DTOBasic)MemberwiseClone();
            
            return newItem;
        }

    }
	
    /// <summary>
    /// Binds CommonQuery to this namespace's DTOBasic, not to the PortAssigned type of the same
    /// name.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
	    public Query() { }
    } 
}
