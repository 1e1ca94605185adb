/*
 * Names the columns of the SwitchSyncNSetMain view. SchemaDef keeps each name as a compile-time
 * constant, and SchemaName returns it from an instance method that can qualify it with the view
 * name. This view's DTOBasic takes its attribute arguments from SchemaDef, so these constants
 * decide which columns the mapped object reads and writes. Unlike SwitchSyncNSetDeviceList, this
 * schema has PortGUID, SetButtonGUID and Card_Type, lacks the feature, pickup and intercom
 * columns, and spells the ring column "RingType".
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.View.SwitchSyncNSetMain
{
    /// <summary>
    /// These constants feed the Column attributes on DTOBasic. Changing a value here changes the
    /// column that property maps to, and the view must then expose a column of that name.
    /// </summary>
    public class SchemaDef
    {
        /// <summary>
        /// This text is also spelled out separately in the TableOrView and TableName attributes on
        /// DTOBasic and in the prefix of each SchemaName method. All of them must stay equal.
        /// </summary>
        public const String TableOrViewName                     = "SwitchSyncNSetMain";

        public const String FdDirectoryLineGUID                 = "DirectoryLineGUID";
        public const String FdNumberPlanListingGUID             = "NumberPlanListingGUID";
        public const String FdSiteGUID                          = "SiteGUID";
        public const String FdSwitchGUID                        = "SwitchGUID";
        public const String FdDirectoryNumber                   = "Directory_Number";
        public const String FdPrimaryDirectoryLineListingGUID   = "PrimaryDirectoryLineListingGUID";
        public const String FdSetGUID                           = "SetGUID";
        public const String FdSetTypeGUID                       = "SetTypeGUID";
        public const String FdSetTemplateGUID                   = "SetTemplateGUID";
        public const String FdSetNameInSwitch                   = "Set_Name_In_Switch";
        public const String FdButtonNumber                      = "Button_Number";
        public const String FdCallAppearanceNumber              = "Call_Appearance_Number";
        public const String FdLineClassCodeGUID                 = "LineClassCodeGUID";
        public const String FdLCCAccess                         = "LCC_Access";
        public const String FdLCCRestriction                    = "LCC_Restriction";
        public const String FdDataLineClassCodeGUID             = "DataLineClassCodeGUID";
        public const String FdDataLCCAccess                     = "Data_LCC_Access";
        public const String FdDataLCCRestriction                = "Data_LCC_Restriction";
        public const String FdFKMName                           = "FKMName";
        public const String FdCXGRP                             = "CXGRP";
        public const String FdRAX                               = "RAX";
        /// <summary>
        /// Written without an underscore, unlike "Ring_Type" in the device list and device button
        /// list views. The RingType property on DTOBasic maps through this value.
        /// </summary>
        public const String FdRingType                          = "RingType";
        public const String FdPortGUID                          = "PortGUID";
        public const String FdSetButtonGUID                     = "SetButtonGUID";
        public const String FdPortName                          = "Port_Name";
        /// <summary>
        /// DTOBasic types Card_Type and Set_Category as Byte?, so the mapped object can only carry
        /// values from 0 to 255 for them.
        /// </summary>
        public const String FdCardType                          = "Card_Type";
        public const String FdSetCategory                       = "Set_Category";
    }

    /// <summary>
    /// Returns the same names as SchemaDef, but each method's optional flag can qualify the name
    /// with "SwitchSyncNSetMain." for queries that name several tables.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Gives the same text as SchemaDef.TableOrViewName, reached only through an instance.
        /// </summary>
        public String TableOrViewName() { return "SwitchSyncNSetMain"; }

        /// <summary>
        /// With includeTableName left false the bare name comes back. With true the view name and a
        /// dot are prepended, so FnDirectoryLineGUID(true) returns
        /// "SwitchSyncNSetMain.DirectoryLineGUID". Every method below has this shape with its own
        /// literal.
        /// </summary>
        public String FnDirectoryLineGUID(bool includeTableName=false) { 
            String x = "DirectoryLineGUID";
            // This prefix literal is separate from TableOrViewName, so it must be edited together
            // with it if the view is renamed.
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnNumberPlanListingGUID(bool includeTableName=false) { 
            String x = "NumberPlanListingGUID";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnSiteGUID(bool includeTableName=false) { 
            String x = "SiteGUID";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnSwitchGUID(bool includeTableName=false) { 
            String x = "SwitchGUID";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnDirectoryNumber(bool includeTableName=false) { 
            String x = "Directory_Number";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnPrimaryDirectoryLineListingGUID(bool includeTableName=false) { 
            String x = "PrimaryDirectoryLineListingGUID";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnSetGUID(bool includeTableName=false) { 
            String x = "SetGUID";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnSetTypeGUID(bool includeTableName=false) { 
            String x = "SetTypeGUID";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnSetTemplateGUID(bool includeTableName=false) { 
            String x = "SetTemplateGUID";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnSetNameInSwitch(bool includeTableName=false) { 
            String x = "Set_Name_In_Switch";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnButtonNumber(bool includeTableName=false) { 
            String x = "Button_Number";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnCallAppearanceNumber(bool includeTableName=false) { 
            String x = "Call_Appearance_Number";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnLineClassCodeGUID(bool includeTableName=false) { 
            String x = "LineClassCodeGUID";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnLCCAccess(bool includeTableName=false) { 
            String x = "LCC_Access";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnLCCRestriction(bool includeTableName=false) { 
            String x = "LCC_Restriction";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnDataLineClassCodeGUID(bool includeTableName=false) { 
            String x = "DataLineClassCodeGUID";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnDataLCCAccess(bool includeTableName=false) { 
            String x = "Data_LCC_Access";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnDataLCCRestriction(bool includeTableName=false) { 
            String x = "Data_LCC_Restriction";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnFKMName(bool includeTableName=false) { 
            String x = "FKMName";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnCXGRP(bool includeTableName=false) { 
            String x = "CXGRP";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnRAX(bool includeTableName=false) { 
            String x = "RAX";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        /// <summary>
        /// Returns "RingType", or "SwitchSyncNSetMain.RingType" when qualified; the matching method
        /// in the device list schema returns "Ring_Type".
        /// </summary>
        public String FnRingType(bool includeTableName=false) { 
            String x = "RingType";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        /// <summary>
        /// PortGUID, SetButtonGUID and CardType have no counterpart in the SwitchSyncNSetDeviceList
        /// schema, so code shared between the two views cannot call these there.
        /// </summary>
        public String FnPortGUID(bool includeTableName=false) { 
            String x = "PortGUID";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnSetButtonGUID(bool includeTableName=false) { 
            String x = "SetButtonGUID";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnPortName(bool includeTableName=false) { 
            String x = "Port_Name";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        public String FnCardType(bool includeTableName=false) { 
            String x = "Card_Type";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

        /// <summary>
        /// FnSetCategory(true) yields "SwitchSyncNSetMain.Set_Category", which is
        /// SchemaDef.FdSetCategory with the prefix added.
        /// </summary>
        public String FnSetCategory(bool includeTableName=false) { 
            String x = "Set_Category";
            if (includeTableName) x="SwitchSyncNSetMain."+x;
            return x ;
        }

    }
}
