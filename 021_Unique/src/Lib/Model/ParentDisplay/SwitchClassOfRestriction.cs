/*
 * Extends the class-of-restriction display model with collections of rows from other tables that
 * point at it. Five collections pair this record's GUID with a column in the target table. Two
 * pair SwitchGUID with SwitchGUID, so they hold rows that share this record's switch rather than
 * rows that refer to the record itself. Each collection is marked Ignore and has no initializer,
 * so it stays null until code elsewhere fills it.
 */
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.ParentDisplay {
    [Unique.Lib.NPoco.ExplicitColumns]
    [Unique.Lib.NPoco.DisplayModel]
    public class SwitchClassOfRestriction:Unique.Lib.Model.Display.SwitchClassOfRestriction{
         /// <summary>
         /// Holds Switch_Line_Class_Code rows whose ClassOfRestrictionGUID equals this record's
         /// GUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "Switch_Line_Class_Code", TargetColumn = "ClassOfRestrictionGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.SwitchLineClassCode> SwitchLineClassCodeRecords { get; set; }
       

         /// <summary>
         /// DirectoryLineProperties is paired three times, through ClassOfRestrictionGUID,
         /// ClassOfRestrictionDataGUID and ClassOfRestrictionVoiceGUID, so one line property row
         /// can land in several of these collections.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "ClassOfRestrictionGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.DirectoryLineProperty> DirectoryLinePropertyRecords { get; set; }
       

         /// <summary>
         /// Same table as the collection above, matched through the data column instead.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "ClassOfRestrictionDataGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.DirectoryLineProperty> DirectoryLineProperty_ClassOfRestrictionData_Records { get; set; }
       

         /// <summary>
         /// Same table again, matched through the voice column.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "DirectoryLineProperties", TargetColumn = "ClassOfRestrictionVoiceGUID")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.DirectoryLineProperty> DirectoryLineProperty_ClassOfRestrictionVoice_Records { get; set; }
       

         /// <summary>
         /// Holds AuthorizationCode rows whose SwitchCORGuid equals this record's GUID.
         /// </summary>
         [Unique.Lib.NPoco.ForeignKey(SourceColumn = "GUID", TargetTable = "AuthorizationCode", TargetColumn = "SwitchCORGuid")]
       [Unique.Lib.NPoco.Ignore]
        public System.Collections.Generic.IEnumerable<Lib.Model.ParentDisplay.AuthorizationCode> AuthorizationCodeRecords { get; set; }
       

         /// <summary>
         /// Keyed on SwitchGUID rather than GUID, so this gathers line class code rows for the same
         /// switch, whatever class of restriction they name.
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
