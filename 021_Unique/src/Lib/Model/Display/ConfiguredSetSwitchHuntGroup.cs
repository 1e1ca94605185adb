/*
 * Maps one row of the ConfiguredSetSwitchHuntGroup table: a switch hunt group and directory
 * number, with an optional switch GUID. Each column setter stores the value and then passes its
 * column name to MarkColumnModified.
 */
using Unique.Lib.NPoco;
using System;
using System.ComponentModel.DataAnnotations;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConfiguredSetSwitchHuntGroup")]
    [ExplicitColumns]
    [DisplayModel]
    public class ConfiguredSetSwitchHuntGroup : CairsDBRecord<ConfiguredSetSwitchHuntGroup>
    {
        private Guid _guid;
        [Column]
        public Guid GUID {
            get {
                return this._guid;
            }
            // The string passed is the property's own name as plain text, so renaming the property
            // means changing this string too.
            set {
                this._guid = value;
                MarkColumnModified("GUID");
            }
        }

        /// <summary>
        /// Nullable, so a row may have no switch.
        /// </summary>
        private Guid? _switchGuid;
        [Column]
        public Guid? SwitchGUID {
            get { return _switchGuid; }
            set { _switchGuid = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _switchHuntgroup;
        [Column]
        public string Switch_Hunt_Group {
            get { return _switchHuntgroup; }
            set { _switchHuntgroup = value; MarkColumnModified("Switch_Hunt_Group"); }
        }

        private string _directoryNumber;
        [Column]
        public string Directory_Number {
            get { return _directoryNumber; }
            set { _directoryNumber = value; MarkColumnModified("Directory_Number"); }
        }

        /// <summary>
        /// The assignment goes through the GUID setter, so every new instance has an id from
        /// Guid.NewGuid and already reports GUID to MarkColumnModified.
        /// </summary>
        public ConfiguredSetSwitchHuntGroup() {
          GUID = Guid.NewGuid();
        }
    }
}
