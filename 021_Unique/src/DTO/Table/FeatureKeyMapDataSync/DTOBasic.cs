/*
 * Describes one row of the FeatureKeyMapDataSync table as a serializable DTO. Its mapping is
 * declared twice, once through the Reflection attributes (TableOrView, PrimaryKey, Column) and
 * once through the NPoco aliases, so both mappers see the same table, key and column names. Apart
 * from GUID, SyncProjectGUID, the two state columns and Status, every column comes in a pair: a
 * plain one and a _CAIRS twin of the same SQL type. Compare.IsMatch in this namespace checks all
 * 25 properties one by one, and Copy gives a duplicate of a row.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using NPoco = Unique.Lib.NPoco;


namespace Unique.DTO.Table.FeatureKeyMapDataSync
{
    /// <summary>
    ///  FeatureKeyMapDataSync table. Generated using CodeBuilder version 2.6.2.2.
    /// </summary>
    /// <example>
    ///  <code>
    ///    Field info    View only
    ///	   GUID	uniqueidentifier        NOT NULL        
    ///	   SyncProjectGUID	uniqueidentifier        NOT NULL        
    ///	   Processing_State	tinyint        NOT NULL        
    ///	   Record_State	tinyint        NOT NULL        
    ///	   Status	varchar(50)        NULL        
    ///	   FeatureKeyMapFeatIndexGUID	uniqueidentifier        NULL        
    ///	   FeatureKeyMapFeatIndexGUID_CAIRS	uniqueidentifier        NULL        
    ///	   FkmGUID	uniqueidentifier        NULL        
    ///	   FkmGUID_CAIRS	uniqueidentifier        NULL        
    ///	   Button_Number	smallint        NULL        
    ///	   Button_Number_CAIRS	smallint        NULL        
    ///	   Button_Type	tinyint        NULL        
    ///	   Button_Type_CAIRS	tinyint        NULL        
    ///	   FeatureGUID	uniqueidentifier        NULL        
    ///	   FeatureGUID_CAIRS	uniqueidentifier        NULL        
    ///	   Activator	bit        NULL        
    ///	   Activator_CAIRS	bit        NULL        
    ///	   Indicator	bit        NULL        
    ///	   Indicator_CAIRS	bit        NULL        
    ///	   Group_Number	tinyint        NULL        
    ///	   Group_Number_CAIRS	tinyint        NULL        
    ///	   Ignore_On_Install	bit        NULL        
    ///	   Ignore_On_Install_CAIRS	bit        NULL        
    ///	   Addon_Number	tinyint        NULL        
    ///	   Addon_Number_CAIRS	tinyint        NULL        
    ///  </code>
    /// </example>
    [Serializable()]
    [TableOrView("FeatureKeyMapDataSync")]
    [NPoco.TableName("FeatureKeyMapDataSync")]
    [NPoco.PrimaryKey("GUID")]
    [NPoco.ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {

        /// <summary>
        /// Key column, held as a non-nullable Guid, so a new instance holds Guid.Empty until a
        /// value is assigned; these key attributes and the class-level NPoco.PrimaryKey must all
        /// keep naming GUID.
        /// </summary>
        [PrimaryKey]
        [Column("GUID")]
		[NPoco.Column("GUID")]
        public System.Guid GUID
        {
            get;
            set;
        }

        /// <summary>
        /// Non-nullable to match the NOT NULL column; like the key, it reads as Guid.Empty when
        /// never set.
        /// </summary>
        [Column("SyncProjectGUID")]
		[NPoco.Column("SyncProjectGUID")]
        public System.Guid SyncProjectGUID
        {
            get;
            set;
        }

        /// <summary>
        /// Plain byte for a NOT NULL tinyint, so it holds 0 through 255 and starts at 0; the column
        /// name keeps its underscore while the property name drops it, so the attributes carry the
        /// real name.
        /// </summary>
        [Column("Processing_State")]
		[NPoco.Column("Processing_State")]
        public byte ProcessingState
        {
            get;
            set;
        }

        /// <summary>
        /// Same rules as ProcessingState: a NOT NULL tinyint held as a byte that starts at 0.
        /// </summary>
        [Column("Record_State")]
		[NPoco.Column("Record_State")]
        public byte RecordState
        {
            get;
            set;
        }

        /// <summary>
        /// The column is varchar(50), but nothing in this class limits the string to 50 characters.
        /// </summary>
        [Column("Status")]
		[NPoco.Column("Status")]
        public string Status
        {
            get;
            set;
        }

        /// <summary>
        /// From here on each column has a _CAIRS twin of the same .NET type; for these nullable
        /// pairs Compare uses lifted comparison, so two nulls count as equal and a null against any
        /// value counts as different.
        /// </summary>
        [Column("FeatureKeyMapFeatIndexGUID")]
		[NPoco.Column("FeatureKeyMapFeatIndexGUID")]
        public Nullable<System.Guid> FeatureKeyMapFeatIndexGUID
        {
            get;
            set;
        }

        [Column("FeatureKeyMapFeatIndexGUID_CAIRS")]
		[NPoco.Column("FeatureKeyMapFeatIndexGUID_CAIRS")]
        public Nullable<System.Guid> FeatureKeyMapFeatIndexGUIDCAIRS
        {
            get;
            set;
        }

        [Column("FkmGUID")]
		[NPoco.Column("FkmGUID")]
        public Nullable<System.Guid> FkmGUID
        {
            get;
            set;
        }

        [Column("FkmGUID_CAIRS")]
		[NPoco.Column("FkmGUID_CAIRS")]
        public Nullable<System.Guid> FkmGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// smallint maps to short?, so values run from -32768 to 32767, or null for a NULL column.
        /// </summary>
        [Column("Button_Number")]
		[NPoco.Column("Button_Number")]
        public Nullable<short> ButtonNumber
        {
            get;
            set;
        }

        [Column("Button_Number_CAIRS")]
		[NPoco.Column("Button_Number_CAIRS")]
        public Nullable<short> ButtonNumberCAIRS
        {
            get;
            set;
        }

        [Column("Button_Type")]
		[NPoco.Column("Button_Type")]
        public Nullable<byte> ButtonType
        {
            get;
            set;
        }

        [Column("Button_Type_CAIRS")]
		[NPoco.Column("Button_Type_CAIRS")]
        public Nullable<byte> ButtonTypeCAIRS
        {
            get;
            set;
        }

        [Column("FeatureGUID")]
		[NPoco.Column("FeatureGUID")]
        public Nullable<System.Guid> FeatureGUID
        {
            get;
            set;
        }

        [Column("FeatureGUID_CAIRS")]
		[NPoco.Column("FeatureGUID_CAIRS")]
        public Nullable<System.Guid> FeatureGUIDCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// bit columns map to bool?, which gives three states: true, false, and null for a NULL in
        /// the table.
        /// </summary>
        [Column("Activator")]
		[NPoco.Column("Activator")]
        public Nullable<bool> Activator
        {
            get;
            set;
        }

        [Column("Activator_CAIRS")]
		[NPoco.Column("Activator_CAIRS")]
        public Nullable<bool> ActivatorCAIRS
        {
            get;
            set;
        }

        [Column("Indicator")]
		[NPoco.Column("Indicator")]
        public Nullable<bool> Indicator
        {
            get;
            set;
        }

        [Column("Indicator_CAIRS")]
		[NPoco.Column("Indicator_CAIRS")]
        public Nullable<bool> IndicatorCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// tinyint NULL maps to byte?, so values run from 0 to 255, or null.
        /// </summary>
        [Column("Group_Number")]
		[NPoco.Column("Group_Number")]
        public Nullable<byte> GroupNumber
        {
            get;
            set;
        }

        [Column("Group_Number_CAIRS")]
		[NPoco.Column("Group_Number_CAIRS")]
        public Nullable<byte> GroupNumberCAIRS
        {
            get;
            set;
        }

        [Column("Ignore_On_Install")]
		[NPoco.Column("Ignore_On_Install")]
        public Nullable<bool> IgnoreOnInstall
        {
            get;
            set;
        }

        [Column("Ignore_On_Install_CAIRS")]
		[NPoco.Column("Ignore_On_Install_CAIRS")]
        public Nullable<bool> IgnoreOnInstallCAIRS
        {
            get;
            set;
        }

        /// <summary>
        /// A new column added to the table needs a property here with both Column attributes, since
        /// ExplicitColumns maps only marked members, and a matching line in Compare.IsMatch, or the
        /// new column is left out of the comparison.
        /// </summary>
        [Column("Addon_Number")]
		[NPoco.Column("Addon_Number")]
        public Nullable<byte> AddonNumber
        {
            get;
            set;
        }

        [Column("Addon_Number_CAIRS")]
		[NPoco.Column("Addon_Number_CAIRS")]
        public Nullable<byte> AddonNumberCAIRS
        {
            get;
            set;
        }


        /// <summary>
        /// Returns a copy of this object.
        /// </summary>
        /// <returns>Copy of this object</returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone makes a shallow copy; every field is a value type, a Nullable of
            // one, or an immutable string, so changing the copy never changes the original.
            return (DTOBasic)this.MemberwiseClone();
        }

	}

}
