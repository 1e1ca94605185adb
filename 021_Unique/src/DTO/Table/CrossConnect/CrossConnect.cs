using System;
using System.Data.SqlTypes;
using System.Resources;

using Unique.Utilities.DTO;
using System.Data.SqlClient;


using NPoco = Unique.Lib.NPoco;

using Unique.CoreBase;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

using Unique.Meta;
using System.Web;

using Unique;
using Unique.Utilities;
using Unique.Utilities.DTO.Reflection;

using Unique.Utilities.Security;







namespace Unique.DTO.Table.CrossConnect
{
    /// <summary>
    /// Schema name for CrossConnect
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Table or view name of CrossConnect
        /// </summary>
        /// <returns>table or view Name</returns>
        public string TableOrViewName()
        {
            // SchemaName holds no state, so every instance returns the same names. Query.GetHelper
            // passes it as the second type argument of InstanceTableQuery.
            string result = SchemaDef.TableOrViewName;
            return result;
        }

        /// <summary>
        /// GUID field name. Set includeTableName to true to include the table name, so CrossConnect, GUID.  Look at SchemaDef.FdGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just GUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnGUID(bool includeTableName = false)
        {
            // Every Fn method here works the same way. It returns the bare column by default. With
            // includeTableName true it joins SchemaDef.TableOrViewName and the column with a
            // single dot. No brackets or quotes are added, so the text goes into the SQL exactly
            // as returned.
            string result = SchemaDef.FdGUID;
            if (includeTableName)
            {
                // The qualified form keeps a column unambiguous when a query joins another table
                // with the same column name. GUID is such a name, since every table in these files
                // has one.
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// AssignmentGUID field name. Set includeTableName to true to include the table name, so CrossConnect, AssignmentGUID.  Look at SchemaDef.FdAssignmentGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just AssignmentGUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnAssignmentGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdAssignmentGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// BuildingGUID field name. Set includeTableName to true to include the table name, so CrossConnect, BuildingGUID.  Look at SchemaDef.FdBuildingGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just BuildingGUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnBuildingGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdBuildingGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Alternate_Location field name. Set includeTableName to true to include the table name, so CrossConnect, Alternate_Location.  Look at SchemaDef.FdAlternateLocation.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Alternate_Location</param>
        /// <returns>full field name for selecting.</returns>
        public string FnAlternateLocation(bool includeTableName = false)
        {
            // The SQL column keeps its underscore but the C# property AlternateLocation does not.
            // SQL text must therefore use the value from this method, not the property name.
            string result = SchemaDef.FdAlternateLocation;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Floor field name. Set includeTableName to true to include the table name, so CrossConnect, Floor.  Look at SchemaDef.FdFloor.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Floor</param>
        /// <returns>full field name for selecting.</returns>
        public string FnFloor(bool includeTableName = false)
        {
            string result = SchemaDef.FdFloor;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Room field name. Set includeTableName to true to include the table name, so CrossConnect, Room.  Look at SchemaDef.FdRoom.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Room</param>
        /// <returns>full field name for selecting.</returns>
        public string FnRoom(bool includeTableName = false)
        {
            string result = SchemaDef.FdRoom;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Dedicated_Plant field name. Set includeTableName to true to include the table name, so CrossConnect, Dedicated_Plant.  Look at SchemaDef.FdDedicatedPlant.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Dedicated_Plant</param>
        /// <returns>full field name for selecting.</returns>
        public string FnDedicatedPlant(bool includeTableName = false)
        {
            string result = SchemaDef.FdDedicatedPlant;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// DedicatedPortGUID field name. Set includeTableName to true to include the table name, so CrossConnect, DedicatedPortGUID.  Look at SchemaDef.FdDedicatedPortGUID.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just DedicatedPortGUID</param>
        /// <returns>full field name for selecting.</returns>
        public string FnDedicatedPortGUID(bool includeTableName = false)
        {
            string result = SchemaDef.FdDedicatedPortGUID;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Latitude field name. Set includeTableName to true to include the table name, so CrossConnect, Latitude.  Look at SchemaDef.FdLatitude.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Latitude</param>
        /// <returns>full field name for selecting.</returns>
        public string FnLatitude(bool includeTableName = false)
        {
            string result = SchemaDef.FdLatitude;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Longitude field name. Set includeTableName to true to include the table name, so CrossConnect, Longitude.  Look at SchemaDef.FdLongitude.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Longitude</param>
        /// <returns>full field name for selecting.</returns>
        public string FnLongitude(bool includeTableName = false)
        {
            string result = SchemaDef.FdLongitude;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Elevation field name. Set includeTableName to true to include the table name, so CrossConnect, Elevation.  Look at SchemaDef.FdElevation.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Elevation</param>
        /// <returns>full field name for selecting.</returns>
        public string FnElevation(bool includeTableName = false)
        {
            string result = SchemaDef.FdElevation;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Connectivity_Misc_1 field name. Set includeTableName to true to include the table name, so CrossConnect, Connectivity_Misc_1.  Look at SchemaDef.FdConnectivityMisc1.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Connectivity_Misc_1</param>
        /// <returns>full field name for selecting.</returns>
        public string FnConnectivityMisc1(bool includeTableName = false)
        {
            // Connectivity_Misc_1, _2 and _3 are three separate columns, each with its own method.
            // No method takes an index.
            string result = SchemaDef.FdConnectivityMisc1;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Connectivity_Misc_2 field name. Set includeTableName to true to include the table name, so CrossConnect, Connectivity_Misc_2.  Look at SchemaDef.FdConnectivityMisc2.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Connectivity_Misc_2</param>
        /// <returns>full field name for selecting.</returns>
        public string FnConnectivityMisc2(bool includeTableName = false)
        {
            string result = SchemaDef.FdConnectivityMisc2;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Connectivity_Misc_3 field name. Set includeTableName to true to include the table name, so CrossConnect, Connectivity_Misc_3.  Look at SchemaDef.FdConnectivityMisc3.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Connectivity_Misc_3</param>
        /// <returns>full field name for selecting.</returns>
        public string FnConnectivityMisc3(bool includeTableName = false)
        {
            string result = SchemaDef.FdConnectivityMisc3;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }


        /// <summary>
        /// Include_In_911 field name. Set includeTableName to true to include the table name, so CrossConnect, Include_In_911.  Look at SchemaDef.FdIncludeIn911.
        /// </summary>
        /// <param name="includeTableName">true when to include the table name, else just Include_In_911</param>
        /// <returns>full field name for selecting.</returns>
        public string FnIncludeIn911(bool includeTableName = false)
        {
            string result = SchemaDef.FdIncludeIn911;
            if (includeTableName)
            {
                result = SchemaDef.TableOrViewName + "." + result;
            }

            return result;
        }

    }   // class SchemaName


    /// <summary>
    /// DTO class for database table CrossConnect.
    /// 
    /// CrossConnect
    /// 
    /// </summary>
    [Serializable()]
    [TableOrView("CrossConnect")]
    [NPoco.TableName("CrossConnect")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// Field GUID PrimaryKey
        /// </summary>
        [PrimaryKey()]
        [Column("GUID")]
        [NPoco.Column("GUID")]
        public Guid GUID
        {
            // NPoco.ExplicitColumns means only properties marked NPoco.Column are read or written.
            // A new property without that attribute stays unmapped. Column and NPoco.Column each
            // name the column for their own layer, so the two names must agree.
            // NPoco.PrimaryKey("GUID") on the class and [PrimaryKey] here must also change
            // together.
            get;
            set;
        }


        /// <summary>
        /// Field AssignmentGUID 
        /// </summary>
        [Column("AssignmentGUID")]
        [NPoco.Column("AssignmentGUID")]
        public Guid? AssignmentGUID
        {
            // AssignmentGUID is nullable, so a NULL column arrives as null. BuildingGUID below is
            // a plain Guid and cannot hold null.
            get;
            set;
        }


        /// <summary>
        /// Field BuildingGUID 
        /// </summary>
        [Column("BuildingGUID")]
        [NPoco.Column("BuildingGUID")]
        public Guid BuildingGUID
        {
            get;
            set;
        }


        /// <summary>
        /// Field Alternate_Location 
        /// </summary>
        [Column("Alternate_Location")]
        [NPoco.Column("Alternate_Location")]
        public string AlternateLocation
        {
            get;
            set;
        }


        /// <summary>
        /// Field Floor 
        /// </summary>
        [Column("Floor")]
        [NPoco.Column("Floor")]
        public string Floor
        {
            get;
            set;
        }


        /// <summary>
        /// Field Room 
        /// </summary>
        [Column("Room")]
        [NPoco.Column("Room")]
        public string Room
        {
            get;
            set;
        }


        /// <summary>
        /// Field Dedicated_Plant 
        /// </summary>
        [Column("Dedicated_Plant")]
        [NPoco.Column("Dedicated_Plant")]
        public byte DedicatedPlant
        {
            // DedicatedPlant is held as a byte, not a bool, so any value from 0 to 255 can be
            // stored. IsMatch compares it as a number.
            get;
            set;
        }


        /// <summary>
        /// Field DedicatedPortGUID 
        /// </summary>
        [Column("DedicatedPortGUID")]
        [NPoco.Column("DedicatedPortGUID")]
        public Guid? DedicatedPortGUID
        {
            get;
            set;
        }


        /// <summary>
        /// Field Latitude 
        /// </summary>
        [Column("Latitude")]
        [NPoco.Column("Latitude")]
        public double? Latitude
        {
            // Latitude, Longitude and Elevation are nullable doubles compared with !=. Two nulls
            // match. A NaN never equals itself, though, so a record holding NaN differs even from
            // its own copy.
            get;
            set;
        }


        /// <summary>
        /// Field Longitude 
        /// </summary>
        [Column("Longitude")]
        [NPoco.Column("Longitude")]
        public double? Longitude
        {
            get;
            set;
        }


        /// <summary>
        /// Field Elevation 
        /// </summary>
        [Column("Elevation")]
        [NPoco.Column("Elevation")]
        public double? Elevation
        {
            get;
            set;
        }


        /// <summary>
        /// Field Connectivity_Misc_1 
        /// </summary>
        [Column("Connectivity_Misc_1")]
        [NPoco.Column("Connectivity_Misc_1")]
        public string ConnectivityMisc1
        {
            get;
            set;
        }


        /// <summary>
        /// Field Connectivity_Misc_2 
        /// </summary>
        [Column("Connectivity_Misc_2")]
        [NPoco.Column("Connectivity_Misc_2")]
        public string ConnectivityMisc2
        {
            get;
            set;
        }


        /// <summary>
        /// Field Connectivity_Misc_3 
        /// </summary>
        [Column("Connectivity_Misc_3")]
        [NPoco.Column("Connectivity_Misc_3")]
        public string ConnectivityMisc3
        {
            get;
            set;
        }


        /// <summary>
        /// Field Include_In_911 
        /// </summary>
        [Column("Include_In_911")]
        [NPoco.Column("Include_In_911")]
        public byte IncludeIn911
        {
            // IncludeIn911 is a byte like DedicatedPlant. Two different non-zero values count as a
            // mismatch in IsMatch.
            get;
            set;
        }



        /// <summary>
        /// Create a copy of this basic object.
        /// </summary>
        /// <returns>a shallow copy.</returns>
        public DTOBasic Copy()
        {
            // A shallow copy is enough here. Every property is a value type or a string, and
            // strings cannot change in place, so editing the copy never alters the source. A
            // mutable reference-type property added later would be shared by both objects.
            DTOBasic result = (DTOBasic) this.MemberwiseClone();

            return result;
        }

    }   // class DTOBasic


    /// <summary>
    /// Compare methods for class DTOBasic.
    /// 
    /// CrossConnect
    /// 
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Perform a value compare on two DTOBasic instances.
        /// </summary>
        /// <param name="first">is the original or the value to compare equal to second.</param>
        /// <param name="second">is the subsequent or the second value to compare equal to first.</param>
        /// <returns>true when first is equal to second or false if not matching.</returns>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // Both arguments must be non-null; a null one throws NullReferenceException on this
            // first access. The primary key is tested first, so records of different rows fail at
            // once. Each DTOBasic property has its own line below. A property added to DTOBasic
            // without a line here is ignored by the comparison.
            if (first.GUID != second.GUID) return false;
            if (first.AssignmentGUID != second.AssignmentGUID) return false;
            if (first.BuildingGUID != second.BuildingGUID) return false;
            // String != is an ordinal, case-sensitive compare. Null and an empty string differ,
            // and so do values that differ only by case or trailing spaces.
            if (first.AlternateLocation != second.AlternateLocation) return false;
            if (first.Floor != second.Floor) return false;
            if (first.Room != second.Room) return false;
            if (first.DedicatedPlant != second.DedicatedPlant) return false;
            // With lifted != on Guid?, two nulls match, but null never matches a value.
            if (first.DedicatedPortGUID != second.DedicatedPortGUID) return false;
            if (first.Latitude != second.Latitude) return false;
            if (first.Longitude != second.Longitude) return false;
            if (first.Elevation != second.Elevation) return false;
            if (first.ConnectivityMisc1 != second.ConnectivityMisc1) return false;
            if (first.ConnectivityMisc2 != second.ConnectivityMisc2) return false;
            if (first.ConnectivityMisc3 != second.ConnectivityMisc3) return false;
            if (first.IncludeIn911 != second.IncludeIn911) return false;

            return true;
        }

    }   // class Compare


    /// <summary>
    /// Query for class DTOBasic.
    /// 
    /// CrossConnect
    /// 
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// The helper that does the heavy lifting for this instance type.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            // A new helper is built on every call and nothing is cached. A caller running several
            // queries can keep the returned instance.
            InstanceTableQuery<DTOBasic, SchemaName> result = new InstanceTableQuery<DTOBasic, SchemaName>();

            return result;
        }


    }   // Query

}   // namespace
