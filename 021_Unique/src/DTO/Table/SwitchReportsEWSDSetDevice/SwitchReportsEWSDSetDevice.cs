/*
 * Maps the SwitchReports_EWSD_SetDevice table of nineteen columns: a SwitchGUID, string fields
 * such as Number, Port and SetType, and six nullable Guid columns. SchemaName returns the column
 * names, optionally with the table name in front. DTOBasic is the row, mapped through both the
 * reflection and the NPoco attributes. Compare matches two rows on all nineteen columns, and Query
 * returns a helper typed to DTOBasic and SchemaName. This file declares no SchemaDef constants,
 * only the SchemaName methods.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Utilities.DTO.Reflection;
using Unique.CoreBase.DTO;

using Unique.Lib.NPoco;																																	 

namespace Unique.DTO.Table.SwitchReportsEWSDSetDevice
{
	public class SchemaName
	{
		/// <summary>
		/// Returns the bare table name; this is the same text that the Fn methods put before the
		/// dot.
		/// </summary>
		public string TableOrViewName()
		{
			return "SwitchReports_EWSD_SetDevice";
		}

		/// <summary>
		/// With includeTableName true this returns "SwitchReports_EWSD_SetDevice.SwitchGUID", and
		/// otherwise just the column name. Each Fn method below works the same way.
		/// </summary>
		public string FnSwitchGUID(bool includeTableName = false)
		{
			string str = "SwitchGUID";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnNumber(bool includeTableName = false)
		{
			string str = "Number";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnPort(bool includeTableName = false)
		{
			string str = "Port";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnSetType(bool includeTableName = false)
		{
			string str = "SetType";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnLineClassCodeGUID(bool includeTableName = false)
		{
			string str = "LineClassCodeGUID";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnLCCAccessGUID(bool includeTableName = false)
		{
			string str = "LCCAccessGUID";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnLCCRestrictionGUID(bool includeTableName = false)
		{
			string str = "LCCRestrictionGUID";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnDataLineClassCodeGUID(bool includeTableName = false)
		{
			string str = "DataLineClassCodeGUID";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnDataLCCAccessGUID(bool includeTableName = false)
		{
			string str = "DataLCCAccessGUID";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnDataLCCRestrictionGUID(bool includeTableName = false)
		{
			string str = "DataLCCRestrictionGUID";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnButtonNumber(bool includeTableName = false)
		{
			string str = "ButtonNumber";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnCallAppearanceNumber(bool includeTableName = false)
		{
			string str = "CallAppearanceNumber";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnFeatureKeyMap(bool includeTableName = false)
		{
			string str = "FeatureKeyMap";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnRAX(bool includeTableName = false)
		{
			string str = "RAX";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnRingType(bool includeTableName = false)
		{
			string str = "RingType";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnOPTIONS(bool includeTableName = false)
		{
			string str = "OPTIONS";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnCXGRP(bool includeTableName = false)
		{
			string str = "CXGRP";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		/// <summary>
		/// Returns "CallPickUpGroup" with its capital U, exactly as the column is named. The letter
		/// case here must match the text in the DTOBasic attribute.
		/// </summary>
		public string FnCallPickUpGroup(bool includeTableName = false)
		{
			string str = "CallPickUpGroup";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}

		public string FnIntercomGroup(bool includeTableName = false)
		{
			string str = "IntercomGroup";
			if (includeTableName)
			{
				str = "SwitchReports_EWSD_SetDevice." + str;
			}
			return str;
		}
	}

	/// <summary>
	/// Neither attribute set has a PrimaryKey attribute, so this class names no key column. With
	/// ExplicitColumns, NPoco maps only the nineteen properties that carry its Column attribute.
	/// </summary>
	[Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrView("SwitchReports_EWSD_SetDevice")]
    [Unique.Lib.NPoco.TableName("SwitchReports_EWSD_SetDevice")]
    [Unique.Lib.NPoco.ExplicitColumns]
	public class DTOBasic : IDTOBase
	{
        #region Members
        /// <summary>
        /// SwitchGUID is the only non-nullable property. Every other column here is a string or a
        /// Guid?, so any of them can be null.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SwitchGUID")]
        [Unique.Lib.NPoco.Column("SwitchGUID")] 
		public Guid SwitchGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Number")]
        [Unique.Lib.NPoco.Column("Number")] 
		public String Number { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("Port")]
        [Unique.Lib.NPoco.Column("Port")] 
		public String Port { get; set; }
        
        /// <summary>
        /// SetType is plain text, and this class keeps no list of allowed values.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("SetType")]
        [Unique.Lib.NPoco.Column("SetType")] 
		public String SetType { get; set; }
        
        /// <summary>
        /// These six Guid? properties hold null when no value is set. Compare treats two nulls as
        /// equal and treats null against a Guid as different.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("LineClassCodeGUID")]
        [Unique.Lib.NPoco.Column("LineClassCodeGUID")] 
		public Guid? LineClassCodeGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("LCCAccessGUID")]
        [Unique.Lib.NPoco.Column("LCCAccessGUID")] 
		public Guid? LCCAccessGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("LCCRestrictionGUID")]
        [Unique.Lib.NPoco.Column("LCCRestrictionGUID")] 
		public Guid? LCCRestrictionGUID { get; set; }
        
        /// <summary>
        /// The Data-prefixed Guid columns are separate from the three before them; this class sets
        /// no rule linking them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("DataLineClassCodeGUID")]
        [Unique.Lib.NPoco.Column("DataLineClassCodeGUID")] 
		public Guid? DataLineClassCodeGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("DataLCCAccessGUID")]
        [Unique.Lib.NPoco.Column("DataLCCAccessGUID")] 
		public Guid? DataLCCAccessGUID { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("DataLCCRestrictionGUID")]
        [Unique.Lib.NPoco.Column("DataLCCRestrictionGUID")] 
		public Guid? DataLCCRestrictionGUID { get; set; }
        
        /// <summary>
        /// ButtonNumber and CallAppearanceNumber are strings, not numbers, so they keep their text
        /// as stored and compare by exact characters.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("ButtonNumber")]
        [Unique.Lib.NPoco.Column("ButtonNumber")] 
		public String ButtonNumber { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("CallAppearanceNumber")]
        [Unique.Lib.NPoco.Column("CallAppearanceNumber")] 
		public String CallAppearanceNumber { get; set; }
        
        /// <summary>
        /// FeatureKeyMap, RAX, RingType, OPTIONS, CXGRP and the two group columns are plain
        /// strings, and this class checks no format. Any text, including empty or null, can be
        /// stored.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("FeatureKeyMap")]
        [Unique.Lib.NPoco.Column("FeatureKeyMap")] 
		public String FeatureKeyMap { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("RAX")]
        [Unique.Lib.NPoco.Column("RAX")] 
		public String RAX { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("RingType")]
        [Unique.Lib.NPoco.Column("RingType")] 
		public String RingType { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("OPTIONS")]
        [Unique.Lib.NPoco.Column("OPTIONS")] 
		public String OPTIONS { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("CXGRP")]
        [Unique.Lib.NPoco.Column("CXGRP")] 
		public String CXGRP { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("CallPickUpGroup")]
        [Unique.Lib.NPoco.Column("CallPickUpGroup")] 
		public String CallPickUpGroup { get; set; }
        
        [Unique.Utilities.DTO.Reflection.Column("IntercomGroup")]
        [Unique.Lib.NPoco.Column("IntercomGroup")] 
		public String IntercomGroup { get; set; }
        #endregion
        /// <summary>
        /// MemberwiseClone gives a shallow copy. With only Guid, Guid? and immutable string fields,
        /// changing a property on the copy leaves the original as it was.
        /// </summary>
        public DTOBasic Copy()
		{
			return (DTOBasic)this.MemberwiseClone();
		}
    }
    
    public class Compare
	{
		/// <summary>
		/// Checks the nineteen columns in declaration order and returns false at the first
		/// difference. Both rows must be non-null. Strings compare ordinally and case-sensitively,
		/// so "a" and "A" differ, and a null string differs from an empty one.
		/// </summary>
		public static bool IsMatch(DTOBasic first, DTOBasic second)
		{
			if (first.SwitchGUID != second.SwitchGUID  ) return false;
			if (first.Number != second.Number  ) return false;
			if (first.Port != second.Port  ) return false;
			if (first.SetType != second.SetType  ) return false;
			if (first.LineClassCodeGUID != second.LineClassCodeGUID  ) return false;
			if (first.LCCAccessGUID != second.LCCAccessGUID  ) return false;
			if (first.LCCRestrictionGUID != second.LCCRestrictionGUID  ) return false;
			if (first.DataLineClassCodeGUID != second.DataLineClassCodeGUID  ) return false;
			if (first.DataLCCAccessGUID != second.DataLCCAccessGUID  ) return false;
			if (first.DataLCCRestrictionGUID != second.DataLCCRestrictionGUID  ) return false;
			if (first.ButtonNumber != second.ButtonNumber  ) return false;
			if (first.CallAppearanceNumber != second.CallAppearanceNumber  ) return false;
			if (first.FeatureKeyMap != second.FeatureKeyMap  ) return false;
			if (first.RAX != second.RAX  ) return false;
			if (first.RingType != second.RingType  ) return false;
			if (first.OPTIONS != second.OPTIONS  ) return false;
			if (first.CXGRP != second.CXGRP  ) return false;
			if (first.CallPickUpGroup != second.CallPickUpGroup  ) return false;
			if (first.IntercomGroup != second.IntercomGroup  ) return false;
			return true;
		}
    }
    
	/// <summary>
	/// Query derives from CommonTableQuery&lt;DTOBasic&gt;, so the generic members it inherits work
	/// on this table's row type. GetHelper adds a helper that is also bound to SchemaName.
	/// </summary>
	public class Query : CommonTableQuery<DTOBasic>
	{
		/// <summary>
		/// Builds a new helper on each call; Query caches nothing.
		/// </summary>
		public static InstanceTableQuery<DTOBasic,SchemaName> GetHelper()
		{
			return new InstanceTableQuery<DTOBasic,SchemaName>();
		}
	}
}
