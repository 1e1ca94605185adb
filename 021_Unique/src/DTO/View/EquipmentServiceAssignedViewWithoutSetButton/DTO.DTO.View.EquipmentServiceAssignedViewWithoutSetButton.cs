/*
 * Describes the EquipmentServiceAssignedViewWithoutSetButton view in three ways. SchemaDef gives
 * its name and column names as constants, and SchemaName returns the same names from instance
 * methods that can put the view name in front. DTOBasic is a row object whose attributes map each
 * property to a column for two mapping layers, and Query derives from CommonQuery with DTOBasic
 * and declares nothing of its own. Each column name is written out in SchemaDef, in a SchemaName
 * method and in both DTOBasic attributes. Renaming a column therefore means changing all four
 * places together.
 */
using System;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using U = Unique.Utilities;
using u = Unique.Utilities;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;
using Unique.Utilities.DTO;
using Unique.Lib.NPoco;
using System.Linq.Expressions;


namespace Unique.DTO.View.EquipmentServiceAssignedViewWithoutSetButton
{
				/// <summary>
				/// These constants are inlined into callers in other assemblies when those are
				/// built, so a change here reaches them only after they are rebuilt.
				/// </summary>
				public class SchemaDef
				{

					#region Table/View Name

					public const string TableOrViewName = "EquipmentServiceAssignedViewWithoutSetButton";

					#endregion

					#region Field Name

					public const string FdGUID = "GUID";		
					public const string FdDirectoryNumber = "Directory_Number";		
					public const string FdEquipmentOrServiceType = "Equipment_Or_Service_Type";		
					public const string FdEquipmentOrServiceName = "Equipment_Or_Service_Name";		
					public const string FdVendorEquipmentName = "Vendor_Equipment_Name";		
					public const string FdInstallDate = "Install_Date";		
					public const string FdDeleteDate = "Delete_Date";		
					public const string FdQuantity = "Quantity";		
					public const string FdSerialNumber = "Serial_Number";		
					public const string FdAmountBilled = "Amount_Billed";		
					public const string FdVendorMediaImportProjectGUID = "VendorMediaImportProjectGUID";		
					public const string FdVendorMediaImportProjectFileGUID = "VendorMediaImportProjectFileGUID";		
					public const string FdVendorMediaImportProjectGroupGUID = "VendorMediaImportProjectGroupGUID";		
					public const string FdOneTimeCost = "One_Time_Cost";	
					#endregion

				}




				/// <summary>
				/// SchemaName returns the same names as SchemaDef, but through instance methods, so
				/// a caller needs an instance. The methods read no fields, so any instance returns
				/// identical strings.
				/// </summary>
				public class SchemaName
				{

				#region Table/View Name

					 /// <summary>
					 /// Returns the bare view name, with no schema prefix and no quoting.
					 /// </summary>
					 public string TableOrViewName()
					 { 
						 return "EquipmentServiceAssignedViewWithoutSetButton";  
					 }
  
			#endregion

					#region DB Field Name

					#region GUID field
					/// <summary>
					/// With includeTableName false or omitted this returns GUID; with true it
					/// returns EquipmentServiceAssignedViewWithoutSetButton.GUID, which can be used
					/// in a query that joins another table that also has a GUID column. Every Fn
					/// method in this class follows this pattern.
					/// </summary>
					public string  FnGUID(bool includeTableName = false)
					{
						string result ="GUID";
						// The prefix is joined with a plain dot and no brackets or quotes, so the
						// result is a raw dotted identifier.
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region DirectoryNumber field
					public string  FnDirectoryNumber(bool includeTableName = false)
					{
						string result ="Directory_Number";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region EquipmentOrServiceType field
					public string  FnEquipmentOrServiceType(bool includeTableName = false)
					{
						string result ="Equipment_Or_Service_Type";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region EquipmentOrServiceName field
					public string  FnEquipmentOrServiceName(bool includeTableName = false)
					{
						string result ="Equipment_Or_Service_Name";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region VendorEquipmentName field
					public string  FnVendorEquipmentName(bool includeTableName = false)
					{
						string result ="Vendor_Equipment_Name";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region InstallDate field
					/// <summary>
					/// Returns Install_Date, or
					/// EquipmentServiceAssignedViewWithoutSetButton.Install_Date when
					/// includeTableName is true. The column keeps its underscore even though the
					/// method name drops it.
					/// </summary>
					public string  FnInstallDate(bool includeTableName = false)
					{
						string result ="Install_Date";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region DeleteDate field
					public string  FnDeleteDate(bool includeTableName = false)
					{
						string result ="Delete_Date";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region Quantity field
					public string  FnQuantity(bool includeTableName = false)
					{
						string result ="Quantity";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region SerialNumber field
					public string  FnSerialNumber(bool includeTableName = false)
					{
						string result ="Serial_Number";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region AmountBilled field
					public string  FnAmountBilled(bool includeTableName = false)
					{
						string result ="Amount_Billed";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region VendorMediaImportProjectGUID field
					public string  FnVendorMediaImportProjectGUID(bool includeTableName = false)
					{
						string result ="VendorMediaImportProjectGUID";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region VendorMediaImportProjectFileGUID field
					public string  FnVendorMediaImportProjectFileGUID(bool includeTableName = false)
					{
						string result ="VendorMediaImportProjectFileGUID";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region VendorMediaImportProjectGroupGUID field
					public string  FnVendorMediaImportProjectGroupGUID(bool includeTableName = false)
					{
						string result ="VendorMediaImportProjectGroupGUID";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		
					#region OneTimeCost field
					public string  FnOneTimeCost(bool includeTableName = false)
					{
						string result ="One_Time_Cost";
						if(includeTableName == true){
							result="EquipmentServiceAssignedViewWithoutSetButton." + result;
						}
						return result;
					}
				#endregion		

				#endregion


				}

				#region DTO DEFINE

					/// <summary>
					/// The first attribute names the view for the Unique.Utilities.DTO.Reflection
					/// layer and the second names it for the NPoco layer, so both must name the
					/// same view. ExplicitColumns makes NPoco map only the properties that carry
					/// its Column attribute. A property added without that attribute is neither
					/// read from nor written to the view by that layer.
					/// </summary>
					[Unique.Utilities.DTO.Reflection.TableOrView("EquipmentServiceAssignedViewWithoutSetButton")]
					[Unique.Lib.NPoco.TableName ("EquipmentServiceAssignedViewWithoutSetButton")]
					[Unique.Lib.NPoco.ExplicitColumns]
					[Serializable()]
					public class DTOBasic : IDTOBase,GUIDField 
					{

						/// <summary>
						/// Every property carries two Column attributes with the same name, one for
						/// each mapping layer. Keep them identical to each other and to the
						/// SchemaDef constant.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("GUID")]
						[Unique.Lib.NPoco.Column ("GUID")]
						public System.Guid GUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Directory_Number")]
						[Unique.Lib.NPoco.Column ("Directory_Number")]
						public string DirectoryNumber { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Equipment_Or_Service_Type")]
						[Unique.Lib.NPoco.Column ("Equipment_Or_Service_Type")]
						public string EquipmentOrServiceType { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Equipment_Or_Service_Name")]
						[Unique.Lib.NPoco.Column ("Equipment_Or_Service_Name")]
						public string EquipmentOrServiceName { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Vendor_Equipment_Name")]
						[Unique.Lib.NPoco.Column ("Vendor_Equipment_Name")]
						public string VendorEquipmentName { get; set; }
						/// <summary>
						/// InstallDate is a non-nullable DateTime and DeleteDate is nullable, so
						/// only DeleteDate can hold no value. A DTOBasic created in code starts
						/// with InstallDate at DateTime.MinValue.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("Install_Date")]
						[Unique.Lib.NPoco.Column ("Install_Date")]
						public System.DateTime InstallDate { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Delete_Date")]
						[Unique.Lib.NPoco.Column ("Delete_Date")]
						public System.DateTime? DeleteDate { get; set; }
						/// <summary>
						/// Quantity, AmountBilled and OneTimeCost are nullable decimals, so null
						/// stays distinct from zero. Under C# lifted operators, a Quantity of 5
						/// plus an AmountBilled of null gives null, not 5.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("Quantity")]
						[Unique.Lib.NPoco.Column ("Quantity")]
						public decimal? Quantity { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Serial_Number")]
						[Unique.Lib.NPoco.Column ("Serial_Number")]
						public string SerialNumber { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("Amount_Billed")]
						[Unique.Lib.NPoco.Column ("Amount_Billed")]
						public decimal? AmountBilled { get; set; }
						/// <summary>
						/// The three vendor media import Guids are nullable, and each can be null
						/// independently of the other two.
						/// </summary>
						[Unique.Utilities.DTO.Reflection.Column("VendorMediaImportProjectGUID")]
						[Unique.Lib.NPoco.Column ("VendorMediaImportProjectGUID")]
						public System.Guid? VendorMediaImportProjectGUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("VendorMediaImportProjectFileGUID")]
						[Unique.Lib.NPoco.Column ("VendorMediaImportProjectFileGUID")]
						public System.Guid? VendorMediaImportProjectFileGUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("VendorMediaImportProjectGroupGUID")]
						[Unique.Lib.NPoco.Column ("VendorMediaImportProjectGroupGUID")]
						public System.Guid? VendorMediaImportProjectGroupGUID { get; set; }
						[Unique.Utilities.DTO.Reflection.Column("One_Time_Cost")]
						[Unique.Lib.NPoco.Column ("One_Time_Cost")]
						public decimal? OneTimeCost { get; set; }

			        /// <summary>
			        /// Copy returns a shallow MemberwiseClone. Every property is a value type, a
			        /// nullable value type or an immutable string, so changing a property on the
			        /// copy leaves the original untouched.
			        /// </summary>
			        public DTOBasic Copy()
					{
						return (DTOBasic)this.MemberwiseClone();
					}

				}

				#endregion

				#region Query

				/// <summary>
				/// Query declares no members, so everything it offers comes from CommonQuery closed
				/// over DTOBasic.
				/// </summary>
				public class Query : CommonQuery<DTOBasic>
				{
	
				}

				#endregion

}
