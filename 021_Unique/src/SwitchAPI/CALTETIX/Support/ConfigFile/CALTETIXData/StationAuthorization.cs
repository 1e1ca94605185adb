/*
 * Attaches a station's authorization record once. The row is serialized without its cached table
 * and passed to the attribute and section fill routines.
 */
using System.Data;
using System.Runtime.Caching;
using Unique.CoreBase.DTO.Transfer;
using Unique.DTO.Table.CALTETIXStation;
using Unique.DTO.Table.CALTETIXStationAuthorization;
using Unique.Utilities;
using Newtonsoft.Json;


namespace Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData
{
	public class StationAuthorization : DTO.Table.CALTETIXStationAuthorization.DTOBasic, IChildDataSource
	{
		#region IDataRow
		private DataTable m_DataTable;
        /// <summary>
        /// Keeps the cached DataTable out of JSON output, so only the record's own fields are
        /// serialized.
        /// </summary>
        [JsonIgnore]
		public DataTable DataTable
		{
			get
			{
				// Built on first access and reused afterwards.
				if (m_DataTable == null) m_DataTable = To.CreateDataTable(this);
				return m_DataTable;
			}
		}
		#endregion
		#region load DTO
		public static void Load(Station parent, CommandManager command)
		{
			// An already attached authorization is kept, so repeated loads through
			// Station.LoadChildData_Authorization do not query again.
			if (parent.StationAuthorizationDTO != null) return;
			// One-to-one with the station: the station's own GUID is matched against
			// CALTETIXStationGUID, and only the first matching row is kept.
			var authorizationGuid = parent.GUID; //author one-to-one
            var dtoStationAuthorization = command.StationAuthorization.TryLoadFirst(authorizationGuid); //load chiildren
            // If no row was found and this is null, the null check above lets a later call query
            // again.
            parent.StationAuthorizationDTO = dtoStationAuthorization;
		}
		private void LoadChildData(CommandManager command)
		{

		}
		#endregion
		#region IChildDataSource
		/// <summary>
		/// Only this record's row is filled; it has no children of its own.
		/// </summary>
		public void FillAttributeData(AttributeData attributeData, TableCollection tablesToLoad)
		{
			DataSourceHelper.FillAttributeData(attributeData, tablesToLoad, this);
		}
		public void FillSectionData(SectionData sectionData, TableCollection tablesToLoad)
		{
			DataSourceHelper.FillSectionData(sectionData, tablesToLoad, this);
		}
		#endregion
	}
}
