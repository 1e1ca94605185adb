/*
 * Holds the StandardSetTemplateCiscoPhone table name and its column names as string constants, so
 * that code can name these columns without repeating the literal text.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;

namespace Unique.DTO.Table.StandardSetTemplateCiscoPhone {
    public class SchemaDef {
        /// <summary>
        /// These are const, so each value is copied into every assembly that compiles against it;
        /// renaming a column means rebuilding all of those callers.
        /// </summary>
        public const String TableOrViewName = "StandardSetTemplateCiscoPhone";
        public const String FdGUID = "GUID";
        public const String FdStandardSetTemplateGUID = "StandardSetTemplateGUID";
        public const String FdPhoneModelName = "Phone_Model_Name";
        public const String FdPhoneTemplateName = "Phone_Template_Name";
        public const String FdDescription = "Description";
        public const String FdDevicePool = "Device_Pool";
        public const String FdDeviceClass = "Device_Class";
        public const String FdCUCMMiscellaneous1 = "CUCM_Miscellaneous_1";
        public const String FdCUCMMiscellaneous2 = "CUCM_Miscellaneous_2";
        public const String FdCUCMMiscellaneous3 = "CUCM_Miscellaneous_3";
        public const String FdCUCMMiscellaneous4 = "CUCM_Miscellaneous_4";
        public const String FdCUCMMiscellaneous5 = "CUCM_Miscellaneous_5";
        public const String FdProtocol = "Protocol";

    }
}
