/*
 * Describes the PortAssigned view in three parts that must agree: SchemaName returns column names
 * as strings for building query text, DTOBasic holds one row as typed properties mapped through
 * two sets of column attributes, and Query binds the shared CommonQuery base to that row type.
 * Column names appear as literals in SchemaName and in each property's first attribute, and as
 * SchemaDef constants in the second, so renaming a column means changing all of these together. No
 * type here holds state except the row values in a DTOBasic.
 */
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.PortAssigned
{   public class SchemaName
    {
	     /// <summary>
	     /// Returns the same text as SchemaDef.TableOrViewName; the Fn methods below do not call
	     /// this method and write the name again as their own prefix.
	     /// </summary>
	     public string TableOrViewName()
        {
	        return "PortAssigned";
        }

        /// <summary>
        /// Every Fn method has this shape: with the default false it returns the bare column name,
        /// and with true it prefixes the view name and a dot, e.g. FnGUID(true) gives
        /// "PortAssigned.GUID". The result is not quoted or bracketed, so callers insert it into
        /// SQL as is.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
	        var fName = "GUID";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        public string FnPortGroupGUID(bool includeTableName = false)
        {
	        var fName = "PortGroupGUID";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        /// <summary>
        /// The column keeps its underscore even though the DTOBasic property is PortName:
        /// FnPortName() returns "Port_Name".
        /// </summary>
        public string FnPortName(bool includeTableName = false)
        {
	        var fName = "Port_Name";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        public string FnCardType(bool includeTableName = false)
        {
	        var fName = "Card_Type";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        public string FnCardName(bool includeTableName = false)
        {
	        var fName = "Card_Name";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        public string FnStartOption(bool includeTableName = false)
        {
	        var fName = "Start_Option";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        public string FnBad(bool includeTableName = false)
        {
	        var fName = "Bad";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        public string FnMultiModeServiceType(bool includeTableName = false)
        {
	        var fName = "Multi_Mode_Service_Type";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        public string FnReusable(bool includeTableName = false)
        {
	        var fName = "Reusable";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        public string FnDoNotSync(bool includeTableName = false)
        {
	        var fName = "Do_Not_Sync";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        public string FnChannel(bool includeTableName = false)
        {
	        var fName = "Channel";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        public string FnNotes(bool includeTableName = false)
        {
	        var fName = "Notes";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

        public string FnPrimaryNumber(bool includeTableName = false)
        {
	        var fName = "Primary_Number";
            if (includeTableName)
                fName = "PortAssigned." + fName;

	        return fName;
        }

	}
	
	 /// <summary>
	 /// The row type names its table twice, once through SchemaDef's constant and once as a literal
	 /// for NPoco's TableName. ExplicitColumns means only properties with an NPoco Column attribute
	 /// are mapped.
	 /// </summary>
	 [System.Serializable]
	 [TableOrView(SchemaDef.TableOrViewName)]
	 [Unique.Lib.NPoco.TableName("PortAssigned")]
 	 [ExplicitColumns]
	 public class DTOBasic : IDTOBase , GUIDField
     {

		    /// <summary>
		    /// Each property carries its column name twice, as a literal for the Utilities
		    /// reflection attribute and as a SchemaDef constant for the NPoco one; the two must
		    /// stay equal.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("GUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdGUID)]
		    public System.Guid GUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("PortGroupGUID")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdPortGroupGUID)]
		    public System.Guid PortGroupGUID { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Port_Name")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdPortName)]
		    public string PortName { get; set;

		    }

		    /// <summary>
		    /// Card_Type, Start_Option and Multi_Mode_Service_Type are typed byte, so they hold
		    /// only values from 0 to 255.
		    /// </summary>
		    [Unique.Utilities.DTO.Reflection.Column("Card_Type")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdCardType)]
		    public byte CardType { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Card_Name")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdCardName)]
		    public string CardName { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Start_Option")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdStartOption)]
		    public byte StartOption { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Bad")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdBad)]
		    public bool Bad { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Multi_Mode_Service_Type")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdMultiModeServiceType)]
		    public byte MultiModeServiceType { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Reusable")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdReusable)]
		    public bool Reusable { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Do_Not_Sync")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdDoNotSync)]
		    public bool DoNotSync { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Channel")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdChannel)]
		    public string Channel { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Notes")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdNotes)]
		    public string Notes { get; set;

		    }

		    [Unique.Utilities.DTO.Reflection.Column("Primary_Number")]
		    [Unique.Lib.NPoco.Column(SchemaDef.FdPrimaryNumber)]
		    public string PrimaryNumber { get; set;

		    }
		
        /// Shallow copy
        public DTOBasic Copy()
        {
            // MemberwiseClone copies every property value; all of them are value types or strings,
            // which cannot be changed in place, so setting a property on one object does not show
            // in the other.
            var newItem = (DTOBasic)MemberwiseClone();
            
            return newItem;
        }

    }
	

    /// <summary>
    /// Query adds nothing to CommonQuery except binding its type argument to this namespace's
    /// DTOBasic. Query, DTOBasic and SchemaName are declared again in other view namespaces, so
    /// code that uses two views at once has to qualify the names.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
	    public Query() { }
    }
}
