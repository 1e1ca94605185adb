/*
 * Names the columns of the SwitchSyncNSetDeviceList view in two forms. SchemaDef holds each column
 * name as a compile-time constant. SchemaName returns the same names from instance methods that
 * can prefix the view name for qualified SQL. Neither class holds state or touches a database:
 * callers read a SchemaDef constant directly, or construct a SchemaName and call a method. Each
 * name is written as a separate literal in both classes, so renaming a column means editing both
 * its Fd constant and the literal in its Fn method.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.SwitchSyncNSetDeviceList
{
    /// <summary>
    /// These are constants rather than static readonly fields, so they can be passed to attributes,
    /// which C# requires to be compile-time constants. Code in another assembly copies the value in
    /// at build time and sees a change only after it is rebuilt.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This is the view name with no schema or brackets. SchemaName.TableOrViewName and every
        /// prefix in the Fn methods repeat this text and must stay equal to it.
        /// </summary>
        public const String TableOrViewName                     = "SwitchSyncNSetDeviceList";

        public const String FdDirectoryLineGUID                 = "DirectoryLineGUID";
        public const String FdNumberPlanListingGUID             = "NumberPlanListingGUID";
        public const String FdSiteGUID                          = "SiteGUID";
        public const String FdSwitchGUID                        = "SwitchGUID";
        /// <summary>
        /// The column is stored as "Port_Name" with an underscore, while the field name drops it.
        /// These values follow the view's spelling, not the C# naming of the fields.
        /// </summary>
        public const String FdPortName                          = "Port_Name";
        public const String FdDirectoryNumber                   = "Directory_Number";
        public const String FdPrimaryDirectoryLineListingGUID   = "PrimaryDirectoryLineListingGUID";
        public const String FdSetGUID                           = "SetGUID";
        public const String FdSetTypeGUID                       = "SetTypeGUID";
        public const String FdSetTemplateGUID                   = "SetTemplateGUID";
        public const String FdSetNameInSwitch                   = "Set_Name_In_Switch";
        public const String FdSetCategory                       = "Set_Category";
        /// <summary>
        /// Identifier columns end in GUID without underscores, while descriptive columns such as
        /// Button_Number use them. Because of this mix, each name must be copied exactly rather
        /// than derived from the field name.
        /// </summary>
        public const String FdButtonNumber                      = "Button_Number";
        public const String FdCallAppearanceNumber              = "Call_Appearance_Number";
        public const String FdLineClassCodeGUID                 = "LineClassCodeGUID";
        public const String FdLCCAccess                         = "LCC_Access";
        public const String FdLCCRestriction                    = "LCC_Restriction";
        public const String FdDataLineClassCodeGUID             = "DataLineClassCodeGUID";
        public const String FdDataLCCAccess                     = "Data_LCC_Access";
        public const String FdDataLCCRestriction                = "Data_LCC_Restriction";
        public const String FdFeatureName                       = "Feature_Name";
        public const String FdManufacturerFeatureName           = "Manufacturer_Feature_Name";
        public const String FdSwitchFeatureText                 = "Switch_Feature_Text";
        public const String FdCategory                          = "Category";
        public const String FdFKMName                           = "FKMName";
        public const String FdCallPickUpGroupName               = "CallPickUp_GroupName";
        public const String FdIntercomGroupName                 = "Intercom_GroupName";
        public const String FdIntercomAddress                   = "Intercom_Address";
        public const String FdCXGRP                             = "CXGRP";
        public const String FdRAX                               = "RAX";
        /// <summary>
        /// This view spells the column "Ring_Type", but the SwitchSyncNSetMain schema spells the
        /// same field "RingType". A name taken from one view's schema therefore cannot be reused
        /// for the other.
        /// </summary>
        public const String FdRingType                          = "Ring_Type";
    }

    /// <summary>
    /// Gives the same column names through methods, so each call can choose between a bare name and
    /// one qualified with the view name. The qualified form is what a query needs when it joins
    /// this view to other tables that share column names such as SiteGUID.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName, but as an instance method, so it is
        /// reached only through a SchemaName object.
        /// </summary>
        public String TableOrViewName() { return "SwitchSyncNSetDeviceList"; }

        /// <summary>
        /// Every Fn method follows this pattern. With the default false it returns the bare column
        /// name; with true it prepends the view name and a dot, so FnDirectoryLineGUID(true) yields
        /// "SwitchSyncNSetDeviceList.DirectoryLineGUID". No brackets or quotes are added around
        /// either part.
        /// </summary>
        public String FnDirectoryLineGUID(bool includeTableName=false) { 
            String x = "DirectoryLineGUID";
            // The prefix is a literal here rather than a read of TableOrViewName, so renaming the
            // view means editing each of these lines too.
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnNumberPlanListingGUID(bool includeTableName=false) { 
            String x = "NumberPlanListingGUID";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnSiteGUID(bool includeTableName=false) { 
            String x = "SiteGUID";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnSwitchGUID(bool includeTableName=false) { 
            String x = "SwitchGUID";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        /// <summary>
        /// Example with the underscore kept: FnPortName() returns "Port_Name" and FnPortName(true)
        /// returns "SwitchSyncNSetDeviceList.Port_Name".
        /// </summary>
        public String FnPortName(bool includeTableName=false) { 
            String x = "Port_Name";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnDirectoryNumber(bool includeTableName=false) { 
            String x = "Directory_Number";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnPrimaryDirectoryLineListingGUID(bool includeTableName=false) { 
            String x = "PrimaryDirectoryLineListingGUID";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnSetGUID(bool includeTableName=false) { 
            String x = "SetGUID";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnSetTypeGUID(bool includeTableName=false) { 
            String x = "SetTypeGUID";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnSetTemplateGUID(bool includeTableName=false) { 
            String x = "SetTemplateGUID";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnSetNameInSwitch(bool includeTableName=false) { 
            String x = "Set_Name_In_Switch";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnSetCategory(bool includeTableName=false) { 
            String x = "Set_Category";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnButtonNumber(bool includeTableName=false) { 
            String x = "Button_Number";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnCallAppearanceNumber(bool includeTableName=false) { 
            String x = "Call_Appearance_Number";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnLineClassCodeGUID(bool includeTableName=false) { 
            String x = "LineClassCodeGUID";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnLCCAccess(bool includeTableName=false) { 
            String x = "LCC_Access";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnLCCRestriction(bool includeTableName=false) { 
            String x = "LCC_Restriction";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnDataLineClassCodeGUID(bool includeTableName=false) { 
            String x = "DataLineClassCodeGUID";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnDataLCCAccess(bool includeTableName=false) { 
            String x = "Data_LCC_Access";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnDataLCCRestriction(bool includeTableName=false) { 
            String x = "Data_LCC_Restriction";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnFeatureName(bool includeTableName=false) { 
            String x = "Feature_Name";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnManufacturerFeatureName(bool includeTableName=false) { 
            String x = "Manufacturer_Feature_Name";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnSwitchFeatureText(bool includeTableName=false) { 
            String x = "Switch_Feature_Text";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        /// <summary>
        /// Returns "Category", which is a different column from the "Set_Category" returned by
        /// FnSetCategory; this view has both.
        /// </summary>
        public String FnCategory(bool includeTableName=false) { 
            String x = "Category";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnFKMName(bool includeTableName=false) { 
            String x = "FKMName";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnCallPickUpGroupName(bool includeTableName=false) { 
            String x = "CallPickUp_GroupName";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnIntercomGroupName(bool includeTableName=false) { 
            String x = "Intercom_GroupName";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnIntercomAddress(bool includeTableName=false) { 
            String x = "Intercom_Address";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        /// <summary>
        /// The column keeps its upper-case spelling after the prefix, so FnCXGRP(true) gives
        /// "SwitchSyncNSetDeviceList.CXGRP".
        /// </summary>
        public String FnCXGRP(bool includeTableName=false) { 
            String x = "CXGRP";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        public String FnRAX(bool includeTableName=false) { 
            String x = "RAX";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

        /// <summary>
        /// Returns "Ring_Type" here, whereas FnRingType in the SwitchSyncNSetMain schema returns
        /// "RingType".
        /// </summary>
        public String FnRingType(bool includeTableName=false) { 
            String x = "Ring_Type";
            if (includeTableName) x="SwitchSyncNSetDeviceList."+x;
            return x ;
        }

    }
}
