/*
 * Checks two Segment rows for equality column by column, and provides a query helper that pairs
 * Segment's DTOBasic with its SchemaName.
 */
using System;
using System.ComponentModel.DataAnnotations;
using System.ComponentModel.DataAnnotations.Schema;
using System.Data.SqlTypes;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
namespace Unique.DTO.Table.Segment
{
   public class Compare{
      /// <summary>
      /// Returns false at the first differing column, and passing null for either argument throws
      /// NullReferenceException when GUID is read.
      /// </summary>
      public static bool IsMatch(DTOBasic first,  DTOBasic second){
         if(first.GUID!=second.GUID)return false;
         if(first.CircuitGUID!=second.CircuitGUID)return false;
         // The Int16? casts leave the values as they are, so two nulls match, while a null and 0
         // do not.
         if((Int16?)first.SegmentNumber!=(Int16?)second.SegmentNumber)return false;
         // String != compares text ordinally and is case-sensitive, so "A" and "a" differ. Two
         // nulls match, but a null and an empty string do not.
         if(first.LocalCircuitID!=second.LocalCircuitID)return false;
         if(first.OrganizationGUID!=second.OrganizationGUID)return false;
         if(first.SubscriberGUID!=second.SubscriberGUID)return false;
         if(first.TCOGuid!=second.TCOGuid)return false;
         if(first.SegmentDescription!=second.SegmentDescription)return false;
         if(first.Bandwidth!=second.Bandwidth)return false;
         if(first.SegmentMiscellaneous1!=second.SegmentMiscellaneous1)return false;
         if(first.SegmentMiscellaneous2!=second.SegmentMiscellaneous2)return false;
         if(first.SegmentMiscellaneous3!=second.SegmentMiscellaneous3)return false;
         if(first.SegmentMiscellaneous4!=second.SegmentMiscellaneous4)return false;
         if(first.SegmentMiscellaneous5!=second.SegmentMiscellaneous5)return false;
         if(first.DBGain!=second.DBGain)return false;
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
