/*
 * Maps a row of the ConnectionGroupSiteView view (a GUID, a connection name, site text and a site
 * GUID) through both the NPoco and the reflection column attributes. Copy makes a shallow clone
 * that can be edited without changing the loaded row.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco; 
using TableOrView = Unique.Utilities.DTO.Reflection.TableOrViewAttribute;
using DataReflectionColumn = Unique.Utilities.DTO.Reflection.ColumnAttribute;
namespace Unique.DTO.View.ConnectionGroupSiteView
{
	[Serializable]
	[TableOrView("ConnectionGroupSiteView")]
	[Unique.Lib.NPoco.TableName("ConnectionGroupSiteView")]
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
		/// <summary>
		/// The column name Connection_Name differs from the property name, so keep the attribute
		/// strings in step with the view.
		/// </summary>
		[Column("Connection_Name")]
		[DataReflectionColumn("Connection_Name")]
		public string ConnectionName { get; set; }
		#endregion

		#region Define Site
		[Column("Site")]
		[DataReflectionColumn("Site")]
		public string Site { get; set; }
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
            // The clone shares the two string references with the source, which is harmless
            // because strings are immutable, and it copies the Guid fields by value.
            var _copyData = (DTOBasic)this.MemberwiseClone();
            return _copyData;

        }

        #endregion
	}
}
