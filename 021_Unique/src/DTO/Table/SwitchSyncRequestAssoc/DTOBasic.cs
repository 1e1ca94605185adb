namespace Unique.DTO.Table.SwitchSyncRequestAssoc
{
   #region Schema
   /// <summary>
   /// Data transfer class.  Object model for a record in the SQL table SwitchSyncRequestAssoc.
   /// This file is generated and should not be edited.  Use DTOCustom object for any
   /// customization on this class.
   /// </summary>
   #endregion
   [System.Serializable]
   [Unique.Utilities.DTO.Reflection.TableOrView("SwitchSyncRequestAssoc")]
   [Unique.Lib.NPoco.TableName("SwitchSyncRequestAssoc")]
   [Unique.Lib.NPoco.PrimaryKey("GUID")]
   [Unique.Lib.NPoco.ExplicitColumns]
   public class DTOBasic: Unique.CoreBase.DTO.IDTOBase,
       Unique.CoreBase.DTO.GUIDField
   {
      #region Data Transfer Properties
      /// <summary>
      /// GUID
      /// GUID, PK (PrimaryKey), Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.PrimaryKey]
      [Unique.Utilities.DTO.Reflection.Column("GUID")]
      [Unique.Lib.NPoco.Column("GUID")]
      public System.Guid GUID { get; set; }

      /// <summary>
      /// SwitchSyncRequestGUID
      /// SwitchSyncRequestGUID, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("SwitchSyncRequestGUID")]
      [Unique.Lib.NPoco.Column("SwitchSyncRequestGUID")]
      public System.Guid SwitchSyncRequestGUID { get; set; }

      /// <summary>
      /// SystemDataChangeGUID
      /// SystemDataChangeGUID, Not Null
      /// </summary>
      [Unique.Utilities.DTO.Reflection.Column("SystemDataChangeGUID")]
      [Unique.Lib.NPoco.Column("SystemDataChangeGUID")]
      public System.Guid SystemDataChangeGUID { get; set; }

      /// <summary>
      /// Copies this instance.
      /// </summary>
      /// <returns>A copy of the current instance</returns>
      public DTOBasic Copy()
      {
         // Shallow copy. All three fields are Guid values, so the copy is independent of its
         // source and keeps the source GUID. A new DTOBasic has all three set to Guid.Empty until
         // they are assigned.
         return (DTOBasic)MemberwiseClone();
      }
      #endregion Data Transfer Properties
   }
}
