/*
 * Describes one row of the DirectoryLineProperties table in three coordinated ways. SchemaName
 * returns each column name as a string, optionally qualified with the table name. DTOBasic carries
 * the row values and maps each property to a column through two parallel sets of attributes.
 * Compare tests two rows for equality field by field, and Query exposes the shared table-query
 * base for DTOBasic plus a helper typed on both DTOBasic and SchemaName. Each column name is
 * spelled out in SchemaName, in both Column attributes and in Compare, so adding, renaming or
 * removing a column means editing all four places or they disagree.
 */
using System;
using Unique.CoreBase.DTO;
using DbMap = Unique.Lib.NPoco;
using DtoReflection = Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.Table.DirectoryLineProperties
{
    /// <summary>
    /// Column-name lookup for DirectoryLineProperties. Every member is an instance method, so a
    /// caller needs an instance. Each one returns a fixed column name, and when includeTableName is
    /// true it prefixes that name with the table name and a dot. The table name literal is repeated
    /// in every method rather than taken from TableOrViewName, so renaming the table means changing
    /// every prefix.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the bare table name; it must stay equal to the DtoReflection.TableOrView and
        /// DbMap.TableName attributes on DTOBasic.
        /// </summary>
        public string TableOrViewName() => "DirectoryLineProperties";

        /// <summary>
        /// Primary key column. FnGUID() returns "GUID" and FnGUID(true) returns
        /// "DirectoryLineProperties.GUID"; the qualified form tells this column apart in SQL that
        /// joins another table that also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            const string code = "GUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        /// <summary>
        /// Here the returned name equals the DTOBasic property name SwitchGUID, so either spelling
        /// names the same column; that stops holding for the underscored columns further down.
        /// </summary>
        public string FnSwitchGUID(bool includeTableName = false)
        {
            const string code = "SwitchGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnPortGUID(bool includeTableName = false)
        {
            const string code = "PortGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnClassOfServiceGUID(bool includeTableName = false)
        {
            const string code = "ClassOfServiceGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        /// <summary>
        /// Class of service and class of restriction each come as a general, a Data and a Voice
        /// column. Each variant has its own method and returns its own distinct name, and none is
        /// derived from another.
        /// </summary>
        public string FnClassOfServiceDataGUID(bool includeTableName = false)
        {
            const string code = "ClassOfServiceDataGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnClassOfServiceVoiceGUID(bool includeTableName = false)
        {
            const string code = "ClassOfServiceVoiceGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnClassOfRestrictionGUID(bool includeTableName = false)
        {
            const string code = "ClassOfRestrictionGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnClassOfRestrictionDataGUID(bool includeTableName = false)
        {
            const string code = "ClassOfRestrictionDataGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnClassOfRestrictionVoiceGUID(bool includeTableName = false)
        {
            const string code = "ClassOfRestrictionVoiceGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        /// <summary>
        /// There are two speed-dial group columns, numbered 1 and 2. Each has its own method and
        /// its own nullable Guid property; nothing picks one by number.
        /// </summary>
        public string FnSwitchSpeedDialGroup1GUID(bool includeTableName = false)
        {
            const string code = "SwitchSpeedDialGroup1GUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnSwitchSpeedDialGroup2GUID(bool includeTableName = false)
        {
            const string code = "SwitchSpeedDialGroup2GUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        /// <summary>
        /// The column name "Customer_Group" differs from the C# property CustomerGroup on DTOBasic.
        /// SQL text built from this method must use the underscored form, while code that works
        /// with the object uses the property name.
        /// </summary>
        public string FnCustomerGroup(bool includeTableName = false)
        {
            const string code = "Customer_Group";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnCustomerSubGroup(bool includeTableName = false)
        {
            const string code = "Customer_SubGroup";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        /// <summary>
        /// Short upper-case names such as CXGRP are used verbatim as both the column name and the
        /// property name; the method returns exactly that text.
        /// </summary>
        public string FnCXGRP(bool includeTableName = false)
        {
            const string code = "CXGRP";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnRAX(bool includeTableName = false)
        {
            const string code = "RAX";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnRingType(bool includeTableName = false)
        {
            const string code = "Ring_Type";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnPassword(bool includeTableName = false)
        {
            const string code = "Password";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnProfile(bool includeTableName = false)
        {
            const string code = "Profile";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnFeaturePackageGUID(bool includeTableName = false)
        {
            const string code = "FeaturePackageGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnILNATT(bool includeTableName = false)
        {
            const string code = "ILNATT";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnZone(bool includeTableName = false)
        {
            const string code = "Zone";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnKeyDialToneFeature(bool includeTableName = false)
        {
            const string code = "Key_Dial_Tone_Feature";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnCOSNameGUID(bool includeTableName = false)
        {
            const string code = "COSNameGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnCORNameGUID(bool includeTableName = false)
        {
            const string code = "CORNameGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnHunt(bool includeTableName = false)
        {
            const string code = "Hunt";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        /// <summary>
        /// From here through FnSIPGroupType, every method returns an underscored name whose
        /// DTOBasic property drops the underscores. For example, FnSIPEPName(true) returns
        /// "DirectoryLineProperties.SIP_EP_Name", while the property is SIPEPName.
        /// </summary>
        public string FnSIPClientType(bool includeTableName = false)
        {
            const string code = "SIP_Client_Type";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnSIPEPName(bool includeTableName = false)
        {
            const string code = "SIP_EP_Name";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnSIPVMGName(bool includeTableName = false)
        {
            const string code = "SIP_VMG_Name";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnSIPDN(bool includeTableName = false)
        {
            const string code = "SIP_DN";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnSIPTimeZone(bool includeTableName = false)
        {
            const string code = "SIP_Time_Zone";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnSIPLocation(bool includeTableName = false)
        {
            const string code = "SIP_Location";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnSIPPackage(bool includeTableName = false)
        {
            const string code = "SIP_Package";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnSIPURI(bool includeTableName = false)
        {
            const string code = "SIP_URI";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnSIPSubDomain(bool includeTableName = false)
        {
            const string code = "SIP_Sub_Domain";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnSIPGroupDN(bool includeTableName = false)
        {
            const string code = "SIP_Group_DN";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnSIPGroupType(bool includeTableName = false)
        {
            const string code = "SIP_Group_Type";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        /// <summary>
        /// CICM_User maps to the property CICMUser; as with the SIP columns, the underscore exists
        /// only in the column name.
        /// </summary>
        public string FnCICMUser(bool includeTableName = false)
        {
            const string code = "CICM_User";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnEnterprise(bool includeTableName = false)
        {
            const string code = "Enterprise";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        /// <summary>
        /// LineClassCodeGUID and DataLineClassCodeGUID are two separate reference columns, each a
        /// Guid? on DTOBasic and each compared on its own.
        /// </summary>
        public string FnLineClassCodeGUID(bool includeTableName = false)
        {
            const string code = "LineClassCodeGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnDataLineClassCodeGUID(bool includeTableName = false)
        {
            const string code = "DataLineClassCodeGUID";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        /// <summary>
        /// Switch_Hunt_Group is a column separate from Hunt (FnHunt). Both are strings on DTOBasic
        /// and are compared independently in Compare.IsMatch.
        /// </summary>
        public string FnSwitchHuntGroup(bool includeTableName = false)
        {
            const string code = "Switch_Hunt_Group";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnLHK(bool includeTableName = false)
        {
            const string code = "LHK";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnFDN(bool includeTableName = false)
        {
            const string code = "FDN";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnDES(bool includeTableName = false)
        {
            const string code = "DES";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnLNRS(bool includeTableName = false)
        {
            const string code = "LNRS";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnLPK(bool includeTableName = false)
        {
            const string code = "LPK";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnRCO(bool includeTableName = false)
        {
            const string code = "RCO";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnAST(bool includeTableName = false)
        {
            const string code = "AST";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        public string FnIAPG(bool includeTableName = false)
        {
            const string code = "IAPG";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }

        /// <summary>
        /// Last column. The methods here follow the same order as the DTOBasic properties and the
        /// checks in Compare.IsMatch, so a missing entry shows up when the three are read side by
        /// side.
        /// </summary>
        public string FnVoiceMail(bool includeTableName = false)
        {
            const string code = "VoiceMail";
            return includeTableName ? "DirectoryLineProperties." + code : code;
        }
    }

    //---------------------
    [Serializable]
    [DtoReflection.TableOrView("DirectoryLineProperties")]
    [DbMap.TableName("DirectoryLineProperties")]
    [DbMap.PrimaryKey("GUID")]
    [DbMap.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// DTOBasic holds one row, and the class-level ExplicitColumns attribute declares that the
        /// properties carrying a DbMap.Column attribute are the mapped ones. GUID is the primary
        /// key for both attribute sets and the only non-nullable Guid, so a freshly constructed
        /// instance holds Guid.Empty here until a value is assigned.
        /// </summary>
        [DtoReflection.PrimaryKey]
        [DtoReflection.Column("GUID")]
        [DbMap.Column("GUID")]
        public Guid GUID { get; set; }
        /// <summary>
        /// Reference columns are Guid?, so a database NULL is held as null rather than as
        /// Guid.Empty. The two are distinct values and compare as unequal in Compare.IsMatch.
        /// </summary>
        [DtoReflection.Column("SwitchGUID")]
        [DbMap.Column("SwitchGUID")]
        public Guid? SwitchGUID { get; set; }
        [DtoReflection.Column("PortGUID")]
        [DbMap.Column("PortGUID")]
        public Guid? PortGUID { get; set; }
        [DtoReflection.Column("ClassOfServiceGUID")]
        [DbMap.Column("ClassOfServiceGUID")]
        public Guid? ClassOfServiceGUID { get; set; }
        [DtoReflection.Column("ClassOfServiceDataGUID")]
        [DbMap.Column("ClassOfServiceDataGUID")]
        public Guid? ClassOfServiceDataGUID { get; set; }
        [DtoReflection.Column("ClassOfServiceVoiceGUID")]
        [DbMap.Column("ClassOfServiceVoiceGUID")]
        public Guid? ClassOfServiceVoiceGUID { get; set; }
        [DtoReflection.Column("ClassOfRestrictionGUID")]
        [DbMap.Column("ClassOfRestrictionGUID")]
        public Guid? ClassOfRestrictionGUID { get; set; }
        [DtoReflection.Column("ClassOfRestrictionDataGUID")]
        [DbMap.Column("ClassOfRestrictionDataGUID")]
        public Guid? ClassOfRestrictionDataGUID { get; set; }
        [DtoReflection.Column("ClassOfRestrictionVoiceGUID")]
        [DbMap.Column("ClassOfRestrictionVoiceGUID")]
        public Guid? ClassOfRestrictionVoiceGUID { get; set; }
        [DtoReflection.Column("SwitchSpeedDialGroup1GUID")]
        [DbMap.Column("SwitchSpeedDialGroup1GUID")]
        public Guid? SwitchSpeedDialGroup1GUID { get; set; }
        [DtoReflection.Column("SwitchSpeedDialGroup2GUID")]
        [DbMap.Column("SwitchSpeedDialGroup2GUID")]
        public Guid? SwitchSpeedDialGroup2GUID { get; set; }
        /// <summary>
        /// Text columns are plain string properties. The column name comes from the attribute, not
        /// from the property name, which is why the underscored "Customer_Group" can back
        /// CustomerGroup.
        /// </summary>
        [DtoReflection.Column("Customer_Group")]
        [DbMap.Column("Customer_Group")]
        public string CustomerGroup { get; set; }
        [DtoReflection.Column("Customer_SubGroup")]
        [DbMap.Column("Customer_SubGroup")]
        public string CustomerSubGroup { get; set; }
        [DtoReflection.Column("CXGRP")]
        [DbMap.Column("CXGRP")]
        public string CXGRP { get; set; }
        /// <summary>
        /// RAX is the only int? column. Null stands for a missing value and compares unequal to
        /// every number, including 0.
        /// </summary>
        [DtoReflection.Column("RAX")]
        [DbMap.Column("RAX")]
        public int? RAX { get; set; }
        [DtoReflection.Column("Ring_Type")]
        [DbMap.Column("Ring_Type")]
        public string RingType { get; set; }
        [DtoReflection.Column("Password")]
        [DbMap.Column("Password")]
        public string Password { get; set; }
        [DtoReflection.Column("Profile")]
        [DbMap.Column("Profile")]
        public string Profile { get; set; }
        [DtoReflection.Column("FeaturePackageGUID")]
        [DbMap.Column("FeaturePackageGUID")]
        public Guid? FeaturePackageGUID { get; set; }
        [DtoReflection.Column("ILNATT")]
        [DbMap.Column("ILNATT")]
        public string ILNATT { get; set; }
        [DtoReflection.Column("Zone")]
        [DbMap.Column("Zone")]
        public string Zone { get; set; }
        [DtoReflection.Column("Key_Dial_Tone_Feature")]
        [DbMap.Column("Key_Dial_Tone_Feature")]
        public string KeyDialToneFeature { get; set; }
        /// <summary>
        /// COSNameGUID and CORNameGUID are separate from ClassOfServiceGUID and
        /// ClassOfRestrictionGUID above; each has its own column and its own comparison.
        /// </summary>
        [DtoReflection.Column("COSNameGUID")]
        [DbMap.Column("COSNameGUID")]
        public Guid? COSNameGUID { get; set; }
        [DtoReflection.Column("CORNameGUID")]
        [DbMap.Column("CORNameGUID")]
        public Guid? CORNameGUID { get; set; }
        [DtoReflection.Column("Hunt")]
        [DbMap.Column("Hunt")]
        public string Hunt { get; set; }
        [DtoReflection.Column("SIP_Client_Type")]
        [DbMap.Column("SIP_Client_Type")]
        public string SIPClientType { get; set; }
        [DtoReflection.Column("SIP_EP_Name")]
        [DbMap.Column("SIP_EP_Name")]
        public string SIPEPName { get; set; }
        [DtoReflection.Column("SIP_VMG_Name")]
        [DbMap.Column("SIP_VMG_Name")]
        public string SIPVMGName { get; set; }
        [DtoReflection.Column("SIP_DN")]
        [DbMap.Column("SIP_DN")]
        public string SIPDN { get; set; }
        [DtoReflection.Column("SIP_Time_Zone")]
        [DbMap.Column("SIP_Time_Zone")]
        public string SIPTimeZone { get; set; }
        [DtoReflection.Column("SIP_Location")]
        [DbMap.Column("SIP_Location")]
        public string SIPLocation { get; set; }
        [DtoReflection.Column("SIP_Package")]
        [DbMap.Column("SIP_Package")]
        public string SIPPackage { get; set; }
        [DtoReflection.Column("SIP_URI")]
        [DbMap.Column("SIP_URI")]
        public string SIPURI { get; set; }
        [DtoReflection.Column("SIP_Sub_Domain")]
        [DbMap.Column("SIP_Sub_Domain")]
        public string SIPSubDomain { get; set; }
        [DtoReflection.Column("SIP_Group_DN")]
        [DbMap.Column("SIP_Group_DN")]
        public string SIPGroupDN { get; set; }
        [DtoReflection.Column("SIP_Group_Type")]
        [DbMap.Column("SIP_Group_Type")]
        public string SIPGroupType { get; set; }
        [DtoReflection.Column("CICM_User")]
        [DbMap.Column("CICM_User")]
        public string CICMUser { get; set; }
        [DtoReflection.Column("Enterprise")]
        [DbMap.Column("Enterprise")]
        public string Enterprise { get; set; }
        [DtoReflection.Column("LineClassCodeGUID")]
        [DbMap.Column("LineClassCodeGUID")]
        public Guid? LineClassCodeGUID { get; set; }
        [DtoReflection.Column("DataLineClassCodeGUID")]
        [DbMap.Column("DataLineClassCodeGUID")]
        public Guid? DataLineClassCodeGUID { get; set; }
        [DtoReflection.Column("Switch_Hunt_Group")]
        [DbMap.Column("Switch_Hunt_Group")]
        public string SwitchHuntGroup { get; set; }
        [DtoReflection.Column("LHK")]
        [DbMap.Column("LHK")]
        public string LHK { get; set; }
        [DtoReflection.Column("FDN")]
        [DbMap.Column("FDN")]
        public string FDN { get; set; }
        [DtoReflection.Column("DES")]
        [DbMap.Column("DES")]
        public string DES { get; set; }
        [DtoReflection.Column("LNRS")]
        [DbMap.Column("LNRS")]
        public string LNRS { get; set; }
        [DtoReflection.Column("LPK")]
        [DbMap.Column("LPK")]
        public string LPK { get; set; }
        /// <summary>
        /// RCO, and IAPG further down, are byte?, so any non-null value set from code must fit in 0
        /// to 255.
        /// </summary>
        [DtoReflection.Column("RCO")]
        [DbMap.Column("RCO")]
        public byte? RCO { get; set; }
        [DtoReflection.Column("AST")]
        [DbMap.Column("AST")]
        public string AST { get; set; }
        [DtoReflection.Column("IAPG")]
        [DbMap.Column("IAPG")]
        public byte? IAPG { get; set; }
        [DtoReflection.Column("VoiceMail")]
        [DbMap.Column("VoiceMail")]
        public string VoiceMail { get; set; }

        /// <summary>
        /// Returns a shallow copy made by MemberwiseClone. Every property is a Guid, a nullable
        /// value type or an immutable string, so changing a property on the copy never changes the
        /// source. Compare.IsMatch(original, original.Copy()) returns true until one of the two is
        /// edited.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }

    //---------------------

    public class Compare
    {
        /// <summary>
        /// Returns true only when all fifty columns, the primary key included, hold equal values,
        /// and stops at the first difference. Neither argument may be null, because reading a
        /// property of a null argument throws NullReferenceException. Passing the same instance
        /// twice returns true. A column added to DTOBasic without a matching check here is ignored
        /// by the comparison.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            // The key is checked first, so records for two different rows never match even when
            // every other column is equal.
            if (first.GUID != second.GUID) return false;
            if (first.SwitchGUID != second.SwitchGUID) return false;
            if (first.PortGUID != second.PortGUID) return false;
            if (first.ClassOfServiceGUID != second.ClassOfServiceGUID) return false;
            if (first.ClassOfServiceDataGUID != second.ClassOfServiceDataGUID) return false;
            if (first.ClassOfServiceVoiceGUID != second.ClassOfServiceVoiceGUID) return false;
            if (first.ClassOfRestrictionGUID != second.ClassOfRestrictionGUID) return false;
            if (first.ClassOfRestrictionDataGUID != second.ClassOfRestrictionDataGUID) return false;
            if (first.ClassOfRestrictionVoiceGUID != second.ClassOfRestrictionVoiceGUID) return false;
            if (first.SwitchSpeedDialGroup1GUID != second.SwitchSpeedDialGroup1GUID) return false;
            if (first.SwitchSpeedDialGroup2GUID != second.SwitchSpeedDialGroup2GUID) return false;
            // String != compares contents ordinally and case-sensitively. "abc" and "ABC" differ,
            // null equals null, and null differs from the empty string, so a column read back as
            // "" will not match one left null.
            if (first.CustomerGroup != second.CustomerGroup) return false;
            if (first.CustomerSubGroup != second.CustomerSubGroup) return false;
            if (first.CXGRP != second.CXGRP) return false;
            // Lifted int? comparison: null equals null, null differs from 0, and 5 equals 5.
            if (first.RAX != second.RAX) return false;
            if (first.RingType != second.RingType) return false;
            if (first.Password != second.Password) return false;
            if (first.Profile != second.Profile) return false;
            if (first.FeaturePackageGUID != second.FeaturePackageGUID) return false;
            if (first.ILNATT != second.ILNATT) return false;
            if (first.Zone != second.Zone) return false;
            if (first.KeyDialToneFeature != second.KeyDialToneFeature) return false;
            if (first.COSNameGUID != second.COSNameGUID) return false;
            if (first.CORNameGUID != second.CORNameGUID) return false;
            if (first.Hunt != second.Hunt) return false;
            if (first.SIPClientType != second.SIPClientType) return false;
            if (first.SIPEPName != second.SIPEPName) return false;
            if (first.SIPVMGName != second.SIPVMGName) return false;
            if (first.SIPDN != second.SIPDN) return false;
            if (first.SIPTimeZone != second.SIPTimeZone) return false;
            if (first.SIPLocation != second.SIPLocation) return false;
            if (first.SIPPackage != second.SIPPackage) return false;
            if (first.SIPURI != second.SIPURI) return false;
            if (first.SIPSubDomain != second.SIPSubDomain) return false;
            if (first.SIPGroupDN != second.SIPGroupDN) return false;
            if (first.SIPGroupType != second.SIPGroupType) return false;
            if (first.CICMUser != second.CICMUser) return false;
            if (first.Enterprise != second.Enterprise) return false;
            if (first.LineClassCodeGUID != second.LineClassCodeGUID) return false;
            if (first.DataLineClassCodeGUID != second.DataLineClassCodeGUID) return false;
            if (first.SwitchHuntGroup != second.SwitchHuntGroup) return false;
            if (first.LHK != second.LHK) return false;
            if (first.FDN != second.FDN) return false;
            if (first.DES != second.DES) return false;
            if (first.LNRS != second.LNRS) return false;
            if (first.LPK != second.LPK) return false;
            // RCO and IAPG compare as byte? with the same null rules as RAX.
            if (first.RCO != second.RCO) return false;
            if (first.AST != second.AST) return false;
            if (first.IAPG != second.IAPG) return false;
            if (first.VoiceMail != second.VoiceMail) return false;
            // Reached only after every check has found equal values.
            return true;
        }
    }

    //---------------------
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonTableQuery<DTOBasic>
    {
        /// <summary>
        /// Builds a new helper on each call, typed on the row class and on SchemaName, so callers
        /// get a fresh object rather than a shared one. Query itself adds nothing else to
        /// CommonTableQuery&lt;DTOBasic&gt;.
        /// </summary>
        public static Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
        {
            return new Unique.CoreBase.Root.DAOCore.DAODataCommand.InstanceTableQuery<DTOBasic, SchemaName>();
        }
    }
}
