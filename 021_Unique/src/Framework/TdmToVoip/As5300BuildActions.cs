/*
 * Builds AS5300 association data in two steps. DoTdmToVoipAssociationsForAs5300 reads a
 * TdmToAs5300 project from the model state and wraps its association set, TDM data and VoIP data
 * in an AssociationsProject. It fills the main phone DTO by reflection and one name-to-value
 * dictionary per field group, then returns the whole list as JSON. DoInsertAssociatedDataIntoSet
 * takes that list back and copies each group's values onto a new-phone or existing-phone summary
 * object, through As5300AssociatedList.GetValue and the group's overwrite-field list. The Do*Items
 * methods index the dictionaries by enum member name, and DoNewAs5300Dictionary adds every such
 * name, so a list built here has all the keys they need.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Reflection;
using Unique.DTO.Table.AS5300Phone;
using Unique.Lib.Model.Constant;
using Unique.SwitchAPI.AS5300.DataTransfer;
using Unique.SwitchAPI.AS5300.DataTransfer.Child;
using Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion;
using Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300;
using Unique.Utilities;
using Location = Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300.Location;

namespace Unique.Framework.TdmToVoip
{
    public static class As5300BuildActions
    {
        /// <summary>
        /// Only reads the model state despite the ref parameter. HashTable["TdmToVoipData"] must
        /// hold a TdmToAs5300, or the cast throws InvalidCastException. The result is a JSON string
        /// returned as object.
        /// </summary>
        public static object DoTdmToVoipAssociationsForAs5300(ref ModelState p_modelState)
        {
            TdmToAs5300 project = (TdmToAs5300)p_modelState.HashTable["TdmToVoipData"];
            AssociationsProject associatedFieldsData = new AssociationsProject(project.AssocSet
                , project.TdmData, project.VoipData);

            As5300AssociatedList as5300ItemList = new As5300AssociatedList();
            Dictionary<string, string> errors = new Dictionary<string, string>();
            if (associatedFieldsData != null)
            {
                // The main fields go first and are the only step that parses values, so they are
                // the only source of entries in errors; the group dictionaries below store raw
                // strings.
                DoAs5300MainFields(as5300ItemList.As5300Phone, associatedFieldsData, project.VoipData.SwitchGuid, errors);

				// Each group name doubles as the key GetAs5300EnumType uses to pick an enum, so
				// the keys of Directory_Number become the member names of the Directory_Number
				// enum.
				DoNewAs5300Dictionary(as5300ItemList.Directory_Number
                    , associatedFieldsData
                    , GroupNames.Directory_Number.ToString());
                DoNewAs5300Dictionary(as5300ItemList.Personal_Information
                    , associatedFieldsData
                    , GroupNames.Personal_Information.ToString());
                DoNewAs5300Dictionary(as5300ItemList.Class_Of_Service
                    , associatedFieldsData
                    , GroupNames.Class_Of_Service.ToString());
                DoNewAs5300Dictionary(as5300ItemList.Charge_Information
                    , associatedFieldsData
                    , GroupNames.Charge_Information.ToString());
                DoNewAs5300Dictionary(as5300ItemList.Location
                    , associatedFieldsData
                    , GroupNames.Location.ToString());
                DoNewAs5300Dictionary(as5300ItemList.Other_Information
                    , associatedFieldsData
                    , GroupNames.Other_Information.ToString());
                DoNewAs5300Dictionary(as5300ItemList.Service_Set
                    , associatedFieldsData
                    , GroupNames.Service_Set.ToString());

                // Carries the per-field overwrite choices inside the serialized list, so the
                // insert step still has them after the JSON round trip.
                as5300ItemList.Fields_To_Overwrite =
                    associatedFieldsData.FieldsToOverwriteOnUpdateExisting;
            }
            else
            {
                throw new Exception("Error building the Association Project");
            }

            // ERRORS is only assigned when at least one main field failed; otherwise it keeps
            // whatever the list's default is.
            if (errors.Count > 0)
            {
                as5300ItemList.ERRORS = errors;
            }

            // The insert step deserializes this same As5300AssociatedList type, so property names
            // here must match on both sides.
            string json = JsonConvert.SerializeObject(as5300ItemList);
            return json;
        }

        /// <summary>
        /// For each name in AS5300Phone.Fields except GUID (compared upper-cased), reads the Main_
        /// group value and skips null or empty ones, which leaves those DTO properties at their
        /// defaults. It looks up the property under the name with underscores removed, e.g.
        /// First_Name becomes FirstName, and sets it through SetMainField.
        /// </summary>
        private static void DoAs5300MainFields(
            DTOBasic as5300Dto
            , AssociationsProject ap
            , Guid switchGuid
            , Dictionary<string, string> errors)
        {
            //the main record object starts from the main_as5300 table fields
            foreach (string fieldname in AS5300Phone.Fields)
            {
                //always skip the GUID field 
                if (fieldname.ToUpper() == "GUID")
                    continue;

                //get the value from the ap for this AS5300Phone field
                string valueFromAp = ap.GetFieldValue(GroupNames.Main_.ToString()
                    , fieldname);

                //if null or empty, skip this one 
                if (valueFromAp == null || valueFromAp == string.Empty)
                    continue;

                //otherwise set the value in the object 
                PropertyInfo fieldInfo = as5300Dto.GetType().GetProperty(fieldname.Replace("_", ""));

                // When no property matches the stripped name, fieldInfo is null and SetMainField
                // throws NullReferenceException; that lands here and is recorded under the field
                // name like a parse failure.
                try
                {
                    SetMainField(as5300Dto, fieldInfo, valueFromAp);
                }
                catch (Exception ex)
                {
                    // Keeps the first message for a field name, so a repeated name in Fields
                    // cannot make Dictionary.Add throw.
                    if (!errors.ContainsKey(fieldname))
                    {
                        errors.Add(fieldname, ex.Message);
                    }
                }
            }

            //lastly, give it a Guid and a switch Guid 
            as5300Dto.GUID = Guid.NewGuid();
            // GUID is skipped in the loop, so the fresh Guid above is the only value it gets, and
            // two builds from the same project give different phone GUIDs; SwitchGUID comes from
            // the project's VoIP data.
            as5300Dto.SwitchGUID = switchGuid;
        }

        /// <summary>
        /// Converts the text to the property's type. Guid and Guid? use GuidHelper.ObjectToGuid.
        /// Byte, int, bool and Int16 use Parse, which throws on bad text, e.g. "300" overflows a
        /// byte and "1" is not a bool. Anything else is assigned as the string itself, and SetValue
        /// throws ArgumentException when the property cannot take a string.
        /// </summary>
        private static void SetMainField(DTOBasic as5300Dto, PropertyInfo dtoField, string val)
        {
            if (dtoField.PropertyType == typeof(Guid) 
                || dtoField.PropertyType == typeof(Guid?))
            {
                dtoField.SetValue(as5300Dto, GuidHelper.ObjectToGuid(val));
            }
            else if (dtoField.PropertyType == typeof(byte))
            {
                dtoField.SetValue(as5300Dto, Byte.Parse(val));
            }
            else if (dtoField.PropertyType == typeof(int))
            {
                dtoField.SetValue(as5300Dto, int.Parse(val));
            }
            else if (dtoField.PropertyType == typeof(bool))
            {
                dtoField.SetValue(as5300Dto, bool.Parse(val));
            }
            else if (dtoField.PropertyType == typeof(Int16))
            {
                dtoField.SetValue(as5300Dto, Int16.Parse(val));
            }
            else
            {
                dtoField.SetValue(as5300Dto, val);
            }
        }

        /// <summary>
        /// Writes one entry per member name of the group's enum, overwriting existing keys instead
        /// of throwing on a second call; keys not in the enum are left untouched.
        /// </summary>
        private static void DoNewAs5300Dictionary(Dictionary<string, object> dict
            , AssociationsProject ap
            , string groupName)
        {
            // get the enum type based on the name given 
            Type enumType = GetAs5300EnumType(groupName);

            // get the names of all the fields from the enum 
            string[] fieldNames = Enum.GetNames(enumType);

            // loop through each name, and get the value associated with it 
            foreach (string thisFieldName in fieldNames)
            {
                // Null or empty values are stored anyway, unlike the main fields, so every key
                // exists when the Do*Items methods index the dictionary.
                string val = ap.GetFieldValue(groupName, thisFieldName);
                if (dict.ContainsKey(thisFieldName))
                {
                    dict[thisFieldName] = val;
                }
                else
                {
                    dict.Add(thisFieldName, val);
                }
            }
        }

        /// <summary>
        /// Maps a group name to its enum type. An unknown name returns null, and Enum.GetNames in
        /// DoNewAs5300Dictionary then throws ArgumentNullException.
        /// </summary>
        private static Type GetAs5300EnumType(string groupName)
        {
            if (groupName == GroupNames.Directory_Number.ToString())
                return typeof(Directory_Number);
            else if (groupName == GroupNames.Personal_Information.ToString())
                return typeof(Personal_Information);
            else if (groupName == GroupNames.Class_Of_Service.ToString())
                return typeof(Class_Of_Service);
            else if (groupName == GroupNames.Charge_Information.ToString())
                return typeof(Charge_Information);
            else if (groupName == GroupNames.Location.ToString())
                return typeof(Location);
            else if (groupName == GroupNames.Other_Information.ToString())
                return typeof(Other_Information);
            else if (groupName == GroupNames.Service_Set.ToString())
                return typeof(Service_Set);

            return null; 
        }

        /// <summary>
        /// HashTable["Associations"] holds either the list object itself (when NoSerialize is true)
        /// or something whose ToString is its JSON. The presence of the ExistingData key picks
        /// update over insert. Both paths cast HashTable["SwitchSummaryItems"] to the matching
        /// summary type and return it after filling, or null when it is null.
        /// </summary>
        internal static object DoInsertAssociatedDataIntoSet(ref ModelState ms)
        {
            As5300AssociatedList assocItems;
            // Checking Contains first keeps the bool unboxing from running on a missing entry.
            if(ms.HashTable.Contains("NoSerialize") && (bool)ms.HashTable["NoSerialize"])
            {
                assocItems = (As5300AssociatedList)ms.HashTable["Associations"];
            }
            else
            { 
                assocItems = JsonConvert.DeserializeObject<As5300AssociatedList>(ms.HashTable["Associations"].ToString());

            }

            // Only the key's presence matters; the ExistingData value itself is never read.
            if (ms.HashTable.ContainsKey("ExistingData"))
            {
                return DoExistingSetUpdate((ExistingPhone)ms.HashTable["SwitchSummaryItems"], assocItems);
            }

            return DoNewSetInsert((NewPhone)ms.HashTable["SwitchSummaryItems"], assocItems);

        }

        /// <summary>
        /// The new-set path applies all seven groups, including Service_Set, in the same order the
        /// build step filled them.
        /// </summary>
        private static object DoNewSetInsert(NewPhone lineItems, As5300AssociatedList associatedItems)
        {
            // A null summary returns null before any association is read.
            if (lineItems != null)
            {
                DoDirectoryNumberItems(lineItems.NewDirectory, associatedItems);
                DoPersonalInformationItems(lineItems.PersonalInformation, associatedItems);
                DoClassOfService(lineItems.ClassOfService, associatedItems);
                DoChargeInformation(lineItems.ChargeInfo, associatedItems);
                DoLocation(lineItems.Location, associatedItems);
                DoOtherInformationItems(lineItems.OtherInformation, associatedItems);
                DoServiceSetItems(lineItems.ServiceSet, associatedItems);
            }
            else
            {
                // nothing done;  null object for the exception throw
                return null;
            }
            return lineItems;
        }

        /// <summary>
        /// The existing-set path skips Service_Set and uses the existing-directory variant, so the
        /// service template of an existing set is never changed here.
        /// </summary>
        private static object DoExistingSetUpdate(ExistingPhone lineItems, As5300AssociatedList associatedItems)
        {
            if (lineItems != null)
            {
                DoDirectoryNumberItemsForExisting(lineItems.ExistingDirectory, associatedItems);
                DoPersonalInformationItems(lineItems.PersonalInformation, associatedItems);
                DoClassOfService(lineItems.ClassOfService, associatedItems);
                DoChargeInformation(lineItems.ChargeInfo, associatedItems);
                DoLocation(lineItems.Location, associatedItems);
                DoOtherInformationItems(lineItems.OtherInformation, associatedItems);
            }
            else
            {
                // nothing done;  null object for the exception throw
                return null;
            }
            return lineItems;
        }

        // these need to be different for Existing since it doesn't change the Voip stuff for the existing set in the update mode of conversion
        private static void DoDirectoryNumberItemsForExisting(ExistingDirectory existingDirectory
            , As5300AssociatedList assocItems)
        {
            // Indexing the dictionary throws KeyNotFoundException if the key is missing; lists
            // from DoTdmToVoipAssociationsForAs5300 always carry every Directory_Number name.
            Dictionary<string, object> dict = assocItems.Directory_Number;
            List<string> overwriteFields = assocItems.GetOverwriteFieldsByFieldGroupName(GroupNames.Directory_Number.ToString());

            // GetValue receives the current value, the field name, the associated value and the
            // overwrite list, and its result replaces Value. Convert.ToString turns a null
            // dictionary entry into an empty string.
            existingDirectory.UserDirectoryNumber.Value = assocItems.GetValue(existingDirectory.UserDirectoryNumber.Value
                , Directory_Number.User_Name_Directory_Number.ToString()
                , Convert.ToString(dict[Directory_Number.User_Name_Directory_Number.ToString()])
                , overwriteFields);

            // Same pattern for aliases.
            existingDirectory.Aliases.Value = assocItems.GetValue(existingDirectory.Aliases.Value
                , Directory_Number.Alias.ToString()
                , Convert.ToString(dict[Directory_Number.Alias.ToString()])
                , overwriteFields);

            // Voip_User and meetme pin should never come from the data provided to be applied to the Existing set 
        }

        /// <summary>
        /// The Service_Set group has a single field, which maps onto ServiceTemplate.
        /// </summary>
        private static void DoServiceSetItems(Unique.SwitchAPI.AS5300.DataTransfer.Child.ServiceSet serviceSet
            , As5300AssociatedList assocItems)
        {
            // Only reached on the new-set path.
            Dictionary<string, object> dict = assocItems.Service_Set;
            List<string> overwriteFields = assocItems.GetOverwriteFieldsByFieldGroupName(GroupNames.Service_Set.ToString());

            serviceSet.ServiceTemplate.Value = assocItems.GetValue(serviceSet.ServiceTemplate.Value
                , Service_Set.Service_Set.ToString()
                , Convert.ToString(dict[Service_Set.Service_Set.ToString()])
                , overwriteFields);
        }

        private static void DoOtherInformationItems(Unique.SwitchAPI.AS5300.DataTransfer.Child.OtherInformation otherInformation
            , As5300AssociatedList assocItems)
        {
            Dictionary<string, object> dict = assocItems.Other_Information;
            List<string> overwriteFields = assocItems.GetOverwriteFieldsByFieldGroupName(GroupNames.Other_Information.ToString());

            // The three other-information fields each map one enum member to one property;
            // Time_Zone feeds TimeZone.
            otherInformation.Status.Value = assocItems.GetValue(otherInformation.Status.Value
                , Other_Information.Status.ToString()
                , Convert.ToString(dict[Other_Information.Status.ToString()])
                , overwriteFields);

            otherInformation.TimeZone.Value = assocItems.GetValue(otherInformation.TimeZone.Value
                , Other_Information.Time_Zone.ToString()
                , Convert.ToString(dict[Other_Information.Time_Zone.ToString()])
                , overwriteFields);

            otherInformation.Locale.Value = assocItems.GetValue(otherInformation.Locale.Value
                , Other_Information.Locale.ToString()
                , Convert.ToString(dict[Other_Information.Locale.ToString()])
                , overwriteFields);
        }

        /// <summary>
        /// The Location parameter type is the data-transfer child class, while Location inside the
        /// body is the schema enum brought in by the using alias.
        /// </summary>
        private static void DoLocation(Unique.SwitchAPI.AS5300.DataTransfer.Child.Location location
            , As5300AssociatedList assocItems)
        {
            Dictionary<string, object> dict = assocItems.Location;
            List<string> overwriteFields = assocItems.GetOverwriteFieldsByFieldGroupName(GroupNames.Location.ToString());

            // Location maps to LocationName and Location_Description to LocationDescription.
            location.LocationName.Value = assocItems.GetValue(location.LocationName.Value
                , Location.Location.ToString()
                , Convert.ToString(dict[Location.Location.ToString()])
                , overwriteFields);

            location.LocationDescription.Value = assocItems.GetValue(location.LocationDescription.Value
                , Location.Location_Description.ToString()
                , Convert.ToString(dict[Location.Location_Description.ToString()])
                , overwriteFields);
        }

        /// <summary>
        /// Private and public charge ids map one to one onto the Charge_Information members.
        /// </summary>
        private static void DoChargeInformation(Unique.SwitchAPI.AS5300.DataTransfer.Child.ChargeInfo chargeInfo
            , As5300AssociatedList assocItems)
        {
            Dictionary<string, object> dict = assocItems.Charge_Information;
            List<string> overwriteFields = assocItems.GetOverwriteFieldsByFieldGroupName(GroupNames.Charge_Information.ToString());

            chargeInfo.PrivateChargeId.Value = assocItems.GetValue(chargeInfo.PrivateChargeId.Value
                , Charge_Information.Private_Charge_Id.ToString()
                , Convert.ToString(dict[Charge_Information.Private_Charge_Id.ToString()])
                , overwriteFields);

            chargeInfo.PublicChargeId.Value = assocItems.GetValue(chargeInfo.PublicChargeId.Value
                , Charge_Information.Public_Charge_Id.ToString()
                , Convert.ToString(dict[Charge_Information.Public_Charge_Id.ToString()])
                , overwriteFields);
        }

        private static void DoClassOfService(Unique.SwitchAPI.AS5300.DataTransfer.Child.ClassOfService classOfService
            , As5300AssociatedList assocItems)
        {
            Dictionary<string, object> dict = assocItems.Class_Of_Service;
            List<string> overwriteFields = assocItems.GetOverwriteFieldsByFieldGroupName(GroupNames.Class_Of_Service.ToString());

            // The Class_of_Service member feeds Cos, and Redirect_Class_of_Service feeds
            // RedirectCos.
            classOfService.Cos.Value = assocItems.GetValue(classOfService.Cos.Value
                , Class_Of_Service.Class_of_Service.ToString()
                , Convert.ToString(dict[Class_Of_Service.Class_of_Service.ToString()])
                , overwriteFields);

            classOfService.RedirectCos.Value = assocItems.GetValue(classOfService.RedirectCos.Value
                , Class_Of_Service.Redirect_Class_of_Service.ToString()
                , Convert.ToString(dict[Class_Of_Service.Redirect_Class_of_Service.ToString()])
                , overwriteFields);
        }

        /// <summary>
        /// Applies eight personal fields, each through GetValue with the same overwrite list, so
        /// every field follows its own overwrite setting.
        /// </summary>
        private static void DoPersonalInformationItems(Unique.SwitchAPI.AS5300.DataTransfer.Child.PersonalInformation personalInformation
            , As5300AssociatedList assocItems)
        {
            Dictionary<string, object> dict = assocItems.Personal_Information;
            List<string> overwriteFields = assocItems.GetOverwriteFieldsByFieldGroupName(GroupNames.Personal_Information.ToString());

            // First and last name, then email, then the phone, pager and fax numbers below.
            personalInformation.FirstName.Value = assocItems.GetValue(personalInformation.FirstName.Value
                , Personal_Information.First_Name.ToString()
                , Convert.ToString(dict[Personal_Information.First_Name.ToString()])
                , overwriteFields);

            personalInformation.LastName.Value = assocItems.GetValue(personalInformation.LastName.Value
                , Personal_Information.Last_Name.ToString()
                , Convert.ToString(dict[Personal_Information.Last_Name.ToString()])
                , overwriteFields);

            personalInformation.EMailAddress.Value = assocItems.GetValue(personalInformation.EMailAddress.Value
                , Personal_Information.Email_Address.ToString()
                , Convert.ToString(dict[Personal_Information.Email_Address.ToString()])
                , overwriteFields);

            personalInformation.BusinessPhone.Value = assocItems.GetValue(personalInformation.BusinessPhone.Value
                , Personal_Information.Business_Phone.ToString()
                , Convert.ToString(dict[Personal_Information.Business_Phone.ToString()])
                , overwriteFields);

            personalInformation.HomePhone.Value = assocItems.GetValue(personalInformation.HomePhone.Value
                , Personal_Information.Home_Phone.ToString()
                , Convert.ToString(dict[Personal_Information.Home_Phone.ToString()])
                , overwriteFields);

            personalInformation.CellPhone.Value = assocItems.GetValue(personalInformation.CellPhone.Value
                , Personal_Information.Cell_Phone.ToString()
                , Convert.ToString(dict[Personal_Information.Cell_Phone.ToString()])
                , overwriteFields);

            personalInformation.Pager.Value = assocItems.GetValue(personalInformation.Pager.Value
                , Personal_Information.Pager.ToString()
                , Convert.ToString(dict[Personal_Information.Pager.ToString()])
                , overwriteFields);

            personalInformation.Fax.Value = assocItems.GetValue(personalInformation.Fax.Value
                , Personal_Information.Fax.ToString()
                , Convert.ToString(dict[Personal_Information.Fax.ToString()])
                , overwriteFields);
        }

        /// <summary>
        /// The new-set counterpart of DoDirectoryNumberItemsForExisting, with the same two fields
        /// written to a NewDirectory.
        /// </summary>
        private static void DoDirectoryNumberItems(NewDirectory newDirectory
            , As5300AssociatedList assocItems)
        {
            Dictionary<string, object> dict = assocItems.Directory_Number;
            List<string> overwriteFields = assocItems.GetOverwriteFieldsByFieldGroupName(GroupNames.Directory_Number.ToString());

            // An empty association value still goes through GetValue, which decides what Value
            // becomes.
            newDirectory.UserDirectoryNumber.Value = assocItems.GetValue(newDirectory.UserDirectoryNumber.Value
                , Directory_Number.User_Name_Directory_Number.ToString() 
                , Convert.ToString(dict[Directory_Number.User_Name_Directory_Number.ToString()])
                , overwriteFields);
            newDirectory.Aliases.Value = assocItems.GetValue(newDirectory.Aliases.Value
                , Directory_Number.Alias.ToString()
                , Convert.ToString(dict[Directory_Number.Alias.ToString()])
                , overwriteFields);
        }
    }
}
