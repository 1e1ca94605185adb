/*
 * Compares two SetTypeButton rows on ten properties in a fixed order, and exposes a query helper
 * that pairs this namespace's DTOBasic and SchemaName.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.Table.SetTypeButton
{
   public class Compare{
      /// <summary>
      /// Returns false at the first difference, and a null argument throws when GUID is read.
      /// </summary>
      public static bool IsMatch(DTOBasic first,  DTOBasic second){
         if(first.GUID!=second.GUID)return false;
         if(first.SetTypeGUID!=second.SetTypeGUID)return false;
         if(first.PhysicalButtonNumber!=second.PhysicalButtonNumber)return false;
         if(first.ButtonType!=second.ButtonType)return false;
         if(first.LeftPosition!=second.LeftPosition)return false;
         if(first.TopPosition!=second.TopPosition)return false;
         if(first.Width!=second.Width)return false;
         if(first.Height!=second.Height)return false;
         if(first.TextColor!=second.TextColor)return false;
         // Both sides are cast to Int32? before the comparison, so two nulls match and a null
         // never matches a value.
         if((Int32?)first.TextAlignment!=(Int32?)second.TextAlignment)return false;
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
