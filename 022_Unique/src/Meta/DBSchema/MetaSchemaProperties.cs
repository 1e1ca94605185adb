using System.Collections.Generic;

namespace Unique.Meta.DBSchema
{
	public class MetaStateItems
	{
		public const string GUID = "GUID";
	}

	/// <summary>
	/// Per-table schema settings. Every collection is created in the constructor, so new instances
	/// never hold null lists.
	/// </summary>
	public class MetaSchemaProperties
	{
		/// <summary>
		/// Gets or sets a hash set of any flags that need to be set
		/// </summary>
		public HashSet<string> ActionClass { get; set; }

		/// <summary>
		/// Gets or sets any FK relationships that cant be discerned from the native SQL relationships
		/// E.G.: Text(string) pointing to GUID... not a true, but is recognized and resolvable.
		/// </summary>
		public List<ForeignKeyDefinition> CustomRelationshipList { get; set; }

		/// <summary>
		/// Gets or sets the fields to be displayed in the search result while search in Work Statement.
		/// RTE will enable search functionality on every Primary Display fields.
		/// </summary>
		public List<string> PrimaryDisplayFieldList { get; set; }

		/// <summary>
		/// If application code is established to not allow something to be read
		/// except it is attached to other parent records, this field will tell
		/// the realtime engine or other functionality that it is ok to allow this to be read.
		/// </summary>
		public bool AlwaysAllowRead { get; set; }

		/// <summary>
		/// Gets or sets if this type is included in Switch Sync
		/// </summary>
		public SwitchSyncMetaProps SwitchSyncProps { get; set; }

		/// <summary>
		/// Gets or sets meta for archiving data
		/// </summary>
		public AdditionalArchiveInfo AdditionalInfoForArchiving { get; set; }

		/// <summary>
		/// Gets or sets a list of child controls that are allowed to be shown when this
		/// table is the primary target.
		/// </summary>
		public List<CustomControlRelationship> CustomControlList { get; set; }

		/// <summary>
		/// Gets or sets a list of custom commands that can be run when modifying this record
		/// </summary>
		public List<CustomCommand> CustomCommands { get; set; }

		/// <summary>
		/// Used for CLI import in order to merge imported data with existing data
		/// </summary>
		public Dictionary<string, bool> CanEditFields { get; set; }

		/// <summary>
		/// Gets or sets a flag indicating that this item is obsolete and should not be used
		/// </summary>
		public bool Obsolete { get; set; }

		/// <summary>
		/// Gets or sets a flag indicating that this item is a system table
		/// </summary>
		public bool IsSystemTable { get; set; }

		/// <summary>
		/// Defaults to true in the constructor.
		/// </summary>
		public bool AllowNewFromReport { get; set; }

		public bool AllowDeleteFromReport { get; set; }

		/// <summary>
		/// Defaults to false in the constructor.
		/// </summary>
		public bool AllowWorkOrderAttachment { get; set; }

		/// <summary>
		/// Gets or sets if we should not implement screen buttons for a new record of this type
		/// </summary>
		public bool AllowRawCollection { get; set; }

		public MetaSchemaProperties()
		{
			ActionClass = new HashSet<string>();
			CustomRelationshipList = new List<ForeignKeyDefinition>();
			PrimaryDisplayFieldList = new List<string>();
			SwitchSyncProps = new SwitchSyncMetaProps();
			CustomControlList = new List<CustomControlRelationship>();
			// Every new instance starts with the Notes and Attachments controls already listed.
			// Adding them again creates duplicates.
			CustomControlList.AddRange(CustomControlRelationship.AddCommonCustomControls());
			CustomCommands = new List<CustomCommand>();
			CanEditFields = new Dictionary<string, bool>();
			AllowNewFromReport = true;
			AllowDeleteFromReport = true;
			AllowWorkOrderAttachment = false;
		}
	}

	/// <summary>
	/// SwitchSync properties
	/// </summary>
	public class SwitchSyncMetaProps
	{
		/// <summary>
		/// True when the property should be pulled down
		/// </summary>
		public bool Included { get; set; }

		/// <summary>
		/// True when the item's children should be pulled down
		/// </summary>
		public bool ChildIncluded { get; set; }

		/// <summary>
		/// True when the item's association table items should be pulled down
		/// </summary>
		public bool AssociationIncluded { get; set; }

		/// <summary>
		/// Gets or sets if this the primary type is an association table in the DB
		/// </summary>
		public bool IsAssociation { get; set; }

		/// <summary>
		/// Returns if either current item, or child, is included
		/// </summary>
		/// <returns></returns>
		public bool IncludeDirectOrChild()
		{
			// Association inclusion is not considered here.
			if (Included) return true;
			else if (ChildIncluded) return true;
			else return false;
		}

		/// <summary>
		/// Gets or sets the list of required parents that must be pulled down with this records
		/// </summary>
		public List<SwitchSyncRequiredParent> RequiredParentList { get; set; }

		/// <summary>
		/// Gets or sets if we should log when a child updates
		/// </summary>
		public bool LogIfChildChanged { get; set; }

		/// <summary>
		/// Returns the required parents table list by key, or null if no parents required
		/// </summary>
		public Dictionary<string, List<SwitchSyncRequiredParent>> GetRequiredParentListByTable()
		{
			// Both a null list and an empty list return null, so callers must check for null
			// rather than for an empty dictionary.
			if (RequiredParentList == null) return null;
			else if (RequiredParentList.Count == 0) return null;
			else
			{
				var reqParents = new Dictionary<string, List<SwitchSyncRequiredParent>>();
				foreach (var rq in RequiredParentList)
				{
					List<SwitchSyncRequiredParent> list;
					// Entries are grouped by parent table. Several reference fields to the same
					// parent end up in one list, in the order they were added.
					if (!reqParents.TryGetValue(rq.RequiredParentTable, out list))
					{
						list = new List<SwitchSyncRequiredParent>();
						reqParents[rq.RequiredParentTable] = list;
					}
					list.Add(rq);
				}
				return reqParents;
			}
		}

		/// <summary>
		/// Will add a require parent document.
		/// 
		/// The parent reference field will default to "GUID" when empty.
		/// 
		/// This method will also add the given child reference field to the list of "FieldsNeededBySync. 
		/// That field should exist in the table that owns the SwitchSyncProps being configured.
		/// </summary>
		/// <param name="p_parentTable">The key (in DB schema) of the required parent</param>
		/// <param name="p_childReferenceField">The field in the current table that references the required parent table</param>
		/// <param name="p_parentReferenceField">The field in the required parent against which to validate the child reference. Typically "GUID"</param>
		public SwitchSyncRequiredParent AddRequiredParent(string p_parentTable, string p_childReferenceField, string p_parentReferenceField = "")
		{
			// The list is created lazily here, unlike FieldsNeededBySync, which the constructor
			// creates.
			if (RequiredParentList == null) RequiredParentList = new List<SwitchSyncRequiredParent>();
			var newRQ = new SwitchSyncRequiredParent(p_parentTable, p_childReferenceField, p_parentReferenceField);

			RequiredParentList.Add(newRQ);
			// The child field is appended with no duplicate check, so two parents referenced
			// through one field add that field twice.
			FieldsNeededBySync.Add(p_childReferenceField);
			return newRQ;
		}

		/// <summary>
		/// Gets or sets a list of fields that need to be added to the SWSync table for this item, such parent document, parent association table, and child document
		/// </summary>
		public List<string> FieldsNeededBySync { get; set; }
		public SwitchSyncMetaProps()
		{
			FieldsNeededBySync = new List<string>();
		}
	}

	/// <summary>
	/// Describes a parent record that must be synced along with a child, linked by the child's
	/// reference field.
	/// </summary>
	public class SwitchSyncRequiredParent
	{
		/// <summary>
		/// Detail for SwitchSync parent item
		/// </summary>
		public SwitchSyncRequiredParent()
		{

		}

		/// <summary>
		/// Detail for SwitchSync parent item
		/// </summary>
		/// <param name="p_parentTable">The key in DB schema of the required parent</param>
		/// <param name="p_childReferenceField">The field in the current table that references the required parent table</param>
		/// <param name="p_parentReferenceField">The field in the required parent against which to validate the child reference. Typically "GUID"</param>
		public SwitchSyncRequiredParent(string p_parentTable, string p_childReferenceField, string p_parentReferenceField = "")
		{
			RequiredParentTable = p_parentTable;
			ChildReferenceField = p_childReferenceField;
			// An empty parent field is stored as given. It resolves to "GUID" only through
			// ResolveParentReferenceField.
			ParentReferenceField = p_parentReferenceField;
		}

		/// <summary>
		/// Gets/sets the key in DB Schema of the parent table
		/// </summary>
		public string RequiredParentTable { get; set; }

		/// <summary>
		/// Gets/sets the field name, such as "CableRef"
		/// </summary>
		public string ChildReferenceField { get; set; }

		/// <summary>
		/// Gets/sets the field name such as "GUID"
		/// </summary>
		public string ParentReferenceField { get; set; }

		/// <summary>
		/// Returns the parent reference field, or "GUID" if ParentReferenceField is empty
		/// </summary>
		/// <returns></returns>
		public string ResolveParentReferenceField()
		{
			// Null and empty both fall back to "GUID".
			if (string.IsNullOrEmpty(ParentReferenceField)) return MetaStateItems.GUID;
			else return ParentReferenceField;
		}
	}

	/// <summary>
	/// Additional Archive Meta
	/// </summary>
	public class AdditionalArchiveInfo
	{
		/// <summary>
		/// The related type associated with the property in the object's Stable.StateProperties. This should be set on
		/// object properties that do not directly reference the related type (like linked train versioning).
		/// </summary>
		public string RelatedTable { get; set; }

		/// <summary>
		/// The field name in the RelatedTable that the object's Stable guid should be checked against to determine if the object STable
		/// should be in the archive packet.
		/// </summary>
		public string FieldnameInRelatedTable { get; set; }

		/// <summary>
		/// The field in the object type that has a FK or reference to the object type in the RelatedTable
		/// </summary>
		public string FieldNameInReferencingRecord { get; set; }
	}

	/// <summary>
	/// Common supported child control keys
	/// </summary>
	public class ControlKey
	{
		/// <summary>
		/// Most of these values contain spaces and are matched as exact strings, so renaming one
		/// breaks every lookup that uses it.
		/// </summary>
		public const string NoteControl = "Notes";
		public const string Attachments = "Attachments";
		public const string CircuitConnectivity = "Circuit Connectivity";
		public const string ConfiguredSetConnectivity = "Configured Set Connectivity";
		public const string StandardDirectoryConnectivity = "Standard Directory Connectivity";
		public const string StandardSetConnectivity = "Standard Set Connectivity";
		public const string ButtonControl = "Button Details";
		public const string SetImageControl = "Set Image Control";
		public const string SetButtonControl = "Set Button Control";
		public const string SwitchInfoControl = "Switch Info Control";
		public const string ProfileActionControl = "Profile Actions";
		public const string ConnectionPathInfoControl = "Connection Path Info";
		public const string ConnectionPathControl = "Connection Path Control";
		public const string BuildingConnectionInfoControl = "Building Connection Info";
		public const string TerminalConnectionControl = "Terminal Connection Control";
		public const string SetConnectionControl = "Set Connection Control";
		public const string WorkCenterControl = "Work Center";
	}

	/// <summary>
	/// Contains the definition of a chain of assocations that should be 
	/// loaded based on the root item.
	/// </summary>
	public class CustomControlRelationship
	{
		/// <summary>
		/// Gets or sets the key by which this item is triggered for show
		/// i.e.: 'Analysis Summary' (no severity) vs 'Analysis Summary Below Threshold'
		/// </summary>
		public string ControlKey { get; set; }

		/// <summary>
		/// Gets or sets the root relationship given all the properties of the control association meta.
		/// </summary>
		public CustomControlAssociation RootRelationship { get; set; }

		/// <summary>
		/// Returns a new list on every call, so instances never share control entries.
		/// </summary>
		public static List<CustomControlRelationship> AddCommonCustomControls()
		{
			var list = new List<CustomControlRelationship>()
			{
				new CustomControlRelationship()
				{
					// Qualified with the namespace because the ControlKey property on this class
					// hides the ControlKey type.
					ControlKey = DBSchema.ControlKey.NoteControl,
				},
				new CustomControlRelationship()
				{
					ControlKey = DBSchema.ControlKey.Attachments
				}
			};
			return list;
		}
	}

	/// <summary>
	/// Contains the definition of how parents and child tables are associated from root table
	/// </summary>
	public class CustomControlAssociation
	{
		/// <summary>
		/// Gets or sets the parent table key, or linked table, e.g., 'Virtual Projects', 'WorkStatements' etc...
		/// </summary>
		public string ParentTable { get; set; }
		/// <summary>
		/// Gets or sets the field in the parent table by which the child relationship is bound by where the child field equals this parent field
		/// i.e.: 'PD.refVirtualPRoject' = 'VP.GUID' if this is 'GUID'
		/// Typically 'GUID'
		/// </summary>
		public string ParentField { get; set; }
		/// <summary>
		/// Gets or sets the table that is the child table, e.g., 'Parent/Child Add Change Digs', 'Child District Digs' etc
		/// </summary>
		public string ChildTable { get; set; }
		/// <summary>
		/// Gets or sets the field in the child table, which is bound to the parent by its value equalling that of parent field.
		/// i.e.: 'PD.refVirtualPRoject' = 'VP.GUID' if this is 'refVirtualProject'
		/// Typically 'refVirtualProject' or similar
		/// </summary>
		public string ChildField { get; set; }
		/// <summary>
		/// Gets or sets the child relationship
		/// </summary>
		public CustomControlAssociation ChildAssociation { get; set; }
	}

	/// <summary>
	/// A command shown while editing a record. Its Key and Action strings follow the prefix forms
	/// described on those properties.
	/// </summary>
	public class CustomCommand
	{
		/// <summary>
		/// Gets or sets a key to identify this action. #SpecialKeys 
		/// ReturnDataForm:{tableName}:{FilterField}:{ValueField}
		/// </summary>
		public string Key { get; set; }
		/// <summary>
		/// Gets or sets the caption of the action to show end user
		/// </summary>
		public string Caption { get; set; }
		/// <summary>
		/// Gets or sets the action to actually run.
		/// exit:{keyname} would exit with data. Without a keyname, the entire record is returned in json
		/// #js:&lt;some js to execute&gt; would run literal JS and send back as exit keyed data
		/// ?api:{server side method name} would run the server side API method and pass its data along as exit keyed data
		/// </summary>
		public string Action { get; set; }
		/// <summary>
		/// Gets or sets if this action should prompt for explicit confirmation
		/// </summary>
		public bool ConfirmFirst { get; set; }
		/// <summary>
		/// Gets or sets if should run with all the record data as its param data.
		/// </summary>
		public bool IncludeRecord { get; set; }

		public CustomCommand()
		{

		}

		public CustomCommand(string key, string caption, string action, bool confirmFirst = false, bool includeRecord = false)
		{
			this.Key = key;
			this.Caption = caption;
			this.Action = action;
			this.ConfirmFirst = confirmFirst;
			this.IncludeRecord = includeRecord;
		}
	}
}
