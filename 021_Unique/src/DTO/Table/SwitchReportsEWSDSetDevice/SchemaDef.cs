/*
 * Column names for the SwitchReports_EWSD_SetDevice table or view, held as string constants so
 * that query code can name columns without repeating literal text.
 */
using Unique.Lib.NPoco;
 

namespace Unique.DTO.Table.SwitchReportsEWSDSetDevice
{
	public class SchemaDef
	{   

        /// <summary>
        /// The table name and the Fd constants are C# const values, so the compiler copies them
        /// into every assembly that reads them. If a name changes here, those callers must be
        /// rebuilt to pick up the new value.
        /// </summary>
        public const string TableOrViewName = "SwitchReports_EWSD_SetDevice";
        
        #region automatically generated coding        
        /// <summary>
        /// Each Fd constant holds the exact column name; names such as RAX, OPTIONS and CXGRP keep
        /// the column's own spelling and case.
        /// </summary>
        public const string FdSwitchGUID = "SwitchGUID";        
        public const string FdNumber = "Number";        
        public const string FdPort = "Port";        
        public const string FdSetType = "SetType";        
        public const string FdLineClassCodeGUID = "LineClassCodeGUID";        
        public const string FdLCCAccessGUID = "LCCAccessGUID";        
        public const string FdLCCRestrictionGUID = "LCCRestrictionGUID";        
        public const string FdDataLineClassCodeGUID = "DataLineClassCodeGUID";        
        public const string FdDataLCCAccessGUID = "DataLCCAccessGUID";        
        public const string FdDataLCCRestrictionGUID = "DataLCCRestrictionGUID";        
        public const string FdButtonNumber = "ButtonNumber";        
        public const string FdCallAppearanceNumber = "CallAppearanceNumber";        
        public const string FdFeatureKeyMap = "FeatureKeyMap";        
        public const string FdRAX = "RAX";        
        public const string FdRingType = "RingType";        
        public const string FdOPTIONS = "OPTIONS";        
        public const string FdCXGRP = "CXGRP";        
        public const string FdCallPickUpGroup = "CallPickUpGroup";        
        public const string FdIntercomGroup = "IntercomGroup";        
        #endregion
	}
}
