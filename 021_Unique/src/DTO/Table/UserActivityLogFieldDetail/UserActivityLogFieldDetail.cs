/*
 * Maps the UserActivityLogFieldDetail table to DTOBasic, keyed on GUID. Each row holds a
 * UserActivityLogGUID, optional record GUIDs, a FieldCustomizationGUID, old and new text values
 * and an Old_Object byte array. Compare matches two rows, and Query returns a helper built the
 * same way as for the other tables.
 */
namespace Unique.DTO.Table.UserActivityLogFieldDetail
{
    using System;

    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;

    [Serializable]
    [TableOrViewAttribute("UserActivityLogFieldDetail")]
    [TableName("UserActivityLogFieldDetail")]
    [Unique.Lib.NPoco.PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[Unique.Utilities.DTO.Reflection.PrimaryKey]
		[Unique.Utilities.DTO.Reflection.Column("GUID")]
		[Unique.Lib.NPoco.Column("GUID")]
		public Guid GUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("UserActivityLogGUID")]
		[Unique.Lib.NPoco.Column("UserActivityLogGUID")]
		public Guid UserActivityLogGUID { get; set; }
		/// <summary>
		/// Guid? lets UserActivityLogPrimaryRecordGUID and RecordGUID hold NULL. The plain Guid
		/// columns always carry a value, which is Guid.Empty on a new instance until it is set.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("UserActivityLogPrimaryRecordGUID")]
		[Unique.Lib.NPoco.Column("UserActivityLogPrimaryRecordGUID")]
		public Guid? UserActivityLogPrimaryRecordGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("RecordGUID")]
		[Unique.Lib.NPoco.Column("RecordGUID")]
		public Guid? RecordGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("FieldCustomizationGUID")]
		[Unique.Lib.NPoco.Column("FieldCustomizationGUID")]
		public Guid FieldCustomizationGUID { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("Old_Value")]
		[Unique.Lib.NPoco.Column("Old_Value")]
		public string OldValue { get; set; }
		[Unique.Utilities.DTO.Reflection.Column("New_Value")]
		[Unique.Lib.NPoco.Column("New_Value")]
		public string NewValue { get; set; }
		/// <summary>
		/// Because this is an array, Copy's MemberwiseClone leaves the original and the copy
		/// sharing one byte array. Changing its bytes through either instance shows in both.
		/// </summary>
		[Unique.Utilities.DTO.Reflection.Column("Old_Object")]
		[Unique.Lib.NPoco.Column("Old_Object")]
		public Byte[] OldObject { get; set; }

		/// <summary>
		/// returns a copy of this DTO.
		/// </summary>
		/// <returns></returns>
		public DTOBasic Copy()
		{
		   return (DTOBasic)this.MemberwiseClone();
		}

	}

    public class Compare
    {
        /// <summary>
        /// Stops at the first difference. Two nullable Guids match when both are null or both hold
        /// the same value, and null strings match each other. The checks cover the GUID columns and
        /// the old and new text values.
        /// </summary>
        public static bool IsMatch(DTOBasic first, DTOBasic second)
        {
            if (first.GUID != second.GUID)  return false;
            if (first.UserActivityLogGUID != second.UserActivityLogGUID)  return false;
            if (first.UserActivityLogPrimaryRecordGUID != second.UserActivityLogPrimaryRecordGUID)  return false;
            if (first.RecordGUID != second.RecordGUID)  return false;
            if (first.FieldCustomizationGUID != second.FieldCustomizationGUID)  return false;
            if (first.OldValue != second.OldValue)  return false;
            if (first.NewValue != second.NewValue)  return false;
            return true ;
        }
    }

    public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Each call builds a new helper instance, and nothing is kept between calls.
		/// </summary>
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
    }
}
