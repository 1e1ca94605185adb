/*
 * Extends the class-of-service display model with collections of rows from other tables that refer
 * to it. Six collections pair this record's GUID with a column in the target table. Two pair
 * SwitchGUID with SwitchGUID, so they hold rows that share the same switch rather than rows that
 * point at this record. Each collection is marked Ignore and has no initializer, so it is null
 * until assigned elsewhere.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchClassOfService:Unique.Lib.Model.Display.SwitchClassOfService{
        /// <summary>
        /// Holds Switch_Line_Class_Code rows whose ClassOfServiceGUID matches this record's GUID.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Switch_Line_Class_Code", TargetColumn = "ClassOfServiceGUID")]
        [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.SwitchLineClassCode> SwitchLineClassCodeRecords { get; set; }


        /// <summary>
        /// DirectoryLineProperties is paired through three columns, ClassOfServiceGUID,
        /// ClassOfServiceDataGUID and ClassOfServiceVoiceGUID, so the same row may appear in more
        /// than one collection.
        /// </summary>
        [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "ClassOfServiceGUID")]
        [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.DirectoryLineProperty> DirectoryLinePropertyRecords { get; set; }
       

         /// <summary>
         /// Same table, matched through the data column.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "ClassOfServiceDataGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.DirectoryLineProperty> DirectoryLineProperty_ClassOfServiceData_Records { get; set; }
       

         /// <summary>
         /// Same table, matched through the voice column.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "ClassOfServiceVoiceGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.DirectoryLineProperty> DirectoryLineProperty_ClassOfServiceVoice_Records { get; set; }
       

         /// <summary>
         /// Holds AuthorizationCode rows whose SwitchCOSGuid matches this record's GUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "AuthorizationCode", TargetColumn = "SwitchCOSGuid")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.AuthorizationCode> AuthorizationCodeRecords { get; set; }
       

         /// <summary>
         /// The element type is the Display class, not the ParentDisplay subclass of the same name.
         /// That association table is also referenced from SwitchHiPathCOSFeature, through
         /// COSFeatureGUID instead of COSGUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "SwitchHiPathCOSFeatureAssociation", TargetColumn = "COSGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.Display.SwitchHiPathCOSFeatureAssociation> SwitchHiPathCOSFeatureAssociationRecords { get; set; }
       

         /// <summary>
         /// Keyed on SwitchGUID rather than GUID, so it collects line class code rows for the whole
         /// switch.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "SwitchGUID", TargetTable = "Switch_Line_Class_Code", TargetColumn = "SwitchGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.SwitchLineClassCode> Switch_SwitchLineClassCode_Switch_Records { get; set; }
       

         /// <summary>
         /// Same SwitchGUID pairing, applied to DirectoryLineProperties.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "SwitchGUID", TargetTable = "DirectoryLineProperties", TargetColumn = "SwitchGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.DirectoryLineProperty> Switch_DirectoryLineProperty_Switch_Records { get; set; }
       

      
        
    }
}
