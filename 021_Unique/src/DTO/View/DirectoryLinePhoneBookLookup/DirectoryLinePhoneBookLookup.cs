/*
 * Maps the DirectoryLinePhoneBookLookup view, a wide row of directory-line details. Each row holds
 * ids for the line, site, organization, building and subscriber, phone numbers, descriptive text,
 * a Publishing byte and thirty spare text columns (Directory_Misc_1 to 10 and Set_Misc_1 to 20).
 * SchemaName returns each column name as a string, optionally prefixed with
 * "DirectoryLinePhoneBookLookup.", for use when building SQL text. DTOBasic is the row object,
 * bound column by column through attributes that take SchemaDef constants, and Query is
 * CommonQuery closed over DTOBasic. SchemaName keeps its own literals, so its strings and the
 * SchemaDef constants are edited separately.
 */
using System;
using System.ComponentModel.DataAnnotations;
using Unique.Lib.NPoco;

using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root;



namespace Unique.DTO.View.DirectoryLinePhoneBookLookup
{
	/// <summary>
	/// SchemaName holds no fields and every method builds its result from a literal, so results do
	/// not depend on which instance is used or on the order of calls.
	/// </summary>
	public class SchemaName
	{

        /// <summary>
        /// Returns the bare view name, the same text that each Fn method puts in front of the
        /// column when includeTableName is true.
        /// </summary>
        public string TableOrViewName()
        {
            return "DirectoryLinePhoneBookLookup";
        }
    
        /// <summary>
        /// FnGUID(true) gives "DirectoryLinePhoneBookLookup.GUID"; use the qualified form whenever
        /// this view is joined to another source with a GUID column, or the SQL may be ambiguous.
        /// </summary>
        public string FnGUID( bool includeTableName = false)
        {
            string fn = "GUID";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// The GUID-suffixed columns here (SiteGUID, OrganizationGUID, BuildingGUID,
        /// SubscriberGUID) are spelled without underscores, unlike columns such as
        /// Directory_Number.
        /// </summary>
        public string FnSiteGUID( bool includeTableName = false)
        {
            string fn = "SiteGUID";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnOrganizationGUID( bool includeTableName = false)
        {
            string fn = "OrganizationGUID";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// The C# names drop the underscores of the column names: FnDirectoryNumber(false) returns
        /// "Directory_Number", not "DirectoryNumber".
        /// </summary>
        public string FnDirectoryNumber( bool includeTableName = false)
        {
            string fn = "Directory_Number";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// FnAltNumber(true) returns "DirectoryLinePhoneBookLookup.Alt_Number"; the prefix is
        /// joined with a plain dot and no spacing.
        /// </summary>
        public string FnAltNumber( bool includeTableName = false)
        {
            string fn = "Alt_Number";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// The column is spelled in full as Job_Description here, while DirectoryInformationView
        /// names its column Job_Desc, so the two views do not share this name.
        /// </summary>
        public string FnJobDescription( bool includeTableName = false)
        {
            string fn = "Job_Description";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// Returns "Personnel" unchanged when includeTableName is false; only the true branch
        /// reassigns fn.
        /// </summary>
        public string FnPersonnel( bool includeTableName = false)
        {
            string fn = "Personnel";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// FnOfficeSymbol(true) returns "DirectoryLinePhoneBookLookup.Office_Symbol".
        /// </summary>
        public string FnOfficeSymbol( bool includeTableName = false)
        {
            string fn = "Office_Symbol";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// FnBuildingGUID(true) gives "DirectoryLinePhoneBookLookup.BuildingGUID".
        /// </summary>
        public string FnBuildingGUID( bool includeTableName = false)
        {
            string fn = "BuildingGUID";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// Room is a single-word column, so the qualified and bare forms differ only by the prefix:
        /// "DirectoryLinePhoneBookLookup.Room" versus "Room".
        /// </summary>
        public string FnRoom( bool includeTableName = false)
        {
            string fn = "Room";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// Key_Word is also a column of DirectoryInformationView, so FnKeyWord(true) is how to tell
        /// the two apart when both views appear in one statement.
        /// </summary>
        public string FnKeyWord( bool includeTableName = false)
        {
            string fn = "Key_Word";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// Publishing is read into DTOBasic as a byte, so any value compared against it through
        /// DTOBasic lies between 0 and 255.
        /// </summary>
        public string FnPublishing( bool includeTableName = false)
        {
            string fn = "Publishing";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// Contact_Phone_Number and SubscriberGUID share their names with columns of
        /// CustomerCodeTCORelationship, so qualified names are needed when the two views are
        /// joined.
        /// </summary>
        public string FnContactPhoneNumber( bool includeTableName = false)
        {
            string fn = "Contact_Phone_Number";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// The DTOBasic property bound to this column is Guid? and may be null.
        /// </summary>
        public string FnSubscriberGUID( bool includeTableName = false)
        {
            string fn = "SubscriberGUID";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// Directory_Misc_1 through Directory_Misc_10 follow one pattern, with the number at the
        /// end of the column name and no zero padding, so FnDirectoryMisc10() returns
        /// "Directory_Misc_10".
        /// </summary>
        public string FnDirectoryMisc1( bool includeTableName = false)
        {
            string fn = "Directory_Misc_1";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnDirectoryMisc2( bool includeTableName = false)
        {
            string fn = "Directory_Misc_2";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnDirectoryMisc3( bool includeTableName = false)
        {
            string fn = "Directory_Misc_3";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnDirectoryMisc4( bool includeTableName = false)
        {
            string fn = "Directory_Misc_4";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnDirectoryMisc5( bool includeTableName = false)
        {
            string fn = "Directory_Misc_5";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// FnDirectoryMisc6(true) yields "DirectoryLinePhoneBookLookup.Directory_Misc_6".
        /// </summary>
        public string FnDirectoryMisc6( bool includeTableName = false)
        {
            string fn = "Directory_Misc_6";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnDirectoryMisc7( bool includeTableName = false)
        {
            string fn = "Directory_Misc_7";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// FnDirectoryMisc8(false) returns "Directory_Misc_8"; the number in the method name always
        /// equals the number in the column name.
        /// </summary>
        public string FnDirectoryMisc8( bool includeTableName = false)
        {
            string fn = "Directory_Misc_8";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnDirectoryMisc9( bool includeTableName = false)
        {
            string fn = "Directory_Misc_9";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// FnDirectoryMisc10 is the last of the Directory_Misc set; the Set_Misc methods that
        /// follow run from 1 to 20.
        /// </summary>
        public string FnDirectoryMisc10( bool includeTableName = false)
        {
            string fn = "Directory_Misc_10";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// The Set_Misc columns use the same scheme: FnSetMisc1() is "Set_Misc_1" and
        /// FnSetMisc1(true) is "DirectoryLinePhoneBookLookup.Set_Misc_1".
        /// </summary>
        public string FnSetMisc1( bool includeTableName = false)
        {
            string fn = "Set_Misc_1";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc2( bool includeTableName = false)
        {
            string fn = "Set_Misc_2";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc3( bool includeTableName = false)
        {
            string fn = "Set_Misc_3";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc4( bool includeTableName = false)
        {
            string fn = "Set_Misc_4";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc5( bool includeTableName = false)
        {
            string fn = "Set_Misc_5";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// The view prefix adds 29 characters, dot included, so FnSetMisc6(true) returns
        /// "DirectoryLinePhoneBookLookup.Set_Misc_6", 39 characters long.
        /// </summary>
        public string FnSetMisc6( bool includeTableName = false)
        {
            string fn = "Set_Misc_6";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc7( bool includeTableName = false)
        {
            string fn = "Set_Misc_7";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc8( bool includeTableName = false)
        {
            string fn = "Set_Misc_8";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc9( bool includeTableName = false)
        {
            string fn = "Set_Misc_9";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// From Set_Misc_10 onward the suffix has two digits, and because these are plain strings
        /// an ordinal sort puts "Set_Misc_10" before "Set_Misc_2".
        /// </summary>
        public string FnSetMisc10( bool includeTableName = false)
        {
            string fn = "Set_Misc_10";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc11( bool includeTableName = false)
        {
            string fn = "Set_Misc_11";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc12( bool includeTableName = false)
        {
            string fn = "Set_Misc_12";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// FnSetMisc13(true) gives "DirectoryLinePhoneBookLookup.Set_Misc_13", 40 characters.
        /// </summary>
        public string FnSetMisc13( bool includeTableName = false)
        {
            string fn = "Set_Misc_13";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc14( bool includeTableName = false)
        {
            string fn = "Set_Misc_14";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc15( bool includeTableName = false)
        {
            string fn = "Set_Misc_15";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc16( bool includeTableName = false)
        {
            string fn = "Set_Misc_16";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc17( bool includeTableName = false)
        {
            string fn = "Set_Misc_17";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc18( bool includeTableName = false)
        {
            string fn = "Set_Misc_18";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        public string FnSetMisc19( bool includeTableName = false)
        {
            string fn = "Set_Misc_19";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }
        /// <summary>
        /// FnSetMisc20 ends the series; this class has twenty Set_Misc and ten Directory_Misc
        /// methods.
        /// </summary>
        public string FnSetMisc20( bool includeTableName = false)
        {
            string fn = "Set_Misc_20";
            if (includeTableName)
            {
                fn = "DirectoryLinePhoneBookLookup." + fn;
            }
            return fn;
        }



    }
    /// <summary>
    /// [Serializable] allows serializers that honor the attribute to handle rows. TableOrView and
    /// TableName give the same view name to two mappers, and ExplicitColumns, as in NPoco, limits
    /// that mapper to properties marked with Column.
    /// </summary>
    [Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView(SchemaDef.TableOrViewName)]
    [Unique.Lib.NPoco.TableName(SchemaDef.TableOrViewName)]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase
        , Unique.CoreBase.DTO.GUIDField
    {

        /// <summary>
        /// Every property carries a Column attribute for each mapper, both given the same SchemaDef
        /// constant, so the two mappings use the same column name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdGUID)]
        [Column(SchemaDef.FdGUID)]
        public System.Guid GUID { get; set; }
	
        /// <summary>
        /// SiteGUID is a plain Guid and cannot be null, while OrganizationGUID, BuildingGUID and
        /// SubscriberGUID below are Guid? and can be.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSiteGUID)]
        [Column(SchemaDef.FdSiteGUID)]
        public System.Guid SiteGUID { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOrganizationGUID)]
        [Column(SchemaDef.FdOrganizationGUID)]
        public System.Guid? OrganizationGUID { get; set; }
	
        /// <summary>
        /// Numbers are kept as strings, so leading zeros or punctuation in DirectoryNumber and
        /// AltNumber are kept, and comparisons on them are textual, not numeric.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryNumber)]
        [Column(SchemaDef.FdDirectoryNumber)]
        public string DirectoryNumber { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdAltNumber)]
        [Column(SchemaDef.FdAltNumber)]
        public string AltNumber { get; set; }
	
        /// <summary>
        /// JobDescription, Personnel, OfficeSymbol and Room are plain strings; this class applies
        /// no length or format constraint to them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdJobDescription)]
        [Column(SchemaDef.FdJobDescription)]
        public string JobDescription { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPersonnel)]
        [Column(SchemaDef.FdPersonnel)]
        public string Personnel { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdOfficeSymbol)]
        [Column(SchemaDef.FdOfficeSymbol)]
        public string OfficeSymbol { get; set; }
	
        /// <summary>
        /// BuildingGUID is Guid?, so check HasValue before reading Value; reading Value while it is
        /// null throws InvalidOperationException.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdBuildingGUID)]
        [Column(SchemaDef.FdBuildingGUID)]
        public System.Guid? BuildingGUID { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdRoom)]
        [Column(SchemaDef.FdRoom)]
        public string Room { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdKeyWord)]
        [Column(SchemaDef.FdKeyWord)]
        public string KeyWord { get; set; }
	
        /// <summary>
        /// Publishing is the only byte property and, unlike the nullable Guid properties, has no
        /// null state; a newly constructed DTOBasic holds 0 here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdPublishing)]
        [Column(SchemaDef.FdPublishing)]
        public byte Publishing { get; set; }
	
        /// <summary>
        /// ContactPhoneNumber is a string like the other numbers, so its formatting is whatever the
        /// view returns.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdContactPhoneNumber)]
        [Column(SchemaDef.FdContactPhoneNumber)]
        public string ContactPhoneNumber { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSubscriberGUID)]
        [Column(SchemaDef.FdSubscriberGUID)]
        public System.Guid? SubscriberGUID { get; set; }
	
        /// <summary>
        /// The ten DirectoryMisc and twenty SetMisc string properties are each bound one to one
        /// through the SchemaDef constant with the same suffix.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc1)]
        [Column(SchemaDef.FdDirectoryMisc1)]
        public string DirectoryMisc1 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc2)]
        [Column(SchemaDef.FdDirectoryMisc2)]
        public string DirectoryMisc2 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc3)]
        [Column(SchemaDef.FdDirectoryMisc3)]
        public string DirectoryMisc3 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc4)]
        [Column(SchemaDef.FdDirectoryMisc4)]
        public string DirectoryMisc4 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc5)]
        [Column(SchemaDef.FdDirectoryMisc5)]
        public string DirectoryMisc5 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc6)]
        [Column(SchemaDef.FdDirectoryMisc6)]
        public string DirectoryMisc6 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc7)]
        [Column(SchemaDef.FdDirectoryMisc7)]
        public string DirectoryMisc7 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc8)]
        [Column(SchemaDef.FdDirectoryMisc8)]
        public string DirectoryMisc8 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc9)]
        [Column(SchemaDef.FdDirectoryMisc9)]
        public string DirectoryMisc9 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdDirectoryMisc10)]
        [Column(SchemaDef.FdDirectoryMisc10)]
        public string DirectoryMisc10 { get; set; }
	
        /// <summary>
        /// SetMisc1 starts the second spare block; like the others, it is a plain string with no
        /// length or format checked here.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc1)]
        [Column(SchemaDef.FdSetMisc1)]
        public string SetMisc1 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc2)]
        [Column(SchemaDef.FdSetMisc2)]
        public string SetMisc2 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc3)]
        [Column(SchemaDef.FdSetMisc3)]
        public string SetMisc3 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc4)]
        [Column(SchemaDef.FdSetMisc4)]
        public string SetMisc4 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc5)]
        [Column(SchemaDef.FdSetMisc5)]
        public string SetMisc5 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc6)]
        [Column(SchemaDef.FdSetMisc6)]
        public string SetMisc6 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc7)]
        [Column(SchemaDef.FdSetMisc7)]
        public string SetMisc7 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc8)]
        [Column(SchemaDef.FdSetMisc8)]
        public string SetMisc8 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc9)]
        [Column(SchemaDef.FdSetMisc9)]
        public string SetMisc9 { get; set; }
	
        /// <summary>
        /// SetMisc10 and the rest get and set their value with no conversion or validation, so
        /// whatever the mapper reads is stored as it is.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc10)]
        [Column(SchemaDef.FdSetMisc10)]
        public string SetMisc10 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc11)]
        [Column(SchemaDef.FdSetMisc11)]
        public string SetMisc11 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc12)]
        [Column(SchemaDef.FdSetMisc12)]
        public string SetMisc12 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc13)]
        [Column(SchemaDef.FdSetMisc13)]
        public string SetMisc13 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc14)]
        [Column(SchemaDef.FdSetMisc14)]
        public string SetMisc14 { get; set; }
	
        /// <summary>
        /// SetMisc15, like every property here, is an auto-property; its compiler-generated backing
        /// field is what MemberwiseClone in Copy duplicates.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc15)]
        [Column(SchemaDef.FdSetMisc15)]
        public string SetMisc15 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc16)]
        [Column(SchemaDef.FdSetMisc16)]
        public string SetMisc16 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc17)]
        [Column(SchemaDef.FdSetMisc17)]
        public string SetMisc17 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc18)]
        [Column(SchemaDef.FdSetMisc18)]
        public string SetMisc18 { get; set; }
	
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc19)]
        [Column(SchemaDef.FdSetMisc19)]
        public string SetMisc19 { get; set; }
	
        /// <summary>
        /// SetMisc20 is the last mapped property; adding a column takes a SchemaDef constant, a
        /// SchemaName method and a property with both Column attributes.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column(SchemaDef.FdSetMisc20)]
        [Column(SchemaDef.FdSetMisc20)]
        public string SetMisc20 { get; set; }

        /// <summary>
        /// MemberwiseClone copies every field bit for bit; since all fields are Guid, Guid?, byte
        /// or immutable string, the copy can be changed without touching the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }


    /// <summary>
    /// Query adds nothing of its own; everything it can do comes from CommonQuery closed over this
    /// file's DTOBasic.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {        
     
    }








}
