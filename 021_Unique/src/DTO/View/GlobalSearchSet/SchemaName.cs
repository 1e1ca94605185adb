/*
 * Builds the column names of the GlobalSearchSet table or view on request, either bare or
 * qualified with the table name and a dot. Each Fn method holds one column literal in a local,
 * prefixes it only when its flag is true, and returns it. There is no shared state or required
 * call order: results depend only on the argument. The column literals and the GlobalSearchSet
 * prefix are typed out in each method rather than read from SchemaDef or TableOrViewName, so a
 * rename means editing every copy. The same holds for the matching SchemaDef constant.
 */
namespace Unique.DTO.View.GlobalSearchSet
{
    /// <summary>
    /// Has no fields, so every instance behaves the same. Calls can run in any order, and each call
    /// returns a new result without changing the object.
    /// </summary>
    public class SchemaName
    {
        /// <summary>
        /// Returns the same text as SchemaDef.TableOrViewName. Being a method, its value is read at
        /// run time rather than compiled into callers. The Fn methods below do not call it; each
        /// one repeats the literal itself.
        /// </summary>
        public string TableOrViewName()
        {
            return "GlobalSearchSet";
        }

        /// <summary>
        /// With the default false it returns GUID. With true it returns GlobalSearchSet.GUID,
        /// formed by putting the table name and a dot in front of the bare name.
        /// </summary>
        public string FnGUID(bool includeTableName = false)
        {
            // fd starts as the bare column name and is replaced only in the qualified branch. The
            // false path therefore returns the literal unchanged.
            string fd = "GUID";
            if(includeTableName)
            {
                // Plain concatenation with a dot; no quoting or bracket delimiters are added. The
                // result is exactly table name, dot, column name, and a caller needing delimited
                // identifiers must add them.
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// Returns SolrCategory when the flag is false and GlobalSearchSet.SolrCategory when it is
        /// true.
        /// </summary>
        public string FnSolrCategory(bool includeTableName = false)
        {
            string fd = "SolrCategory";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// Follows the same two-way pattern, for example FnSiteGUID(true) giving
        /// GlobalSearchSet.SiteGUID.
        /// </summary>
        public string FnSiteGUID(bool includeTableName = false)
        {
            string fd = "SiteGUID";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSwitchGUID(bool includeTableName = false)
        {
            string fd = "SwitchGUID";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnOrganizationGUID(bool includeTableName = false)
        {
            string fd = "OrganizationGUID";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSubscriberGUID(bool includeTableName = false)
        {
            string fd = "SubscriberGUID";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// Keeps the Guid casing of its column, so the result is TCOGuid or
        /// GlobalSearchSet.TCOGuid, not TCOGUID.
        /// </summary>
        public string FnTCOGuid(bool includeTableName = false)
        {
            string fd = "TCOGuid";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSetTemplateGUID(bool includeTableName = false)
        {
            string fd = "SetTemplateGUID";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSetTypeGUID(bool includeTableName = false)
        {
            string fd = "SetTypeGUID";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// This is the last of the GUID columns; from here the literals begin with
        /// PrimarySearchField or SecondarySearchField.
        /// </summary>
        public string FnFeatureKeyMapGUID(bool includeTableName = false)
        {
            string fd = "FeatureKeyMapGUID";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// This is the only method returning a PrimarySearchField name. With true it gives
        /// GlobalSearchSet.PrimarySearchField_Directory_Number.
        /// </summary>
        public string FnPrimarySearchFieldDirectoryNumber(bool includeTableName = false)
        {
            string fd = "PrimarySearchField_Directory_Number";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// Every method from here to the end returns a name starting SecondarySearchField_. The
        /// qualified form only puts GlobalSearchSet. in front, leaving the underscores untouched.
        /// </summary>
        public string FnSecondarySearchFieldPortName(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Port_Name";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetNameInSwitch(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Name_In_Switch";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// The literal is SecondarySearchField_PortDescription, with no underscore inside
        /// PortDescription. It must stay exactly as the column is named.
        /// </summary>
        public string FnSecondarySearchFieldPortDescription(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_PortDescription";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldJobDescription(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Job_Description";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldContactPhoneNumber(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Contact_Phone_Number";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// Same logic as the others: bare SecondarySearchField_Key_Word, or
        /// GlobalSearchSet.SecondarySearchField_Key_Word when qualified.
        /// </summary>
        public string FnSecondarySearchFieldKeyWord(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Key_Word";
            if (includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldPublicDisplayName(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Public_Display_Name";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldAltNumber(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Alt_Number";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldOfficeSymbol(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Office_Symbol";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldPrivateDisplayName(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Private_Display_Name";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldLongDisplayName(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Long_Display_Name";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldPersonnel(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Personnel";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// With 28 characters after SecondarySearchField_, this is among the longer names; the
        /// qualified form adds 16 more characters for GlobalSearchSet. in front.
        /// </summary>
        public string FnSecondarySearchFieldTroubleRestorationPriority(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Trouble_Restoration_Priority";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// This begins a run of twenty methods, SetMisc1 to SetMisc20, that differ only in the
        /// trailing number. For example, FnSecondarySearchFieldSetMisc12(true) returns
        /// GlobalSearchSet.SecondarySearchField_Set_Misc_12.
        /// </summary>
        public string FnSecondarySearchFieldSetMisc1(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_1";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc2(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_2";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc3(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_3";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc4(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_4";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc5(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_5";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc6(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_6";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc7(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_7";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc8(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_8";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc9(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_9";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// The number in the literal has no padding, so Set_Misc_10 sorts before Set_Misc_2 under
        /// plain string ordering.
        /// </summary>
        public string FnSecondarySearchFieldSetMisc10(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_10";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc11(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_11";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc12(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_12";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc13(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_13";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc14(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_14";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc15(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_15";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc16(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_16";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc17(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_17";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc18(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_18";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetMisc19(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_19";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// This is the last method of the Set_Misc run. A twenty-first column would need both a new
        /// method here and a new constant in SchemaDef.
        /// </summary>
        public string FnSecondarySearchFieldSetMisc20(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Misc_20";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// This begins a run of ten methods, DirectoryMisc1 to DirectoryMisc10, built the same way
        /// as the Set_Misc run.
        /// </summary>
        public string FnSecondarySearchFieldDirectoryMisc1(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Directory_Misc_1";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldDirectoryMisc2(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Directory_Misc_2";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldDirectoryMisc3(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Directory_Misc_3";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldDirectoryMisc4(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Directory_Misc_4";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldDirectoryMisc5(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Directory_Misc_5";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldDirectoryMisc6(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Directory_Misc_6";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldDirectoryMisc7(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Directory_Misc_7";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldDirectoryMisc8(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Directory_Misc_8";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldDirectoryMisc9(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Directory_Misc_9";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// Its bare result, SecondarySearchField_Directory_Misc_10, starts with the full text
        /// returned by FnSecondarySearchFieldDirectoryMisc1. Matching on a prefix would therefore
        /// not tell the two apart.
        /// </summary>
        public string FnSecondarySearchFieldDirectoryMisc10(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Directory_Misc_10";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// Returns SecondarySearchField_Site with no _Name suffix, unlike the switch and
        /// organization methods that follow.
        /// </summary>
        public string FnSecondarySearchFieldSite(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Site";
            if (includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// Gives SecondarySearchField_Switch_Name, or
        /// GlobalSearchSet.SecondarySearchField_Switch_Name when qualified.
        /// </summary>
        public string FnSecondarySearchFieldSwitchName(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Switch_Name";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldOrganizationName(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Organization_Name";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// The first-name and last-name columns are separate, so each has its own method and no
        /// combined name is produced here.
        /// </summary>
        public string FnSecondarySearchFieldFirstName(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_First_Name";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldLastName(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Last_Name";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// The bare name is 52 characters; the qualified name is 68, because GlobalSearchSet. adds
        /// 16.
        /// </summary>
        public string FnSecondarySearchFieldTelephoneControlOfficerGroup(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Telephone_Control_Officer_Group";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldTemplateName(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Template_Name";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        public string FnSecondarySearchFieldSetTypeName(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Set_Type_Name";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// Returns SecondarySearchField_Feature_Key_Map. It is distinct from the FeatureKeyMapGUID
        /// name returned by FnFeatureKeyMapGUID.
        /// </summary>
        public string FnSecondarySearchFieldFeatureKeyMap(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Feature_Key_Map";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// Returns the longest name in the class. The bare form
        /// SecondarySearchField_Multiple_Appearance_Directory_Numbers is 58 characters, and the
        /// qualified form is 74.
        /// </summary>
        public string FnSecondarySearchFieldMultipleAppearanceDirectoryNumbers(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Multiple_Appearance_Directory_Numbers";
            if(includeTableName)
            {
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }

        /// <summary>
        /// This is the last column method. A new column needs a method here in the same form and a
        /// matching constant in SchemaDef.
        /// </summary>
        public string FnSecondarySearchFieldButtonFeatures(bool includeTableName = false)
        {
            string fd = "SecondarySearchField_Button_Features";
            if(includeTableName)
            {
                // Like every qualified branch, this concatenates rather than calling
                // TableOrViewName. Renaming the table or view therefore means editing this literal
                // in each method.
                fd = "GlobalSearchSet." + fd;
            }
            return fd;
        }
    }
}
