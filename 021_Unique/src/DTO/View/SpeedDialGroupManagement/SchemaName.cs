/*
 * Maps the SpeedDialGroupManagement view. SchemaName returns its five column names, bare or
 * prefixed with the view name. DTOBasic carries one row, with each property tagged by both the
 * NPoco and reflection column attributes, and Query binds CommonQuery to that DTO. The strings
 * must agree with SchemaDef.
 */
using System;
using System.ComponentModel.DataAnnotations;

using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
// use self - define
using TableOrViewName=Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using ColumnName=Unique.Utilities.DTO.Reflection.ColumnAttribute;
using Unique.CoreBase.Root.DAOCore;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;


namespace Unique.DTO.View.SpeedDialGroupManagement
{
	public class SchemaName
	{

        public string TableOrViewName()
        {
            return "SpeedDialGroupManagement";
        }
        /// <summary>
        /// Returns "GUID", or "SpeedDialGroupManagement.GUID" when includeTableName is true; the
        /// other Fn methods follow the same pattern.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {            
            string retVal = "GUID";
            if (includeTableName == true) retVal = "SpeedDialGroupManagement." + retVal;
            return retVal;
        }
        public string FnSpeedDialName(bool includeTableName = false)
        {            
            string retVal = "Speed_Dial_Name";
            if (includeTableName == true) retVal = "SpeedDialGroupManagement." + retVal;
            return retVal;
        }
        public string FnPortNumber(bool includeTableName = false)
        {            
            string retVal = "Port_Number";
            if (includeTableName == true) retVal = "SpeedDialGroupManagement." + retVal;
            return retVal;
        }
        public string FnSwitchGUID(bool includeTableName = false)
        {            
            string retVal = "SwitchGUID";
            if (includeTableName == true) retVal = "SpeedDialGroupManagement." + retVal;
            return retVal;
        }
        public string FnSwitchType(bool includeTableName = false)
        {            
            string retVal = "SwitchType";
            if (includeTableName == true) retVal = "SpeedDialGroupManagement." + retVal;
            return retVal;
        }
    }


    /// <summary>
    /// ExplicitColumns with per-property attributes is what maps Speed_Dial_Name to SpeedDialName
    /// and Port_Number to PortNumber.
    /// </summary>
    [Serializable]
    [TableName("SpeedDialGroupManagement")]
    [ExplicitColumns]
    [TableOrView("SpeedDialGroupManagement")]
    public class DTOBasic : IDTOBase, GUIDField
    {
		[Unique.Lib.NPoco.Column("GUID")]
        [ColumnName("GUID")]
        public System.Guid GUID { get; set; }
		[Unique.Lib.NPoco.Column("Speed_Dial_Name")]
        [ColumnName("Speed_Dial_Name")]
        public string SpeedDialName { get; set; }
		/// <summary>
		/// Port_Number is held as a string, not a number.
		/// </summary>
		[Unique.Lib.NPoco.Column("Port_Number")]
        [ColumnName("Port_Number")]
        public string PortNumber { get; set; }
		[Unique.Lib.NPoco.Column("SwitchGUID")]
        [ColumnName("SwitchGUID")]
        public System.Guid? SwitchGUID { get; set; }
		/// <summary>
		/// SwitchType is a nullable int and is null on a new instance.
		/// </summary>
		[Unique.Lib.NPoco.Column("SwitchType")]
        [ColumnName("SwitchType")]
        public int? SwitchType { get; set; }

        /// <summary>
        /// Shallow MemberwiseClone copy. Every property is a value type, nullable value type or
        /// string, so edits to the copy leave the original alone.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }

    }



    /// <summary>
    /// Only fixes CommonQuery's type argument and adds nothing else.
    /// </summary>
    public class Query : CommonQuery<DTOBasic>
    {
    }

}
