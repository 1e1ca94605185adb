/*
 * Describes the UnbilledCallRecordDetail view in three parallel forms and binds one of them to
 * NPoco. SchemaDef holds the view and column names as constants, and SchemaName returns the same
 * names at run time, optionally prefixed with the view name for qualified SQL. DTOBasic maps each
 * column to a property through NPoco's Column attributes alongside the project's own reflection
 * attributes. Query adds no members and takes its behaviour from CommonQuery over DTOBasic. Each
 * name is written out separately in every form, so a renamed or added column has to be changed in
 * all of them to stay consistent.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase;
namespace  Unique.DTO.View.UnbilledCallRecordDetail
{
    public class SchemaDef
    {
        public const string TableOrViewName = "UnbilledCallRecordDetail";
        /// <summary>
        /// Column names keep the view's casing, so parentGUID and childGUID start lower case unlike
        /// the rest, and the matching properties below follow the same casing.
        /// </summary>
        public const string FdparentGUID = "parentGUID";
        public const string FdchildGUID = "childGUID";
        public const string FdBASAccountGUID = "BASAccountGUID";
        public const string FdDirectoryNumber = "Directory_Number";
        public const string FdSetPrimaryDirectoryNumber = "Set_Primary_Directory_Number";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdAccountNumber = "Account_Number";
        public const string FdChargeType = "ChargeType";
        public const string FdSetInstallDate = "Set_Install_Date";
        public const string FdSetDeleteDate = "Set_Delete_Date";
        public const string FdDirectoryInstallDate = "Directory_Install_Date";
        public const string FdDirectoryDeleteDate = "Directory_Delete_Date";
        public const string FdBillingStartDate = "Billing_Start_Date";
        public const string FdBillingEndDate = "Billing_End_Date";
    
    }
    public class SchemaName
    {
        /// <summary>
        /// SchemaName has instance methods only, so callers create an instance before asking it for
        /// names.
        /// </summary>
        public string TableOrViewName(){return "UnbilledCallRecordDetail";}
        /// <summary>
        /// Passing true qualifies the name, e.g. FnparentGUID(true) gives
        /// "UnbilledCallRecordDetail.parentGUID", which keeps it unambiguous when the view is
        /// joined with another source that shares a column name such as Account_Number.
        /// </summary>
        public string FnparentGUID(bool includeTableName = false){string name = "parentGUID"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnchildGUID(bool includeTableName = false){string name = "childGUID"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnBASAccountGUID(bool includeTableName = false){string name = "BASAccountGUID"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnDirectoryNumber(bool includeTableName = false){string name = "Directory_Number"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnSetPrimaryDirectoryNumber(bool includeTableName = false){string name = "Set_Primary_Directory_Number"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnSiteGUID(bool includeTableName = false){string name = "SiteGUID"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnAccountNumber(bool includeTableName = false){string name = "Account_Number"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnChargeType(bool includeTableName = false){string name = "ChargeType"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnSetInstallDate(bool includeTableName = false){string name = "Set_Install_Date"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnSetDeleteDate(bool includeTableName = false){string name = "Set_Delete_Date"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnDirectoryInstallDate(bool includeTableName = false){string name = "Directory_Install_Date"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnDirectoryDeleteDate(bool includeTableName = false){string name = "Directory_Delete_Date"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnBillingStartDate(bool includeTableName = false){string name = "Billing_Start_Date"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
        public string FnBillingEndDate(bool includeTableName = false){string name = "Billing_End_Date"; if (includeTableName) { name = "UnbilledCallRecordDetail."+name;}  return name; }
    
    }
    /// <summary>
    /// ExplicitColumns makes NPoco map only properties carrying its Column attribute, so a new
    /// property added without one is ignored on reads and writes.
    /// </summary>
    [Unique.Utilities.DTO.Reflection.TableOrView("UnbilledCallRecordDetail")]
    [TableName("UnbilledCallRecordDetail"), ExplicitColumns]
    [Serializable]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase
    {
        [Unique.Utilities.DTO.Reflection.Column("parentGUID")]
        [Column("parentGUID")]
        public Guid? parentGUID {get; set;}
        /// <summary>
        /// childGUID is a non-nullable Guid, unlike parentGUID, so an object that has not been
        /// filled holds Guid.Empty here rather than null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("childGUID")]
        [Column("childGUID")]
        public Guid childGUID {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("BASAccountGUID")]
        [Column("BASAccountGUID")]
        public Guid? BASAccountGUID {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
        [Column("Directory_Number")]
        public String DirectoryNumber {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Set_Primary_Directory_Number")]
        [Column("Set_Primary_Directory_Number")]
        public String SetPrimaryDirectoryNumber {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Column("SiteGUID")]
        public Guid? SiteGUID {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Account_Number")]
        [Column("Account_Number")]
        public String AccountNumber {get; set;}
        /// <summary>
        /// ChargeType is held as a raw byte? code; this file gives its values no meaning.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ChargeType")]
        [Column("ChargeType")]
        public byte? ChargeType {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Set_Install_Date")]
        [Column("Set_Install_Date")]
        public DateTime? SetInstallDate {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Set_Delete_Date")]
        [Column("Set_Delete_Date")]
        public DateTime? SetDeleteDate {get; set;}
        /// <summary>
        /// DirectoryInstallDate is non-nullable, so an unfilled object reports DateTime.MinValue
        /// rather than null; the other date properties are nullable and start as null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Directory_Install_Date")]
        [Column("Directory_Install_Date")]
        public DateTime DirectoryInstallDate {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Directory_Delete_Date")]
        [Column("Directory_Delete_Date")]
        public DateTime? DirectoryDeleteDate {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Billing_Start_Date")]
        [Column("Billing_Start_Date")]
        public DateTime? BillingStartDate {get; set;}
        [Unique.Utilities.DTO.Reflection.Column("Billing_End_Date")]
        [Column("Billing_End_Date")]
        public DateTime? BillingEndDate {get; set;}
    

        /// <summary>
        /// Copy returns a shallow clone; all properties are value types, nullable value types or
        /// immutable strings, so changing the copy leaves the original untouched.
        /// </summary>
        public DTOBasic Copy()
        {return (DTOBasic)this.MemberwiseClone(); }
        
    
    }


	/// <summary>
	/// Query declares nothing itself; the generic argument DTOBasic is what ties the inherited
	/// CommonQuery operations to this view.
	/// </summary>
	public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic> {}
}
