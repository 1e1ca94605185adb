/*
 * Holds the PortAssigned view name and its column names as compile-time constants, which DTOBasic
 * in this namespace passes to its TableOrView and NPoco Column attributes; attribute arguments
 * must be constant expressions, which these const fields are.
 */
namespace Unique.DTO.View.PortAssigned
{ 

    public class SchemaDef
    {

       public const string TableOrViewName = "PortAssigned";


       public const string FdGUID = "GUID";
 
 
       public const string FdPortGroupGUID = "PortGroupGUID";
 
 
       public const string FdPortName = "Port_Name";
 
 
       public const string FdCardType = "Card_Type";
 
 
       public const string FdCardName = "Card_Name";
 
 
       public const string FdStartOption = "Start_Option";
 
 
       public const string FdBad = "Bad";
 
 
       public const string FdMultiModeServiceType = "Multi_Mode_Service_Type";
 
 
       public const string FdReusable = "Reusable";
 
 
       public const string FdDoNotSync = "Do_Not_Sync";
 
 
       public const string FdChannel = "Channel";
 
 
       public const string FdNotes = "Notes";
 
 
       public const string FdPrimaryNumber = "Primary_Number";
 
    }
  }
