/*
 * Supplies the column names of the ConfiguredSets view as string constants, and hands them back
 * either bare or prefixed with the view name for use in query text. SchemaDef holds the literal
 * names and SchemaName wraps each one in a method that takes an includeTableName flag. Neither
 * class keeps any state, so SchemaName instances are interchangeable and their methods can be
 * called in any order. The constant values are database spellings with underscores, while the
 * member names drop them, so code that builds queries must take the values from here rather than
 * from member names.
 */
using System;

// WARNING: This file is auto-generated.  Any manual edits to this file are subject to being overwritten upon the next auto-generate operation.


// DO NOT MODIFY THESE DOCUMENTS, IF NECESSARY --> CHANGE THE GENERATOR TEMPLATES AND RE-RUN THE GENERATOR

// @formatter:off

namespace Unique.DTO.View.ConfiguredSets
{

    /// <summary>
    /// The constants are compile-time values, so any assembly that uses them gets a copy at build
    /// time; after changing a value here, every project that references it has to be rebuilt or it
    /// keeps the old text.
    /// </summary>
    public class SchemaDef
    {
      /// <summary>
      /// Used as is by SchemaName.TableOrViewName(); the per-column methods below write the same
      /// text as a separate literal when they add the table prefix.
      /// </summary>
      public const string TableOrViewName = "ConfiguredSets";
	  		
			/* GUID info */
			public const string FdGUID = "GUID";
		
			/* SiteGUID info */
			public const string FdSiteGUID = "SiteGUID";
		
			/* SwitchGUID info */
			public const string FdSwitchGUID = "SwitchGUID";
		
			/* Organization info */
			public const string FdOrganization = "Organization";
		
			/* OrganizationPath info */
			public const string FdOrganizationPath = "Organization_Path";
		
			/* PrimaryNumber info */
			public const string FdPrimaryNumber = "Primary_Number";
		
			/* PortName info */
			public const string FdPortName = "Port_Name";
		
			/* SetTemplateGUID info */
			public const string FdSetTemplateGUID = "SetTemplateGUID";
		
			/* SetTypeGUID info */
			public const string FdSetTypeGUID = "SetTypeGUID";
		
			/* SetMisc1 info */
			public const string FdSetMisc1 = "Set_Misc_1";
		
			/* SetMisc2 info */
			public const string FdSetMisc2 = "Set_Misc_2";
		
			/* SetMisc3 info */
			public const string FdSetMisc3 = "Set_Misc_3";
		
			/* SetMisc4 info */
			public const string FdSetMisc4 = "Set_Misc_4";
		
			/* SetMisc5 info */
			public const string FdSetMisc5 = "Set_Misc_5";
		
			/* SetMisc6 info */
			public const string FdSetMisc6 = "Set_Misc_6";
		
			/* SetMisc7 info */
			public const string FdSetMisc7 = "Set_Misc_7";
		
			/* SetMisc8 info */
			public const string FdSetMisc8 = "Set_Misc_8";
		
			/* SetMisc9 info */
			public const string FdSetMisc9 = "Set_Misc_9";
		
			/* SetMisc10 info */
			public const string FdSetMisc10 = "Set_Misc_10";
		
			/* SetMisc11 info */
			public const string FdSetMisc11 = "Set_Misc_11";
		
			/* SetMisc12 info */
			public const string FdSetMisc12 = "Set_Misc_12";
		
			/* SetMisc13 info */
			public const string FdSetMisc13 = "Set_Misc_13";
		
			/* SetMisc14 info */
			public const string FdSetMisc14 = "Set_Misc_14";
		
			/* SetMisc15 info */
			public const string FdSetMisc15 = "Set_Misc_15";
		
			/* SetMisc16 info */
			public const string FdSetMisc16 = "Set_Misc_16";
		
			/* SetMisc17 info */
			public const string FdSetMisc17 = "Set_Misc_17";
		
			/* SetMisc18 info */
			public const string FdSetMisc18 = "Set_Misc_18";
		
			/* SetMisc19 info */
			public const string FdSetMisc19 = "Set_Misc_19";
		
			/* SetMisc20 info */
			public const string FdSetMisc20 = "Set_Misc_20";
		
			/* SubscriberGUID info */
			public const string FdSubscriberGUID = "SubscriberGUID";
		
    }

    /// <summary>
    /// Has one method per column constant in SchemaDef, plus one for the view name. Each method
    /// returns the constant untouched when its flag is false. No quoting or bracketing is added, so
    /// callers get plain identifier text.
    /// </summary>
    public class SchemaName
    {
       /// <summary>
       /// Takes no flag, because the view name is never prefixed.
       /// </summary>
       public String TableOrViewName() { return SchemaDef.TableOrViewName; }

       /// <summary>
       /// Starts from the bare constant and only adds a prefix when asked. For example, FnGUID()
       /// gives "GUID" and FnGUID(true) gives "ConfiguredSets.GUID".
       /// </summary>
       public String FnGUID(bool includeTableName = false) {
		 var rc = SchemaDef.FdGUID;
		 // The prefix is the literal "ConfiguredSets." and not SchemaDef.TableOrViewName, so
		 // renaming the view means changing both this text and the constant, in every method of
		 // the class.
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSiteGUID(bool includeTableName = false) {
		 var rc = SchemaDef.FdSiteGUID;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSwitchGUID(bool includeTableName = false) {
		 var rc = SchemaDef.FdSwitchGUID;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnOrganization(bool includeTableName = false) {
		 var rc = SchemaDef.FdOrganization;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnOrganizationPath(bool includeTableName = false) {
		 var rc = SchemaDef.FdOrganizationPath;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   /// <summary>
	   /// The result is the underscored column name, not the member name: FnPrimaryNumber(true)
	   /// returns "ConfiguredSets.Primary_Number".
	   /// </summary>
	   public String FnPrimaryNumber(bool includeTableName = false) {
		 var rc = SchemaDef.FdPrimaryNumber;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnPortName(bool includeTableName = false) {
		 var rc = SchemaDef.FdPortName;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetTemplateGUID(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetTemplateGUID;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetTypeGUID(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetTypeGUID;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   /// <summary>
	   /// The twenty SetMisc methods all follow the same pattern and differ only in the suffix
	   /// number. FnSetMisc1() returns "Set_Misc_1" and FnSetMisc20(true) returns
	   /// "ConfiguredSets.Set_Misc_20".
	   /// </summary>
	   public String FnSetMisc1(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc1;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc2(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc2;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc3(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc3;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc4(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc4;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc5(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc5;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc6(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc6;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc7(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc7;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc8(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc8;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc9(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc9;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc10(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc10;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc11(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc11;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc12(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc12;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc13(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc13;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc14(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc14;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc15(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc15;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc16(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc16;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc17(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc17;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc18(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc18;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc19(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc19;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   public String FnSetMisc20(bool includeTableName = false) {
		 var rc = SchemaDef.FdSetMisc20;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

	   /// <summary>
	   /// The last column accessor. Here the column name has no underscores, so
	   /// FnSubscriberGUID(true) returns "ConfiguredSets.SubscriberGUID".
	   /// </summary>
	   public String FnSubscriberGUID(bool includeTableName = false) {
		 var rc = SchemaDef.FdSubscriberGUID;
		 if(includeTableName) rc = "ConfiguredSets."+rc;
		 return rc;        
       }

    }
}

// @formatter:on
