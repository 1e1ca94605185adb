namespace Unique.DTO.Table.UserActivityLogFieldDetail
{
    using System;

    using Unique.Utilities.DTO;
    using Unique.Utilities.DTO.Attribute;
    using Unique.Utilities.DTO.Reflection;
    using Unique.CoreBase.Root.DAOCore.DAODataCommand;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Lib.NPoco.RowMappers;

    /// <summary>
    /// Each column carries two attribute sets, one per mapping layer, and both must name the same
    /// column or the two layers will read and write different columns.
    /// </summary>
    [Serializable]
    [TableOrViewAttribute("UserActivityLogFieldDetail")]
    [TableName("UserActivityLogFieldDetail")]
    [PrimaryKey("GUID")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[PrimaryKeyAttribute]
		[ColumnAttribute("GUID")]
		[Column("GUID")]
		public Guid GUID { get; set; }
		[ColumnAttribute("UserActivityLogGUID")]
		[Column("UserActivityLogGUID")]
		public Guid UserActivityLogGUID { get; set; }
		[ColumnAttribute("UserActivityLogPrimaryRecordGUID")]
		[Column("UserActivityLogPrimaryRecordGUID")]
		public Guid? UserActivityLogPrimaryRecordGUID { get; set; }
		[ColumnAttribute("RecordGUID")]
		[Column("RecordGUID")]
		public Guid? RecordGUID { get; set; }
		[ColumnAttribute("FieldCustomizationGUID")]
		[Column("FieldCustomizationGUID")]
		public Guid FieldCustomizationGUID { get; set; }
		[ColumnAttribute("Old_Value")]
		[Column("Old_Value")]
		public string OldValue { get; set; }
		[ColumnAttribute("New_Value")]
		[Column("New_Value")]
		public string NewValue { get; set; }
		[ColumnAttribute("Old_Object")]
		[Column("Old_Object")]
		public Byte[] OldObject { get; set; }

		/// <summary>
		/// returns a copy of this DTO.
		/// </summary>
		/// <returns></returns>
		public DTOBasic Copy()
		{
		   // Shallow copy: OldObject is a byte array and stays shared, so changing its contents
		   // through the copy also changes the original.
		   return (DTOBasic)this.MemberwiseClone();
		}

	}

    public class Compare
    {
        /// <summary>
        /// Compares every column except Old_Object. Either argument being null throws. Strings
        /// compare ordinally and case-sensitively, and two null nullable GUIDs count as equal.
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
		public static InstanceTableQuery<DTOBasic, SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic, SchemaName>();
		}
    }
}
