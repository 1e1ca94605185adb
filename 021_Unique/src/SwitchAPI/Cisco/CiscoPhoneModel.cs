/*
 * Keeps per-switch, two-way caches between phone model or phone template names and their GUIDs,
 * backed by database tables. The generic base holds a name-to-GUID map and a GUID-to-name map,
 * each keyed by switch GUID; subclasses supply how rows are loaded, which fields hold the switch,
 * name and GUID, and how a new row is saved. LoadAllExisting rebuilds both caches from the
 * database. SaveToConcreteTable adds a name, creating and saving a row with a fresh GUID when the
 * name is not yet cached. NameToGuid and GuidToName read only the caches, while the static Try
 * methods query the table directly.
 */
using System;
using System.Collections.Generic;
using Unique.Lib.Model.Display;
using Unique.Utilities;

namespace Unique.SwitchAPI.Cisco
{
    public abstract class CiscoPhoneModelTemplateConverterBase<T>
    {
        /// <summary>
        /// Outer key is the switch GUID; the inner map goes from name to GUID.
        /// </summary>
        protected Dictionary<Guid, Dictionary<String, Guid>> LookupDictionary = new Dictionary<Guid, Dictionary<string, Guid>>();
        /// <summary>
        /// Mirror of LookupDictionary, from GUID back to name, kept in step by
        /// AddRecordToReverseLookupDictionary.
        /// </summary>
        protected Dictionary<Guid, Dictionary<Guid, String>> ReverseLookupDictionary = new Dictionary<Guid, Dictionary<Guid, string>>();
        /// <summary>
        /// Set when a subclass loads a single switch, and used as the switch key when callers pass
        /// no switch GUID.
        /// </summary>
        protected Guid _SingleSwitchGuid = Guid.Empty;
        
        protected abstract List<T> LoadExistingRecordsInDb(Guid? switchGuid = null);        
        protected abstract Guid GetSwitchGuid(T Record);
        protected abstract string GetTemplateOrModelName(T Record);
        protected abstract Guid GetTemplateOrModelGuid(T Record);
        
        public abstract string ConcreteTableName{ get; }

        internal abstract void SaveNewRecordToDb(Guid switchGuid, string modelOrTemplateName, Guid modelOrTemplateGuid);

        /// <summary>
        /// A name not yet cached for the switch is added, and first saved to the database with a
        /// new GUID when saveToDb is set. An existing name with an empty GUID returns the cached
        /// GUID, so calling SaveToConcreteTable twice with the same name saves only once. An
        /// existing name with a non-empty GUID throws, which happens when the database holds two
        /// rows with the same name for one switch.
        /// </summary>
        private Guid AddRecordToLookupDictionary(Guid switchGuid, string modelOrTemplateName, Guid modelOrTemplateGuid, bool saveToDb = false)
        {
            bool dictionaryUpdated = false;
            Dictionary<String, Guid> templateOrModelDictionary;
            if (LookupDictionary.ContainsKey(switchGuid))
            {
                templateOrModelDictionary = LookupDictionary[switchGuid];
            }
            else
            {
                templateOrModelDictionary = new Dictionary<string, Guid>();
                dictionaryUpdated = true;
            }

            if (templateOrModelDictionary.ContainsKey(modelOrTemplateName) == false)
            {
                if (saveToDb)
                {
                    if (modelOrTemplateGuid == Guid.Empty) modelOrTemplateGuid = Guid.NewGuid();
                    SaveNewRecordToDb(switchGuid, modelOrTemplateName, modelOrTemplateGuid);
                }
                templateOrModelDictionary[modelOrTemplateName] = modelOrTemplateGuid;
                dictionaryUpdated = true;
            }
            else
            {
                //Trying to add a new template name and guid to the dictionary where the name is already there with a non-empty guid.
                if (modelOrTemplateGuid != Guid.Empty)
                {
                    throw new UniqueException("Error saving " + modelOrTemplateName + " to the " + ConcreteTableName + " table.  Please contact Brightline Telecom Group for more details."); 
                }
                    
            }   
            // A newly created inner map must be attached to the outer map, or the entry would be
            // lost.
            if (dictionaryUpdated)
            {
                LookupDictionary[switchGuid] = templateOrModelDictionary;
            }
            
            // Uses the GUID actually stored under the name, so the reverse map agrees with the
            // forward map even when the name was already present.
            AddRecordToReverseLookupDictionary(switchGuid, modelOrTemplateName, templateOrModelDictionary[modelOrTemplateName]);
            
            return templateOrModelDictionary[modelOrTemplateName];
        }

        private void AddRecordToReverseLookupDictionary(Guid switchGuid, string modelOrTemplateName, Guid modelOrTemplateGuid)
        {
            Dictionary<Guid, String> templateOrModelDictionary;
            if (ReverseLookupDictionary.ContainsKey(switchGuid))
            {
                templateOrModelDictionary = ReverseLookupDictionary[switchGuid];
            }
            else
            {
                templateOrModelDictionary = new Dictionary<Guid, string>();
            }
            templateOrModelDictionary[modelOrTemplateGuid] = modelOrTemplateName;
            ReverseLookupDictionary[switchGuid] = templateOrModelDictionary;
        }

        /// <summary>
        /// Both maps are replaced before loading, so entries from an earlier load do not survive. A
        /// null switch GUID loads rows for every switch.
        /// </summary>
        public void LoadAllExisting(Guid? switchGuid = null)
        {
            LookupDictionary = new Dictionary<Guid, Dictionary<string, Guid>>();
            ReverseLookupDictionary = new Dictionary<Guid, Dictionary<Guid, string>>();
            List<T> templateOrModelList = LoadExistingRecordsInDb(switchGuid);
            foreach(T tidBit in templateOrModelList)
            {                
                AddRecordToLookupDictionary(GetSwitchGuid(tidBit), GetTemplateOrModelName(tidBit), GetTemplateOrModelGuid(tidBit));
            }
        }

        public Guid SaveToConcreteTable(string phoneTempOrModelName, Guid switchGuid)
        {
            Guid savedGuid = AddRecordToLookupDictionary(switchGuid, phoneTempOrModelName, Guid.Empty, true);
            return savedGuid;
        }        

        /// <summary>
        /// Returns Guid.Empty when no switch key can be found or the name is not cached for that
        /// switch.
        /// </summary>
        public Guid NameToGuid(String phoneTemplateOrModelName, Guid? switchGuid = null)
        {
            Guid switchGuidKey = GetSwitchGuidKey(switchGuid);
            
            if (switchGuidKey != Guid.Empty)
            {
                if (LookupDictionary.ContainsKey(switchGuidKey) && LookupDictionary[switchGuidKey].ContainsKey(phoneTemplateOrModelName))
                {
                    return LookupDictionary[switchGuidKey][phoneTemplateOrModelName];
                }
            }
            return Guid.Empty;
        }
      
        /// <summary>
        /// Returns String.Empty for a null GUID, a missing switch key, or a GUID not cached for
        /// that switch.
        /// </summary>
        public string GuidToName(Guid? phoneTemplateOrModelGuid, Guid? switchGuid = null)
        {
            Guid switchGuidKey = GetSwitchGuidKey(switchGuid);
            if (phoneTemplateOrModelGuid != null && switchGuidKey != Guid.Empty)
            {
                if (ReverseLookupDictionary.ContainsKey(switchGuidKey) && ReverseLookupDictionary[switchGuidKey].ContainsKey(phoneTemplateOrModelGuid.Value))
                {
                    return ReverseLookupDictionary[switchGuidKey][phoneTemplateOrModelGuid.Value];
                }
            }
            return String.Empty;            
        }

        /// <summary>
        /// An explicit switch GUID wins; otherwise the single-switch GUID from the last per-switch
        /// load is used. Guid.Empty is returned when neither exists, and the lookups treat that as
        /// not found.
        /// </summary>
        private Guid GetSwitchGuidKey(Guid? switchGuid)
        {
            //Hack to get around issue when this is called from clients
            if (switchGuid == null && _SingleSwitchGuid != Guid.Empty)
            {
                return _SingleSwitchGuid;
            }
            else if (switchGuid != null)
            {
                return switchGuid.Value;
            }
            return Guid.Empty;
        }

    }

    public class CiscoPhoneModelConverter : CiscoPhoneModelTemplateConverterBase<CiscoPhoneModel>
    {
        public override string ConcreteTableName => "CiscoPhoneModel";
        
        protected override Guid GetSwitchGuid(CiscoPhoneModel phoneModelRecord)
        {
            return phoneModelRecord.SwitchGuid;
            
        }

        protected override Guid GetTemplateOrModelGuid(CiscoPhoneModel phoneModelRecord)
        {
            return phoneModelRecord.GUID;
        }

        protected override string GetTemplateOrModelName(CiscoPhoneModel phoneModelRecord)
        {
            return phoneModelRecord.Phone_Model_Name;
        }

        protected override List<CiscoPhoneModel> LoadExistingRecordsInDb(Guid? switchGuid = null)
        {
            if (switchGuid != null)
            {
                _SingleSwitchGuid = switchGuid.Value;
                return CairsSqlServerDB.Record<CiscoPhoneModel>.Fetch("WHERE SwitchGuid=@0", switchGuid);
            }
            // "WHERE 1=1" applies no filter and fetches every phone model row.
            return CairsSqlServerDB.Record<CiscoPhoneModel>.Fetch("WHERE 1=1");
            
        }

        /// <summary>
        /// The row is saved at once; the cache is updated by the caller,
        /// AddRecordToLookupDictionary.
        /// </summary>
        internal override void SaveNewRecordToDb(Guid switchGuid, string modelOrTemplateName, Guid modelOrTemplateGuid)
        {
            CiscoPhoneModel phoneModel = new CiscoPhoneModel
            {
                GUID = modelOrTemplateGuid,
                SwitchGuid = switchGuid,
                Phone_Model_Name = modelOrTemplateName
            };            
            phoneModel.Save();
        }

        /// <summary>
        /// Queries the table directly, skipping the cache, and returns null when no row matches the
        /// name and switch.
        /// </summary>
        public static Guid? TryPhoneModelNameToGuid(String modelName, Guid switchGuid)
        {
            var cairsPhoneModel = CairsSqlServerDB.Record<CiscoPhoneModel>.FirstOrDefault("WHERE Phone_Model_Name=@0 AND SwitchGuid=@1", modelName, switchGuid);
            if (cairsPhoneModel != null)
            {
                return cairsPhoneModel.GUID;
            }
            return null;
        }

        /// <summary>
        /// Returns String.Empty when no row has that GUID.
        /// </summary>
        public static String TryPhoneModelGuidToName(Guid phoneModelGuid)
        {
            var cairsPhoneModel = CairsSqlServerDB.Record<CiscoPhoneModel>.FirstOrDefault("WHERE GUID=@0", phoneModelGuid);
            if (cairsPhoneModel != null)
            {
                return cairsPhoneModel.Phone_Model_Name;
            }
            return String.Empty;
        }
    }



    public class CiscoPhoneTemplateConverter : CiscoPhoneModelTemplateConverterBase<CiscoPhoneTemplate>
    {
        public override string ConcreteTableName => "CiscoPhoneTemplate";

        protected override Guid GetSwitchGuid(CiscoPhoneTemplate templateRecord)
        {
            return templateRecord.SwitchGuid;

        }

        protected override Guid GetTemplateOrModelGuid(CiscoPhoneTemplate templateRecord)
        {
            return templateRecord.GUID;
        }

        protected override string GetTemplateOrModelName(CiscoPhoneTemplate templateRecord)
        {
            return templateRecord.Phone_Template_Name;
        }

        protected override List<CiscoPhoneTemplate> LoadExistingRecordsInDb(Guid? switchGuid = null)
        {
            if (switchGuid != null)
            {
                _SingleSwitchGuid = switchGuid.Value;
                return CairsSqlServerDB.Record<CiscoPhoneTemplate>.Fetch("WHERE SwitchGuid=@0", switchGuid);
            }
            // "WHERE 1=1" applies no filter and fetches every template row.
            return CairsSqlServerDB.Record<CiscoPhoneTemplate>.Fetch("WHERE 1=1");

        }

        internal override void SaveNewRecordToDb(Guid switchGuid, string modelOrTemplateName, Guid modelOrTemplateGuid)
        {
            CiscoPhoneTemplate phoneTemplate = new CiscoPhoneTemplate
            {
                GUID = modelOrTemplateGuid,
                SwitchGuid = switchGuid,
                Phone_Template_Name = modelOrTemplateName
            };
            phoneTemplate.Save();
        }

        /// <summary>
        /// Unlike the model version, a missing row returns Guid.Empty rather than null.
        /// </summary>
        public static Guid TryPhoneModelNameToGuid(String templateName, Guid switchGuid)
        {
            var cairsPhoneModel = CairsSqlServerDB.Record<CiscoPhoneTemplate>.FirstOrDefault("WHERE Phone_Template_Name=@0 AND SwitchGuid=@1", templateName, switchGuid);
            if (cairsPhoneModel != null)
            {
                return cairsPhoneModel.GUID;
            }
            return Guid.Empty;
        }
        
        public static String TryPhoneModelGuidToName(Guid phoneTemplateGuid)
        {
            var cairsPhoneModel = CairsSqlServerDB.Record<CiscoPhoneTemplate>.FirstOrDefault("WHERE GUID=@0", phoneTemplateGuid);
            if (cairsPhoneModel != null)
            {
                return cairsPhoneModel.Phone_Template_Name;
            }
            return String.Empty;
        }
   }
}
