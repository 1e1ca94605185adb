/*
 * Maps one table to a row class in three layers. SchemaDef keeps the table and column names as
 * constants, SchemaName returns those names at run time, bare or table-qualified, and DTOBasic
 * carries one row. Each DTOBasic property carries two column attributes, the DTOReflection one and
 * the unaliased one, and both read the same SchemaDef constant, so a rename made in SchemaDef
 * reaches both mappings. GUID is the key in both attribute sets, and Copy gives a shallow clone of
 * a row.
 */
using System;
using Unique.CoreBase.DTO;
using DTOReflection = Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;

namespace Unique.DTO.Table.BillingGlobalInfo
{
    /// <summary>
    /// Values are the database spellings, which use underscores where the property names do not:
    /// FdStateProvince is "State_Province" while the DTO property is StateProvince. Because these
    /// are const, their values are compiled into every caller, so changing one needs the dependent
    /// assemblies rebuilt too.
    /// </summary>
    public class SchemaDef
    {
        public const string TableOrViewName = "BillingGlobalInfo";

        public const string FdGUID = "GUID";
        public const string FdContact = "Contact";
        public const string FdStreet = "Street";
        public const string FdCity = "City";
        public const string FdStateProvince = "State_Province";
        public const string FdZipPostal = "Zip_Postal";
        public const string FdCountryRegion = "Country_Region";
        public const string FdContactNumber = "Contact_Number";
        public const string FdWebSite = "Web_Site";
        public const string FdBillIcon = "Bill_Icon";
        public const string FdBillNoticeTitle = "Bill_Notice_Title";
        public const string FdCertifyNoticeText = "Certify_Notice_Text";
    }

    /// <summary>
    /// Holds no state, so any instance gives the same answers. DTOHelpers passes it as a type
    /// argument to InstanceTableQuery, which is why the methods are instance members and not
    /// static.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return SchemaDef.TableOrViewName;
        }

        /// <summary>
        /// FnGUID() gives "GUID" and FnGUID(true) gives "BillingGlobalInfo.GUID". The qualified
        /// form is plain concatenation with no bracket quoting, and every Fn method in this class
        /// follows the same pattern.
        /// </summary>
        public string FnGUID( bool includeTableName = false )
        {
            string Result = SchemaDef.FdGUID;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnContact( bool includeTableName = false )
        {
            string Result = SchemaDef.FdContact;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnStreet( bool includeTableName = false )
        {
            string Result = SchemaDef.FdStreet;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnCity( bool includeTableName = false )
        {
            string Result = SchemaDef.FdCity;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnStateProvince( bool includeTableName = false )
        {
            string Result = SchemaDef.FdStateProvince;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnZipPostal( bool includeTableName = false )
        {
            string Result = SchemaDef.FdZipPostal;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnCountryRegion( bool includeTableName = false )
        {
            string Result = SchemaDef.FdCountryRegion;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnContactNumber( bool includeTableName = false )
        {
            string Result = SchemaDef.FdContactNumber;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnWebSite( bool includeTableName = false )
        {
            string Result = SchemaDef.FdWebSite;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnBillIcon( bool includeTableName = false )
        {
            string Result = SchemaDef.FdBillIcon;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnBillNoticeTitle( bool includeTableName = false )
        {
            string Result = SchemaDef.FdBillNoticeTitle;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

        public string FnCertifyNoticeText( bool includeTableName = false )
        {
            string Result = SchemaDef.FdCertifyNoticeText;
            if ( includeTableName ) Result = SchemaDef.TableOrViewName + "." + Result;
            return Result;
        }

    }

    /// <summary>
    /// Table, View, Store Procedure View On:  AdminService_BilDataCoreStd
    /// Date Time Created: 8/12/2020
    /// Error Checking Level: None
    /// OS Platform: Windows
    /// Language: dotNet C-Sharp
    /// DB Platform: SQL Server
    /// DB Platform Version 2008 R2 or higher
    /// </summary>
    [DTOReflection.TableOrView(SchemaDef.TableOrViewName)]
    [Serializable()]
    [TableName(SchemaDef.TableOrViewName)]
    [PrimaryKey( SchemaDef.FdGUID )]
    [ExplicitColumns]
    public class DTOBasic :
        IDTOBase,
        GUIDField
    {
        #region Data

        /// <summary>
        /// Guid is a value type, so a new DTOBasic holds Guid.Empty here until the key is assigned,
        /// never null.
        /// </summary>
        [DTOReflection.PrimaryKey, DTOReflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [DTOReflection.Column( SchemaDef.FdContact )]
        [Column( SchemaDef.FdContact )]
        public String Contact { get; set; }

        [DTOReflection.Column( SchemaDef.FdStreet )]
        [Column( SchemaDef.FdStreet )]
        public String Street { get; set; }

        [DTOReflection.Column( SchemaDef.FdCity )]
        [Column( SchemaDef.FdCity )]
        public String City { get; set; }

        [DTOReflection.Column( SchemaDef.FdStateProvince )]
        [Column( SchemaDef.FdStateProvince )]
        public String StateProvince { get; set; }

        [DTOReflection.Column( SchemaDef.FdZipPostal )]
        [Column( SchemaDef.FdZipPostal )]
        public String ZipPostal { get; set; }

        [DTOReflection.Column( SchemaDef.FdCountryRegion )]
        [Column( SchemaDef.FdCountryRegion )]
        public String CountryRegion { get; set; }

        [DTOReflection.Column( SchemaDef.FdContactNumber )]
        [Column( SchemaDef.FdContactNumber )]
        public String ContactNumber { get; set; }

        [DTOReflection.Column( SchemaDef.FdWebSite )]
        [Column( SchemaDef.FdWebSite )]
        public String WebSite { get; set; }

        /// <summary>
        /// The only property of a mutable reference type; see Copy for how that affects clones.
        /// </summary>
        [DTOReflection.Column( SchemaDef.FdBillIcon )]
        [Column( SchemaDef.FdBillIcon )]
        public byte[] BillIcon { get; set; }

        [DTOReflection.Column( SchemaDef.FdBillNoticeTitle )]
        [Column( SchemaDef.FdBillNoticeTitle )]
        public String BillNoticeTitle { get; set; }

        [DTOReflection.Column( SchemaDef.FdCertifyNoticeText )]
        [Column( SchemaDef.FdCertifyNoticeText )]
        public String CertifyNoticeText { get; set; }

        #endregion

        /// <summary>
        /// MemberwiseClone makes a new object with the same field values. The strings are immutable
        /// and safe to share, but both objects point at one BillIcon array, so writing into that
        /// array through either object changes both. Assign a new array to one object to keep them
        /// apart.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }
}
