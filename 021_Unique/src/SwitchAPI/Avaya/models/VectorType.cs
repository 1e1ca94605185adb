using System;
using System.CodeDom.Compiler;
using System.ComponentModel;
using System.Diagnostics;
using System.Xml.Serialization;
namespace Unique.SwitchAPI.Avaya.models
{
        [GeneratedCode("System.Xml", "4.8.3752.0")]
        [Serializable]
        [DebuggerStepThrough]
        [DesignerCategory("code")]
        [XmlType(Namespace="http://xml.avaya.com/sms")]
        public class VectorType : INotifyPropertyChanged {
            
            private string vectorNumberField;
            
            private string vectorNameField;
            
            private string multimediaField;
            
            private string lockField;
            
            private string attendantField;
            
            private string meet_me_ConfField;
            
            private string native_Name_1Field;
            
            private string native_Name_2Field;
            
            private string native_Name_3Field;
            
            private string native_Name_4Field;
            
            private string native_Name_5Field;
            
            private string native_Name_ScriptsField;
            
            private arrayType[] vectorStepField;
            
            private arrayType[] vectorStepCommentField;
            
            private arrayType[] adjunctLinkField;
            
            private arrayType[] announcementExtnField;
            
            private arrayType[] atStepField;
            
            private arrayType[] checkField;
            
            private arrayType[] checkOptionsField;
            
            private arrayType[] checkSkillOrSplitField;
            
            private arrayType[] checkSkillPriorityField;
            
            private arrayType[] checkAvilableAgentsStaffedField;
            
            private arrayType[] checkCallsQueuedField;
            
            private arrayType[] checkExpectedWaitField;
            
            private arrayType[] checkOldestCallWaitField;
            
            private arrayType[] checkWaitImprovedField;
            
            private arrayType[] checkRollingAsaField;
            
            private arrayType[] collectField;
            
            private arrayType[] collectAnnouncementExtField;
            
            private arrayType[] collectAfterAnnouncementField;
            
            private arrayType[] collectAfterAncForCedField;
            
            private arrayType[] collectAfterAncFordigField;
            
            private arrayType[] considerField;
            
            private arrayType[] considerLocationField;
            
            private arrayType[] considerSplitOrSkillField;

            private arrayType[] considerSplitOrSkillPriorityField;

            private arrayType[] considerAdjustByField;

            private arrayType[] converseOnSkillOrSplitField;

            private arrayType[] converseOnSKillOrSplitPriorityField;

            private arrayType[] converseOnData1Field;

            private arrayType[] converseOnData2Field;

            private arrayType[] disconnectAnnmtExtnField;

            private arrayType[] gotoField;
            
            private arrayType[] gotoStepNumberField;

            private arrayType[] gotoNumberField;

            private arrayType[] gotoOptionsField;

            private arrayType[] gotoActiveServerField;

            private arrayType[] gotoAniField;

            private arrayType[] gotoAgentsNumField;

            private arrayType[] gotoCallsQueuedField;

            private arrayType[] gotoCountedCallsVDNField;
            
            private arrayType[] gotoCountedCallsDigitsField;

            private arrayType[] gotoDigitsField;

            private arrayType[] gotoExpectedWaitField;

            private arrayType[] gotoExpectedWaitTimeField;
            
            private arrayType[] gotoExpectedWaitSplitOrSkillField;

            private arrayType[] gotoIfCondField;

            private arrayType[] gotoiidigitsField;

            private arrayType[] gotoInterflowQposField;

            private arrayType[] gotoInterflowQposDigitsField;

            private arrayType[] gotoMediaPortAnyField;

            private arrayType[] gotoMediaPortAnyOperatorField;

            private arrayType[] gotoOldestCallwaitField;

            private arrayType[] gotoOperatorEqualNotEqualField;

            private arrayType[] gotoRollingASAField;

            private arrayType[] gotoRollingASAVDNField;

            private arrayType[] gotoRollingASASplitOrSkillField;

            private arrayType[] gotoRollingASAConditionField;

            private arrayType[] gotoRollingASAAnsSpeedField;

            private arrayType[] gotoTimeOfDayField;

            private arrayType[] gotoTimeOfDayBegHourField;

            private arrayType[] gotoTimeOfDayBegMinField;

            private arrayType[] gotoTimeOfDayWeekDayField;

            private arrayType[] gotoTimeOfDayEndHourField;

            private arrayType[] gotoTimeOfDayEndMinField;

            private arrayType[] gotoWaitImprovedField;

            private arrayType[] gotoSplitOrSkillPriorityField;

            private arrayType[] gotoSplitOrSkillField;

            private arrayType[] gotoConditionField;

            private arrayType[] gotoCondInOrNotField;

            private arrayType[] messagingSplitorSkillField;

            private arrayType[] messagingExtensionField;

            private arrayType[] queueToField;

            private arrayType[] queueToBestAttendantExtField;

            private arrayType[] queueToBestHuntGrpField;

            private arrayType[] queueToSplitOrSkillField;
            
            private arrayType[] queueToPriorityField;

            private arrayType[] routeToField;

            private arrayType[] routeToNumberField;

            private arrayType[] routeToNumberCovField;

            private arrayType[] routeToNumberIfCondField;

            private arrayType[] routeToNumberIfDigitsOrInterflowField;

            private arrayType[] routeToNumberIfDigitField;

            private arrayType[] routeToNumberIfDigitInterflowField;

            private arrayType[] routeToDigitsCovField;

            private arrayType[] setdigitsField;

            private arrayType[] setActionField;

            private arrayType[] setActionValueField;

            private arrayType[] setField;

            private arrayType[] waitTimeSecField;

            private arrayType[] waitTimeUnitField;

            private arrayType[] waitTimeRepeatField;

            private arrayType[] waitTimeListenField;
            
            private arrayType[] textCommentField;

            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
            public string VectorNumber {
                get {
                    return this.vectorNumberField;
                }
                set {
                    this.vectorNumberField = value;
                    this.RaisePropertyChanged("VectorNumber");
                }
            }
            
            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
            public string VectorName {
                get {
                    return this.vectorNameField;
                }
                set {
                    this.vectorNameField = value;
                    this.RaisePropertyChanged("VectorName");
                }
            }
            
            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
            public string Multimedia {
                get {
                    return this.multimediaField;
                }
                set {
                    this.multimediaField = value;
                    this.RaisePropertyChanged("Multimedia");
                }
            }
            
            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
            public string Lock {
                get {
                    return this.lockField;
                }
                set {
                    this.lockField = value;
                    this.RaisePropertyChanged("Lock");
                }
            }
            
            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
            public string Attendant {
                get {
                    return this.attendantField;
                }
                set {
                    this.attendantField = value;
                    this.RaisePropertyChanged("Attendant");
                }
            }
            
            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
            public string Meet_me_Conf {
                get {
                    return this.meet_me_ConfField;
                }
                set {
                    this.meet_me_ConfField = value;
                    this.RaisePropertyChanged("Meet_me_Conf");
                }
            }
            
            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
            public string Native_Name_1 {
                get {
                    return this.native_Name_1Field;
                }
                set {
                    this.native_Name_1Field = value;
                    this.RaisePropertyChanged("Native_Name_1");
                }
            }
            
            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
            public string Native_Name_2 {
                get {
                    return this.native_Name_2Field;
                }
                set {
                    this.native_Name_2Field = value;
                    this.RaisePropertyChanged("Native_Name_2");
                }
            }
            
            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
            public string Native_Name_3 {
                get {
                    return this.native_Name_3Field;
                }
                set {
                    this.native_Name_3Field = value;
                    this.RaisePropertyChanged("Native_Name_3");
                }
            }
            
            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
            public string Native_Name_4 {
                get {
                    return this.native_Name_4Field;
                }
                set {
                    this.native_Name_4Field = value;
                    this.RaisePropertyChanged("Native_Name_4");
                }
            }
            
            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
            public string Native_Name_5 {
                get {
                    return this.native_Name_5Field;
                }
                set {
                    this.native_Name_5Field = value;
                    this.RaisePropertyChanged("Native_Name_5");
                }
            }
            
            [XmlElement(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
            public string Native_Name_Scripts {
                get {
                    return this.native_Name_ScriptsField;
                }
                set {
                    this.native_Name_ScriptsField = value;
                    this.RaisePropertyChanged("Native_Name_Scripts");
                }
            }
            
            [XmlElement("VectorStep", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
            public arrayType[] VectorStep {
                get {
                    return this.vectorStepField;
                }
                set {
                    this.vectorStepField = value;
                    this.RaisePropertyChanged("VectorStep");
                }
            }
            
            [XmlElement("VectorStepComment", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
            public arrayType[] VectorStepComment {
                get {
                    return this.vectorStepCommentField;
                }
                set {
                    this.vectorStepCommentField = value;
                    this.RaisePropertyChanged("VectorStepComment");
                }
            }
            
            [XmlElement("AdjunctLink", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
            public arrayType[] AdjunctLink {
                get {
                    return this.adjunctLinkField;
                }
                set {
                    this.adjunctLinkField = value;
                    this.RaisePropertyChanged("AdjunctLink");
                }
            }
            
            [XmlElement("AnnouncementExtn", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
            public arrayType[] AnnouncementExtn {
                get {
                    return this.announcementExtnField;
                }
                set {
                    this.announcementExtnField = value;
                    this.RaisePropertyChanged("AnnouncementExtn");
                }
            }
            
            [XmlElement("AtStep", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
            public arrayType[] AtStep {
                get {
                    return this.atStepField;
                }
                set {
                    this.atStepField = value;
                    this.RaisePropertyChanged("AtStep");
                }
            }
            
            [XmlElement("Check", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
            public arrayType[] Check {
                get {
                    return this.checkField;
                }
                set {
                    this.checkField = value;
                    this.RaisePropertyChanged("Check");
                }
            }
            
            [XmlElement("CheckOptions", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
            public arrayType[] CheckOptions {
                get {
                    return this.checkOptionsField;
                }
                set {
                    this.checkOptionsField = value;
                    this.RaisePropertyChanged("CheckOptions");
                }
            }
            
            [XmlElement("CheckSkillOrSplit", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
            public arrayType[] CheckSkillOrSplit {
                get {
                    return this.checkSkillOrSplitField;
                }
                set {
                    this.checkSkillOrSplitField = value;
                    this.RaisePropertyChanged("CheckSkillOrSplit");
                }
            }
            
            [XmlElement("CheckSkillPriority", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
            public arrayType[] CheckSkillPriority {
                get {
                    return this.checkSkillPriorityField;
                }
                set {
                    this.checkSkillPriorityField = value;
                    this.RaisePropertyChanged("CheckSkillPriority");
                }
            }
            
            [XmlElement("CheckAvilableAgentsStaffed", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
            public arrayType[] CheckAvilableAgentsStaffed {
                get {
                    return this.checkAvilableAgentsStaffedField;
                }
                set {
                    this.checkAvilableAgentsStaffedField = value;
                    this.RaisePropertyChanged("CheckAvilableAgentsStaffed");
                }
            }
            
            [XmlElement("CheckCallsQueued", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
            public arrayType[] CheckCallsQueued {
                get {
                    return this.checkCallsQueuedField;
                }
                set {
                    this.checkCallsQueuedField = value;
                    this.RaisePropertyChanged("CheckCallsQueued");
                }
            }
            
            [XmlElement("CheckExpectedWait", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
            public arrayType[] CheckExpectedWait {
                get {
                    return this.checkExpectedWaitField;
                }
                set {
                    this.checkExpectedWaitField = value;
                    this.RaisePropertyChanged("CheckExpectedWait");
                }
            }
            
            [XmlElement("CheckOldestCallWait", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
            public arrayType[] CheckOldestCallWait {
                get {
                    return this.checkOldestCallWaitField;
                }
                set {
                    this.checkOldestCallWaitField = value;
                    this.RaisePropertyChanged("CheckOldestCallWait");
                }
            }
            
            [XmlElement("CheckWaitImproved", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=25)]
            public arrayType[] CheckWaitImproved {
                get {
                    return this.checkWaitImprovedField;
                }
                set {
                    this.checkWaitImprovedField = value;
                    this.RaisePropertyChanged("CheckWaitImproved");
                }
            }
            
            [XmlElement("CheckRollingAsa", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=26)]
            public arrayType[] CheckRollingAsa {
                get {
                    return this.checkRollingAsaField;
                }
                set {
                    this.checkRollingAsaField = value;
                    this.RaisePropertyChanged("CheckRollingAsa");
                }
            }
            
            [XmlElement("Collect", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=27)]
            public arrayType[] Collect {
                get {
                    return this.collectField;
                }
                set {
                    this.collectField = value;
                    this.RaisePropertyChanged("Collect");
                }
            }
            
            [XmlElement("CollectAnnouncementExt", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=28)]
            public arrayType[] CollectAnnouncementExt {
                get {
                    return this.collectAnnouncementExtField;
                }
                set {
                    this.collectAnnouncementExtField = value;
                    this.RaisePropertyChanged("CollectAnnouncementExt");
                }
            }
            
            [XmlElement("CollectAfterAnnouncement", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=29)]
            public arrayType[] CollectAfterAnnouncement {
                get {
                    return this.collectAfterAnnouncementField;
                }
                set {
                    this.collectAfterAnnouncementField = value;
                    this.RaisePropertyChanged("CollectAfterAnnouncement");
                }
            }
            
            [XmlElement("CollectAfterAncForCed", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=30)]
            public arrayType[] CollectAfterAncForCed {
                get {
                    return this.collectAfterAncForCedField;
                }
                set {
                    this.collectAfterAncForCedField = value;
                    this.RaisePropertyChanged("CollectAfterAncForCed");
                }
            }
            
            [XmlElement("CollectAfterAncFordig", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=31)]
            public arrayType[] CollectAfterAncFordig {
                get {
                    return this.collectAfterAncFordigField;
                }
                set {
                    this.collectAfterAncFordigField = value;
                    this.RaisePropertyChanged("CollectAfterAncFordig");
                }
            }
            
            [XmlElement("Consider", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=32)]
            public arrayType[] Consider {
                get {
                    return this.considerField;
                }
                set {
                    this.considerField = value;
                    this.RaisePropertyChanged("Consider");
                }
            }
            
            [XmlElement("ConsiderLocation", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=33)]
            public arrayType[] ConsiderLocation {
                get {
                    return this.considerLocationField;
                }
                set {
                    this.considerLocationField = value;
                    this.RaisePropertyChanged("ConsiderLocation");
                }
            }
            
            [XmlElement("ConsiderSplitOrSkill", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=34)]
            public arrayType[] ConsiderSplitOrSkill {
                get {
                    return this.considerSplitOrSkillField;
                }
                set {
                    this.considerSplitOrSkillField = value;
                    this.RaisePropertyChanged("ConsiderSplitOrSkill");
                }
            }
            
            [XmlElement("ConsiderSplitOrSkillPriority", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=35)]
            public arrayType[] ConsiderSplitOrSkillPriority {
                get {
                    return this.considerSplitOrSkillPriorityField;
                }
                set {
                    this.considerSplitOrSkillPriorityField = value;
                    this.RaisePropertyChanged("ConsiderSplitOrSkillPriority");
                }
            }
            
            [XmlElement("ConsiderAdjustBy", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=36)]
            public arrayType[] ConsiderAdjustBy {
                get {
                    return this.considerAdjustByField;
                }
                set {
                    this.considerAdjustByField = value;
                    this.RaisePropertyChanged("ConsiderAdjustBy");
                }
            }
            
            [XmlElement("ConverseOnSkillOrSplit", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=37)]
            public arrayType[] ConverseOnSkillOrSplit {
                get {
                    return this.converseOnSkillOrSplitField;
                }
                set {
                    this.converseOnSkillOrSplitField = value;
                    this.RaisePropertyChanged("ConverseOnSkillOrSplit");
                }
            }
            
            [XmlElement("ConverseOnSKillOrSplitPriority", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=38)]
            public arrayType[] ConverseOnSKillOrSplitPriority {
                get {
                    return this.converseOnSKillOrSplitPriorityField;
                }
                set {
                    this.converseOnSKillOrSplitPriorityField = value;
                    this.RaisePropertyChanged("ConverseOnSKillOrSplitPriority");
                }
            }
            
            [XmlElement("ConverseOnData1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=39)]
            public arrayType[] ConverseOnData1 {
                get {
                    return this.converseOnData1Field;
                }
                set {
                    this.converseOnData1Field = value;
                    this.RaisePropertyChanged("ConverseOnData1");
                }
            }
            
            [XmlElement("ConverseOnData2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=40)]
            public arrayType[] ConverseOnData2 {
                get {
                    return this.converseOnData2Field;
                }
                set {
                    this.converseOnData2Field = value;
                    this.RaisePropertyChanged("ConverseOnData2");
                }
            }
            
            [XmlElement("DisconnectAnnmtExtn", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=41)]
            public arrayType[] DisconnectAnnmtExtn {
                get {
                    return this.disconnectAnnmtExtnField;
                }
                set {
                    this.disconnectAnnmtExtnField = value;
                    this.RaisePropertyChanged("DisconnectAnnmtExtn");
                }
            }
            
            [XmlElement("Goto", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=42)]
            public arrayType[] Goto {
                get {
                    return this.gotoField;
                }
                set {
                    this.gotoField = value;
                    this.RaisePropertyChanged("Goto");
                }
            }
            
            [XmlElement("GotoStepNumber", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=43)]
            public arrayType[] GotoStepNumber {
                get {
                    return this.gotoStepNumberField;
                }
                set {
                    this.gotoStepNumberField = value;
                    this.RaisePropertyChanged("GotoStepNumber");
                }
            }
            
            [XmlElement("GotoNumber", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=44)]
            public arrayType[] GotoNumber {
                get {
                    return this.gotoNumberField;
                }
                set {
                    this.gotoNumberField = value;
                    this.RaisePropertyChanged("GotoNumber");
                }
            }
            
            [XmlElement("GotoOptions", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=45)]
            public arrayType[] GotoOptions {
                get {
                    return this.gotoOptionsField;
                }
                set {
                    this.gotoOptionsField = value;
                    this.RaisePropertyChanged("GotoOptions");
                }
            }
            
            [XmlElement("GotoActiveServer", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=46)]
            public arrayType[] GotoActiveServer {
                get {
                    return this.gotoActiveServerField;
                }
                set {
                    this.gotoActiveServerField = value;
                    this.RaisePropertyChanged("GotoActiveServer");
                }
            }
            
            [XmlElement("GotoAni", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=47)]
            public arrayType[] GotoAni {
                get {
                    return this.gotoAniField;
                }
                set {
                    this.gotoAniField = value;
                    this.RaisePropertyChanged("GotoAni");
                }
            }
            
            [XmlElement("GotoAgentsNum", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=48)]
            public arrayType[] GotoAgentsNum {
                get {
                    return this.gotoAgentsNumField;
                }
                set {
                    this.gotoAgentsNumField = value;
                    this.RaisePropertyChanged("GotoAgentsNum");
                }
            }
            
            [XmlElement("GotoCallsQueued", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=49)]
            public arrayType[] GotoCallsQueued {
                get {
                    return this.gotoCallsQueuedField;
                }
                set {
                    this.gotoCallsQueuedField = value;
                    this.RaisePropertyChanged("GotoCallsQueued");
                }
            }
            
            [XmlElement("GotoCountedCallsVDN", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=50)]
            public arrayType[] GotoCountedCallsVDN {
                get {
                    return this.gotoCountedCallsVDNField;
                }
                set {
                    this.gotoCountedCallsVDNField = value;
                    this.RaisePropertyChanged("GotoCountedCallsVDN");
                }
            }
            
            [XmlElement("GotoCountedCallsDigits", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=51)]
            public arrayType[] GotoCountedCallsDigits {
                get {
                    return this.gotoCountedCallsDigitsField;
                }
                set {
                    this.gotoCountedCallsDigitsField = value;
                    this.RaisePropertyChanged("GotoCountedCallsDigits");
                }
            }
            
            [XmlElement("GotoDigits", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=52)]
            public arrayType[] GotoDigits {
                get {
                    return this.gotoDigitsField;
                }
                set {
                    this.gotoDigitsField = value;
                    this.RaisePropertyChanged("GotoDigits");
                }
            }
            
            [XmlElement("GotoExpectedWait", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=53)]
            public arrayType[] GotoExpectedWait {
                get {
                    return this.gotoExpectedWaitField;
                }
                set {
                    this.gotoExpectedWaitField = value;
                    this.RaisePropertyChanged("GotoExpectedWait");
                }
            }
            
            [XmlElement("GotoExpectedWaitTime", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=54)]
            public arrayType[] GotoExpectedWaitTime {
                get {
                    return this.gotoExpectedWaitTimeField;
                }
                set {
                    this.gotoExpectedWaitTimeField = value;
                    this.RaisePropertyChanged("GotoExpectedWaitTime");
                }
            }
            
            [XmlElement("GotoExpectedWaitSplitOrSkill", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=55)]
            public arrayType[] GotoExpectedWaitSplitOrSkill {
                get {
                    return this.gotoExpectedWaitSplitOrSkillField;
                }
                set {
                    this.gotoExpectedWaitSplitOrSkillField = value;
                    this.RaisePropertyChanged("GotoExpectedWaitSplitOrSkill");
                }
            }
            
            [XmlElement("GotoIfCond", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=56)]
            public arrayType[] GotoIfCond {
                get {
                    return this.gotoIfCondField;
                }
                set {
                    this.gotoIfCondField = value;
                    this.RaisePropertyChanged("GotoIfCond");
                }
            }
            
            [XmlElement("Gotoiidigits", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=57)]
            public arrayType[] Gotoiidigits {
                get {
                    return this.gotoiidigitsField;
                }
                set {
                    this.gotoiidigitsField = value;
                    this.RaisePropertyChanged("Gotoiidigits");
                }
            }
            
            [XmlElement("GotoInterflowQpos", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=58)]
            public arrayType[] GotoInterflowQpos {
                get {
                    return this.gotoInterflowQposField;
                }
                set {
                    this.gotoInterflowQposField = value;
                    this.RaisePropertyChanged("GotoInterflowQpos");
                }
            }
            
            [XmlElement("GotoInterflowQposDigits", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=59)]
            public arrayType[] GotoInterflowQposDigits {
                get {
                    return this.gotoInterflowQposDigitsField;
                }
                set {
                    this.gotoInterflowQposDigitsField = value;
                    this.RaisePropertyChanged("GotoInterflowQposDigits");
                }
            }
            
            [XmlElement("GotoMediaPortAny", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=60)]
            public arrayType[] GotoMediaPortAny {
                get {
                    return this.gotoMediaPortAnyField;
                }
                set {
                    this.gotoMediaPortAnyField = value;
                    this.RaisePropertyChanged("GotoMediaPortAny");
                }
            }
            
            [XmlElement("GotoMediaPortAnyOperator", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=61)]
            public arrayType[] GotoMediaPortAnyOperator {
                get {
                    return this.gotoMediaPortAnyOperatorField;
                }
                set {
                    this.gotoMediaPortAnyOperatorField = value;
                    this.RaisePropertyChanged("GotoMediaPortAnyOperator");
                }
            }
            
            [XmlElement("GotoOldestCallwait", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=62)]
            public arrayType[] GotoOldestCallwait {
                get {
                    return this.gotoOldestCallwaitField;
                }
                set {
                    this.gotoOldestCallwaitField = value;
                    this.RaisePropertyChanged("GotoOldestCallwait");
                }
            }
            
            [XmlElement("GotoOperatorEqualNotEqual", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=63)]
            public arrayType[] GotoOperatorEqualNotEqual {
                get {
                    return this.gotoOperatorEqualNotEqualField;
                }
                set {
                    this.gotoOperatorEqualNotEqualField = value;
                    this.RaisePropertyChanged("GotoOperatorEqualNotEqual");
                }
            }
            
            [XmlElement("GotoRollingASA", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=64)]
            public arrayType[] GotoRollingASA {
                get {
                    return this.gotoRollingASAField;
                }
                set {
                    this.gotoRollingASAField = value;
                    this.RaisePropertyChanged("GotoRollingASA");
                }
            }
            
            [XmlElement("GotoRollingASAVDN", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=65)]
            public arrayType[] GotoRollingASAVDN {
                get {
                    return this.gotoRollingASAVDNField;
                }
                set {
                    this.gotoRollingASAVDNField = value;
                    this.RaisePropertyChanged("GotoRollingASAVDN");
                }
            }
            
            [XmlElement("GotoRollingASASplitOrSkill", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=66)]
            public arrayType[] GotoRollingASASplitOrSkill {
                get {
                    return this.gotoRollingASASplitOrSkillField;
                }
                set {
                    this.gotoRollingASASplitOrSkillField = value;
                    this.RaisePropertyChanged("GotoRollingASASplitOrSkill");
                }
            }
            
            [XmlElement("GotoRollingASACondition", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=67)]
            public arrayType[] GotoRollingASACondition {
                get {
                    return this.gotoRollingASAConditionField;
                }
                set {
                    this.gotoRollingASAConditionField = value;
                    this.RaisePropertyChanged("GotoRollingASACondition");
                }
            }
            
            [XmlElement("GotoRollingASAAnsSpeed", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=68)]
            public arrayType[] GotoRollingASAAnsSpeed {
                get {
                    return this.gotoRollingASAAnsSpeedField;
                }
                set {
                    this.gotoRollingASAAnsSpeedField = value;
                    this.RaisePropertyChanged("GotoRollingASAAnsSpeed");
                }
            }
            
            [XmlElement("GotoTimeOfDay", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=69)]
            public arrayType[] GotoTimeOfDay {
                get {
                    return this.gotoTimeOfDayField;
                }
                set {
                    this.gotoTimeOfDayField = value;
                    this.RaisePropertyChanged("GotoTimeOfDay");
                }
            }
            
            [XmlElement("GotoTimeOfDayBegHour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=70)]
            public arrayType[] GotoTimeOfDayBegHour {
                get {
                    return this.gotoTimeOfDayBegHourField;
                }
                set {
                    this.gotoTimeOfDayBegHourField = value;
                    this.RaisePropertyChanged("GotoTimeOfDayBegHour");
                }
            }
            
            [XmlElement("GotoTimeOfDayBegMin", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=71)]
            public arrayType[] GotoTimeOfDayBegMin {
                get {
                    return this.gotoTimeOfDayBegMinField;
                }
                set {
                    this.gotoTimeOfDayBegMinField = value;
                    this.RaisePropertyChanged("GotoTimeOfDayBegMin");
                }
            }
            
            [XmlElement("GotoTimeOfDayWeekDay", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=72)]
            public arrayType[] GotoTimeOfDayWeekDay {
                get {
                    return this.gotoTimeOfDayWeekDayField;
                }
                set {
                    this.gotoTimeOfDayWeekDayField = value;
                    this.RaisePropertyChanged("GotoTimeOfDayWeekDay");
                }
            }
            
            [XmlElement("GotoTimeOfDayEndHour", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=73)]
            public arrayType[] GotoTimeOfDayEndHour {
                get {
                    return this.gotoTimeOfDayEndHourField;
                }
                set {
                    this.gotoTimeOfDayEndHourField = value;
                    this.RaisePropertyChanged("GotoTimeOfDayEndHour");
                }
            }
            
            [XmlElement("GotoTimeOfDayEndMin", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=74)]
            public arrayType[] GotoTimeOfDayEndMin {
                get {
                    return this.gotoTimeOfDayEndMinField;
                }
                set {
                    this.gotoTimeOfDayEndMinField = value;
                    this.RaisePropertyChanged("GotoTimeOfDayEndMin");
                }
            }
            
            [XmlElement("GotoWaitImproved", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=75)]
            public arrayType[] GotoWaitImproved {
                get {
                    return this.gotoWaitImprovedField;
                }
                set {
                    this.gotoWaitImprovedField = value;
                    this.RaisePropertyChanged("GotoWaitImproved");
                }
            }
            
            [XmlElement("GotoSplitOrSkillPriority", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=76)]
            public arrayType[] GotoSplitOrSkillPriority {
                get {
                    return this.gotoSplitOrSkillPriorityField;
                }
                set {
                    this.gotoSplitOrSkillPriorityField = value;
                    this.RaisePropertyChanged("GotoSplitOrSkillPriority");
                }
            }
            
            [XmlElement("GotoSplitOrSkill", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=77)]
            public arrayType[] GotoSplitOrSkill {
                get {
                    return this.gotoSplitOrSkillField;
                }
                set {
                    this.gotoSplitOrSkillField = value;
                    this.RaisePropertyChanged("GotoSplitOrSkill");
                }
            }
            
            [XmlElement("GotoCondition", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=78)]
            public arrayType[] GotoCondition {
                get {
                    return this.gotoConditionField;
                }
                set {
                    this.gotoConditionField = value;
                    this.RaisePropertyChanged("GotoCondition");
                }
            }
            
            [XmlElement("GotoCondInOrNot", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=79)]
            public arrayType[] GotoCondInOrNot {
                get {
                    return this.gotoCondInOrNotField;
                }
                set {
                    this.gotoCondInOrNotField = value;
                    this.RaisePropertyChanged("GotoCondInOrNot");
                }
            }
            
            [XmlElement("MessagingSplitorSkill", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=80)]
            public arrayType[] MessagingSplitorSkill {
                get {
                    return this.messagingSplitorSkillField;
                }
                set {
                    this.messagingSplitorSkillField = value;
                    this.RaisePropertyChanged("MessagingSplitorSkill");
                }
            }

            [XmlElement("MessagingExtension", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=81)]
            public arrayType[] MessagingExtension {
                get {
                    return this.messagingExtensionField;
                }
                set {
                    this.messagingExtensionField = value;
                    this.RaisePropertyChanged("MessagingExtension");
                }
            }
            
            [XmlElement("QueueTo", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=82)]
            public arrayType[] QueueTo {
                get {
                    return this.queueToField;
                }
                set {
                    this.queueToField = value;
                    this.RaisePropertyChanged("QueueTo");
                }
            }
            
            [XmlElement("QueueToBestAttendantExt", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=83)]
            public arrayType[] QueueToBestAttendantExt {
                get {
                    return this.queueToBestAttendantExtField;
                }
                set {
                    this.queueToBestAttendantExtField = value;
                    this.RaisePropertyChanged("QueueToBestAttendantExt");
                }
            }
            
            [XmlElement("QueueToBestHuntGrp", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=84)]
            public arrayType[] QueueToBestHuntGrp {
                get {
                    return this.queueToBestHuntGrpField;
                }
                set {
                    this.queueToBestHuntGrpField = value;
                    this.RaisePropertyChanged("QueueToBestHuntGrp");
                }
            }
            
            [XmlElement("QueueToSplitOrSkill", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=85)]
            public arrayType[] QueueToSplitOrSkill {
                get {
                    return this.queueToSplitOrSkillField;
                }
                set {
                    this.queueToSplitOrSkillField = value;
                    this.RaisePropertyChanged("QueueToSplitOrSkill");
                }
            }
            
            [XmlElement("QueueToPriority", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=86)]
            public arrayType[] QueueToPriority {
                get {
                    return this.queueToPriorityField;
                }
                set {
                    this.queueToPriorityField = value;
                    this.RaisePropertyChanged("QueueToPriority");
                }
            }
            
            [XmlElement("RouteTo", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=87)]
            public arrayType[] RouteTo {
                get {
                    return this.routeToField;
                }
                set {
                    this.routeToField = value;
                    this.RaisePropertyChanged("RouteTo");
                }
            }
            
            [XmlElement("RouteToNumber", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=88)]
            public arrayType[] RouteToNumber {
                get {
                    return this.routeToNumberField;
                }
                set {
                    this.routeToNumberField = value;
                    this.RaisePropertyChanged("RouteToNumber");
                }
            }
            
            [XmlElement("RouteToNumberCov", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=89)]
            public arrayType[] RouteToNumberCov {
                get {
                    return this.routeToNumberCovField;
                }
                set {
                    this.routeToNumberCovField = value;
                    this.RaisePropertyChanged("RouteToNumberCov");
                }
            }
            
            [XmlElement("RouteToNumberIfCond", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=90)]
            public arrayType[] RouteToNumberIfCond {
                get {
                    return this.routeToNumberIfCondField;
                }
                set {
                    this.routeToNumberIfCondField = value;
                    this.RaisePropertyChanged("RouteToNumberIfCond");
                }
            }
            
            [XmlElement("RouteToNumberIfDigitsOrInterflow", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=91)]
            public arrayType[] RouteToNumberIfDigitsOrInterflow {
                get {
                    return this.routeToNumberIfDigitsOrInterflowField;
                }
                set {
                    this.routeToNumberIfDigitsOrInterflowField = value;
                    this.RaisePropertyChanged("RouteToNumberIfDigitsOrInterflow");
                }
            }
            
            [XmlElement("RouteToNumberIfDigit", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=92)]
            public arrayType[] RouteToNumberIfDigit {
                get {
                    return this.routeToNumberIfDigitField;
                }
                set {
                    this.routeToNumberIfDigitField = value;
                    this.RaisePropertyChanged("RouteToNumberIfDigit");
                }
            }
            
            [XmlElement("RouteToNumberIfDigitInterflow", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=93)]
            public arrayType[] RouteToNumberIfDigitInterflow {
                get {
                    return this.routeToNumberIfDigitInterflowField;
                }
                set {
                    this.routeToNumberIfDigitInterflowField = value;
                    this.RaisePropertyChanged("RouteToNumberIfDigitInterflow");
                }
            }
            
            [XmlElement("RouteToDigitsCov", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=94)]
            public arrayType[] RouteToDigitsCov {
                get {
                    return this.routeToDigitsCovField;
                }
                set {
                    this.routeToDigitsCovField = value;
                    this.RaisePropertyChanged("RouteToDigitsCov");
                }
            }
            
            [XmlElement("Setdigits", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=95)]
            public arrayType[] Setdigits {
                get {
                    return this.setdigitsField;
                }
                set {
                    this.setdigitsField = value;
                    this.RaisePropertyChanged("Setdigits");
                }
            }
            
            [XmlElement("SetAction", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=96)]
            public arrayType[] SetAction {
                get {
                    return this.setActionField;
                }
                set {
                    this.setActionField = value;
                    this.RaisePropertyChanged("SetAction");
                }
            }
            
            [XmlElement("SetActionValue", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=97)]
            public arrayType[] SetActionValue {
                get {
                    return this.setActionValueField;
                }
                set {
                    this.setActionValueField = value;
                    this.RaisePropertyChanged("SetActionValue");
                }
            }
            
            [XmlElement("Set", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=98)]
            public arrayType[] Set {
                get {
                    return this.setField;
                }
                set {
                    this.setField = value;
                    this.RaisePropertyChanged("Set");
                }
            }
            
            [XmlElement("WaitTimeSec", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=99)]
            public arrayType[] WaitTimeSec {
                get {
                    return this.waitTimeSecField;
                }
                set {
                    this.waitTimeSecField = value;
                    this.RaisePropertyChanged("WaitTimeSec");
                }
            }
            
            [XmlElement("WaitTimeUnit", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=100)]
            public arrayType[] WaitTimeUnit {
                get {
                    return this.waitTimeUnitField;
                }
                set {
                    this.waitTimeUnitField = value;
                    this.RaisePropertyChanged("WaitTimeUnit");
                }
            }
            
            [XmlElement("WaitTimeRepeat", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=101)]
            public arrayType[] WaitTimeRepeat {
                get {
                    return this.waitTimeRepeatField;
                }
                set {
                    this.waitTimeRepeatField = value;
                    this.RaisePropertyChanged("WaitTimeRepeat");
                }
            }
            
            [XmlElement("WaitTimeListen", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=102)]
            public arrayType[] WaitTimeListen {
                get {
                    return this.waitTimeListenField;
                }
                set {
                    this.waitTimeListenField = value;
                    this.RaisePropertyChanged("WaitTimeListen");
                }
            }
            
            [XmlElement("TextComment", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=103)]
            public arrayType[] TextComment {
                get {
                    return this.textCommentField;
                }
                set {
                    this.textCommentField = value;
                    this.RaisePropertyChanged("TextComment");
                }
            }

            public event PropertyChangedEventHandler PropertyChanged;

            protected void RaisePropertyChanged(string propertyName) {
                PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
                if ((propertyChanged != null)) {
                    propertyChanged(this, new PropertyChangedEventArgs(propertyName));
                }
            }
        }
}
