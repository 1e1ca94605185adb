using System;

namespace Unique.DTO.View.CircuitByActiveAccount
{
	using System;

	public class SchemaDef
	{
		#region schema definition constants

        /// <summary>
        /// datamodelname:CircuitByActiveAccount
        /// Circuit.Element assigned to an Account Subscriber, with the Subscriber and Account cut.
        /// Circuit.Element assigned to an Account Subscriber, with the Subscriber and Account cut."
        /// </summary>
        public const string TableOrViewName = "CircuitByActiveAccount";
		
        /// <summary>
        /// datamodelname:GUID
        /// Unique ID column for this entity
        /// Unique ID column for this entity"
        /// </summary>
        public const string FdGUID = "GUID";
		
        /// <summary>
        /// datamodelname:Circuit_Name
        /// The name of the Circuit.Element for basic identification.
        /// The name of the Circuit.Element for basic identification."
        /// </summary>
        public const string FdCircuitName = "Circuit_Name";
		
        /// <summary>
        /// datamodelname:Circuit_Type
        /// De-normalized Circuit Type Name.Cannot be changed. 
        /// De-normalized Circuit Type Name.Cannot be changed. "
        /// </summary>
        public const string FdCircuitType = "Circuit_Type";
		
        /// <summary>
        /// datamodelname:Site
        /// De-normalized Site Name.Cannot be changed. 
        /// De-normalized Site Name.Cannot be changed. "
        /// </summary>
        public const string FdSite = "Site";
		
        /// <summary>
        /// datamodelname:Account_Number_for_One_Time_Charges
        /// De-normalized Account Number.Contained in View.
        /// De-normalized Account Number.Contained in View."
        /// </summary>
        public const string FdAccountNumberforOneTimeCharges = "Account_Number_for_One_Time_Charges";
		
        /// <summary>
        /// datamodelname:Organization_for_One_Time_Charges
        /// De-normalized Account Organization.Contained in View only.
        /// De-normalized Account Organization.Contained in View only."
        /// </summary>
        public const string FdOrganizationforOneTimeCharges = "Organization_for_One_Time_Charges";
		
        /// <summary>
        /// datamodelname:Billing_Start_Date_for_One_Time_Charges
        /// De-normalized Account Billing Start Date.Contained in View only.
        /// </summary>
        public const string FdBillingStartDateforOneTimeCharges = "Billing_Start_Date_for_One_Time_Charges";
		
        /// <summary>
        /// datamodelname:Billing_End_Date_for_One_Time_Charges
        /// De-normalized Account Billing End Date.Contained in View only.
        /// </summary>
        public const string FdBillingEndDateforOneTimeCharges = "Billing_End_Date_for_One_Time_Charges";
		
        /// <summary>
        /// datamodelname:Account_Number_for_Recurring_Charges
        /// De-normalized Account Number.Contained in View.
        /// De-normalized Account Number.Contained in View."
        /// </summary>
        public const string FdAccountNumberforRecurringCharges = "Account_Number_for_Recurring_Charges";
		
        /// <summary>
        /// datamodelname:Organization_for_Recurring_Charges
        /// De-normalized Account Organization.Contained in View only.
        /// De-normalized Account Organization.Contained in View only."
        /// </summary>
        public const string FdOrganizationforRecurringCharges = "Organization_for_Recurring_Charges";
		
        /// <summary>
        /// datamodelname:Billing_Start_Date_for_Recurring_Charges
        /// De-normalized Account Billing Start Date.Contained in View only.
        /// </summary>
        public const string FdBillingStartDateforRecurringCharges = "Billing_Start_Date_for_Recurring_Charges";
		
        /// <summary>
        /// datamodelname:Billing_End_Date_for_Recurring_Charges
        /// De-normalized Account Billing End Date.Contained in View only.
        /// </summary>
        public const string FdBillingEndDateforRecurringCharges = "Billing_End_Date_for_Recurring_Charges";
		
        /// <summary>
        /// datamodelname:CircuitTypeGUID
        /// The identifier for Circuit Type.cannot be changed
        /// The Circuit Type is an arbitrary value based on work group classifications.The value of this field cannot be changed."
        /// </summary>
        public const string FdCircuitTypeGUID = "CircuitTypeGUID";
		
        /// <summary>
        /// datamodelname:SiteGUID
        /// Where the physical circuit is to be located.cannot be changed
        /// Where the physical circuit is to be located.The value of this field cannot be changed."
        /// </summary>
        public const string FdSiteGUID = "SiteGUID";
		
        /// <summary>
        /// datamodelname:OrganizationGUID
        /// FK to ORGANIZATION.  Only used only when the SubscriberGUID is null, this is the Organization that will be receiving the circuit report and invoce, if different from the Circuit.Account's Organization.  Cannot be changed.
        /// This allows the customer to override the account's organization for a given circuit.The value of this field cannot be changed."
        /// </summary>
        public const string FdOrganizationGUID = "OrganizationGUID";
		
        /// <summary>
        /// datamodelname:SubscriberGUID
        /// A subscriber for the circuit.   If specified, this overrides the customer on the circuit's account, as well as the customer Organization.Cannot be changed
        /// A subscriber for the circuit.   Only required if the actual circuitncustomer should be different from the account, or be optionally different from the default subscriber.  The value of this field cannot be cha"
        /// </summary>
        public const string FdSubscriberGUID = "SubscriberGUID";
		
        /// <summary>
        /// datamodelname:TCOGuid
        /// The company which creates the circuit in circuit data.Cannot be changed
        /// The company which creates the circuit in circuit data.The value of this field cannot be changed."
        /// </summary>
        public const string FdTCOGuid = "TCOGuid";
		
        /// <summary>
        /// datamodelname:Circuit_Description
        /// A description of the circuit.Element.
        /// A description of the circuit.Element."
        /// </summary>
        public const string FdCircuitDescription = "Circuit_Description";
		
        /// <summary>
        /// datamodelname:Default_Needed_Paths
        /// The number of path designs required for this circuit.
        /// The number of path designs required for this circuit."
        /// </summary>
        public const string FdDefaultNeededPaths = "Default_Needed_Paths";
		
        /// <summary>
        /// datamodelname:Trouble_Restoration_Priority
        /// This miscellaneous field is typically used to mark a circuit with its disaster service priority. (0 is the highest priority, and infinity is the lowest priority).
        /// </summary>
        public const string FdTroubleRestorationPriority = "Trouble_Restoration_Priority";
		
        /// <summary>
        /// datamodelname:Bandwidth
        /// Bandwidth Level 1. Field is filled by Bandwidth Wizard.
        /// Bandwidth Level 1. Field is filled by Bandwidth Wizard."
        /// </summary>
        public const string FdBandwidth = "Bandwidth";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_1
        /// Customer version.               Optional.
        /// Customer version.
        /// </summary>
        public const string FdCircuitMisc1 = "Circuit_Misc_1";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_2
        /// Circuit.Element Miscellaneous Field 1.Used at the statement direct data element Circuit Miscellaneous Attribute 1.
        /// Circuit.Element Miscellaneous Field 1.Used at the statement direct data element Circuit Miscellaneous Attribute 1."
        /// </summary>
        public const string FdCircuitMisc2 = "Circuit_Misc_2";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_3
        /// Circuit.Element Miscellaneous Field 2.Used at the statement direct data element Circuit Miscellaneous Attribute 2.
        /// Circuit.Element Miscellaneous Field 2.Used at the statement direct data element Circuit Miscellaneous Attribute 2."
        /// </summary>
        public const string FdCircuitMisc3 = "Circuit_Misc_3";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_4
        /// Circuit.Element Miscellaneous Field 3.Used at the statement direct data element Circuit Miscellaneous Attribute 3.
        /// Circuit.Element Miscellaneous Field 3.Used at the statement direct data element Circuit Miscellaneous Attribute 3."
        /// </summary>
        public const string FdCircuitMisc4 = "Circuit_Misc_4";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_5
        /// Circuit.Element Miscellaneous Field 4.Used at the statement direct data element Circuit Miscellaneous Attribute 4.
        /// Circuit.Element Miscellaneous Field 4.Used at the statement direct data element Circuit Miscellaneous Attribute 4."
        /// </summary>
        public const string FdCircuitMisc5 = "Circuit_Misc_5";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_6
        /// Circuit.Element Miscellaneous Field 5.Used at the statement direct data element Circuit Miscellaneous Attribute 5.
        /// Circuit.Element Miscellaneous Field 5.Used at the statement direct data element Circuit Miscellaneous Attribute 5."
        /// </summary>
        public const string FdCircuitMisc6 = "Circuit_Misc_6";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_7
        /// Circuit.Element Miscellaneous Field 6.Used at the statement direct data element Circuit Miscellaneous Attribute 6.
        /// Circuit.Element Miscellaneous Field 6.Used at the statement direct data element Circuit Miscellaneous Attribute 6."
        /// </summary>
        public const string FdCircuitMisc7 = "Circuit_Misc_7";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_8
        /// Circuit.Element Miscellaneous Field 7.Used at the statement direct data element Circuit Miscellaneous Attribute 7.
        /// Circuit.Element Miscellaneous Field 7.Used at the statement direct data element Circuit Miscellaneous Attribute 7."
        /// </summary>
        public const string FdCircuitMisc8 = "Circuit_Misc_8";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_9
        /// Circuit.Element Miscellaneous Field 8.Used at the statement direct data element Circuit Miscellaneous Attribute 8.
        /// Circuit.Element Miscellaneous Field 8.Used at the statement direct data element Circuit Miscellaneous Attribute 8."
        /// </summary>
        public const string FdCircuitMisc9 = "Circuit_Misc_9";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_10
        /// Circuit.Element Miscellaneous Field 9.Used at the statement direct data element Circuit Miscellaneous Attribute 9.
        /// Circuit.Element Miscellaneous Field 9.Used at the statement direct data element Circuit Miscellaneous Attribute 9."
        /// </summary>
        public const string FdCircuitMisc10 = "Circuit_Misc_10";
		
        /// <summary>
        /// datamodelname:Official
        /// </summary>
        public const string FdOfficial = "Official";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_11
        /// Circuit.Element Miscellaneous Field 10.Used at the statement direct data element Circuit Miscellaneous Attribute 10.
        /// Circuit.Element Miscellaneous Field 10.Used at the statement direct data element Circuit Miscellaneous Attribute 10."
        /// </summary>
        public const string FdCircuitMisc11 = "Circuit_Misc_11";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_12
        /// Circuit.Element Miscellaneous Field 11.Used at the statement direct data element Circuit Miscellaneous Attribute 11.
        /// Circuit.Element Miscellaneous Field 11.Used at the statement direct data element Circuit Miscellaneous Attribute 11."
        /// </summary>
        public const string FdCircuitMisc12 = "Circuit_Misc_12";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_13
        /// Circuit.Element Miscellaneous Field 12.Used at the statement direct data element Circuit Miscellaneous Attribute 12.
        /// Circuit.Element Miscellaneous Field 12.Used at the statement direct data element Circuit Miscellaneous Attribute 12."
        /// </summary>
        public const string FdCircuitMisc13 = "Circuit_Misc_13";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_14
        /// Circuit.Element Miscellaneous Field 13.Used at the statement direct data element Circuit Miscellaneous Attribute 13.
        /// Circuit.Element Miscellaneous Field 13.Used at the statement direct data element Circuit Miscellaneous Attribute 13."
        /// </summary>
        public const string FdCircuitMisc14 = "Circuit_Misc_14";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_15
        /// Circuit.Element Miscellaneous Field 14.Used at the statement direct data element Circuit Miscellaneous Attribute 14.
        /// Circuit.Element Miscellaneous Field 14.Used at the statement direct data element Circuit Miscellaneous Attribute 14."
        /// </summary>
        public const string FdCircuitMisc15 = "Circuit_Misc_15";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_16
        /// Circuit.Element Miscellaneous Field 15.Used at the statement direct data element Circuit Miscellaneous Attribute 15.
        /// Circuit.Element Miscellaneous Field 15.Used at the statement direct data element Circuit Miscellaneous Attribute 15."
        /// </summary>
        public const string FdCircuitMisc16 = "Circuit_Misc_16";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_17
        /// Circuit.Element Miscellaneous Field 16.Used at the statement direct data element Circuit Miscellaneous Attribute 16.
        /// Circuit.Element Miscellaneous Field 16.Used at the statement direct data element Circuit Miscellaneous Attribute 16."
        /// </summary>
        public const string FdCircuitMisc17 = "Circuit_Misc_17";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_18
        /// Circuit.Element Miscellaneous Field 17.Used at the statement direct data element Circuit Miscellaneous Attribute 17.
        /// Circuit.Element Miscellaneous Field 17.Used at the statement direct data element Circuit Miscellaneous Attribute 17."
        /// </summary>
        public const string FdCircuitMisc18 = "Circuit_Misc_18";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_19
        /// Circuit.Element Miscellaneous Field 18.Used at the statement direct data element Circuit Miscellaneous Attribute 18.
        /// Circuit.Element Miscellaneous Field 18.Used at the statement direct data element Circuit Miscellaneous Attribute 18."
        /// </summary>
        public const string FdCircuitMisc19 = "Circuit_Misc_19";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_20
        /// Circuit.Element Miscellaneous Field 19.Used at the statement direct data element Circuit Miscellaneous Attribute 19.
        /// Circuit.Element Miscellaneous Field 19.Used at the statement direct data element Circuit Miscellaneous Attribute 19."
        /// </summary>
        public const string FdCircuitMisc20 = "Circuit_Misc_20";
		
        /// <summary>
        /// datamodelname:Notes
        /// Notes column. Used to capture exogenous notes about Account. These notes will be contained within the back end circuit data, but not within the retail circuit data.
        /// Notes column. Used to capture exogenous notes about Account. These notes will be contained within the back end circuit data, but not within the retail circuit data."
        /// </summary>
        public const string FdNotes = "Notes";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_21
        /// Circuit.Element Miscellaneous Field 21.Used at the statement direct data element Circuit Miscellaneous Attribute 21.
        /// Circuit.Element Miscellaneous Field 21.Used at the statement direct data element Circuit Miscellaneous Attribute 21."
        /// </summary>
        public const string FdCircuitMisc21 = "Circuit_Misc_21";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_22
        /// Circuit.Element Miscellaneous Field 22.Used at the statement direct data element Circuit Miscellaneous Attribute 22.
        /// Circuit.Element Miscellaneous Field 22.Used at the statement direct data element Circuit Miscellaneous Attribute 22."
        /// </summary>
        public const string FdCircuitMisc22 = "Circuit_Misc_22";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_23
        /// Circuit.Element Miscellaneous Field 23.Used at the statement direct data element Circuit Miscellaneous Attribute 23.
        /// Circuit.Element Miscellaneous Field 23.Used at the statement direct data element Circuit Miscellaneous Attribute 23."
        /// </summary>
        public const string FdCircuitMisc23 = "Circuit_Misc_23";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_24
        /// Circuit.Element Miscellaneous Field 24.Used at the statement direct data element Circuit Miscellaneous Attribute 24.
        /// Circuit.Element Miscellaneous Field 24.Used at the statement direct data element Circuit Miscellaneous Attribute 24."
        /// </summary>
        public const string FdCircuitMisc24 = "Circuit_Misc_24";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_25
        /// Circuit.Element Miscellaneous Field 25.Used at the statement direct data element Circuit Miscellaneous Attribute 25.
        /// Circuit.Element Miscellaneous Field 25.Used at the statement direct data element Circuit Miscellaneous Attribute 25."
        /// </summary>
        public const string FdCircuitMisc25 = "Circuit_Misc_25";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_26
        /// Circuit.Element Miscellaneous Field 26.Used at the statement direct data element Circuit Miscellaneous Attribute 26.
        /// Circuit.Element Miscellaneous Field 26.Used at the statement direct data element Circuit Miscellaneous Attribute 26."
        /// </summary>
        public const string FdCircuitMisc26 = "Circuit_Misc_26";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_27
        /// Circuit.Element Miscellaneous Field 27.Used at the statement direct data element Circuit Miscellaneous Attribute 27.
        /// Circuit.Element Miscellaneous Field 27.Used at the statement direct data element Circuit Miscellaneous Attribute 27."
        /// </summary>
        public const string FdCircuitMisc27 = "Circuit_Misc_27";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_28
        /// Circuit.Element Miscellaneous Field 28.Used at the statement direct data element Circuit Miscellaneous Attribute 28.
        /// Circuit.Element Miscellaneous Field 28.Used at the statement direct data element Circuit Miscellaneous Attribute 28."
        /// </summary>
        public const string FdCircuitMisc28 = "Circuit_Misc_28";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_29
        /// Circuit.Element Miscellaneous Field 29.Used at the statement direct data element Circuit Miscellaneous Attribute 29.
        /// Circuit.Element Miscellaneous Field 29.Used at the statement direct data element Circuit Miscellaneous Attribute 29."
        /// </summary>
        public const string FdCircuitMisc29 = "Circuit_Misc_29";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_30
        /// Circuit.Element Miscellaneous Field 30.Used at the statement direct data element Circuit Miscellaneous Attribute 30.
        /// Circuit.Element Miscellaneous Field 30.Used at the statement direct data element Circuit Miscellaneous Attribute 30."
        /// </summary>
        public const string FdCircuitMisc30 = "Circuit_Misc_30";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_31
        /// Circuit.Element Miscellaneous Field 31.Used at the statement direct data element Circuit Miscellaneous Attribute 31.
        /// Circuit.Element Miscellaneous Field 31.Used at the statement direct data element Circuit Miscellaneous Attribute 31."
        /// </summary>
        public const string FdCircuitMisc31 = "Circuit_Misc_31";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_32
        /// Circuit.Element Miscellaneous Field 32.Used at the statement direct data element Circuit Miscellaneous Attribute 32.
        /// Circuit.Element Miscellaneous Field 32.Used at the statement direct data element Circuit Miscellaneous Attribute 32."
        /// </summary>
        public const string FdCircuitMisc32 = "Circuit_Misc_32";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_33
        /// Circuit.Element Miscellaneous Field 33.Used at the statement direct data element Circuit Miscellaneous Attribute 33.
        /// Circuit.Element Miscellaneous Field 33.Used at the statement direct data element Circuit Miscellaneous Attribute 33."
        /// </summary>
        public const string FdCircuitMisc33 = "Circuit_Misc_33";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_34
        /// Circuit.Element Miscellaneous Field 34.Used at the statement direct data element Circuit Miscellaneous Attribute 34.
        /// Circuit.Element Miscellaneous Field 34.Used at the statement direct data element Circuit Miscellaneous Attribute 34."
        /// </summary>
        public const string FdCircuitMisc34 = "Circuit_Misc_34";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_35
        /// Circuit.Element Miscellaneous Field 35.Used at the statement direct data element Circuit Miscellaneous Attribute 35.
        /// Circuit.Element Miscellaneous Field 35.Used at the statement direct data element Circuit Miscellaneous Attribute 35."
        /// </summary>
        public const string FdCircuitMisc35 = "Circuit_Misc_35";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_36
        /// Circuit.Element Miscellaneous Field 36.Used at the statement direct data element Circuit Miscellaneous Attribute 36.
        /// Circuit.Element Miscellaneous Field 36.Used at the statement direct data element Circuit Miscellaneous Attribute 36."
        /// </summary>
        public const string FdCircuitMisc36 = "Circuit_Misc_36";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_37
        /// Circuit.Element Miscellaneous Field 37.Used at the statement direct data element Circuit Miscellaneous Attribute 37.
        /// Circuit.Element Miscellaneous Field 37.Used at the statement direct data element Circuit Miscellaneous Attribute 37."
        /// </summary>
        public const string FdCircuitMisc37 = "Circuit_Misc_37";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_38
        /// Circuit.Element Miscellaneous Field 38.Used at the statement direct data element Circuit Miscellaneous Attribute 38.
        /// Circuit.Element Miscellaneous Field 38.Used at the statement direct data element Circuit Miscellaneous Attribute 38."
        /// </summary>
        public const string FdCircuitMisc38 = "Circuit_Misc_38";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_39
        /// Circuit.Element Miscellaneous Field 39.Used at the statement direct data element Circuit Miscellaneous Attribute 39.
        /// Circuit.Element Miscellaneous Field 39.Used at the statement direct data element Circuit Miscellaneous Attribute 39."
        /// </summary>
        public const string FdCircuitMisc39 = "Circuit_Misc_39";
		
        /// <summary>
        /// datamodelname:Circuit_Misc_40
        /// Circuit.Element Miscellaneous Field 40.Used at the statement direct data element Circuit Miscellaneous Attribute 40.
        /// Circuit.Element Miscellaneous Field 40.Used at the statement direct data element Circuit Miscellaneous Attribute 40."
        /// </summary>
        public const string FdCircuitMisc40 = "Circuit_Misc_40";

		#endregion
		
	}
}
