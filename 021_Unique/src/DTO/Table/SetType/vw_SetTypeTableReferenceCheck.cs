/*
 * Compares two SetType rows on all ten columns, and provides a query helper for SetType's DTOBasic
 * and SchemaName.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.Table.SetType
{
   public class Compare{
      /// <summary>
      /// Stops at the first mismatch. SetTypeName uses ordinal, case-sensitive string comparison,
      /// so names that differ only in case do not match.
      /// </summary>
      public static bool IsMatch(DTOBasic first,  DTOBasic second){
         if(first.GUID!=second.GUID)return false;
         if(first.SetTypeName!=second.SetTypeName)return false;
         if(first.SetCategory!=second.SetCategory)return false;
         // Widening Byte? to Int32? keeps null as null, so null against null matches and null
         // against 0 does not.
         if((Int32?)first.SetManufacturer!=(Int32?)second.SetManufacturer)return false;
         if(first.TotalStandardGroups!=second.TotalStandardGroups)return false;
         if(first.TotalSoftGroups!=second.TotalSoftGroups)return false;
         if(first.BaseSetType!=second.BaseSetType)return false;
         if(first.TotalFeatureGroups!=second.TotalFeatureGroups)return false;
         if(first.TotalExpansionGroups!=second.TotalExpansionGroups)return false;
         if(first.Hidden!=second.Hidden)return false;
         return true;
      }
   }
   public class Query:CommonTableQuery<DTOBasic>
   {
     public   static InstanceTableQuery<DTOBasic,  SchemaName> GetHelper()
     {
         return new InstanceTableQuery<DTOBasic, SchemaName>();
     }
   }

}
