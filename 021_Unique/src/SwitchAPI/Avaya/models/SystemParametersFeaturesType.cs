namespace Unique.SwitchAPI.Avaya.models
{
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://xml.avaya.com/sms")]
    public class SystemParametersFeaturesType : object, System.ComponentModel.INotifyPropertyChanged
    {

        private string selfStaDispEnableField;

        private string autCirAssurEnableField;

        private string withoutFlashField;

        private string recDelayTimerMsecField;

        private string apyRdyInTnPrtCallField;

        private string intApyPerAltTnSecField;

        private string requireSecCodeField;

        private string seNISDNTkGpNmCnNmField;

        private string disConNaNmISDNDCSField;

        private string seISDNTkGrNmeTndmField;

        private string seCusMsgQSIGField;

        private string qSIGTSCExtensionField;

        private string abrDilPrgrmAsListField;

        private string mWINoDigitsVMSubsField;

        private string featurePlusExtField;

        private string nationalCPNPrefixField;

        private string passPrfxCPNASAIField;

        private string unknNumItrnlAUDIXField;

        private string uSNICallNaOutgCalField;

        private string pthRplacMeasrmentField;

        private string qSIGPthRplacExtField;

        private string pthRplacQueVectorField;

        private string atoAbrDelTranIntRField;

        private string cpnAniIclidRepResField;

        private string cpnAniIclidRepUnaField;

        private string localCountryCodeField;

        private string intrnlAccessCodeField;

        private string enEnblcDlWoARSFACField;

        private string pullTransferField;

        private string outplsWithoutToneField;

        private string misOperatnAlertField;

        private string allowConfviaFlashField;

        private string vecDisconTimrMinsField;

        private string proCallerIDAnaTerField;

        private string hearZpTnFollowVOAField;

        private string updtTransRingPtrnField;

        private string waitAnswSuprTimerField;

        private string repeCallWaitingTnField;

        private string intrTrtFailedTrTrField;

        private string staToneForDisconnField;

        private string levToneDetectionField;

        private string chgDispUpdtFrqSecField;

        private string dateFormatOnTerminalsField;

        private string onHookDialingTerminalsField;

        private string disCallNoRRCalIDCField;

        private string italanProtEnabledField;

        private string eASEnabledField;

        private string minAgtLogIDPwdLenField;

        private string directAgentAnnExtField;

        private string msgWtLmpIndStatusField;

        private string conFirstDataDelayField;

        private string convSignalToneMsField;

        private string promptTimeoutsecsField;

        private string interflwqposEWTThField;

        private string revStrPndDgtColStField;

        private string maxMsgsPerStationField;

        private string availbleAgtAdjBSRField;

        private string secondDataDelayField;

        private string pauseMsecField;

        private string serObsWarningToneField;

        private string calClsAfterAsrSupField;

        private string sendUCIDtoASAIField;

        private string mIAAcrsSplitSkillField;

        private string aCWAgtsCnsdrdIdleField;

        private string callSlectnMeasureField;

        private string servLvlSprClSelOvField;

        private string maxExCallLogStatiField;

        private string autoReserveAgentsField;

        private string cpyASAIUUIConfTraField;

        private string auxWrkRsnCodeTypeField;

        private string logoutRsnCodeTypeField;

        private string adjunctCMSReleaseField;

        private string aCDLgnIdentiLgthField;

        private string bCMSVuStatLgnIDsField;

        private string bCMSVuStatMsrtIntField;

        private string bCMSVuStatAbClTrSField;

        private string vdBCMSVuStatLgnIDField;

        private string msgWaitIndExtCallField;

        private string clrVuStatsSftDataField;

        private string remIaBCMSVuStatAgField;

        private string swHkQryRepnsTimeoField;

        private string autanrIPFailAxReCField;

        private string maxAgtOccupPercenField;

        private string maxAgtOccupAuxReCField;

        private string autoExclusionCOSField;

        private string autoExclnCovrHoldField;

        private string autoExclnWhispPagField;

        private string recallRotaryDigitField;

        private string drnCallTmrDispSecField;

        private string dirIpIpAudioConneField;

        private string iPAudioHairpinnigField;

        private string retryField;

        private string t2BckSigActnTirSeField;

        private string probtBrdgCalDtaPrField;

        private string enhAbrDialLen34Field;

        private string recSubFailHisLogField;

        private string recPMSADTraHisLogField;

        private string recIPRegHisLogField;

        private string defMulOutTrParSelField;

        private string tTIEnabledField;

        private string tTIStateField;

        private string tTISecurityCodeField;

        private string dOPstAsrFailRryLtField;

        private string trunkTrunkTransfField;

        private string conPwdQryTOutsecsField;

        private string dOFailRtryItrlMinField;

        private string dOOvrlFalreRryLimField;

        private string musicToneonHoldField;

        private string musicToneonHoldMuField;

        private string portField;

        private string aCARefCallsField;

        private string aCARefCallsLocPr1Field;

        private string aCARefCallsLocPr2Field;

        private string aCARefCallsLocPr3Field;

        private string aCARefCallsRemoteField;

        private string aCARemotePBXIdentField;

        private string aCAReferDestinatiField;

        private string aCAShtHldTmOrgExtField;

        private string aCALngHldTmOrgExtField;

        private string tIsdnClBUrACASHTCField;

        private string cpnAniPSADisedSetField;

        private string unnamed_Registrations_and_PSA_for_IP_TelephonesField;

        private string contTerResDoNtDsAField;

        private string contTerResDoNtDsEField;

        private string contOutResInrTrtAField;

        private string contOutResInrTrtEField;

        private string contStaStaRestricAField;

        private string contStaStaRestricEField;

        private string contTollResIrtTrField;

        private string contTollResIrtTrAField;

        private string contTollResIrtTrEField;

        private string invldNumDldItrcTAField;

        private string announcementField;

        private string vMHuntGroupExtField;

        private string maximumLengthField;

        private string minimumDigLengthField;

        private string repCallWaitIntervField;

        private string applyInrcptLocalField;

        private string enforcePNTPNTRestField;

        private string numbSessionwAlloField;

        private string congestionTimerField;

        private string sessTimeoutField;

        private string congnClearedTrField;

        private string signalingGroupLtField;

        private string dCSMessageFormatField;

        private string delayField;

        private string clearCallrInfoField;

        private string sysParRingerOffwithAutoField;

        private string recCTAPSATTIHisLgField;

        private string enhPSALocDisIfoEnField;

        private string autoCallbNoAnTOInField;

        private string defCORPSADissSetsField;

        private string cTAEnabledField;

        private string resSlotAttPriQueField;

        private string timebfrOffhookAltField;

        private string emergAccRedirExtField;

        private string emergClsAldAttQueField;

        private string callPickupAlertField;

        private string tempBrgApcClPickUField;

        private string callPickupIntrcmCField;

        private string directedCallPckupField;

        private string callPrkTOInterMinField;

        private string extGroupCallPckupField;

        private string dxPagCalPkTimOrigField;

        private string contOutResInrTrmtField;

        private string contTerResDoNtDstField;

        private string contStaStaRestricField;

        private string authCodesEnabledField;

        private string authCodeLengthField;

        private string authCodeCancelSymField;

        private string atteTimeOutFlagField;

        private string displAuthorCodeField;

        private string offPmTnDctTOInSecField;

        private string contrTollResReplaField;

        private string sysPrinterEndpointField;

        private string linesPerPageField;

        private string emerExtForwMinField;

        private string switchNameField;

        private string applyMCTWarnToneField;

        private string mCTVoiceRecTrGrpField;

        private string delSendRelSecsField;

        private string sendAllCallsApplsField;

        private string autoInspectSACsField;

        private string aARARSDialToneReqField;

        private string createUCID___Field;

        private string uCIDNetworkNodeIDField;

        private string pblcNetTrkCnfCallField;

        private string cnfPrtPubNrkTrkField;

        private string cnfPrtWoPubNrkTrkField;

        private string nightSerDisTimeScField;

        private string shrtInrdgtTimerScField;

        private string uAnsDIDCalTmrSecsField;

        private string lnItrcptToneTmrScField;

        private string lngHldRecTmerSecsField;

        private string musicSlnceTraTrnkField;

        private string rstShftTmrSecsField;

        private string staCallTnsRclTrScField;

        private string dIDBusyTreatmentField;

        private string invldNumDldItrcTrField;

        private string alAarArsAcDidDiodField;

        private string alANIResAARARSField;

        private string useTrCOROutTrDsctField;

        private string numericDisplay7405NDField;

        private string numericDisplay7434NDField;

        private string autoStartField;

        private string autoHoldField;

        private string eMU_Inactivity_IntervalField;

        private string dIDTieISDNSIPInTrField;

        private string attendantToneField;

        private string bridgingToneField;

        private string conferenceToneField;

        private string intrusionToneField;

        private string specialDialToneField;

        private string modeCodeInterfaceField;

        private string internalField;

        private string externalField;

        private string priorityField;

        private string intAtoAnAtdExtTraField;

        private string attOriginateCallsField;

        private string dTMFTeFbkSglVRUCnField;

        private string disconnectionField;

        private string abortTransferField;

        private string transfrUponHangUpField;

        private string abtConfUponHangUpField;

        private string noHoldConfTimeoutField;

        private string noDialToneConfrncField;

        private string selLnApprConfrncField;

        private string unholdField;

        private string allow_Two_Observers_in_Same_CallField;

        private string service_Level_Algorithm_for_SLMField;

        private string externally_Controlled_DistributionField;

        private string ecd_Exception_TimerField;

        private string eCD_Service_Route_TimerField;

        private arrayType[] stationSysWRetPn1Field;

        private arrayType[] rdoCoDownlServPn1Field;

        private arrayType[] dCSMessageFormat1Field;

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 0, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SelfStaDispEnable
        {
            get
            {
                return this.selfStaDispEnableField;
            }
            set
            {
                this.selfStaDispEnableField = value;
                this.RaisePropertyChanged("SelfStaDispEnable");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 1, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AutCirAssurEnable
        {
            get
            {
                return this.autCirAssurEnableField;
            }
            set
            {
                this.autCirAssurEnableField = value;
                this.RaisePropertyChanged("AutCirAssurEnable");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 2, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string WithoutFlash
        {
            get
            {
                return this.withoutFlashField;
            }
            set
            {
                this.withoutFlashField = value;
                this.RaisePropertyChanged("WithoutFlash");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 3, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RecDelayTimerMsec
        {
            get
            {
                return this.recDelayTimerMsecField;
            }
            set
            {
                this.recDelayTimerMsecField = value;
                this.RaisePropertyChanged("RecDelayTimerMsec");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 4, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ApyRdyInTnPrtCall
        {
            get
            {
                return this.apyRdyInTnPrtCallField;
            }
            set
            {
                this.apyRdyInTnPrtCallField = value;
                this.RaisePropertyChanged("ApyRdyInTnPrtCall");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 5, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string IntApyPerAltTnSec
        {
            get
            {
                return this.intApyPerAltTnSecField;
            }
            set
            {
                this.intApyPerAltTnSecField = value;
                this.RaisePropertyChanged("IntApyPerAltTnSec");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 6, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RequireSecCode
        {
            get
            {
                return this.requireSecCodeField;
            }
            set
            {
                this.requireSecCodeField = value;
                this.RaisePropertyChanged("RequireSecCode");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 7, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SeNISDNTkGpNmCnNm
        {
            get
            {
                return this.seNISDNTkGpNmCnNmField;
            }
            set
            {
                this.seNISDNTkGpNmCnNmField = value;
                this.RaisePropertyChanged("SeNISDNTkGpNmCnNm");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 8, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DisConNaNmISDNDCS
        {
            get
            {
                return this.disConNaNmISDNDCSField;
            }
            set
            {
                this.disConNaNmISDNDCSField = value;
                this.RaisePropertyChanged("DisConNaNmISDNDCS");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 9, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SeISDNTkGrNmeTndm
        {
            get
            {
                return this.seISDNTkGrNmeTndmField;
            }
            set
            {
                this.seISDNTkGrNmeTndmField = value;
                this.RaisePropertyChanged("SeISDNTkGrNmeTndm");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 10, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SeCusMsgQSIG
        {
            get
            {
                return this.seCusMsgQSIGField;
            }
            set
            {
                this.seCusMsgQSIGField = value;
                this.RaisePropertyChanged("SeCusMsgQSIG");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 11, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string QSIGTSCExtension
        {
            get
            {
                return this.qSIGTSCExtensionField;
            }
            set
            {
                this.qSIGTSCExtensionField = value;
                this.RaisePropertyChanged("QSIGTSCExtension");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 12, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AbrDilPrgrmAsList
        {
            get
            {
                return this.abrDilPrgrmAsListField;
            }
            set
            {
                this.abrDilPrgrmAsListField = value;
                this.RaisePropertyChanged("AbrDilPrgrmAsList");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 13, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MWINoDigitsVMSubs
        {
            get
            {
                return this.mWINoDigitsVMSubsField;
            }
            set
            {
                this.mWINoDigitsVMSubsField = value;
                this.RaisePropertyChanged("MWINoDigitsVMSubs");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 14, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string FeaturePlusExt
        {
            get
            {
                return this.featurePlusExtField;
            }
            set
            {
                this.featurePlusExtField = value;
                this.RaisePropertyChanged("FeaturePlusExt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 15, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string NationalCPNPrefix
        {
            get
            {
                return this.nationalCPNPrefixField;
            }
            set
            {
                this.nationalCPNPrefixField = value;
                this.RaisePropertyChanged("NationalCPNPrefix");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 16, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string PassPrfxCPNASAI
        {
            get
            {
                return this.passPrfxCPNASAIField;
            }
            set
            {
                this.passPrfxCPNASAIField = value;
                this.RaisePropertyChanged("PassPrfxCPNASAI");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 17, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string unknNumItrnlAUDIX
        {
            get
            {
                return this.unknNumItrnlAUDIXField;
            }
            set
            {
                this.unknNumItrnlAUDIXField = value;
                this.RaisePropertyChanged("unknNumItrnlAUDIX");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 18, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string USNICallNaOutgCal
        {
            get
            {
                return this.uSNICallNaOutgCalField;
            }
            set
            {
                this.uSNICallNaOutgCalField = value;
                this.RaisePropertyChanged("USNICallNaOutgCal");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 19, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string PthRplacMeasrment
        {
            get
            {
                return this.pthRplacMeasrmentField;
            }
            set
            {
                this.pthRplacMeasrmentField = value;
                this.RaisePropertyChanged("PthRplacMeasrment");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 20, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string QSIGPthRplacExt
        {
            get
            {
                return this.qSIGPthRplacExtField;
            }
            set
            {
                this.qSIGPthRplacExtField = value;
                this.RaisePropertyChanged("QSIGPthRplacExt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 21, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string PthRplacQueVector
        {
            get
            {
                return this.pthRplacQueVectorField;
            }
            set
            {
                this.pthRplacQueVectorField = value;
                this.RaisePropertyChanged("PthRplacQueVector");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 22, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AtoAbrDelTranIntR
        {
            get
            {
                return this.atoAbrDelTranIntRField;
            }
            set
            {
                this.atoAbrDelTranIntRField = value;
                this.RaisePropertyChanged("AtoAbrDelTranIntR");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 23, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CpnAniIclidRepRes
        {
            get
            {
                return this.cpnAniIclidRepResField;
            }
            set
            {
                this.cpnAniIclidRepResField = value;
                this.RaisePropertyChanged("CpnAniIclidRepRes");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 24, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CpnAniIclidRepUna
        {
            get
            {
                return this.cpnAniIclidRepUnaField;
            }
            set
            {
                this.cpnAniIclidRepUnaField = value;
                this.RaisePropertyChanged("CpnAniIclidRepUna");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 25, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string LocalCountryCode
        {
            get
            {
                return this.localCountryCodeField;
            }
            set
            {
                this.localCountryCodeField = value;
                this.RaisePropertyChanged("LocalCountryCode");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 26, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string IntrnlAccessCode
        {
            get
            {
                return this.intrnlAccessCodeField;
            }
            set
            {
                this.intrnlAccessCodeField = value;
                this.RaisePropertyChanged("IntrnlAccessCode");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 27, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string EnEnblcDlWoARSFAC
        {
            get
            {
                return this.enEnblcDlWoARSFACField;
            }
            set
            {
                this.enEnblcDlWoARSFACField = value;
                this.RaisePropertyChanged("EnEnblcDlWoARSFAC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 28, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string PullTransfer
        {
            get
            {
                return this.pullTransferField;
            }
            set
            {
                this.pullTransferField = value;
                this.RaisePropertyChanged("PullTransfer");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 29, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string OutplsWithoutTone
        {
            get
            {
                return this.outplsWithoutToneField;
            }
            set
            {
                this.outplsWithoutToneField = value;
                this.RaisePropertyChanged("OutplsWithoutTone");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 30, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MisOperatnAlert
        {
            get
            {
                return this.misOperatnAlertField;
            }
            set
            {
                this.misOperatnAlertField = value;
                this.RaisePropertyChanged("MisOperatnAlert");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 31, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AllowConfviaFlash
        {
            get
            {
                return this.allowConfviaFlashField;
            }
            set
            {
                this.allowConfviaFlashField = value;
                this.RaisePropertyChanged("AllowConfviaFlash");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 32, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string VecDisconTimrMins
        {
            get
            {
                return this.vecDisconTimrMinsField;
            }
            set
            {
                this.vecDisconTimrMinsField = value;
                this.RaisePropertyChanged("VecDisconTimrMins");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 33, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ProCallerIDAnaTer
        {
            get
            {
                return this.proCallerIDAnaTerField;
            }
            set
            {
                this.proCallerIDAnaTerField = value;
                this.RaisePropertyChanged("ProCallerIDAnaTer");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 34, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string HearZpTnFollowVOA
        {
            get
            {
                return this.hearZpTnFollowVOAField;
            }
            set
            {
                this.hearZpTnFollowVOAField = value;
                this.RaisePropertyChanged("HearZpTnFollowVOA");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 35, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string UpdtTransRingPtrn
        {
            get
            {
                return this.updtTransRingPtrnField;
            }
            set
            {
                this.updtTransRingPtrnField = value;
                this.RaisePropertyChanged("UpdtTransRingPtrn");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 36, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string WaitAnswSuprTimer
        {
            get
            {
                return this.waitAnswSuprTimerField;
            }
            set
            {
                this.waitAnswSuprTimerField = value;
                this.RaisePropertyChanged("WaitAnswSuprTimer");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 37, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RepeCallWaitingTn
        {
            get
            {
                return this.repeCallWaitingTnField;
            }
            set
            {
                this.repeCallWaitingTnField = value;
                this.RaisePropertyChanged("RepeCallWaitingTn");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 38, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string IntrTrtFailedTrTr
        {
            get
            {
                return this.intrTrtFailedTrTrField;
            }
            set
            {
                this.intrTrtFailedTrTrField = value;
                this.RaisePropertyChanged("IntrTrtFailedTrTr");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 39, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string StaToneForDisconn
        {
            get
            {
                return this.staToneForDisconnField;
            }
            set
            {
                this.staToneForDisconnField = value;
                this.RaisePropertyChanged("StaToneForDisconn");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 40, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string LevToneDetection
        {
            get
            {
                return this.levToneDetectionField;
            }
            set
            {
                this.levToneDetectionField = value;
                this.RaisePropertyChanged("LevToneDetection");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 41, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ChgDispUpdtFrqSec
        {
            get
            {
                return this.chgDispUpdtFrqSecField;
            }
            set
            {
                this.chgDispUpdtFrqSecField = value;
                this.RaisePropertyChanged("ChgDispUpdtFrqSec");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 42, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DateFormatOnTerminals
        {
            get
            {
                return this.dateFormatOnTerminalsField;
            }
            set
            {
                this.dateFormatOnTerminalsField = value;
                this.RaisePropertyChanged("DateFormatOnTerminals");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 43, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string OnHookDialingTerminals
        {
            get
            {
                return this.onHookDialingTerminalsField;
            }
            set
            {
                this.onHookDialingTerminalsField = value;
                this.RaisePropertyChanged("OnHookDialingTerminals");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 44, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DisCallNoRRCalIDC
        {
            get
            {
                return this.disCallNoRRCalIDCField;
            }
            set
            {
                this.disCallNoRRCalIDCField = value;
                this.RaisePropertyChanged("DisCallNoRRCalIDC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 45, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ItalanProtEnabled
        {
            get
            {
                return this.italanProtEnabledField;
            }
            set
            {
                this.italanProtEnabledField = value;
                this.RaisePropertyChanged("ItalanProtEnabled");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 46, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string EASEnabled
        {
            get
            {
                return this.eASEnabledField;
            }
            set
            {
                this.eASEnabledField = value;
                this.RaisePropertyChanged("EASEnabled");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 47, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MinAgtLogIDPwdLen
        {
            get
            {
                return this.minAgtLogIDPwdLenField;
            }
            set
            {
                this.minAgtLogIDPwdLenField = value;
                this.RaisePropertyChanged("MinAgtLogIDPwdLen");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 48, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DirectAgentAnnExt
        {
            get
            {
                return this.directAgentAnnExtField;
            }
            set
            {
                this.directAgentAnnExtField = value;
                this.RaisePropertyChanged("DirectAgentAnnExt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 49, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MsgWtLmpIndStatus
        {
            get
            {
                return this.msgWtLmpIndStatusField;
            }
            set
            {
                this.msgWtLmpIndStatusField = value;
                this.RaisePropertyChanged("MsgWtLmpIndStatus");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 50, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ConFirstDataDelay
        {
            get
            {
                return this.conFirstDataDelayField;
            }
            set
            {
                this.conFirstDataDelayField = value;
                this.RaisePropertyChanged("ConFirstDataDelay");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 51, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ConvSignalToneMs
        {
            get
            {
                return this.convSignalToneMsField;
            }
            set
            {
                this.convSignalToneMsField = value;
                this.RaisePropertyChanged("ConvSignalToneMs");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 52, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string PromptTimeoutsecs
        {
            get
            {
                return this.promptTimeoutsecsField;
            }
            set
            {
                this.promptTimeoutsecsField = value;
                this.RaisePropertyChanged("PromptTimeoutsecs");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 53, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string InterflwqposEWTTh
        {
            get
            {
                return this.interflwqposEWTThField;
            }
            set
            {
                this.interflwqposEWTThField = value;
                this.RaisePropertyChanged("InterflwqposEWTTh");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 54, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RevStrPndDgtColSt
        {
            get
            {
                return this.revStrPndDgtColStField;
            }
            set
            {
                this.revStrPndDgtColStField = value;
                this.RaisePropertyChanged("RevStrPndDgtColSt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 55, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MaxMsgsPerStation
        {
            get
            {
                return this.maxMsgsPerStationField;
            }
            set
            {
                this.maxMsgsPerStationField = value;
                this.RaisePropertyChanged("MaxMsgsPerStation");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 56, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AvailbleAgtAdjBSR
        {
            get
            {
                return this.availbleAgtAdjBSRField;
            }
            set
            {
                this.availbleAgtAdjBSRField = value;
                this.RaisePropertyChanged("AvailbleAgtAdjBSR");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 57, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SecondDataDelay
        {
            get
            {
                return this.secondDataDelayField;
            }
            set
            {
                this.secondDataDelayField = value;
                this.RaisePropertyChanged("SecondDataDelay");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 58, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string PauseMsec
        {
            get
            {
                return this.pauseMsecField;
            }
            set
            {
                this.pauseMsecField = value;
                this.RaisePropertyChanged("PauseMsec");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 59, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SerObsWarningTone
        {
            get
            {
                return this.serObsWarningToneField;
            }
            set
            {
                this.serObsWarningToneField = value;
                this.RaisePropertyChanged("SerObsWarningTone");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 60, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CalClsAfterAsrSup
        {
            get
            {
                return this.calClsAfterAsrSupField;
            }
            set
            {
                this.calClsAfterAsrSupField = value;
                this.RaisePropertyChanged("CalClsAfterAsrSup");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 61, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SendUCIDtoASAI
        {
            get
            {
                return this.sendUCIDtoASAIField;
            }
            set
            {
                this.sendUCIDtoASAIField = value;
                this.RaisePropertyChanged("SendUCIDtoASAI");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 62, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MIAAcrsSplitSkill
        {
            get
            {
                return this.mIAAcrsSplitSkillField;
            }
            set
            {
                this.mIAAcrsSplitSkillField = value;
                this.RaisePropertyChanged("MIAAcrsSplitSkill");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 63, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACWAgtsCnsdrdIdle
        {
            get
            {
                return this.aCWAgtsCnsdrdIdleField;
            }
            set
            {
                this.aCWAgtsCnsdrdIdleField = value;
                this.RaisePropertyChanged("ACWAgtsCnsdrdIdle");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 64, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CallSlectnMeasure
        {
            get
            {
                return this.callSlectnMeasureField;
            }
            set
            {
                this.callSlectnMeasureField = value;
                this.RaisePropertyChanged("CallSlectnMeasure");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 65, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ServLvlSprClSelOv
        {
            get
            {
                return this.servLvlSprClSelOvField;
            }
            set
            {
                this.servLvlSprClSelOvField = value;
                this.RaisePropertyChanged("ServLvlSprClSelOv");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 66, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MaxExCallLogStati
        {
            get
            {
                return this.maxExCallLogStatiField;
            }
            set
            {
                this.maxExCallLogStatiField = value;
                this.RaisePropertyChanged("MaxExCallLogStati");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 67, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AutoReserveAgents
        {
            get
            {
                return this.autoReserveAgentsField;
            }
            set
            {
                this.autoReserveAgentsField = value;
                this.RaisePropertyChanged("AutoReserveAgents");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 68, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CpyASAIUUIConfTra
        {
            get
            {
                return this.cpyASAIUUIConfTraField;
            }
            set
            {
                this.cpyASAIUUIConfTraField = value;
                this.RaisePropertyChanged("CpyASAIUUIConfTra");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 69, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AuxWrkRsnCodeType
        {
            get
            {
                return this.auxWrkRsnCodeTypeField;
            }
            set
            {
                this.auxWrkRsnCodeTypeField = value;
                this.RaisePropertyChanged("AuxWrkRsnCodeType");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 70, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string LogoutRsnCodeType
        {
            get
            {
                return this.logoutRsnCodeTypeField;
            }
            set
            {
                this.logoutRsnCodeTypeField = value;
                this.RaisePropertyChanged("LogoutRsnCodeType");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 71, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AdjunctCMSRelease
        {
            get
            {
                return this.adjunctCMSReleaseField;
            }
            set
            {
                this.adjunctCMSReleaseField = value;
                this.RaisePropertyChanged("AdjunctCMSRelease");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 72, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACDLgnIdentiLgth
        {
            get
            {
                return this.aCDLgnIdentiLgthField;
            }
            set
            {
                this.aCDLgnIdentiLgthField = value;
                this.RaisePropertyChanged("ACDLgnIdentiLgth");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 73, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string BCMSVuStatLgnIDs
        {
            get
            {
                return this.bCMSVuStatLgnIDsField;
            }
            set
            {
                this.bCMSVuStatLgnIDsField = value;
                this.RaisePropertyChanged("BCMSVuStatLgnIDs");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 74, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string BCMSVuStatMsrtInt
        {
            get
            {
                return this.bCMSVuStatMsrtIntField;
            }
            set
            {
                this.bCMSVuStatMsrtIntField = value;
                this.RaisePropertyChanged("BCMSVuStatMsrtInt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 75, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string BCMSVuStatAbClTrS
        {
            get
            {
                return this.bCMSVuStatAbClTrSField;
            }
            set
            {
                this.bCMSVuStatAbClTrSField = value;
                this.RaisePropertyChanged("BCMSVuStatAbClTrS");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 76, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string VdBCMSVuStatLgnID
        {
            get
            {
                return this.vdBCMSVuStatLgnIDField;
            }
            set
            {
                this.vdBCMSVuStatLgnIDField = value;
                this.RaisePropertyChanged("VdBCMSVuStatLgnID");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 77, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MsgWaitIndExtCall
        {
            get
            {
                return this.msgWaitIndExtCallField;
            }
            set
            {
                this.msgWaitIndExtCallField = value;
                this.RaisePropertyChanged("MsgWaitIndExtCall");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 78, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ClrVuStatsSftData
        {
            get
            {
                return this.clrVuStatsSftDataField;
            }
            set
            {
                this.clrVuStatsSftDataField = value;
                this.RaisePropertyChanged("ClrVuStatsSftData");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 79, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RemIaBCMSVuStatAg
        {
            get
            {
                return this.remIaBCMSVuStatAgField;
            }
            set
            {
                this.remIaBCMSVuStatAgField = value;
                this.RaisePropertyChanged("RemIaBCMSVuStatAg");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 80, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SwHkQryRepnsTimeo
        {
            get
            {
                return this.swHkQryRepnsTimeoField;
            }
            set
            {
                this.swHkQryRepnsTimeoField = value;
                this.RaisePropertyChanged("SwHkQryRepnsTimeo");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 81, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AutanrIPFailAxReC
        {
            get
            {
                return this.autanrIPFailAxReCField;
            }
            set
            {
                this.autanrIPFailAxReCField = value;
                this.RaisePropertyChanged("AutanrIPFailAxReC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 82, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MaxAgtOccupPercen
        {
            get
            {
                return this.maxAgtOccupPercenField;
            }
            set
            {
                this.maxAgtOccupPercenField = value;
                this.RaisePropertyChanged("MaxAgtOccupPercen");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 83, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MaxAgtOccupAuxReC
        {
            get
            {
                return this.maxAgtOccupAuxReCField;
            }
            set
            {
                this.maxAgtOccupAuxReCField = value;
                this.RaisePropertyChanged("MaxAgtOccupAuxReC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 84, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AutoExclusionCOS
        {
            get
            {
                return this.autoExclusionCOSField;
            }
            set
            {
                this.autoExclusionCOSField = value;
                this.RaisePropertyChanged("AutoExclusionCOS");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 85, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AutoExclnCovrHold
        {
            get
            {
                return this.autoExclnCovrHoldField;
            }
            set
            {
                this.autoExclnCovrHoldField = value;
                this.RaisePropertyChanged("AutoExclnCovrHold");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 86, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AutoExclnWhispPag
        {
            get
            {
                return this.autoExclnWhispPagField;
            }
            set
            {
                this.autoExclnWhispPagField = value;
                this.RaisePropertyChanged("AutoExclnWhispPag");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 87, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RecallRotaryDigit
        {
            get
            {
                return this.recallRotaryDigitField;
            }
            set
            {
                this.recallRotaryDigitField = value;
                this.RaisePropertyChanged("RecallRotaryDigit");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 88, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DrnCallTmrDispSec
        {
            get
            {
                return this.drnCallTmrDispSecField;
            }
            set
            {
                this.drnCallTmrDispSecField = value;
                this.RaisePropertyChanged("DrnCallTmrDispSec");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 89, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DirIpIpAudioConne
        {
            get
            {
                return this.dirIpIpAudioConneField;
            }
            set
            {
                this.dirIpIpAudioConneField = value;
                this.RaisePropertyChanged("DirIpIpAudioConne");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 90, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string IPAudioHairpinnig
        {
            get
            {
                return this.iPAudioHairpinnigField;
            }
            set
            {
                this.iPAudioHairpinnigField = value;
                this.RaisePropertyChanged("IPAudioHairpinnig");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 91, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Retry
        {
            get
            {
                return this.retryField;
            }
            set
            {
                this.retryField = value;
                this.RaisePropertyChanged("Retry");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 92, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string T2BckSigActnTirSe
        {
            get
            {
                return this.t2BckSigActnTirSeField;
            }
            set
            {
                this.t2BckSigActnTirSeField = value;
                this.RaisePropertyChanged("T2BckSigActnTirSe");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 93, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ProbtBrdgCalDtaPr
        {
            get
            {
                return this.probtBrdgCalDtaPrField;
            }
            set
            {
                this.probtBrdgCalDtaPrField = value;
                this.RaisePropertyChanged("ProbtBrdgCalDtaPr");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 94, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string EnhAbrDialLen34
        {
            get
            {
                return this.enhAbrDialLen34Field;
            }
            set
            {
                this.enhAbrDialLen34Field = value;
                this.RaisePropertyChanged("EnhAbrDialLen34");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 95, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RecSubFailHisLog
        {
            get
            {
                return this.recSubFailHisLogField;
            }
            set
            {
                this.recSubFailHisLogField = value;
                this.RaisePropertyChanged("RecSubFailHisLog");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 96, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RecPMSADTraHisLog
        {
            get
            {
                return this.recPMSADTraHisLogField;
            }
            set
            {
                this.recPMSADTraHisLogField = value;
                this.RaisePropertyChanged("RecPMSADTraHisLog");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 97, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RecIPRegHisLog
        {
            get
            {
                return this.recIPRegHisLogField;
            }
            set
            {
                this.recIPRegHisLogField = value;
                this.RaisePropertyChanged("RecIPRegHisLog");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 98, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DefMulOutTrParSel
        {
            get
            {
                return this.defMulOutTrParSelField;
            }
            set
            {
                this.defMulOutTrParSelField = value;
                this.RaisePropertyChanged("DefMulOutTrParSel");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 99, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string TTIEnabled
        {
            get
            {
                return this.tTIEnabledField;
            }
            set
            {
                this.tTIEnabledField = value;
                this.RaisePropertyChanged("TTIEnabled");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 100, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string TTIState
        {
            get
            {
                return this.tTIStateField;
            }
            set
            {
                this.tTIStateField = value;
                this.RaisePropertyChanged("TTIState");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 101, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string TTISecurityCode
        {
            get
            {
                return this.tTISecurityCodeField;
            }
            set
            {
                this.tTISecurityCodeField = value;
                this.RaisePropertyChanged("TTISecurityCode");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 102, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DOPstAsrFailRryLt
        {
            get
            {
                return this.dOPstAsrFailRryLtField;
            }
            set
            {
                this.dOPstAsrFailRryLtField = value;
                this.RaisePropertyChanged("DOPstAsrFailRryLt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 103, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string TrunkTrunkTransf
        {
            get
            {
                return this.trunkTrunkTransfField;
            }
            set
            {
                this.trunkTrunkTransfField = value;
                this.RaisePropertyChanged("TrunkTrunkTransf");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 104, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ConPwdQryTOutsecs
        {
            get
            {
                return this.conPwdQryTOutsecsField;
            }
            set
            {
                this.conPwdQryTOutsecsField = value;
                this.RaisePropertyChanged("ConPwdQryTOutsecs");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 105, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DOFailRtryItrlMin
        {
            get
            {
                return this.dOFailRtryItrlMinField;
            }
            set
            {
                this.dOFailRtryItrlMinField = value;
                this.RaisePropertyChanged("DOFailRtryItrlMin");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 106, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DOOvrlFalreRryLim
        {
            get
            {
                return this.dOOvrlFalreRryLimField;
            }
            set
            {
                this.dOOvrlFalreRryLimField = value;
                this.RaisePropertyChanged("DOOvrlFalreRryLim");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 107, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MusicToneonHold
        {
            get
            {
                return this.musicToneonHoldField;
            }
            set
            {
                this.musicToneonHoldField = value;
                this.RaisePropertyChanged("MusicToneonHold");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 108, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MusicToneonHoldMu
        {
            get
            {
                return this.musicToneonHoldMuField;
            }
            set
            {
                this.musicToneonHoldMuField = value;
                this.RaisePropertyChanged("MusicToneonHoldMu");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 109, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Port
        {
            get
            {
                return this.portField;
            }
            set
            {
                this.portField = value;
                this.RaisePropertyChanged("Port");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 110, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACARefCalls
        {
            get
            {
                return this.aCARefCallsField;
            }
            set
            {
                this.aCARefCallsField = value;
                this.RaisePropertyChanged("ACARefCalls");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 111, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACARefCallsLocPr1
        {
            get
            {
                return this.aCARefCallsLocPr1Field;
            }
            set
            {
                this.aCARefCallsLocPr1Field = value;
                this.RaisePropertyChanged("ACARefCallsLocPr1");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 112, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACARefCallsLocPr2
        {
            get
            {
                return this.aCARefCallsLocPr2Field;
            }
            set
            {
                this.aCARefCallsLocPr2Field = value;
                this.RaisePropertyChanged("ACARefCallsLocPr2");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 113, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACARefCallsLocPr3
        {
            get
            {
                return this.aCARefCallsLocPr3Field;
            }
            set
            {
                this.aCARefCallsLocPr3Field = value;
                this.RaisePropertyChanged("ACARefCallsLocPr3");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 114, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACARefCallsRemote
        {
            get
            {
                return this.aCARefCallsRemoteField;
            }
            set
            {
                this.aCARefCallsRemoteField = value;
                this.RaisePropertyChanged("ACARefCallsRemote");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 115, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACARemotePBXIdent
        {
            get
            {
                return this.aCARemotePBXIdentField;
            }
            set
            {
                this.aCARemotePBXIdentField = value;
                this.RaisePropertyChanged("ACARemotePBXIdent");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 116, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACAReferDestinati
        {
            get
            {
                return this.aCAReferDestinatiField;
            }
            set
            {
                this.aCAReferDestinatiField = value;
                this.RaisePropertyChanged("ACAReferDestinati");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 117, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACAShtHldTmOrgExt
        {
            get
            {
                return this.aCAShtHldTmOrgExtField;
            }
            set
            {
                this.aCAShtHldTmOrgExtField = value;
                this.RaisePropertyChanged("ACAShtHldTmOrgExt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 118, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ACALngHldTmOrgExt
        {
            get
            {
                return this.aCALngHldTmOrgExtField;
            }
            set
            {
                this.aCALngHldTmOrgExtField = value;
                this.RaisePropertyChanged("ACALngHldTmOrgExt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 119, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string TIsdnClBUrACASHTC
        {
            get
            {
                return this.tIsdnClBUrACASHTCField;
            }
            set
            {
                this.tIsdnClBUrACASHTCField = value;
                this.RaisePropertyChanged("TIsdnClBUrACASHTC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 120, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CpnAniPSADisedSet
        {
            get
            {
                return this.cpnAniPSADisedSetField;
            }
            set
            {
                this.cpnAniPSADisedSetField = value;
                this.RaisePropertyChanged("CpnAniPSADisedSet");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 121, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Unnamed_Registrations_and_PSA_for_IP_Telephones
        {
            get
            {
                return this.unnamed_Registrations_and_PSA_for_IP_TelephonesField;
            }
            set
            {
                this.unnamed_Registrations_and_PSA_for_IP_TelephonesField = value;
                this.RaisePropertyChanged("Unnamed_Registrations_and_PSA_for_IP_Telephones");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 122, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContTerResDoNtDsA
        {
            get
            {
                return this.contTerResDoNtDsAField;
            }
            set
            {
                this.contTerResDoNtDsAField = value;
                this.RaisePropertyChanged("ContTerResDoNtDsA");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 123, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContTerResDoNtDsE
        {
            get
            {
                return this.contTerResDoNtDsEField;
            }
            set
            {
                this.contTerResDoNtDsEField = value;
                this.RaisePropertyChanged("ContTerResDoNtDsE");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 124, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContOutResInrTrtA
        {
            get
            {
                return this.contOutResInrTrtAField;
            }
            set
            {
                this.contOutResInrTrtAField = value;
                this.RaisePropertyChanged("ContOutResInrTrtA");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 125, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContOutResInrTrtE
        {
            get
            {
                return this.contOutResInrTrtEField;
            }
            set
            {
                this.contOutResInrTrtEField = value;
                this.RaisePropertyChanged("ContOutResInrTrtE");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 126, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContStaStaRestricA
        {
            get
            {
                return this.contStaStaRestricAField;
            }
            set
            {
                this.contStaStaRestricAField = value;
                this.RaisePropertyChanged("ContStaStaRestricA");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 127, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContStaStaRestricE
        {
            get
            {
                return this.contStaStaRestricEField;
            }
            set
            {
                this.contStaStaRestricEField = value;
                this.RaisePropertyChanged("ContStaStaRestricE");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 128, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContTollResIrtTr
        {
            get
            {
                return this.contTollResIrtTrField;
            }
            set
            {
                this.contTollResIrtTrField = value;
                this.RaisePropertyChanged("ContTollResIrtTr");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 129, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContTollResIrtTrA
        {
            get
            {
                return this.contTollResIrtTrAField;
            }
            set
            {
                this.contTollResIrtTrAField = value;
                this.RaisePropertyChanged("ContTollResIrtTrA");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 130, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContTollResIrtTrE
        {
            get
            {
                return this.contTollResIrtTrEField;
            }
            set
            {
                this.contTollResIrtTrEField = value;
                this.RaisePropertyChanged("ContTollResIrtTrE");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 131, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string InvldNumDldItrcTA
        {
            get
            {
                return this.invldNumDldItrcTAField;
            }
            set
            {
                this.invldNumDldItrcTAField = value;
                this.RaisePropertyChanged("InvldNumDldItrcTA");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 132, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Announcement
        {
            get
            {
                return this.announcementField;
            }
            set
            {
                this.announcementField = value;
                this.RaisePropertyChanged("Announcement");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 133, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string VMHuntGroupExt
        {
            get
            {
                return this.vMHuntGroupExtField;
            }
            set
            {
                this.vMHuntGroupExtField = value;
                this.RaisePropertyChanged("VMHuntGroupExt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 134, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MaximumLength
        {
            get
            {
                return this.maximumLengthField;
            }
            set
            {
                this.maximumLengthField = value;
                this.RaisePropertyChanged("MaximumLength");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 135, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MinimumDigLength
        {
            get
            {
                return this.minimumDigLengthField;
            }
            set
            {
                this.minimumDigLengthField = value;
                this.RaisePropertyChanged("MinimumDigLength");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 136, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RepCallWaitInterv
        {
            get
            {
                return this.repCallWaitIntervField;
            }
            set
            {
                this.repCallWaitIntervField = value;
                this.RaisePropertyChanged("RepCallWaitInterv");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 137, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ApplyInrcptLocal
        {
            get
            {
                return this.applyInrcptLocalField;
            }
            set
            {
                this.applyInrcptLocalField = value;
                this.RaisePropertyChanged("ApplyInrcptLocal");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 138, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string EnforcePNTPNTRest
        {
            get
            {
                return this.enforcePNTPNTRestField;
            }
            set
            {
                this.enforcePNTPNTRestField = value;
                this.RaisePropertyChanged("EnforcePNTPNTRest");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 139, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string NumbSessionwAllo
        {
            get
            {
                return this.numbSessionwAlloField;
            }
            set
            {
                this.numbSessionwAlloField = value;
                this.RaisePropertyChanged("NumbSessionwAllo");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 140, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CongestionTimer
        {
            get
            {
                return this.congestionTimerField;
            }
            set
            {
                this.congestionTimerField = value;
                this.RaisePropertyChanged("CongestionTimer");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 141, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SessTimeout
        {
            get
            {
                return this.sessTimeoutField;
            }
            set
            {
                this.sessTimeoutField = value;
                this.RaisePropertyChanged("SessTimeout");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 142, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CongnClearedTr
        {
            get
            {
                return this.congnClearedTrField;
            }
            set
            {
                this.congnClearedTrField = value;
                this.RaisePropertyChanged("CongnClearedTr");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 143, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SignalingGroupLt
        {
            get
            {
                return this.signalingGroupLtField;
            }
            set
            {
                this.signalingGroupLtField = value;
                this.RaisePropertyChanged("SignalingGroupLt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 144, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DCSMessageFormat
        {
            get
            {
                return this.dCSMessageFormatField;
            }
            set
            {
                this.dCSMessageFormatField = value;
                this.RaisePropertyChanged("DCSMessageFormat");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 145, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Delay
        {
            get
            {
                return this.delayField;
            }
            set
            {
                this.delayField = value;
                this.RaisePropertyChanged("Delay");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 146, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ClearCallrInfo
        {
            get
            {
                return this.clearCallrInfoField;
            }
            set
            {
                this.clearCallrInfoField = value;
                this.RaisePropertyChanged("ClearCallrInfo");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 147, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SysParRingerOffwithAuto
        {
            get
            {
                return this.sysParRingerOffwithAutoField;
            }
            set
            {
                this.sysParRingerOffwithAutoField = value;
                this.RaisePropertyChanged("SysParRingerOffwithAuto");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 148, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RecCTAPSATTIHisLg
        {
            get
            {
                return this.recCTAPSATTIHisLgField;
            }
            set
            {
                this.recCTAPSATTIHisLgField = value;
                this.RaisePropertyChanged("RecCTAPSATTIHisLg");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 149, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string EnhPSALocDisIfoEn
        {
            get
            {
                return this.enhPSALocDisIfoEnField;
            }
            set
            {
                this.enhPSALocDisIfoEnField = value;
                this.RaisePropertyChanged("EnhPSALocDisIfoEn");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 150, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AutoCallbNoAnTOIn
        {
            get
            {
                return this.autoCallbNoAnTOInField;
            }
            set
            {
                this.autoCallbNoAnTOInField = value;
                this.RaisePropertyChanged("AutoCallbNoAnTOIn");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 151, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DefCORPSADissSets
        {
            get
            {
                return this.defCORPSADissSetsField;
            }
            set
            {
                this.defCORPSADissSetsField = value;
                this.RaisePropertyChanged("DefCORPSADissSets");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 152, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CTAEnabled
        {
            get
            {
                return this.cTAEnabledField;
            }
            set
            {
                this.cTAEnabledField = value;
                this.RaisePropertyChanged("CTAEnabled");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 153, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ResSlotAttPriQue
        {
            get
            {
                return this.resSlotAttPriQueField;
            }
            set
            {
                this.resSlotAttPriQueField = value;
                this.RaisePropertyChanged("ResSlotAttPriQue");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 154, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string TimebfrOffhookAlt
        {
            get
            {
                return this.timebfrOffhookAltField;
            }
            set
            {
                this.timebfrOffhookAltField = value;
                this.RaisePropertyChanged("TimebfrOffhookAlt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 155, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string EmergAccRedirExt
        {
            get
            {
                return this.emergAccRedirExtField;
            }
            set
            {
                this.emergAccRedirExtField = value;
                this.RaisePropertyChanged("EmergAccRedirExt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 156, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string EmergClsAldAttQue
        {
            get
            {
                return this.emergClsAldAttQueField;
            }
            set
            {
                this.emergClsAldAttQueField = value;
                this.RaisePropertyChanged("EmergClsAldAttQue");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 157, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CallPickupAlert
        {
            get
            {
                return this.callPickupAlertField;
            }
            set
            {
                this.callPickupAlertField = value;
                this.RaisePropertyChanged("CallPickupAlert");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 158, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string TempBrgApcClPickU
        {
            get
            {
                return this.tempBrgApcClPickUField;
            }
            set
            {
                this.tempBrgApcClPickUField = value;
                this.RaisePropertyChanged("TempBrgApcClPickU");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 159, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CallPickupIntrcmC
        {
            get
            {
                return this.callPickupIntrcmCField;
            }
            set
            {
                this.callPickupIntrcmCField = value;
                this.RaisePropertyChanged("CallPickupIntrcmC");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 160, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DirectedCallPckup
        {
            get
            {
                return this.directedCallPckupField;
            }
            set
            {
                this.directedCallPckupField = value;
                this.RaisePropertyChanged("DirectedCallPckup");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 161, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CallPrkTOInterMin
        {
            get
            {
                return this.callPrkTOInterMinField;
            }
            set
            {
                this.callPrkTOInterMinField = value;
                this.RaisePropertyChanged("CallPrkTOInterMin");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 162, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ExtGroupCallPckup
        {
            get
            {
                return this.extGroupCallPckupField;
            }
            set
            {
                this.extGroupCallPckupField = value;
                this.RaisePropertyChanged("ExtGroupCallPckup");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 163, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DxPagCalPkTimOrig
        {
            get
            {
                return this.dxPagCalPkTimOrigField;
            }
            set
            {
                this.dxPagCalPkTimOrigField = value;
                this.RaisePropertyChanged("DxPagCalPkTimOrig");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 164, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContOutResInrTrmt
        {
            get
            {
                return this.contOutResInrTrmtField;
            }
            set
            {
                this.contOutResInrTrmtField = value;
                this.RaisePropertyChanged("ContOutResInrTrmt");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 165, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContTerResDoNtDst
        {
            get
            {
                return this.contTerResDoNtDstField;
            }
            set
            {
                this.contTerResDoNtDstField = value;
                this.RaisePropertyChanged("ContTerResDoNtDst");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 166, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContStaStaRestric
        {
            get
            {
                return this.contStaStaRestricField;
            }
            set
            {
                this.contStaStaRestricField = value;
                this.RaisePropertyChanged("ContStaStaRestric");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 167, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AuthCodesEnabled
        {
            get
            {
                return this.authCodesEnabledField;
            }
            set
            {
                this.authCodesEnabledField = value;
                this.RaisePropertyChanged("AuthCodesEnabled");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 168, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AuthCodeLength
        {
            get
            {
                return this.authCodeLengthField;
            }
            set
            {
                this.authCodeLengthField = value;
                this.RaisePropertyChanged("AuthCodeLength");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 169, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AuthCodeCancelSym
        {
            get
            {
                return this.authCodeCancelSymField;
            }
            set
            {
                this.authCodeCancelSymField = value;
                this.RaisePropertyChanged("AuthCodeCancelSym");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 170, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AtteTimeOutFlag
        {
            get
            {
                return this.atteTimeOutFlagField;
            }
            set
            {
                this.atteTimeOutFlagField = value;
                this.RaisePropertyChanged("AtteTimeOutFlag");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 171, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DisplAuthorCode
        {
            get
            {
                return this.displAuthorCodeField;
            }
            set
            {
                this.displAuthorCodeField = value;
                this.RaisePropertyChanged("DisplAuthorCode");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 172, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string OffPmTnDctTOInSec
        {
            get
            {
                return this.offPmTnDctTOInSecField;
            }
            set
            {
                this.offPmTnDctTOInSecField = value;
                this.RaisePropertyChanged("OffPmTnDctTOInSec");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 173, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ContrTollResRepla
        {
            get
            {
                return this.contrTollResReplaField;
            }
            set
            {
                this.contrTollResReplaField = value;
                this.RaisePropertyChanged("ContrTollResRepla");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 174, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SysPrinterEndpoint
        {
            get
            {
                return this.sysPrinterEndpointField;
            }
            set
            {
                this.sysPrinterEndpointField = value;
                this.RaisePropertyChanged("SysPrinterEndpoint");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 175, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string LinesPerPage
        {
            get
            {
                return this.linesPerPageField;
            }
            set
            {
                this.linesPerPageField = value;
                this.RaisePropertyChanged("LinesPerPage");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 176, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string EmerExtForwMin
        {
            get
            {
                return this.emerExtForwMinField;
            }
            set
            {
                this.emerExtForwMinField = value;
                this.RaisePropertyChanged("EmerExtForwMin");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 177, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SwitchName
        {
            get
            {
                return this.switchNameField;
            }
            set
            {
                this.switchNameField = value;
                this.RaisePropertyChanged("SwitchName");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 178, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ApplyMCTWarnTone
        {
            get
            {
                return this.applyMCTWarnToneField;
            }
            set
            {
                this.applyMCTWarnToneField = value;
                this.RaisePropertyChanged("ApplyMCTWarnTone");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 179, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MCTVoiceRecTrGrp
        {
            get
            {
                return this.mCTVoiceRecTrGrpField;
            }
            set
            {
                this.mCTVoiceRecTrGrpField = value;
                this.RaisePropertyChanged("MCTVoiceRecTrGrp");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 180, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DelSendRelSecs
        {
            get
            {
                return this.delSendRelSecsField;
            }
            set
            {
                this.delSendRelSecsField = value;
                this.RaisePropertyChanged("DelSendRelSecs");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 181, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SendAllCallsAppls
        {
            get
            {
                return this.sendAllCallsApplsField;
            }
            set
            {
                this.sendAllCallsApplsField = value;
                this.RaisePropertyChanged("SendAllCallsAppls");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 182, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AutoInspectSACs
        {
            get
            {
                return this.autoInspectSACsField;
            }
            set
            {
                this.autoInspectSACsField = value;
                this.RaisePropertyChanged("AutoInspectSACs");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 183, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AARARSDialToneReq
        {
            get
            {
                return this.aARARSDialToneReqField;
            }
            set
            {
                this.aARARSDialToneReqField = value;
                this.RaisePropertyChanged("AARARSDialToneReq");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 184, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CreateUCID___
        {
            get
            {
                return this.createUCID___Field;
            }
            set
            {
                this.createUCID___Field = value;
                this.RaisePropertyChanged("CreateUCID___");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 185, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string UCIDNetworkNodeID
        {
            get
            {
                return this.uCIDNetworkNodeIDField;
            }
            set
            {
                this.uCIDNetworkNodeIDField = value;
                this.RaisePropertyChanged("UCIDNetworkNodeID");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 186, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string PblcNetTrkCnfCall
        {
            get
            {
                return this.pblcNetTrkCnfCallField;
            }
            set
            {
                this.pblcNetTrkCnfCallField = value;
                this.RaisePropertyChanged("PblcNetTrkCnfCall");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 187, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CnfPrtPubNrkTrk
        {
            get
            {
                return this.cnfPrtPubNrkTrkField;
            }
            set
            {
                this.cnfPrtPubNrkTrkField = value;
                this.RaisePropertyChanged("CnfPrtPubNrkTrk");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 188, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string CnfPrtWoPubNrkTrk
        {
            get
            {
                return this.cnfPrtWoPubNrkTrkField;
            }
            set
            {
                this.cnfPrtWoPubNrkTrkField = value;
                this.RaisePropertyChanged("CnfPrtWoPubNrkTrk");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 189, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string NightSerDisTimeSc
        {
            get
            {
                return this.nightSerDisTimeScField;
            }
            set
            {
                this.nightSerDisTimeScField = value;
                this.RaisePropertyChanged("NightSerDisTimeSc");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 190, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ShrtInrdgtTimerSc
        {
            get
            {
                return this.shrtInrdgtTimerScField;
            }
            set
            {
                this.shrtInrdgtTimerScField = value;
                this.RaisePropertyChanged("ShrtInrdgtTimerSc");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 191, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string UAnsDIDCalTmrSecs
        {
            get
            {
                return this.uAnsDIDCalTmrSecsField;
            }
            set
            {
                this.uAnsDIDCalTmrSecsField = value;
                this.RaisePropertyChanged("UAnsDIDCalTmrSecs");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 192, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string LnItrcptToneTmrSc
        {
            get
            {
                return this.lnItrcptToneTmrScField;
            }
            set
            {
                this.lnItrcptToneTmrScField = value;
                this.RaisePropertyChanged("LnItrcptToneTmrSc");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 193, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string LngHldRecTmerSecs
        {
            get
            {
                return this.lngHldRecTmerSecsField;
            }
            set
            {
                this.lngHldRecTmerSecsField = value;
                this.RaisePropertyChanged("LngHldRecTmerSecs");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 194, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string MusicSlnceTraTrnk
        {
            get
            {
                return this.musicSlnceTraTrnkField;
            }
            set
            {
                this.musicSlnceTraTrnkField = value;
                this.RaisePropertyChanged("MusicSlnceTraTrnk");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 195, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string RstShftTmrSecs
        {
            get
            {
                return this.rstShftTmrSecsField;
            }
            set
            {
                this.rstShftTmrSecsField = value;
                this.RaisePropertyChanged("RstShftTmrSecs");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 196, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string StaCallTnsRclTrSc
        {
            get
            {
                return this.staCallTnsRclTrScField;
            }
            set
            {
                this.staCallTnsRclTrScField = value;
                this.RaisePropertyChanged("StaCallTnsRclTrSc");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 197, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DIDBusyTreatment
        {
            get
            {
                return this.dIDBusyTreatmentField;
            }
            set
            {
                this.dIDBusyTreatmentField = value;
                this.RaisePropertyChanged("DIDBusyTreatment");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 198, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string InvldNumDldItrcTr
        {
            get
            {
                return this.invldNumDldItrcTrField;
            }
            set
            {
                this.invldNumDldItrcTrField = value;
                this.RaisePropertyChanged("InvldNumDldItrcTr");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 199, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AlAarArsAcDidDiod
        {
            get
            {
                return this.alAarArsAcDidDiodField;
            }
            set
            {
                this.alAarArsAcDidDiodField = value;
                this.RaisePropertyChanged("AlAarArsAcDidDiod");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 200, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AlANIResAARARS
        {
            get
            {
                return this.alANIResAARARSField;
            }
            set
            {
                this.alANIResAARARSField = value;
                this.RaisePropertyChanged("AlANIResAARARS");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 201, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string UseTrCOROutTrDsct
        {
            get
            {
                return this.useTrCOROutTrDsctField;
            }
            set
            {
                this.useTrCOROutTrDsctField = value;
                this.RaisePropertyChanged("UseTrCOROutTrDsct");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 202, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string NumericDisplay7405ND
        {
            get
            {
                return this.numericDisplay7405NDField;
            }
            set
            {
                this.numericDisplay7405NDField = value;
                this.RaisePropertyChanged("NumericDisplay7405ND");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 203, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string NumericDisplay7434ND
        {
            get
            {
                return this.numericDisplay7434NDField;
            }
            set
            {
                this.numericDisplay7434NDField = value;
                this.RaisePropertyChanged("NumericDisplay7434ND");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 204, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AutoStart
        {
            get
            {
                return this.autoStartField;
            }
            set
            {
                this.autoStartField = value;
                this.RaisePropertyChanged("AutoStart");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 205, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AutoHold
        {
            get
            {
                return this.autoHoldField;
            }
            set
            {
                this.autoHoldField = value;
                this.RaisePropertyChanged("AutoHold");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 206, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string EMU_Inactivity_Interval
        {
            get
            {
                return this.eMU_Inactivity_IntervalField;
            }
            set
            {
                this.eMU_Inactivity_IntervalField = value;
                this.RaisePropertyChanged("EMU_Inactivity_Interval");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 207, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DIDTieISDNSIPInTr
        {
            get
            {
                return this.dIDTieISDNSIPInTrField;
            }
            set
            {
                this.dIDTieISDNSIPInTrField = value;
                this.RaisePropertyChanged("DIDTieISDNSIPInTr");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 208, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AttendantTone
        {
            get
            {
                return this.attendantToneField;
            }
            set
            {
                this.attendantToneField = value;
                this.RaisePropertyChanged("AttendantTone");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 209, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string BridgingTone
        {
            get
            {
                return this.bridgingToneField;
            }
            set
            {
                this.bridgingToneField = value;
                this.RaisePropertyChanged("BridgingTone");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 210, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ConferenceTone
        {
            get
            {
                return this.conferenceToneField;
            }
            set
            {
                this.conferenceToneField = value;
                this.RaisePropertyChanged("ConferenceTone");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 211, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string IntrusionTone
        {
            get
            {
                return this.intrusionToneField;
            }
            set
            {
                this.intrusionToneField = value;
                this.RaisePropertyChanged("IntrusionTone");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 212, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SpecialDialTone
        {
            get
            {
                return this.specialDialToneField;
            }
            set
            {
                this.specialDialToneField = value;
                this.RaisePropertyChanged("SpecialDialTone");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 213, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ModeCodeInterface
        {
            get
            {
                return this.modeCodeInterfaceField;
            }
            set
            {
                this.modeCodeInterfaceField = value;
                this.RaisePropertyChanged("ModeCodeInterface");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 214, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Internal
        {
            get
            {
                return this.internalField;
            }
            set
            {
                this.internalField = value;
                this.RaisePropertyChanged("Internal");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 215, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string External
        {
            get
            {
                return this.externalField;
            }
            set
            {
                this.externalField = value;
                this.RaisePropertyChanged("External");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 216, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Priority
        {
            get
            {
                return this.priorityField;
            }
            set
            {
                this.priorityField = value;
                this.RaisePropertyChanged("Priority");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 217, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string IntAtoAnAtdExtTra
        {
            get
            {
                return this.intAtoAnAtdExtTraField;
            }
            set
            {
                this.intAtoAnAtdExtTraField = value;
                this.RaisePropertyChanged("IntAtoAnAtdExtTra");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 218, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AttOriginateCalls
        {
            get
            {
                return this.attOriginateCallsField;
            }
            set
            {
                this.attOriginateCallsField = value;
                this.RaisePropertyChanged("AttOriginateCalls");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 219, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string DTMFTeFbkSglVRUCn
        {
            get
            {
                return this.dTMFTeFbkSglVRUCnField;
            }
            set
            {
                this.dTMFTeFbkSglVRUCnField = value;
                this.RaisePropertyChanged("DTMFTeFbkSglVRUCn");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 220, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Disconnection
        {
            get
            {
                return this.disconnectionField;
            }
            set
            {
                this.disconnectionField = value;
                this.RaisePropertyChanged("Disconnection");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 221, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AbortTransfer
        {
            get
            {
                return this.abortTransferField;
            }
            set
            {
                this.abortTransferField = value;
                this.RaisePropertyChanged("AbortTransfer");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 222, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string TransfrUponHangUp
        {
            get
            {
                return this.transfrUponHangUpField;
            }
            set
            {
                this.transfrUponHangUpField = value;
                this.RaisePropertyChanged("TransfrUponHangUp");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 223, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string AbtConfUponHangUp
        {
            get
            {
                return this.abtConfUponHangUpField;
            }
            set
            {
                this.abtConfUponHangUpField = value;
                this.RaisePropertyChanged("AbtConfUponHangUp");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 224, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string NoHoldConfTimeout
        {
            get
            {
                return this.noHoldConfTimeoutField;
            }
            set
            {
                this.noHoldConfTimeoutField = value;
                this.RaisePropertyChanged("NoHoldConfTimeout");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 225, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string NoDialToneConfrnc
        {
            get
            {
                return this.noDialToneConfrncField;
            }
            set
            {
                this.noDialToneConfrncField = value;
                this.RaisePropertyChanged("NoDialToneConfrnc");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 226, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string SelLnApprConfrnc
        {
            get
            {
                return this.selLnApprConfrncField;
            }
            set
            {
                this.selLnApprConfrncField = value;
                this.RaisePropertyChanged("SelLnApprConfrnc");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 227, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Unhold
        {
            get
            {
                return this.unholdField;
            }
            set
            {
                this.unholdField = value;
                this.RaisePropertyChanged("Unhold");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 228, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Allow_Two_Observers_in_Same_Call
        {
            get
            {
                return this.allow_Two_Observers_in_Same_CallField;
            }
            set
            {
                this.allow_Two_Observers_in_Same_CallField = value;
                this.RaisePropertyChanged("Allow_Two_Observers_in_Same_Call");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 229, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Service_Level_Algorithm_for_SLM
        {
            get
            {
                return this.service_Level_Algorithm_for_SLMField;
            }
            set
            {
                this.service_Level_Algorithm_for_SLMField = value;
                this.RaisePropertyChanged("Service_Level_Algorithm_for_SLM");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 230, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Externally_Controlled_Distribution
        {
            get
            {
                return this.externally_Controlled_DistributionField;
            }
            set
            {
                this.externally_Controlled_DistributionField = value;
                this.RaisePropertyChanged("Externally_Controlled_Distribution");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 231, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string Ecd_Exception_Timer
        {
            get
            {
                return this.ecd_Exception_TimerField;
            }
            set
            {
                this.ecd_Exception_TimerField = value;
                this.RaisePropertyChanged("Ecd_Exception_Timer");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(Order = 232, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ECD_Service_Route_Timer
        {
            get
            {
                return this.eCD_Service_Route_TimerField;
            }
            set
            {
                this.eCD_Service_Route_TimerField = value;
                this.RaisePropertyChanged("ECD_Service_Route_Timer");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("StationSysWRetPn1", Order = 233, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public arrayType[] StationSysWRetPn1
        {
            get
            {
                return this.stationSysWRetPn1Field;
            }
            set
            {
                this.stationSysWRetPn1Field = value;
                this.RaisePropertyChanged("StationSysWRetPn1");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("RdoCoDownlServPn1", Order = 234, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public arrayType[] RdoCoDownlServPn1
        {
            get
            {
                return this.rdoCoDownlServPn1Field;
            }
            set
            {
                this.rdoCoDownlServPn1Field = value;
                this.RaisePropertyChanged("RdoCoDownlServPn1");
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("DCSMessageFormat1", Order = 235, Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public arrayType[] DCSMessageFormat1
        {
            get
            {
                return this.dCSMessageFormat1Field;
            }
            set
            {
                this.dCSMessageFormat1Field = value;
                this.RaisePropertyChanged("DCSMessageFormat1");
            }
        }

        /// <remarks/>
        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        /// <remarks/>
        protected void RaisePropertyChanged(string propertyName)
        {
            System.ComponentModel.PropertyChangedEventHandler propertyChanged = PropertyChanged;
            if ((propertyChanged != null))
            {
                propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            }
        }
    }
}
