/*
 * Maps the Interface911NENA2LastGeneratedList table for data access. SchemaName and SchemaDef give
 * its table and column names as strings, from instance methods or as constants. DTOBasic is one
 * row, with each property bound to its column twice: once by the unaliased Column and PrimaryKey
 * attributes and once by the attributes behind the NPoco alias. Compare checks two rows field by
 * field, and Query hands out a query helper typed with both DTOBasic and SchemaName. A column name
 * is spelled out in SchemaName, SchemaDef, both attribute sets and Compare, so a rename must touch
 * all five.
 */
using System;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using System.Web;
using System.Collections.Generic;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI;

namespace Unique.DTO.Table.Interface911NENA2LastGeneratedList
{
    /// <summary>
    /// Stateless name provider. Its first four methods match, in name and column text, the ones on
    /// the CSV table's SchemaName. The remaining methods cover the address, service, location and
    /// code columns of this table.
    /// </summary>
    public class SchemaName : ISchema911LastGenerated, IDTOBase
    {
        #region FieldNames & Database Schema.

        /// <summary>
        /// Returns the bare table name. The Fn methods below repeat the same literal instead of
        /// calling this method.
        /// </summary>
        public string TableOrViewName()
        {
            return "Interface911NENA2LastGeneratedList";
        }

        /// <summary>
        /// With includeTableName false the bare name comes back. With true, for example
        /// FnGUID(true) gives "Interface911NENA2LastGeneratedList.GUID". The result is never quoted
        /// or bracketed.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            string fieldName = "GUID";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }

        public string FnInterface911GUID(bool includeTableName = false)
        {
            string fieldName = "Interface911GUID";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }

        public string FnDirectoryLineGUID(bool includeTableName = false)
        {
            string fieldName = "DirectoryLineGUID";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnFunctionCode(bool includeTableName = false)
        {
            string fieldName = "Function_Code";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }


        /// <summary>
        /// From here on, method names drop the underscores while the column names keep them, for
        /// example FnCallingNumber() gives "Calling_Number" and FnHouseNumber(true) gives
        /// "Interface911NENA2LastGeneratedList.House_Number".
        /// </summary>
        public string FnNPA(bool includeTableName = false)
        {
            string fieldName = "NPA";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        
        public string FnCallingNumber(bool includeTableName = false)
        {
            string fieldName = "Calling_Number";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnHouseNumber(bool includeTableName = false)
        {
            string fieldName = "House_Number";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnHouseSuffix(bool includeTableName = false)
        {
            string fieldName = "House_Suffix";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }

        public string FnPrefixDirectional(bool includeTableName = false)
        {
            string fieldName = "Prefix_Directional";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnStreetName(bool includeTableName = false)
        {
            string fieldName = "Street_Name";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnStreetSuffix(bool includeTableName = false)
        {
            string fieldName = "Street_Suffix";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }

        public string FnPostDirectional(bool includeTableName = false)
        {
            string fieldName = "Post_Directional";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnCommunityName(bool includeTableName = false)
        {
            string fieldName = "Community_Name";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        
        public string FnState(bool includeTableName = false)
        {
            string fieldName = "State";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }

        public string FnLocation(bool includeTableName = false)
        {
            string fieldName = "Location";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnCustomerName(bool includeTableName = false)
        {
            string fieldName = "Customer_Name";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnClassOfService(bool includeTableName = false)
        {
            string fieldName = "Class_Of_Service";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        
        public string FnTypeOfService(bool includeTableName = false)
        {
            string fieldName = "Type_Of_Service";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnExchange(bool includeTableName = false)
        {
            string fieldName = "Exchange";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnESN(bool includeTableName = false)
        {
            string fieldName = "ESN";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }

        public string FnMainNPA(bool includeTableName = false)
        {
            string fieldName = "Main_NPA";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnMainNumber(bool includeTableName = false)
        {
            string fieldName = "Main_Number";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnOrderNumber(bool includeTableName = false)
        {
            string fieldName = "Order_Number";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        /// <summary>
        /// Only the column name is given here. In DTOBasic the matching ExtractDate property is
        /// typed string, so any date format is left to whoever writes the value.
        /// </summary>
        public string FnExtractDate(bool includeTableName = false)
        {
            string fieldName = "Extract_Date";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }

        public string FnCountyID(bool includeTableName = false)
        {
            string fieldName = "County_ID";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnCompanyID(bool includeTableName = false)
        {
            string fieldName = "Company_ID";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnSourceID(bool includeTableName = false)
        {
            string fieldName = "Source_ID";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnZipCode(bool includeTableName = false)
        {
            string fieldName = "Zip_Code";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }

        public string FnZip4(bool includeTableName = false)
        {
            string fieldName = "Zip_4";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnGeneralUse(bool includeTableName = false)
        {
            string fieldName = "General_Use";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnCustomerCode(bool includeTableName = false)
        {
            string fieldName = "Customer_Code";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnComments(bool includeTableName = false)
        {
            string fieldName = "Comments";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }

        public string FnXCoord(bool includeTableName = false)
        {
            string fieldName = "X_Coord";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnYCoord(bool includeTableName = false)
        {
            string fieldName = "Y_Coord";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnZCoord(bool includeTableName = false)
        {
            string fieldName = "Z_Coord";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnCellID(bool includeTableName = false)
        {
            string fieldName = "Cell_ID";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        public string FnSectorID(bool includeTableName = false)
        {
            string fieldName = "Sector_ID";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        /// <summary>
        /// The casing of the column text is kept exactly as written, "Tar_CODE", and the method
        /// name FnTarCODE keeps it too.
        /// </summary>
        public string FnTarCODE(bool includeTableName = false)
        {
            string fieldName = "Tar_CODE";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        
        /// <summary>
        /// Last column method, for the Reserved column. Its list of columns is the same one used by
        /// SchemaDef, by DTOBasic and by the checks in Compare.IsMatch.
        /// </summary>
        public string FnReserved(bool includeTableName = false)
        {
            string fieldName = "Reserved";
            if (includeTableName) { fieldName = "Interface911NENA2LastGeneratedList." + fieldName;}
            return fieldName;
        }
        

        #endregion FieldNames & Database Schema.

    }

    #region Schema of the Table

    /// <summary>
    /// Same names as SchemaName, held as constants with no table-qualified form. TableOrViewName +
    /// "." + FdESN gives the same text as FnESN(true).
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// const values are compiled into each caller, so callers in other assemblies pick up a
        /// change only when they are rebuilt.
        /// </summary>
        public const string TableOrViewName = "Interface911NENA2LastGeneratedList";

        public const string FdGUID = "GUID";

        public const string FdInterface911GUID = "Interface911GUID";

        public const string FdDirectoryLineGUID = "DirectoryLineGUID";

        public const string FdFunctionCode = "Function_Code";

        public const string FdNPA = "NPA";

        public const string FdCallingNumber = "Calling_Number";

        public const string FdHouseNumber = "House_Number";

        public const string FdHouseSuffix = "House_Suffix";

        public const string FdPrefixDirectional = "Prefix_Directional";

        public const string FdStreetName = "Street_Name";

        public const string FdStreetSuffix = "Street_Suffix";

        public const string FdPostDirectional = "Post_Directional";

        public const string FdCommunityName = "Community_Name";

        public const string FdState = "State";

        public const string FdLocation = "Location";

        public const string FdCustomerName = "Customer_Name";

        public const string FdClassOfService = "Class_Of_Service";

        public const string FdTypeOfService = "Type_Of_Service";

        public const string FdExchange = "Exchange";

        public const string FdESN = "ESN";

        public const string FdMainNPA = "Main_NPA";

        public const string FdMainNumber = "Main_Number";

        public const string FdOrderNumber = "Order_Number";

        public const string FdExtractDate = "Extract_Date";

        public const string FdCountyID = "County_ID";

        public const string FdCompanyID = "Company_ID";

        public const string FdSourceID = "Source_ID";

        public const string FdZipCode = "Zip_Code";

        public const string FdZip4 = "Zip_4";

        public const string FdGeneralUse = "General_Use";

        public const string FdCustomerCode = "Customer_Code";

        public const string FdComments = "Comments";

        public const string FdXCoord = "X_Coord";

        public const string FdYCoord = "Y_Coord";

        public const string FdZCoord = "Z_Coord";

        public const string FdCellID = "Cell_ID";

        public const string FdSectorID = "Sector_ID";

        public const string FdTarCODE = "Tar_CODE";

        public const string FdReserved = "Reserved";
    }
    #endregion

    #region DTO & Comparer
    /// <summary>
    /// One row of the table. [Serializable] lets the standard .NET serializers handle instances.
    /// Every property pairs a Column attribute with an NPoco.Column attribute naming the same
    /// column, and both must be changed together. The NPoco table name, primary key and column
    /// names here must also agree with the strings in SchemaName and SchemaDef.
    /// </summary>
    [Serializable]
    [TableOrView("Interface911NENA2LastGeneratedList")]
    [NPoco.TableName("Interface911NENA2LastGeneratedList")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {


        /// <summary>
        /// GUID is the key in both attribute sets: PrimaryKey on the property and
        /// NPoco.PrimaryKey("GUID") on the class. Guid is a value type, so a new DTOBasic starts
        /// with Guid.Empty here until a value is assigned.
        /// </summary>
        [PrimaryKey, Column("GUID")]
        [NPoco.Column("GUID")]
        public System.Guid GUID { get; set; }

        /// <summary>
        /// Interface911GUID and DirectoryLineGUID are non-nullable Guid, so a row read with no
        /// value in these columns can only hold Guid.Empty, never null.
        /// </summary>
        [Column("Interface911GUID")]
        [NPoco.Column("Interface911GUID")]
        public System.Guid Interface911GUID { get; set; }

        [Column("DirectoryLineGUID")]
        [NPoco.Column("DirectoryLineGUID")]
        public System.Guid DirectoryLineGUID { get; set; }

        /// <summary>
        /// The property name differs from the column name (FunctionCode as against Function_Code).
        /// The mapping rests only on the attribute arguments, not on the property name.
        /// </summary>
        [Column("Function_Code")]
        [NPoco.Column("Function_Code")]
        public string FunctionCode { get; set; }

        [Column("NPA")]
        [NPoco.Column("NPA")]
        public string NPA { get; set; }

        [Column("Calling_Number")]
        [NPoco.Column("Calling_Number")]
        public string CallingNumber { get; set; }

        [Column("House_Number")]
        [NPoco.Column("House_Number")]
        public string HouseNumber { get; set; }

        [Column("House_Suffix")]
        [NPoco.Column("House_Suffix")]
        public string HouseSuffix { get; set; }

        [Column("Prefix_Directional")]
        [NPoco.Column("Prefix_Directional")]
        public string PrefixDirectional { get; set; }

        [Column("Street_Name")]
        [NPoco.Column("Street_Name")]
        public string StreetName { get; set; }

        [Column("Street_Suffix")]
        [NPoco.Column("Street_Suffix")]
        public string StreetSuffix { get; set; }

        [Column("Post_Directional")]
        [NPoco.Column("Post_Directional")]
        public string PostDirectional { get; set; }

        [Column("Community_Name")]
        [NPoco.Column("Community_Name")]
        public string CommunityName { get; set; }

        [Column("State")]
        [NPoco.Column("State")]
        public string State { get; set; }

        [Column("Location")]
        [NPoco.Column("Location")]
        public string Location { get; set; }

        [Column("Customer_Name")]
        [NPoco.Column("Customer_Name")]
        public string CustomerName { get; set; }

        [Column("Class_Of_Service")]
        [NPoco.Column("Class_Of_Service")]
        public string ClassOfService { get; set; }

        [Column("Type_Of_Service")]
        [NPoco.Column("Type_Of_Service")]
        public string TypeOfService { get; set; }

        [Column("Exchange")]
        [NPoco.Column("Exchange")]
        public string Exchange { get; set; }

        [Column("ESN")]
        [NPoco.Column("ESN")]
        public string ESN { get; set; }

        [Column("Main_NPA")]
        [NPoco.Column("Main_NPA")]
        public string MainNPA { get; set; }

        [Column("Main_Number")]
        [NPoco.Column("Main_Number")]
        public string MainNumber { get; set; }

        [Column("Order_Number")]
        [NPoco.Column("Order_Number")]
        public string OrderNumber { get; set; }

        /// <summary>
        /// Stored as string, like every non-GUID column here. Compare.IsMatch therefore compares
        /// the exact text, so two dates written in different formats count as different.
        /// </summary>
        [Column("Extract_Date")]
        [NPoco.Column("Extract_Date")]
        public string ExtractDate { get; set; }

        [Column("County_ID")]
        [NPoco.Column("County_ID")]
        public string CountyID { get; set; }

        [Column("Company_ID")]
        [NPoco.Column("Company_ID")]
        public string CompanyID { get; set; }

        [Column("Source_ID")]
        [NPoco.Column("Source_ID")]
        public string SourceID { get; set; }

        [Column("Zip_Code")]
        [NPoco.Column("Zip_Code")]
        public string ZipCode { get; set; }

        [Column("Zip_4")]
        [NPoco.Column("Zip_4")]
        public string Zip4 { get; set; }

        [Column("General_Use")]
        [NPoco.Column("General_Use")]
        public string GeneralUse { get; set; }

        [Column("Customer_Code")]
        [NPoco.Column("Customer_Code")]
        public string CustomerCode { get; set; }

        [Column("Comments")]
        [NPoco.Column("Comments")]
        public string Comments { get; set; }

        /// <summary>
        /// The coordinates are strings, not numbers. "1.0" and "1.00" are unequal in
        /// Compare.IsMatch even though they are the same number.
        /// </summary>
        [Column("X_Coord")]
        [NPoco.Column("X_Coord")]
        public string XCoord { get; set; }

        [Column("Y_Coord")]
        [NPoco.Column("Y_Coord")]
        public string YCoord { get; set; }

        [Column("Z_Coord")]
        [NPoco.Column("Z_Coord")]
        public string ZCoord { get; set; }

        [Column("Cell_ID")]
        [NPoco.Column("Cell_ID")]
        public string CellID { get; set; }

        [Column("Sector_ID")]
        [NPoco.Column("Sector_ID")]
        public string SectorID { get; set; }

        [Column("Tar_CODE")]
        [NPoco.Column("Tar_CODE")]
        public string TarCODE { get; set; }

        [Column("Reserved")]
        [NPoco.Column("Reserved")]
        public string Reserved { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy of every property. The Guids are value types and
        /// the strings are immutable, so changing a property on the copy never changes the
        /// original. The cast is needed because MemberwiseClone returns object.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic) base.MemberwiseClone();
        }  
    }

    /// <summary>
    /// Field-by-field equality for DTOBasic that does not depend on overriding Equals or
    /// GetHashCode.
    /// </summary>
    public class Compare
    {
        /// <summary>
        /// Checks each of the 39 properties in declaration order and returns false at the first
        /// difference; it returns true only if all are equal. Either argument being null throws
        /// NullReferenceException at the first check. A property added to DTOBasic is not compared
        /// until a line for it is added here.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // GUID is compared too, so two rows with the same data but different keys do not
            // match. Guid's != operator compares the value.
            if (first.GUID!=second.GUID){return false;};
            if (first.Interface911GUID!=second.Interface911GUID){return false;};
            if (first.DirectoryLineGUID!=second.DirectoryLineGUID){return false;};
            // For strings, != compares the characters ordinally and is case-sensitive, and it
            // treats two nulls as equal. So "abc" vs "ABC" fails, and null vs "" fails, because
            // null and the empty string are not equal.
            if (first.FunctionCode!=second.FunctionCode){return false;};
            if (first.NPA!=second.NPA){return false;};
            if (first.CallingNumber!=second.CallingNumber){return false;};
            if (first.HouseNumber!=second.HouseNumber){return false;};
            if (first.HouseSuffix!=second.HouseSuffix){return false;};
            if (first.PrefixDirectional!=second.PrefixDirectional){return false;};
            if (first.StreetName!=second.StreetName){return false;};
            if (first.StreetSuffix!=second.StreetSuffix){return false;};
            if (first.PostDirectional!=second.PostDirectional){return false;};
            if (first.CommunityName!=second.CommunityName){return false;};
            if (first.State!=second.State){return false;};
            if (first.Location!=second.Location){return false;};
            if (first.CustomerName!=second.CustomerName){return false;};
            if (first.ClassOfService!=second.ClassOfService){return false;};
            if (first.TypeOfService!=second.TypeOfService){return false;};
            if (first.Exchange!=second.Exchange){return false;};
            if (first.ESN!=second.ESN){return false;};
            if (first.MainNPA!=second.MainNPA){return false;};
            if (first.MainNumber!=second.MainNumber){return false;};
            if (first.OrderNumber!=second.OrderNumber){return false;};
            if (first.ExtractDate!=second.ExtractDate){return false;};
            if (first.CountyID!=second.CountyID){return false;};
            if (first.CompanyID!=second.CompanyID){return false;};
            if (first.SourceID!=second.SourceID){return false;};
            if (first.ZipCode!=second.ZipCode){return false;};
            if (first.Zip4!=second.Zip4){return false;};
            if (first.GeneralUse!=second.GeneralUse){return false;};
            if (first.CustomerCode!=second.CustomerCode){return false;};
            if (first.Comments!=second.Comments){return false;};
            if (first.XCoord!=second.XCoord){return false;};
            if (first.YCoord!=second.YCoord){return false;};
            if (first.ZCoord!=second.ZCoord){return false;};
            if (first.CellID!=second.CellID){return false;};
            if (first.SectorID!=second.SectorID){return false;};
            if (first.TarCODE!=second.TarCODE){return false;};
            if (first.Reserved!=second.Reserved){return false;};
            // Reached only when no check above found a difference.
            return true;
        }
    }

    /// <summary>
    /// Inherits everything from CommonTableQuery&lt;DTOBasic&gt; and adds only GetHelper.
    /// </summary>
    public class Query : CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Creates a new InstanceTableQuery on every call, typed with this namespace's DTOBasic and
        /// SchemaName, so row type and name source always come from the same table. Nothing is
        /// cached between calls.
        /// </summary>
        public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
    
    #endregion
}
