/*
 * Describes the ConfiguredSetComponentButtons view: SchemaDef keeps its column names as constants,
 * SchemaName returns them bare or prefixed with the view name, and DTOBasic maps each column to a
 * typed property. DTOBasic declares every column name twice, once per Column attribute, and those
 * strings must agree with SchemaDef. Query ties the shared CommonQuery base to DTOBasic, and Copy
 * gives a detached row copy.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;

namespace Unique.DTO.View.ConfiguredSetComponentButtons
{
  public class SchemaDef
  {
    /// <summary>
    /// TableOrViewName and FdSetMainGUID share this line. Unlike the call-pickup view, there is no
    /// GUID column, and SetMainGUID comes first.
    /// </summary>
    public const string TableOrViewName = "ConfiguredSetComponentButtons";    public const string FdSetMainGUID = "SetMainGUID";
    public const string FdButtonNumber = "Button_Number";
    public const string FdNumberPlanListingGUID = "NumberPlanListingGUID";
    public const string FdDirectoryNumber = "Directory_Number";
    public const string FdOptions = "Options";
    public const string FdIntercomName = "Intercom_Name";
    public const string FdIntercomAddress = "Intercom_Address";
    public const string FdCallPickupName = "Call_Pickup_Name";
    public const string FdCPUOptions = "CPU_Options";  }

  /// <summary>
  /// Stateless: each Fn method returns one SchemaDef constant, optionally with
  /// "ConfiguredSetComponentButtons." in front.
  /// </summary>
  public class SchemaName
  {

    /// <summary>
    /// Returns a literal that duplicates SchemaDef.TableOrViewName. Keep the two in step.
    /// </summary>
    public string TableOrViewName()
    {
      return "ConfiguredSetComponentButtons";
    }


    /// <summary>
    /// FnSetMainGUID(true) returns "ConfiguredSetComponentButtons.SetMainGUID", and the default
    /// false returns "SetMainGUID".
    /// </summary>
    public string FnSetMainGUID(bool includeTableName = false)
    {
        string result = SchemaDef.FdSetMainGUID;
        if (includeTableName == true)
        {
            result = "ConfiguredSetComponentButtons." + result;
        }
        return result;      
    }

    public string FnButtonNumber(bool includeTableName = false)
    {
        string result = SchemaDef.FdButtonNumber;
        if (includeTableName == true)
        {
            result = "ConfiguredSetComponentButtons." + result;
        }
        return result;      
    }

    public string FnNumberPlanListingGUID(bool includeTableName = false)
    {
        string result = SchemaDef.FdNumberPlanListingGUID;
        if (includeTableName == true)
        {
            result = "ConfiguredSetComponentButtons." + result;
        }
        return result;      
    }

    public string FnDirectoryNumber(bool includeTableName = false)
    {
        string result = SchemaDef.FdDirectoryNumber;
        if (includeTableName == true)
        {
            result = "ConfiguredSetComponentButtons." + result;
        }
        return result;      
    }

    /// <summary>
    /// The Options column is distinct from CPU_Options, which FnCPUOptions returns further down.
    /// </summary>
    public string FnOptions(bool includeTableName = false)
    {
        string result = SchemaDef.FdOptions;
        if (includeTableName == true)
        {
            result = "ConfiguredSetComponentButtons." + result;
        }
        return result;      
    }

    public string FnIntercomName(bool includeTableName = false)
    {
        string result = SchemaDef.FdIntercomName;
        if (includeTableName == true)
        {
            result = "ConfiguredSetComponentButtons." + result;
        }
        return result;      
    }

    public string FnIntercomAddress(bool includeTableName = false)
    {
        string result = SchemaDef.FdIntercomAddress;
        if (includeTableName == true)
        {
            result = "ConfiguredSetComponentButtons." + result;
        }
        return result;      
    }

    public string FnCallPickupName(bool includeTableName = false)
    {
        string result = SchemaDef.FdCallPickupName;
        if (includeTableName == true)
        {
            result = "ConfiguredSetComponentButtons." + result;
        }
        return result;      
    }

    public string FnCPUOptions(bool includeTableName = false)
    {
        string result = SchemaDef.FdCPUOptions;
        if (includeTableName == true)
        {
            result = "ConfiguredSetComponentButtons." + result;
        }
        return result;      
    }
  }

  /// <summary>
  /// Implements only IDTOBase, not GUIDField, and has no GUID property. Rows here expose
  /// SetMainGUID and ButtonNumber instead.
  /// </summary>
  [Serializable]
  [TableOrView("ConfiguredSetComponentButtons")]
  [TableName("ConfiguredSetComponentButtons")]

  [ExplicitColumns]
  public class DTOBasic : IDTOBase
  {
    [Unique.Lib.NPoco.Column("SetMainGUID")]
    [Unique.Utilities.DTO.Reflection.Column("SetMainGUID")]

    public System.Guid SetMainGUID { get; set; }





    /// <summary>
    /// byte limits the button number to 0 through 255.
    /// </summary>
    [Unique.Lib.NPoco.Column("Button_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Button_Number")]

    public byte ButtonNumber { get; set; }





    /// <summary>
    /// The only nullable Guid in this class. SetMainGUID above always carries a value.
    /// </summary>
    [Unique.Lib.NPoco.Column("NumberPlanListingGUID")]
    [Unique.Utilities.DTO.Reflection.Column("NumberPlanListingGUID")]

    public System.Guid? NumberPlanListingGUID { get; set; }





    [Unique.Lib.NPoco.Column("Directory_Number")]
    [Unique.Utilities.DTO.Reflection.Column("Directory_Number")]

    public string DirectoryNumber { get; set; }





    [Unique.Lib.NPoco.Column("Options")]
    [Unique.Utilities.DTO.Reflection.Column("Options")]

    public string Options { get; set; }





    [Unique.Lib.NPoco.Column("Intercom_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Intercom_Name")]

    public string IntercomName { get; set; }





    [Unique.Lib.NPoco.Column("Intercom_Address")]
    [Unique.Utilities.DTO.Reflection.Column("Intercom_Address")]

    public string IntercomAddress { get; set; }





    [Unique.Lib.NPoco.Column("Call_Pickup_Name")]
    [Unique.Utilities.DTO.Reflection.Column("Call_Pickup_Name")]

    public string CallPickupName { get; set; }





    [Unique.Lib.NPoco.Column("CPU_Options")]
    [Unique.Utilities.DTO.Reflection.Column("CPU_Options")]

    public string CPUOptions { get; set; }





      /// <summary>
      /// Every property is a Guid, Guid?, byte or string, so the shallow MemberwiseClone copy
      /// shares no mutable state with the source.
      /// </summary>
      public DTOBasic Copy()
      {
          return (DTOBasic)this.MemberwiseClone();
      }
}

  /// <summary>
  /// Empty subclass: filtering and execution come from CommonQuery&lt;DTOBasic&gt;.
  /// </summary>
  public class Query : CommonQuery<DTOBasic>
  {    

    public Query()
    {
    }
  }


}
