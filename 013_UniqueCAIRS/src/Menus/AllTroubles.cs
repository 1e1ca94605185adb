/*
 * Defines the All Active Troubles menu, registers nine views over work orders and attaches a
 * preset search filter to seven of them. AddViewListItems calls DoSearchGroup once per view with
 * the view's name. DoSearchGroup builds an AND group whose nested groups come from
 * AddGroupsToSearchGroup for the same name, then adds its own conditions. Names with no matching
 * case fall through to the base class, so the two category views get only the base filter. Case
 * labels must match the view names exactly, because the switches compare strings ordinally.
 */
using System;
using System.Collections.Generic;
using Unique.DataLibrary;
using Unique.CAIRS.DL;
using Unique.CAIRS.Common;
using Unique.CoreBase;
using Unique.CoreBase.Configuration;
using Unique.CoreBase.Stamp;
using Unique.Meta;
using Unique.Utilities;
using Unique.Meta.MetaSearch;
using CUtil = Unique.CUtil;
using Unique.UtilityBase;
namespace Unique.CAIRS.Menus
{
	/// <summary>
	/// This supplies the menu information for the AllTroubles section of the CAIRS application
	/// </summary>
	public class AllTroubles : MenuBase
	{
		/// <summary>
		/// Both keys and the first base argument are the unspaced "AllTroubles", while the second
		/// base argument reads "All Active Troubles".
		/// </summary>
		public const string SharedMetaKey = "AllTroubles";
		public const string SharedDbKey = "AllTroubles";

		public AllTroubles()
			: base("AllTroubles", "All Active Troubles")
		{
			// The primary schema Work_Order_Main is also the fourth argument of the first view
			// registered below.
			this.PrimaryTableSchemaKey = "Work_Order_Main";
			Description = "All open troubles";
			ControlKey = "Views";
			ParentKey = "Troubles";
		}

		/// <summary>
		/// add any internal format views to this item
		/// </summary>
		public override void AddViewListItems()
		{
			// troubles
			AddViewListItem("Work Order Main", "DisplayBasicMenuView.WorkOrderMain", "WorkOrder.LIST", "Work_Order_Main", DoSecurityLimits("Work Order Main"), DoSearchGroup("Work Order Main"));
			// This view and the next three share the third argument "WorkOrderMain.LIST.TROUBLES",
			// and each receives the same two-part filter as Work Order Main.
			AddViewListItem("Work Order List View With Circuit", "WorkOrderMain.List.WithCircuit", "WorkOrderMain.LIST.TROUBLES", "WorkOrderListViewWithCircuit", DoSecurityLimits("Work Order List View With Circuit"), DoSearchGroup("Work Order List View With Circuit"));
			AddViewListItem("Work Order List View With Phone", "WorkOrderMain.List.WithPhone", "WorkOrderMain.LIST.TROUBLES", "WorkOrderListViewWithPhone", DoSecurityLimits("Work Order List View With Phone"), DoSearchGroup("Work Order List View With Phone"));
			AddViewListItem("Work Order Custom Field View", "WorkOrderReport.List.CustomFields", "WorkOrderMain.LIST.TROUBLES", "WorkOrderCustomFieldView", DoSecurityLimits("Work Order Custom Field View"), DoSearchGroup("Work Order Custom Field View"));
			AddViewListItem("Work Order Note List", "WorkOrderNote.List.FromMenu", "WorkOrderMain.LIST.TROUBLES", "WorkOrderNoteList", DoSecurityLimits("Work Order Note List"), DoSearchGroup("Work Order Note List"));
			AddViewListItem("Order Equipment Service View", "OrderEquipmentServiceView.List", "WorkOrderMain.LIST.TROUBLES", "OrderEquipmentServiceView", DoSecurityLimits("Order Equipment Service View"), DoSearchGroup("Order Equipment Service View"));
			// The expanded view uses a different third argument. In DoSearchGroup its status
			// filter is built from two exclusions instead of the Open match.
			AddViewListItem("Work Order List View Expanded", "Auto.AllTroubles.WorkOrderListViewExpanded.List", "WorkOrderMain.LIST.TroubleListSummary", "WorkOrderListViewExpanded", DoSecurityLimits("Work Order List View Expanded"), DoSearchGroup("Work Order List View Expanded"));
			// The two category views have no case in DoSearchGroup, so their filter comes wholly
			// from base.DoSearchGroup.
			AddViewListItem("Work Order Category", "WorkOrderCategory.List", "WorkOrderCategory.LIST", "WorkOrderCategory", DoSecurityLimits("Work Order Category"), DoSearchGroup("Work Order Category"));
			AddViewListItem("Work Order Note Category", "WorkOrderNoteCategory.List", "WorkOrderNoteCategory.LIST", "WorkOrderNoteCategory", DoSecurityLimits("Work Order Note Category"), DoSearchGroup("Work Order Note Category"));
		}

		/// <summary>
		/// Returns the preset filter for a view name. For the six plain work order views, the
		/// result is one AND group holding a nested list from AddGroupsToSearchGroup plus the item
		/// IsTroubleTicket = True. For "Work Order Main" that reads as (Current_Status = 0 Open)
		/// AND IsTroubleTicket = True, which selects open trouble tickets. Every matched case
		/// builds new Group and Item objects, so no two views share a filter instance.
		/// </summary>
		internal override Unique.Meta.MetaSearch.Group DoSearchGroup(string key)
		{
			switch (key)
			{
				case "Work Order Main" :
					{
						Unique.Meta.MetaSearch.Group group1 = new Unique.Meta.MetaSearch.Group(" AND ");
						// Groups is assigned before the item is added. The nested list carries the
						// status condition and the item carries the trouble ticket flag.
						group1.Groups = AddGroupsToSearchGroup(key);
						// Value is passed as the text "True" and typed separately through DataType
						// "Boolean".
						group1.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"IsTroubleTicket",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"True",
							DisplayValue=@"",
							DataType=@"Boolean",
							CompareTable=@"",
							CompareField=@"",
						});
						return group1;
					}

				// This case and the four after it repeat the Work Order Main body unchanged; only
				// the local names group2 to group6 differ.
				case "Work Order List View With Circuit" :
					{
						Unique.Meta.MetaSearch.Group group2 = new Unique.Meta.MetaSearch.Group(" AND ");
						group2.Groups = AddGroupsToSearchGroup(key);
						group2.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"IsTroubleTicket",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"True",
							DisplayValue=@"",
							DataType=@"Boolean",
							CompareTable=@"",
							CompareField=@"",
						});
						return group2;
					}

				case "Work Order List View With Phone" :
					{
						Unique.Meta.MetaSearch.Group group3 = new Unique.Meta.MetaSearch.Group(" AND ");
						group3.Groups = AddGroupsToSearchGroup(key);
						group3.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"IsTroubleTicket",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"True",
							DisplayValue=@"",
							DataType=@"Boolean",
							CompareTable=@"",
							CompareField=@"",
						});
						return group3;
					}

				case "Work Order Custom Field View" :
					{
						Unique.Meta.MetaSearch.Group group4 = new Unique.Meta.MetaSearch.Group(" AND ");
						group4.Groups = AddGroupsToSearchGroup(key);
						group4.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"IsTroubleTicket",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"True",
							DisplayValue=@"",
							DataType=@"Boolean",
							CompareTable=@"",
							CompareField=@"",
						});
						return group4;
					}

				case "Work Order Note List" :
					{
						Unique.Meta.MetaSearch.Group group5 = new Unique.Meta.MetaSearch.Group(" AND ");
						group5.Groups = AddGroupsToSearchGroup(key);
						group5.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"IsTroubleTicket",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"True",
							DisplayValue=@"",
							DataType=@"Boolean",
							CompareTable=@"",
							CompareField=@"",
						});
						return group5;
					}

				case "Order Equipment Service View" :
					{
						Unique.Meta.MetaSearch.Group group6 = new Unique.Meta.MetaSearch.Group(" AND ");
						group6.Groups = AddGroupsToSearchGroup(key);
						group6.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"IsTroubleTicket",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"True",
							DisplayValue=@"",
							DataType=@"Boolean",
							CompareTable=@"",
							CompareField=@"",
						});
						return group6;
					}

				// AddGroupsToSearchGroup has no case for this name, so the nested list comes from
				// base.AddGroupsToSearchGroup. The three items then exclude status 5 (Complete)
				// and status 4 (Cancelled) and require IsTroubleTicket = True. Under the AND
				// joiner, a ticket with status 0 passes, while status 4 or 5 fails one of the <>
				// tests.
				case "Work Order List View Expanded" :
					{
						Unique.Meta.MetaSearch.Group group7 = new Unique.Meta.MetaSearch.Group(" AND ");
						group7.Groups = AddGroupsToSearchGroup(key);
						// DisplayValue carries the label paired with the numeric status value.
						group7.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"Current_Status",
							Caption=@"",
							SearchType="<>",
							IsNull=false,
							Value=@"5",
							DisplayValue=@"Complete",
							DataType=@"Int32",
							CompareTable=@"",
							CompareField=@"",
						});
						group7.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"Current_Status",
							Caption=@"",
							SearchType="<>",
							IsNull=false,
							Value=@"4",
							DisplayValue=@"Cancelled",
							DataType=@"Int32",
							CompareTable=@"",
							CompareField=@"",
						});
						group7.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"IsTroubleTicket",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"True",
							DisplayValue=@"",
							DataType=@"Boolean",
							CompareTable=@"",
							CompareField=@"",
						});
						return group7;
					}

				default :
					// Unmatched names, including both category views, get whatever the base class
					// builds.
					return base.DoSearchGroup(key);
			}
		} // end of method: DoSearchGroup

		/// <summary>
		/// Supplies the nested groups that DoSearchGroup places inside its AND group. Each of the
		/// six cases returns a new one-element list holding an OR group with the single item
		/// Current_Status = 0 (Open). With only one item the OR joiner has nothing else to combine,
		/// so the group acts as a plain equality test. Adding a second status item to such a group
		/// would widen the match rather than narrow it.
		/// </summary>
		internal override List<Unique.Meta.MetaSearch.Group> AddGroupsToSearchGroup(string key)
		{
			switch (key)
			{
				case "Work Order Main" :
					{
						// Each case builds its own group and list, so changing a returned list
						// does not affect the filter of any other view.
						Unique.Meta.MetaSearch.Group group1 = new Unique.Meta.MetaSearch.Group(" OR ");
						group1.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"Current_Status",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"0",
							DisplayValue=@"Open",
							DataType=@"Int32",
							CompareTable=@"",
							CompareField=@"",
						});
						List<Unique.Meta.MetaSearch.Group> groupList1 = new List<Unique.Meta.MetaSearch.Group>()
						{
							group1,
						};
						return groupList1;
					}

				// The cases here match the DoSearchGroup case labels one for one, except Work
				// Order List View Expanded, which has no case in this method.
				case "Work Order List View With Circuit" :
					{
						Unique.Meta.MetaSearch.Group group2 = new Unique.Meta.MetaSearch.Group(" OR ");
						group2.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"Current_Status",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"0",
							DisplayValue=@"Open",
							DataType=@"Int32",
							CompareTable=@"",
							CompareField=@"",
						});
						List<Unique.Meta.MetaSearch.Group> groupList2 = new List<Unique.Meta.MetaSearch.Group>()
						{
							group2,
						};
						return groupList2;
					}

				case "Work Order List View With Phone" :
					{
						Unique.Meta.MetaSearch.Group group3 = new Unique.Meta.MetaSearch.Group(" OR ");
						group3.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"Current_Status",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"0",
							DisplayValue=@"Open",
							DataType=@"Int32",
							CompareTable=@"",
							CompareField=@"",
						});
						List<Unique.Meta.MetaSearch.Group> groupList3 = new List<Unique.Meta.MetaSearch.Group>()
						{
							group3,
						};
						return groupList3;
					}

				case "Work Order Custom Field View" :
					{
						Unique.Meta.MetaSearch.Group group4 = new Unique.Meta.MetaSearch.Group(" OR ");
						group4.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"Current_Status",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"0",
							DisplayValue=@"Open",
							DataType=@"Int32",
							CompareTable=@"",
							CompareField=@"",
						});
						List<Unique.Meta.MetaSearch.Group> groupList4 = new List<Unique.Meta.MetaSearch.Group>()
						{
							group4,
						};
						return groupList4;
					}

				case "Work Order Note List" :
					{
						Unique.Meta.MetaSearch.Group group5 = new Unique.Meta.MetaSearch.Group(" OR ");
						group5.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"Current_Status",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"0",
							DisplayValue=@"Open",
							DataType=@"Int32",
							CompareTable=@"",
							CompareField=@"",
						});
						List<Unique.Meta.MetaSearch.Group> groupList5 = new List<Unique.Meta.MetaSearch.Group>()
						{
							group5,
						};
						return groupList5;
					}

				case "Order Equipment Service View" :
					{
						Unique.Meta.MetaSearch.Group group6 = new Unique.Meta.MetaSearch.Group(" OR ");
						group6.AddItem(new Unique.Meta.MetaSearch.Item()
						{
							Table=@"",
							Field=@"Current_Status",
							Caption=@"",
							SearchType="=",
							IsNull=false,
							Value=@"0",
							DisplayValue=@"Open",
							DataType=@"Int32",
							CompareTable=@"",
							CompareField=@"",
						});
						List<Unique.Meta.MetaSearch.Group> groupList6 = new List<Unique.Meta.MetaSearch.Group>()
						{
							group6,
						};
						return groupList6;
					}

				default :
					// Names without a case, such as Work Order List View Expanded and the two
					// category views, take the base list.
					return base.AddGroupsToSearchGroup(key);
			}
		} // end of method: AddGroupsToSearchGroup
	} // end of class: AllTroubles
} // end of namespace: Unique.CAIRS.Menus
