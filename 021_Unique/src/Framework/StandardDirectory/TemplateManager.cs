/*
 * CreateFromModelState, UpdateFromModelState and DeleteFromModelState each start by taking the set
 * model through GetSetModel, which refuses a model state without a set row. Update and delete also
 * need the set's template GUID from GetTemplateGUID. Each does its database work inside one
 * transaction opened with GetTransaction and completed only after every statement has run.
 * WriteContent copies the set into template rows: buttons first, then each button's features with
 * their parameter values, then device-level features. DeleteContent removes those rows children
 * first so that update can rewrite them. Answer then puts the set model and the template back into
 * the model state.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Newtonsoft.Json;
using Unique.Framework.StandardDirectory.Model;
using Unique.Lib.Model.Display;
using Unique.Utilities;
using Table = Unique.DTO.Table;

namespace Unique.Framework.StandardDirectory
{
    /// <summary>
    /// The standard set template actions (StandardSetTemplate INSERT/UPDATE/DELETE). The client
    /// sends the set it shows ("StandardSetModel", with "Set_Template_Name" for a new template);
    /// the template takes the set's switch type, set type, buttons with their features and
    /// parameter values, and the set's device features. The answer holds the set model, whose
    /// StandardSetTemplateGUID names the template, and the template as JSON under "SetTemplate".
    /// </summary>
    public static partial class TemplateManager
    {
        /// <summary>
        /// Read only by CreateFromModelState; update and delete keep the template's stored name.
        /// </summary>
        public const string TemplateNameKey = "Set_Template_Name";

        public static void CreateFromModelState(ModelState modelState)
        {
            StandardSetModel setModel = GetSetModel(modelState);
            // The name is trimmed before the check, so a name of only spaces is refused.
            string name = StringManip.ObjectToString(modelState.HashTable[TemplateNameKey]).Trim();
            if (string.IsNullOrEmpty(name))
                throw new UniqueException("Please enter a name for the template.");

            // SetChangeBehavior and Disabled are not set here, so the insert below writes the
            // DTO's default values. GetSwitchType may open its own connection, outside the
            // transaction that follows.
            var template = new Table.StandardSetTemplate.DTOBasic
            {
                GUID = Guid.NewGuid(),
                SetTemplateName = name,
                SwitchType = GetSwitchType(setModel),
                SetTypeGUID = setModel.DTO.SetTypeGUID
            };

            using (CairsSqlServerDB db = new CairsSqlServerDB())
            using (var transaction = db.GetTransaction())
            {
                // Names are unique only per switch type, so the same name under another switch
                // type passes. The check runs inside the transaction, before the insert.
                int used = db.ExecuteScalar<int>("SELECT COUNT(*) FROM StandardSetTemplate WHERE Set_Template_Name = @0 AND Switch_Type = @1", name, template.SwitchType);
                if (used > 0)
                    throw new UniqueException("The template name " + name + " is already in use for the current switch type.");
                db.Execute("INSERT INTO StandardSetTemplate (GUID, Set_Template_Name, Switch_Type, SetTypeGUID, Set_Change_Behavior, Disabled) VALUES (@0, @1, @2, @3, @4, @5)",
                    template.GUID, template.SetTemplateName, template.SwitchType, template.SetTypeGUID, template.SetChangeBehavior, template.Disabled);
                SetTemplateModel templateModel = WriteContent(db, template, setModel);
                // An exception anywhere above skips Complete, so the transaction is not committed.
                transaction.Complete();
                // Answer only touches the model state; it runs after Complete.
                Answer(modelState, setModel, templateModel);
            }
        }

        /// <summary>The set's template takes the set's set type, buttons and features in place of its own.</summary>
        public static void UpdateFromModelState(ModelState modelState)
        {
            StandardSetModel setModel = GetSetModel(modelState);
            Guid templateGUID = GetTemplateGUID(setModel);

            using (CairsSqlServerDB db = new CairsSqlServerDB())
            using (var transaction = db.GetTransaction())
            {
                // Loads the stored row so the answer carries the template's name, switch type and
                // flags as saved.
                var template = db.Fetch<Table.StandardSetTemplate.DTOBasic>(
                    "SELECT GUID, Set_Template_Name, Switch_Type, SetTypeGUID, Set_Change_Behavior, Disabled FROM StandardSetTemplate WHERE GUID = @0", templateGUID).FirstOrDefault();
                if (template == null)
                    throw new UniqueException("The set template no longer exists.");
                template.SetTypeGUID = setModel.DTO.SetTypeGUID;
                // Only the set type is updated; name, switch type, change behaviour and Disabled
                // stay as stored.
                db.Execute("UPDATE StandardSetTemplate SET SetTypeGUID = @1 WHERE GUID = @0", templateGUID, template.SetTypeGUID);
                // The content is replaced wholesale. The old buttons, features and parameters go,
                // and WriteContent writes them again with new GUIDs, so template button and
                // feature GUIDs change on every update.
                DeleteContent(db, templateGUID);
                SetTemplateModel templateModel = WriteContent(db, template, setModel);
                transaction.Complete();
                Answer(modelState, setModel, templateModel);
            }
        }

        /// <summary>The template goes with its buttons and features, and every set that used it loses it.</summary>
        public static void DeleteFromModelState(ModelState modelState)
        {
            StandardSetModel setModel = GetSetModel(modelState);
            Guid templateGUID = GetTemplateGUID(setModel);

            using (CairsSqlServerDB db = new CairsSqlServerDB())
            using (var transaction = db.GetTransaction())
            {
                // Sets that use the template are detached first, then the content is removed, then
                // the template row itself. This keeps any remaining row from pointing at a deleted
                // one.
                db.Execute("UPDATE StandardSetDevice SET StandardSetTemplateGUID = NULL WHERE StandardSetTemplateGUID = @0", templateGUID);
                DeleteContent(db, templateGUID);
                db.Execute("DELETE FROM StandardSetTemplate WHERE GUID = @0", templateGUID);
                transaction.Complete();
            }
            // The answer carries the set model and a null template JSON; "GUID" is not written on
            // delete.
            modelState.HashTable[StandardSetModel.ModelKey] = setModel;
            modelState.HashTable[SetTemplateModel.JsonKey] = null;
        }

        private static StandardSetModel GetSetModel(ModelState modelState)
        {
            StandardSetModel setModel = StandardSetModel.GetModel(modelState);
            // Both a missing model and a model without its set row are refused.
            if (setModel?.DTO == null)
                throw new UniqueException("There is no standard set to take the template from.");
            return setModel;
        }

        private static Guid GetTemplateGUID(StandardSetModel setModel)
        {
            // A null template GUID and an empty one are treated the same.
            Guid templateGUID = setModel.DTO.StandardSetTemplateGUID ?? Guid.Empty;
            if (templateGUID == Guid.Empty)
                throw new UniqueException("The set has no template.");
            return templateGUID;
        }

        /// <summary>The switch type of the set's switch (from the switch row the client sent, else from the database).</summary>
        private static byte GetSwitchType(StandardSetModel setModel)
        {
            // The client's switch row is used only when it is the set's own switch. Otherwise, or
            // when none was sent, the type is read from the Switch table.
            if (setModel.SwitchDTO != null && setModel.SwitchDTO.GUID == setModel.DTO.SwitchGUID)
                return setModel.SwitchDTO.SwitchType;
            using (CairsSqlServerDB db = new CairsSqlServerDB())
            {
                return db.ExecuteScalar<byte>("SELECT Switch_Type FROM Switch WHERE GUID = @0", setModel.DTO.SwitchGUID);
            }
        }

        private static void DeleteContent(CairsSqlServerDB db, Guid templateGUID)
        {
            // Parameters go first, selected through their features. Then features go, both button
            // and device ones, since both carry the template GUID. Buttons go last.
            db.Execute("DELETE FROM StandardSetTemplateButtonFeatureParameter WHERE StandardSetTemplateButtonFeatureGUID IN (SELECT GUID FROM StandardSetTemplateButtonFeature WHERE StandardSetTemplateGUID = @0)", templateGUID);
            db.Execute("DELETE FROM StandardSetTemplateButtonFeature WHERE StandardSetTemplateGUID = @0", templateGUID);
            db.Execute("DELETE FROM StandardSetTemplateButton WHERE StandardSetTemplateGUID = @0", templateGUID);
        }

        /// <summary>Writes the set's buttons (those not deleted) with their features, and the set's device features, as the template's.</summary>
        private static SetTemplateModel WriteContent(CairsSqlServerDB db, Table.StandardSetTemplate.DTOBasic template, StandardSetModel setModel)
        {
            var templateModel = new SetTemplateModel { DTO = template };
            // A null button list counts as empty. Null entries, buttons without a row and buttons
            // marked deleted are skipped.
            foreach (ButtonDataModel button in (setModel.ButtonList ?? new List<ButtonDataModel>()).Where(b => b?.DTO != null && !b.IsDeleted))
            {
                // Template buttons get new GUIDs, so they share no ids with the set's
                // StandardButton rows. The button's directory number is not copied.
                var templateButton = new Table.StandardSetTemplateButton.DTOBasic
                {
                    GUID = Guid.NewGuid(),
                    IsPrimary = button.DTO.IsPrimary,
                    ButtonNumber = button.DTO.ButtonNumber,
                    ButtonType = button.DTO.ButtonType,
                    ButtonChannel = button.DTO.ButtonChannel,
                    ExpansionGroupNumber = button.DTO.ExpansionGroupNumber,
                    StandardSetTemplateGUID = template.GUID
                };
                db.Execute("INSERT INTO StandardSetTemplateButton (GUID, Is_Primary, Button_Number, Button_Type, Button_Channel, Expansion_Group_Number, StandardSetTemplateGUID) VALUES (@0, @1, @2, @3, @4, @5, @6)",
                    templateButton.GUID, templateButton.IsPrimary, templateButton.ButtonNumber, templateButton.ButtonType, templateButton.ButtonChannel, templateButton.ExpansionGroupNumber, templateButton.StandardSetTemplateGUID);
                templateModel.Buttons.Add(templateButton);
                // The button's features are written under the new template button's GUID.
                WriteFeatures(db, templateModel, button.FeatureSet, templateButton.GUID);
            }

            // Device features arrive as a JSON string under "StandardFeature" in the set's device
            // detail model. When that value is absent or empty, none are written.
            string deviceFeatures = StringManip.ObjectToString(setModel.DeviceDetailModel?.HashTable["StandardFeature"]);
            // They are written with a null button GUID, which is what separates device features
            // from button features in the template.
            if (!string.IsNullOrEmpty(deviceFeatures))
                WriteFeatures(db, templateModel, JsonConvert.DeserializeObject<FeatureSetDataModel>(deviceFeatures), null);
            return templateModel;
        }

        private static void WriteFeatures(CairsSqlServerDB db, SetTemplateModel templateModel, FeatureSetDataModel featureSet, Guid? templateButtonGUID)
        {
            if (featureSet == null) return;
            // Features that are null, deleted or without a switch feature code are left out.
            // featureSet.Features itself must not be null.
            foreach (FeatureDataModel feature in featureSet.Features.Where(f => f?.DTO != null && !f.IsDeleted && (f.DTO.SwitchFeatureCodeGUID ?? Guid.Empty) != Guid.Empty))
            {
                var templateFeature = new Table.StandardSetTemplateButtonFeature.DTOBasic
                {
                    GUID = Guid.NewGuid(),
                    StandardSetTemplateGUID = templateModel.DTO.GUID,
                    StandardSetTemplateButtonGUID = templateButtonGUID,
                    SwitchFeatureCodeGUID = feature.DTO.SwitchFeatureCodeGUID.Value,
                    SwitchFeatureText = feature.DTO.SwitchFeatureText,
                    FeaturePosition = feature.DTO.FeaturePosition
                };
                db.Execute("INSERT INTO StandardSetTemplateButtonFeature (GUID, StandardSetTemplateGUID, StandardSetTemplateButtonGUID, SwitchFeatureCodeGUID, Switch_Feature_Text, Feature_Position) VALUES (@0, @1, @2, @3, @4, @5)",
                    templateFeature.GUID, templateFeature.StandardSetTemplateGUID, templateFeature.StandardSetTemplateButtonGUID, templateFeature.SwitchFeatureCodeGUID, templateFeature.SwitchFeatureText, templateFeature.FeaturePosition);
                // Only feature rows go into the returned model; parameter values are written to
                // the database but are not added to it.
                templateModel.Features.Add(templateFeature);

                // A parameter with an empty value gets no row.
                foreach (FeatureParameterDataModel parameter in feature.Parameters.Where(p => p?.DTO != null && !string.IsNullOrEmpty(p.DTO.FeatureSettingValue)))
                {
                    db.Execute("INSERT INTO StandardSetTemplateButtonFeatureParameter (GUID, StandardSetTemplateButtonFeatureGUID, SwitchFeatureCodeCustomFieldGUID, Feature_Setting_Value) VALUES (@0, @1, @2, @3)",
                        Guid.NewGuid(), templateFeature.GUID, parameter.DTO.SwitchFeatureCodeCustomFieldGUID, parameter.DTO.FeatureSettingValue);
                }
            }
        }

        private static void Answer(ModelState modelState, StandardSetModel setModel, SetTemplateModel templateModel)
        {
            // Only the in-memory set row gets the template GUID; no StandardSetDevice row is
            // written here.
            setModel.DTO.StandardSetTemplateGUID = templateModel.DTO.GUID;
            modelState.HashTable[StandardSetModel.ModelKey] = setModel;
            // The template goes to the client as JSON, holding its row, buttons and features.
            modelState.HashTable[SetTemplateModel.JsonKey] = JsonConvert.SerializeObject(templateModel);
            modelState.HashTable["GUID"] = templateModel.DTO.GUID;
        }
    }
}
