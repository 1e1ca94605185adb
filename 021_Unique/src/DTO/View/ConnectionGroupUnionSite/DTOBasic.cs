/*
 * Maps a row of the ConnectionGroupUnionSite view to a GUID, a connection name and a site GUID,
 * using NPoco column attributes and matching reflection attributes. Copy returns a shallow clone.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco; 
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DataReflectionColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
namespace Unique.DTO.View.ConnectionGroupUnionSite
{
	/// <summary>
	/// ExplicitColumns makes NPoco map only the three attributed properties, so a property added
	/// without a Column attribute is ignored on read and write.
	/// </summary>
	[Serializable]
	[TableOrView("ConnectionGroupUnionSite")]
	[Unique.Lib.NPoco.TableName("ConnectionGroupUnionSite")]
    [ExplicitColumns]
	public class DTOBasic:IDTOBase ,GUIDField
	{

		#region Field Defined from Database 

		#region Define GUID
		[Column("GUID")]
		[DataReflectionColumn("GUID")]
		public System.Guid GUID { get; set; }
		#endregion

		#region Define ConnectionName
		[Column("Connection_Name")]
		[DataReflectionColumn("Connection_Name")]
		public string ConnectionName { get; set; }
		#endregion

		#region Define SiteGUID
		[Column("SiteGUID")]
		[DataReflectionColumn("SiteGUID")]
		public System.Guid SiteGUID { get; set; }
		#endregion
		#endregion

		#region This section was added, if you not need update this file again, move this session to other location
		public DTOBasic Copy()
        {
            // The one string is shared with the source but is immutable, so editing the copy
            // cannot change the original.
            var _copyData = (DTOBasic)this.MemberwiseClone();
            return _copyData;

        }

        #endregion
	}
}
