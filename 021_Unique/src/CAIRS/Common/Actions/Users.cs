/*
 * Defines the user actions: the six basic keys and sub-actions for Active Directory import, GUID
 * lookup, profile association, lookup sync and filtered lists. It also has select and update keys
 * for site and organisation associations. GetAllActions fills a new table in a fixed order: basic
 * actions through AddBasic, then site and organisation association actions through AddAssoc, then
 * the sub-actions when the flag is set. The two association schema objects are created lazily on
 * first read and then reused by the instance.
 */
using System.Collections;
using Unique.CAIRS.Common.Schema.Interfaces;
using Unique.CoreBase.ActionBase;
using Unique.Utilities;

namespace Unique.CAIRS.Common.Actions
{
	public class Users : IActionClass, IActionBasic, IActionSiteAssociation, IActionOrganizationAssociation
	{
		#region Constants
		public const string ClassName = "Users";

		public const string Insert			= ClassName + "."  + "INSERT";
		public const string InsertBegin		= Insert + "." + "BEGIN";
		public const string Update			= ClassName + "."  + "UPDATE";
		public const string Delete			= ClassName + "."  + "DELETE";
		public const string List			= ClassName + "."  + "LIST";
		public const string Select			= ClassName + "."  + "SELECT";

		public const string InsertFromAD			= Insert + ".FromActiveDirectory";
		/// <summary>
		/// Hangs under List, so the key is "Users.LIST.GETUSERBYGUIDBYNAME"; the suffix is used
		/// exactly as written.
		/// </summary>
		public const string GetUserGUIDbyName		= List  + ".GETUSERBYGUIDBYNAME";
		/// <summary>
		/// The begin and insert keys for the profile association share the prefix
		/// "Users.INSERT.UserProfileAssociation". The begin key adds ".BEGIN", just as InsertBegin
		/// does for Insert.
		/// </summary>
		public const string InsertUserProfAssocBegin = Insert + ".UserProfileAssociation.BEGIN";
		public const string InsertUserProfAssocInsert = Insert + ".UserProfileAssociation";
		public const string SyncUserLookup = Insert + ".SyncUserLookup";
		
		public const string ListUserWithProfile = List + ".WithProfile";
		public const string ListUserWithSite = List + ".WithSite";
		public const string ListUserWithSiteAndProfile = List + ".WithSiteAndProfile";
        public const string ListActiveCairsUsers = List + ".ActiveCairsUsers";
		#endregion

		#region IActionBasic Members

		public string DeleteKey
		{
			get { return Delete; }
		}

		public string InsertBeginKey
		{
			get { return InsertBegin; }
		}

		public string InsertKey
		{
			get { return Insert; }
		}

		public string ListKey
		{
			get { return List; }
		}

		public string SelectKey
		{
			get { return Select; }
		}

		public string UpdateKey
		{
			get { return Update; }
		}

		#endregion

		#region IActionClass Members

		public string ActionGroupName
		{
			get { return StringManip.FormatVariableNameForDisplay(this.GetType().Name); }
		}
		public System.Collections.Hashtable GetAllActions(bool includeSubActions)
		{
			Hashtable hstActions = new Hashtable();
			AddBasic.AddBasicActionsToHashTable(hstActions, this, includeSubActions);
			// Association actions are added on every call, whether or not includeSubActions is
			// set, because AddAssoc receives no flag.
			AddAssoc.AddSiteAssocActionsToHashTable(hstActions, this);
			AddAssoc.AddOrganizationAssocActionsToHashTable(hstActions, this);

			if (includeSubActions) GetAllActions_SubActions(hstActions);
			return hstActions;
		}

		private void GetAllActions_SubActions(Hashtable hstActions)
		{
			AddBasic.AddActionToHashTable(hstActions, InsertFromAD, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, GetUserGUIDbyName, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, InsertUserProfAssocBegin, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, InsertUserProfAssocInsert, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, SyncUserLookup, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListUserWithProfile, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListUserWithSite, Execute.Facade, Execute.DAO, Execute.Model);
			AddBasic.AddActionToHashTable(hstActions, ListUserWithSiteAndProfile, Execute.Facade, Execute.DAO, Execute.Model);
            AddBasic.AddActionToHashTable(hstActions, ListActiveCairsUsers, Execute.Facade, Execute.DAO, Execute.Model);
		}

		#endregion

		#region IActionSiteAssociation Members

		/// <summary>
		/// Cached schema, null until SiteAssociationSchema is first read.
		/// </summary>
		IClsSiteAssociationSchema m_schSiteAssoc;
		/// <summary>
		/// Built on ClassName, not on Select or Update, giving "Users.SelectSiteAssoc" and
		/// "Users.UpdateSiteAssoc".
		/// </summary>
		public const string SelectSiteAssoc = ClassName + ".SelectSiteAssoc";
		public const string UpdateSiteAssoc = ClassName + ".UpdateSiteAssoc";

		public IClsSiteAssociationSchema SiteAssociationSchema
		{
			get
			{
				// Created on the first get only. Later reads return the same instance, so callers
				// share one schema object per Users instance.
				if (m_schSiteAssoc == null) m_schSiteAssoc = new Unique.DTO.Table.UserSiteAssociation.SchemaName();
				return m_schSiteAssoc;
			}
		}

		public string SelectSiteAssociationKey
		{
			get { return SelectSiteAssoc; }
		}

		public string UpdateSiteAssociationKey
		{
			get { return UpdateSiteAssoc; }
		}

		#endregion
		#region IActionOrganizationAssociation Members

		IClsOrganizationAssociationSchema m_schOrgAssoc;
		/// <summary>
		/// Composes to "Users.SelectOrgAssoc" and "Users.UpdateOrgAssoc"; these are the values the
		/// organisation association key properties return.
		/// </summary>
		public const string SelectOrgAssoc = ClassName + ".SelectOrgAssoc";
		public const string UpdateOrgAssoc = ClassName + ".UpdateOrgAssoc";

		public IClsOrganizationAssociationSchema OrganizationAssociationSchema
		{
			get 
			{
				// Uses the same lazy pattern as the site schema: the UserOrgAssociation schema is
				// made once and then returned for every read.
				if (m_schOrgAssoc == null) m_schOrgAssoc = new Unique.DTO.Table.UserOrgAssociation.SchemaName();
				return m_schOrgAssoc;
			}
		}

		public string SelectOrganizationAssociationKey
		{
			get { return SelectOrgAssoc; }
		}

		public string UpdateOrganizationAssociationKey
		{
			get { return UpdateOrgAssoc; }
		}

		#endregion
	}
}
