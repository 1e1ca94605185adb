/*
 * Describes the ConnectionGroupFillPercentageList view, whose rows carry a GUID, a connection
 * name, a site GUID and primary site text, five path counts, and a decimal Percent_Available.
 * SchemaDef holds the names as constants and SchemaName builds bare or view-qualified names.
 * DTOBasic receives rows through its NPoco Column attributes, and Query binds CommonQuery to
 * DTOBasic. Unlike the per-connection fill views, DTOBasic also implements GUIDField.
 */
using System;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConnectionGroupFillPercentageList
{
    /// <summary>
    /// The names are listed in the same order as DTOBasic's properties. This makes the two lists
    /// easy to check against each other after a view change.
    /// </summary>
    public class SchemaDef
    {
        public const String TableOrViewName = "ConnectionGroupFillPercentageList";
        public const String FdGUID = "GUID";
        public const String FdConnectionName = "Connection_Name";
        public const String FdSiteGUID = "SiteGUID";
        public const String FdPrimarySite = "Primary_Site";
        public const String FdTotalPaths = "Total_Paths";
        public const String FdTotalWorking = "Total_Working";
        public const String FdTotalBad = "Total_Bad";
        public const String FdTotalInUse = "Total_In_Use";
        public const String FdTotalReserved = "Total_Reserved";
        public const String FdPercentAvailable = "Percent_Available";
    }

    public class SchemaName
    {
        public String TableOrViewName()
        {
            return "ConnectionGroupFillPercentageList";
        }
        /// <summary>
        /// FnGUID(true) returns "ConnectionGroupFillPercentageList.GUID". A bare "GUID" would be
        /// ambiguous in any join with ConnectionGroupList, which also has a GUID column, so pass
        /// true there.
        /// </summary>
        public String FnGUID(bool includeTableName = false)
        {
            String fName = "GUID";
            if (includeTableName)
            {
                fName = "ConnectionGroupFillPercentageList." + fName;
            }
            return fName;
        }
        public String FnConnectionName(bool includeTableName = false)
        {
            String fName = "Connection_Name";
            if (includeTableName)
            {
                fName = "ConnectionGroupFillPercentageList." + fName;
            }
            return fName;
        }
        public String FnSiteGUID(bool includeTableName = false)
        {
            String fName = "SiteGUID";
            if (includeTableName)
            {
                fName = "ConnectionGroupFillPercentageList." + fName;
            }
            return fName;
        }
        public String FnPrimarySite(bool includeTableName = false)
        {
            String fName = "Primary_Site";
            if (includeTableName)
            {
                fName = "ConnectionGroupFillPercentageList." + fName;
            }
            return fName;
        }
        public String FnTotalPaths(bool includeTableName = false)
        {
            String fName = "Total_Paths";
            if (includeTableName)
            {
                fName = "ConnectionGroupFillPercentageList." + fName;
            }
            return fName;
        }
        public String FnTotalWorking(bool includeTableName = false)
        {
            String fName = "Total_Working";
            if (includeTableName)
            {
                fName = "ConnectionGroupFillPercentageList." + fName;
            }
            return fName;
        }
        public String FnTotalBad(bool includeTableName = false)
        {
            String fName = "Total_Bad";
            if (includeTableName)
            {
                fName = "ConnectionGroupFillPercentageList." + fName;
            }
            return fName;
        }
        public String FnTotalInUse(bool includeTableName = false)
        {
            String fName = "Total_In_Use";
            if (includeTableName)
            {
                fName = "ConnectionGroupFillPercentageList." + fName;
            }
            return fName;
        }
        public String FnTotalReserved(bool includeTableName = false)
        {
            String fName = "Total_Reserved";
            if (includeTableName)
            {
                fName = "ConnectionGroupFillPercentageList." + fName;
            }
            return fName;
        }
        /// <summary>
        /// Like every Fn method here, this rebuilds its string on each call with the view-name
        /// prefix written out. Renaming the view therefore means editing the literal in each method
        /// as well as in TableOrViewName.
        /// </summary>
        public String FnPercentAvailable(bool includeTableName = false)
        {
            String fName = "Percent_Available";
            if (includeTableName)
            {
                fName = "ConnectionGroupFillPercentageList." + fName;
            }
            return fName;
        }
    }

    /// <summary>
    /// Implements GUIDField in addition to IDTOBase. ExplicitColumns stops NPoco from mapping any
    /// property that lacks a Column attribute, so each mapped property needs both Column
    /// attributes.
    /// </summary>
    [Serializable]
    [Reflection.TableOrView("ConnectionGroupFillPercentageList")]
    [TableName("ConnectionGroupFillPercentageList")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        [Column("GUID")]
        [Reflection.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// User defined name for the connection, often uesd to identify primary and secondary.
        /// </summary>
        [Column("Connection_Name")]
        [Reflection.Column("Connection_Name")]
        public String ConnectionName { get; set; }

        /// <summary>
        /// GUID of site with respect to this path
        /// </summary>
        [Column("SiteGUID")]
        [Reflection.Column("SiteGUID")]
        public Guid SiteGUID { get; set; }

        /// <summary>
        /// Primary_Site is text, held apart from the SiteGUID key above.
        /// </summary>
        [Column("Primary_Site")]
        [Reflection.Column("Primary_Site")]
        public String PrimarySite { get; set; }

        /// <summary>
        /// The five count columns from here on are Nullable&lt;Int32&gt;, so a NULL in the view
        /// becomes null here. C# lifted operators then spread it: TotalWorking + TotalBad with
        /// values 3 and null gives null, not 3. Test HasValue or use GetValueOrDefault before doing
        /// arithmetic.
        /// </summary>
        [Column("Total_Paths")]
        [Reflection.Column("Total_Paths")]
        public Nullable<Int32> TotalPaths { get; set; }

        [Column("Total_Working")]
        [Reflection.Column("Total_Working")]
        public Nullable<Int32> TotalWorking { get; set; }

        [Column("Total_Bad")]
        [Reflection.Column("Total_Bad")]
        public Nullable<Int32> TotalBad { get; set; }

        [Column("Total_In_Use")]
        [Reflection.Column("Total_In_Use")]
        public Nullable<Int32> TotalInUse { get; set; }

        [Column("Total_Reserved")]
        [Reflection.Column("Total_Reserved")]
        public Nullable<Int32> TotalReserved { get; set; }

        /// <summary>
        /// Unlike the counts, PercentAvailable is a plain Decimal and cannot hold null. Its value
        /// is taken from the view as it stands; this class computes nothing from the counts.
        /// </summary>
        [Column("Percent_Available")]
        [Reflection.Column("Percent_Available")]
        public Decimal PercentAvailable { get; set; }

        /// <summary>
        /// Shallow copy via MemberwiseClone. Every field is a value type or an immutable String, so
        /// changing the copy leaves the original as it was.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    /// <summary>
    /// Declares no members of its own. Its behaviour comes from CommonQuery, with DTOBasic as the
    /// row type.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
        public Query()
        {
        }
    }
}
