/*
 * Defines data classes that the .NET XmlSerializer turns into XML and reads back from XML. They
 * cover a device pool, a phone button template, a default device profile, a phone security profile
 * and a location, plus a location list request with its search criteria. Each class pairs every
 * public property with one private backing field, and each accessor only reads or writes that
 * field, so nothing here checks, converts or defaults a value. Element names come from the
 * property names and are written unqualified, while uuid travels as an XML attribute. A caller
 * builds the object graph, for example a ListLocationReq holding a ListLocationReqSearchCriteria
 * and an LLocation, and the serializer then walks it member by member.
 */
using System.Web.Services;
using System.Web.Services.Description;
using System.Web.Services.Protocols;
using System.Xml.Serialization;

namespace Unique.SwitchAPI.Cisco.APIProxy
{
    /// <summary>
    /// Holds one device pool record as a flat set of XML elements. String fields carry scalar
    /// settings as text, and XFkType fields carry references to other records. No property depends
    /// on another, so any subset may be filled in; a property left null is simply not written when
    /// the object is serialized.
    /// </summary>
    public class LDevicePool
    {
        /// <summary>
        /// Backing store for name. It starts as null, and a null string is omitted from the
        /// serialized XML rather than written as an empty element.
        /// </summary>
        private string nameField;

        /// <summary>
        /// Reference fields like this one are typed XFkType rather than string, so the linked
        /// record is serialized in whatever shape XFkType defines. A null reference drops the whole
        /// element, the same way a null string does.
        /// </summary>
        private XFkType autoSearchSpaceNameField;

        private XFkType dateTimeSettingNameField;

        private XFkType callManagerGroupNameField;

        private XFkType mediaResourceListNameField;

        private XFkType regionNameField;

        /// <summary>
        /// Unlike most neighbouring settings, networkLocale is plain text rather than an XFkType
        /// reference. Whatever string is assigned is written out verbatim.
        /// </summary>
        private string networkLocaleField;

        private XFkType srstNameField;

        /// <summary>
        /// Held as text even though the name suggests a duration. Parsing the number and enforcing
        /// any range are left entirely to whoever fills or reads the field.
        /// </summary>
        private string connectionMonitorDurationField;

        private XFkType automatedAlternateRoutingCssNameField;

        private XFkType aarNeighborhoodNameField;

        private XFkType locationNameField;

        private XFkType mobilityCssNameField;

        private XFkType physicalLocationNameField;

        private XFkType deviceMobilityGroupNameField;

        /// <summary>
        /// Stored as a string, so a value such as "true" or "1" reaches the XML exactly as given;
        /// no boolean or numeric conversion happens here.
        /// </summary>
        private string revertPriorityField;

        private string singleButtonBargeField;

        private string joinAcrossLinesField;

        /// <summary>
        /// Paired with cdpnTransformationCssNameField below. The two are independent references,
        /// and either may be null while the other is set.
        /// </summary>
        private XFkType cgpnTransformationCssNameField;

        private XFkType cdpnTransformationCssNameField;

        private XFkType localRouteGroupNameField;

        private XFkType geoLocationNameField;

        private XFkType geoLocationFilterNameField;

        /// <summary>
        /// Calling party settings come in four parallel sets: national, international, unknown and
        /// subscriber. Each set has a prefix, a strip-digits value and a transformation reference.
        /// Nothing keeps the four sets consistent with one another, so each must be assigned on its
        /// own.
        /// </summary>
        private string callingPartyNationalPrefixField;

        private string callingPartyInternationalPrefixField;

        private string callingPartyUnknownPrefixField;

        private string callingPartySubscriberPrefixField;

        /// <summary>
        /// This field sits among the calling party text fields but is an XFkType reference, not a
        /// prefix or digit count, and it serializes as a nested element.
        /// </summary>
        private XFkType adjunctCallingSearchSpaceField;

        /// <summary>
        /// Kept as a string, so a value such as "2" passes through unparsed. Equally, "-1" or "abc"
        /// would be written unchanged, since nothing here checks that the text is a non-negative
        /// number.
        /// </summary>
        private string callingPartyNationalStripDigitsField;

        private string callingPartyInternationalStripDigitsField;

        private string callingPartyUnknownStripDigitsField;

        private string callingPartySubscriberStripDigitsField;

        private XFkType callingPartyNationalTransformationCssNameField;

        private XFkType callingPartyInternationalTransformationCssNameField;

        private XFkType callingPartyUnknownTransformationCssNameField;

        private XFkType callingPartySubscriberTransformationCssNameField;

        /// <summary>
        /// The called party fields mirror the calling party layout: four number types, each with a
        /// prefix, a strip-digits string and, further down, a transformation reference.
        /// </summary>
        private string calledPartyNationalPrefixField;

        private string calledPartyInternationalPrefixField;

        private string calledPartyUnknownPrefixField;

        private string calledPartySubscriberPrefixField;

        private string calledPartyNationalStripDigitsField;

        private string calledPartyInternationalStripDigitsField;

        private string calledPartyUnknownStripDigitsField;

        private string calledPartySubscriberStripDigitsField;

        private XFkType calledPartyNationalTransformationCssNameField;

        private XFkType calledPartyInternationalTransformationCssNameField;

        private XFkType calledPartyUnknownTransformationCssNameField;

        private XFkType calledPartySubscriberTransformationCssNameField;

        private XFkType imeEnrolledPatternGroupNameField;

        /// <summary>
        /// Backing store for the record identifier. Its property is marked as an XML attribute, so
        /// it appears on the device pool element itself rather than as a child element.
        /// </summary>
        private string uuidField;



		/// <summary>
		/// Unqualified form writes and reads the name element with no namespace, even when the
		/// enclosing element belongs to a target namespace. An incoming name element that carries a
		/// namespace would therefore not bind to this property.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public string name
        {
			get
            {
				return this.nameField;
			}
			set
            {
				this.nameField = value;
			}
		}

		/// <summary>
		/// Serialized as a child element whose content is laid out by XFkType. Assigning null
		/// removes the element from the output instead of producing an empty one.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType autoSearchSpaceName
        {
            get
            {
                return this.autoSearchSpaceNameField;
            }
            set
            {
                this.autoSearchSpaceNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType dateTimeSettingName
        {
            get
            {
                return this.dateTimeSettingNameField;
            }
            set
            {
                this.dateTimeSettingNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType callManagerGroupName
        {
            get
            {
                return this.callManagerGroupNameField;
            }
            set
            {
                this.callManagerGroupNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType mediaResourceListName
        {
            get
            {
                return this.mediaResourceListNameField;
            }
            set
            {
                this.mediaResourceListNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType regionName
        {
            get
            {
                return this.regionNameField;
            }
            set
            {
                this.regionNameField = value;
            }
        }

		/// <summary>
		/// Takes any string. An empty string is serialized as an empty element, whereas null leaves
		/// the element out, so "" and null are not interchangeable here.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string networkLocale
        {
            get
            {
                return this.networkLocaleField;
            }
            set
            {
                this.networkLocaleField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType srstName
        {
            get
            {
                return this.srstNameField;
            }
            set
            {
                this.srstNameField = value;
            }
        }

		/// <summary>
		/// No numeric checks apply, so a caller wanting a duration of, say, 120 must assign the
		/// text "120". Reading the property back gives text that still needs parsing.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string connectionMonitorDuration
        {
            get
            {
                return this.connectionMonitorDurationField;
            }
            set
            {
                this.connectionMonitorDurationField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public XFkType automatedAlternateRoutingCssName
        {
			get
            {
				return this.automatedAlternateRoutingCssNameField;
			}
			set
            {
				this.automatedAlternateRoutingCssNameField = value;
			}
		}

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public XFkType aarNeighborhoodName
        {
			get
            {
				return this.aarNeighborhoodNameField;
			}
			set
            {
				this.aarNeighborhoodNameField = value;
			}
		}

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public XFkType locationName
        {
			get
            {
				return this.locationNameField;
			}
			set
            {
				this.locationNameField = value;
			}
		}

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public XFkType mobilityCssName
        {
			get
            {
				return this.mobilityCssNameField;
			}
			set
            {
				this.mobilityCssNameField = value;
			}
		}

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public XFkType physicalLocationName
        {
			get
            {
				return this.physicalLocationNameField;
			}
			set
            {
				this.physicalLocationNameField = value;
			}
		}

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public XFkType deviceMobilityGroupName
        {
			get
            {
				return this.deviceMobilityGroupNameField;
			}
			set
            {
				this.deviceMobilityGroupNameField = value;
			}
		}

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string revertPriority
        {
            get
            {
                return this.revertPriorityField;
            }
            set
            {
                this.revertPriorityField = value;
            }
        }

		/// <summary>
		/// LDefaultDeviceProfile has a property with the same name and type. The two are unrelated
		/// fields on different classes, and setting one has no effect on the other.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string singleButtonBarge
        {
            get
            {
                return this.singleButtonBargeField;
            }
            set
            {
                this.singleButtonBargeField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string joinAcrossLines
        {
            get
            {
                return this.joinAcrossLinesField;
            }
            set
            {
                this.joinAcrossLinesField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType cgpnTransformationCssName
        {
            get
            {
                return this.cgpnTransformationCssNameField;
            }
            set
            {
                this.cgpnTransformationCssNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType cdpnTransformationCssName
        {
            get
            {
                return this.cdpnTransformationCssNameField;
            }
            set
            {
                this.cdpnTransformationCssNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public XFkType localRouteGroupName
        {
			get
            {
				return this.localRouteGroupNameField;
			}
			set
            {
				this.localRouteGroupNameField = value;
			}
		}

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public XFkType geoLocationName
        {
			get
            {
				return this.geoLocationNameField;
			}
			set
            {
				this.geoLocationNameField = value;
			}
		}

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public XFkType geoLocationFilterName
        {
			get
            {
				return this.geoLocationFilterNameField;
			}
			set
            {
				this.geoLocationFilterNameField = value;
			}
		}

		/// <summary>
		/// Prefix text is stored as assigned. A value such as "0" is written as-is, an empty string
		/// produces an empty element, and null omits the element entirely.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string callingPartyNationalPrefix
        {
            get
            {
                return this.callingPartyNationalPrefixField;
            }
            set
            {
                this.callingPartyNationalPrefixField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string callingPartyInternationalPrefix
        {
            get
            {
                return this.callingPartyInternationalPrefixField;
            }
            set
            {
                this.callingPartyInternationalPrefixField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string callingPartyUnknownPrefix
        {
            get
            {
                return this.callingPartyUnknownPrefixField;
            }
            set
            {
                this.callingPartyUnknownPrefixField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string callingPartySubscriberPrefix
        {
            get
            {
                return this.callingPartySubscriberPrefixField;
            }
            set
            {
                this.callingPartySubscriberPrefixField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType adjunctCallingSearchSpace
        {
            get
            {
                return this.adjunctCallingSearchSpaceField;
            }
            set
            {
                this.adjunctCallingSearchSpaceField = value;
            }
        }

		/// <summary>
		/// The digit count stays text. "3" is sent as "3" without being converted to a number, so a
		/// caller that needs an integer must parse the value itself.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string callingPartyNationalStripDigits
        {
            get
            {
                return this.callingPartyNationalStripDigitsField;
            }
            set
            {
                this.callingPartyNationalStripDigitsField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string callingPartyInternationalStripDigits
        {
            get
            {
                return this.callingPartyInternationalStripDigitsField;
            }
            set
            {
                this.callingPartyInternationalStripDigitsField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string callingPartyUnknownStripDigits
        {
            get
            {
                return this.callingPartyUnknownStripDigitsField;
            }
            set
            {
                this.callingPartyUnknownStripDigitsField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string callingPartySubscriberStripDigits
        {
            get
            {
                return this.callingPartySubscriberStripDigitsField;
            }
            set
            {
                this.callingPartySubscriberStripDigitsField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType callingPartyNationalTransformationCssName
        {
            get
            {
                return this.callingPartyNationalTransformationCssNameField;
            }
            set
            {
                this.callingPartyNationalTransformationCssNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType callingPartyInternationalTransformationCssName
        {
            get
            {
                return this.callingPartyInternationalTransformationCssNameField;
            }
            set
            {
                this.callingPartyInternationalTransformationCssNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType callingPartyUnknownTransformationCssName
        {
            get
            {
                return this.callingPartyUnknownTransformationCssNameField;
            }
            set
            {
                this.callingPartyUnknownTransformationCssNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType callingPartySubscriberTransformationCssName
        {
            get
            {
                return this.callingPartySubscriberTransformationCssNameField;
            }
            set
            {
                this.callingPartySubscriberTransformationCssNameField = value;
            }
        }

		/// <summary>
		/// The called party prefix follows the same null, empty and verbatim rules as the calling
		/// party prefix: it is stored and serialized exactly as given.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string calledPartyNationalPrefix
        {
            get
            {
                return this.calledPartyNationalPrefixField;
            }
            set
            {
                this.calledPartyNationalPrefixField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string calledPartyInternationalPrefix
        {
            get
            {
                return this.calledPartyInternationalPrefixField;
            }
            set
            {
                this.calledPartyInternationalPrefixField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string calledPartyUnknownPrefix
        {
            get
            {
                return this.calledPartyUnknownPrefixField;
            }
            set
            {
                this.calledPartyUnknownPrefixField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string calledPartySubscriberPrefix
        {
            get
            {
                return this.calledPartySubscriberPrefixField;
            }
            set
            {
                this.calledPartySubscriberPrefixField = value;
            }
        }

		/// <summary>
		/// A strip-digits value for called numbers is text like its calling party counterpart. It
		/// is not linked to calledPartyNationalPrefix, so changing one leaves the other untouched.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string calledPartyNationalStripDigits
        {
            get
            {
                return this.calledPartyNationalStripDigitsField;
            }
            set
            {
                this.calledPartyNationalStripDigitsField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string calledPartyInternationalStripDigits
        {
            get
            {
                return this.calledPartyInternationalStripDigitsField;
            }
            set
            {
                this.calledPartyInternationalStripDigitsField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string calledPartyUnknownStripDigits
        {
            get
            {
                return this.calledPartyUnknownStripDigitsField;
            }
            set
            {
                this.calledPartyUnknownStripDigitsField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string calledPartySubscriberStripDigits
        {
            get
            {
                return this.calledPartySubscriberStripDigitsField;
            }
            set
            {
                this.calledPartySubscriberStripDigitsField = value;
            }
        }

		/// <summary>
		/// Each of the four called party transformation references is independent of its prefix and
		/// strip-digits siblings. Any combination may be null, and each null reference simply drops
		/// its own element.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType calledPartyNationalTransformationCssName
        {
            get
            {
                return this.calledPartyNationalTransformationCssNameField;
            }
            set
            {
                this.calledPartyNationalTransformationCssNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType calledPartyInternationalTransformationCssName
        {
            get
            {
                return this.calledPartyInternationalTransformationCssNameField;
            }
            set
            {
                this.calledPartyInternationalTransformationCssNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType calledPartyUnknownTransformationCssName
        {
            get
            {
                return this.calledPartyUnknownTransformationCssNameField;
            }
            set
            {
                this.calledPartyUnknownTransformationCssNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType calledPartySubscriberTransformationCssName
        {
            get
            {
                return this.calledPartySubscriberTransformationCssNameField;
            }
            set
            {
                this.calledPartySubscriberTransformationCssNameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType imeEnrolledPatternGroupName
        {
            get
            {
                return this.imeEnrolledPatternGroupNameField;
            }
            set
            {
                this.imeEnrolledPatternGroupNameField = value;
            }
        }

		/// <summary>
		/// XmlAttribute puts uuid on the enclosing element as an attribute. A null value leaves the
		/// attribute out, and it is never emitted as a child element.
		/// </summary>
		[System.Xml.Serialization.XmlAttributeAttribute()]
		public string uuid
        {
			get
            {
				return this.uuidField;
			}
			set
            {
				this.uuidField = value;
			}
		}
    }

    /// <summary>
    /// Holds one phone button template record with just a name, a modifiability flag and a uuid
    /// attribute. LDefaultDeviceProfile refers to a template through an XFkType value, not through
    /// an instance of this class.
    /// </summary>
    public class LPhoneButtonTemplate
    {
        private string nameField;

        private string isUserModifiableField;

        private string uuidField;



		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public string name
        {
			get
            {
				return this.nameField;
			}
			set
            {
				this.nameField = value;
			}
		}

		/// <summary>
		/// The flag is stored as text rather than bool, so "true", "True" or "1" are each sent
		/// exactly as typed, with no normalization. Reading it back yields a string the caller must
		/// interpret.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string isUserModifiable
        {
            get
            {
                return this.isUserModifiableField;
            }
            set
            {
                this.isUserModifiableField = value;
            }
        }

		/// <summary>
		/// As on the other record classes, uuid is an XML attribute, so it is read from and written
		/// to the record element's own attributes.
		/// </summary>
		[System.Xml.Serialization.XmlAttributeAttribute()]
		public string uuid
        {
			get
            {
				return this.uuidField;
			}
			set
            {
				this.uuidField = value;
			}
		}
    }

    /// <summary>
    /// Holds one default device profile record. Most settings are strings, and the phone button
    /// template and softkey template are XFkType references. No member depends on another, so the
    /// object can be partly filled in, and null members are left out of the XML.
    /// </summary>
    public class LDefaultDeviceProfile
    {
        private string nameField;

        private string descriptionField;

        private string productField;

        private string modelField;

        private string classField;

        private string protocolField;

        private string protocolSideField;

        private string userHoldMohAudioSourceIdField;

        private string userLocaleField;

        /// <summary>
        /// Links the profile to a button template through an XFkType value rather than embedding a
        /// whole LPhoneButtonTemplate, so only the reference shape defined by XFkType is serialized
        /// here.
        /// </summary>
        private XFkType phoneButtonTemplateField;

        private XFkType softkeyTemplateField;

        private string privacyField;

        private string singleButtonBargeField;

        private string joinAcrossLinesField;

        private string ignorePiField;

        private string dndStatusField;

        private string dndRingSettingField;

        private string dndOptionField;

        private string mlppIndicationField;

        private string preemptionField;

        private string alwaysUsePrimeLineField;

        private string alwaysUsePrimeLineForVoiceMessageField;

        private string uuidField;



		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public string name
        {
			get
            {
				return this.nameField;
			}
			set
            {
				this.nameField = value;
			}
		}

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string description
        {
            get
            {
                return this.descriptionField;
            }
            set
            {
                this.descriptionField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string product
        {
            get
            {
                return this.productField;
            }
            set
            {
                this.productField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string model
        {
            get
            {
                return this.modelField;
            }
            set
            {
                this.modelField = value;
            }
        }

		/// <summary>
		/// The @ prefix lets the C# keyword serve as a member name. The serializer takes the member
		/// name without the @, so the element is named class.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string @class
        {
            get
            {
                return this.classField;
            }
            set
            {
                this.classField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string protocol
        {
            get
            {
                return this.protocolField;
            }
            set
            {
                this.protocolField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string protocolSide
        {
            get
            {
                return this.protocolSideField;
            }
            set
            {
                this.protocolSideField = value;
            }
        }

		/// <summary>
		/// Despite the Id suffix, this is a string, so an identifier such as "1" must be supplied
		/// as text. No numeric range or format is checked.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string userHoldMohAudioSourceId
        {
            get
            {
                return this.userHoldMohAudioSourceIdField;
            }
            set
            {
                this.userHoldMohAudioSourceIdField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string userLocale
        {
            get
            {
                return this.userLocaleField;
            }
            set
            {
                this.userLocaleField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType phoneButtonTemplate
        {
            get
            {
                return this.phoneButtonTemplateField;
            }
            set
            {
                this.phoneButtonTemplateField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public XFkType softkeyTemplate
        {
            get
            {
                return this.softkeyTemplateField;
            }
            set
            {
                this.softkeyTemplateField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string privacy
        {
            get
            {
                return this.privacyField;
            }
            set
            {
                this.privacyField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string singleButtonBarge
        {
            get
            {
                return this.singleButtonBargeField;
            }
            set
            {
                this.singleButtonBargeField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string joinAcrossLines
        {
            get
            {
                return this.joinAcrossLinesField;
            }
            set
            {
                this.joinAcrossLinesField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string ignorePi
        {
            get
            {
                return this.ignorePiField;
            }
            set
            {
                this.ignorePiField = value;
            }
        }

		/// <summary>
		/// The dnd settings are three separate strings with no shared validation. Setting dndStatus
		/// does not fill dndRingSetting or dndOption, and each null one is omitted on its own.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string dndStatus
        {
            get
            {
                return this.dndStatusField;
            }
            set
            {
                this.dndStatusField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string dndRingSetting
        {
            get
            {
                return this.dndRingSettingField;
            }
            set
            {
                this.dndRingSettingField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string dndOption
        {
            get
            {
                return this.dndOptionField;
            }
            set
            {
                this.dndOptionField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string mlppIndication
        {
            get
            {
                return this.mlppIndicationField;
            }
            set
            {
                this.mlppIndicationField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string preemption
        {
            get
            {
                return this.preemptionField;
            }
            set
            {
                this.preemptionField = value;
            }
        }

		/// <summary>
		/// Both prime-line flags below are free text. Setting one leaves the other null unless the
		/// caller assigns it too.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string alwaysUsePrimeLine
        {
            get
            {
                return this.alwaysUsePrimeLineField;
            }
            set
            {
                this.alwaysUsePrimeLineField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string alwaysUsePrimeLineForVoiceMessage
        {
            get
            {
                return this.alwaysUsePrimeLineForVoiceMessageField;
            }
            set
            {
                this.alwaysUsePrimeLineForVoiceMessageField = value;
            }
        }

		[System.Xml.Serialization.XmlAttributeAttribute()]
		public string uuid
        {
			get
            {
				return this.uuidField;
			}
			set
            {
				this.uuidField = value;
			}
		}
    }

    /// <summary>
    /// Holds one phone security profile record. Every setting here, including the numeric-sounding
    /// and yes/no-sounding ones, is typed as string. All interpretation and range checking
    /// therefore happens outside this class.
    /// </summary>
    public class LPhoneSecurityProfile
    {
        private string phoneTypeField;

        private string protocolField;

        private string nameField;

        private string descriptionField;

        private string deviceSecurityModeField;

        private string authenticationModeField;

        private string keySizeField;

        private string tftpEncryptedConfigField;

        private string nonceValidityTimeField;

        private string transportTypeField;

        private string sipPhonePortField;

        private string enableDigestAuthenticationField;

        private string excludeDigestCredentialsField;

        private string uuidField;



		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string phoneType
        {
            get
            {
                return this.phoneTypeField;
            }
            set
            {
                this.phoneTypeField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string protocol
        {
            get
            {
                return this.protocolField;
            }
            set
            {
                this.protocolField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string name
        {
            get
            {
                return this.nameField;
            }
            set
            {
                this.nameField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string description
        {
            get
            {
                return this.descriptionField;
            }
            set
            {
                this.descriptionField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string deviceSecurityMode
        {
            get
            {
                return this.deviceSecurityModeField;
            }
            set
            {
                this.deviceSecurityModeField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string authenticationMode
        {
            get
            {
                return this.authenticationModeField;
            }
            set
            {
                this.authenticationModeField = value;
            }
        }

		/// <summary>
		/// Key size is text, so "abc" would be accepted and serialized as readily as a number. The
		/// class performs no conversion or validation.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string keySize
        {
            get
            {
                return this.keySizeField;
            }
            set
            {
                this.keySizeField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string tftpEncryptedConfig
        {
            get
            {
                return this.tftpEncryptedConfigField;
            }
            set
            {
                this.tftpEncryptedConfigField = value;
            }
        }

		/// <summary>
		/// Like keySize, this is stored and sent as raw text. No unit or numeric range is applied
		/// here.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string nonceValidityTime
        {
            get
            {
                return this.nonceValidityTimeField;
            }
            set
            {
                this.nonceValidityTimeField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string transportType
        {
            get
            {
                return this.transportTypeField;
            }
            set
            {
                this.transportTypeField = value;
            }
        }

		/// <summary>
		/// A port value held as text. Nothing checks that it is numeric or within the 0–65535 port
		/// range, so an out-of-range value such as "70000" is passed through unchanged.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string sipPhonePort
        {
            get
            {
                return this.sipPhonePortField;
            }
            set
            {
                this.sipPhonePortField = value;
            }
        }

		/// <summary>
		/// The two digest settings are independent strings. Setting enableDigestAuthentication does
		/// not set excludeDigestCredentials, and each null one is omitted on its own.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string enableDigestAuthentication
        {
            get
            {
                return this.enableDigestAuthenticationField;
            }
            set
            {
                this.enableDigestAuthenticationField = value;
            }
        }

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string excludeDigestCredentials
        {
            get
            {
                return this.excludeDigestCredentialsField;
            }
            set
            {
                this.excludeDigestCredentialsField = value;
            }
        }

		[System.Xml.Serialization.XmlAttributeAttribute()]
		public string uuid
        {
			get
            {
				return this.uuidField;
			}
			set
            {
				this.uuidField = value;
			}
		}
    }

    /// <summary>
    /// Holds one location record: a name, an id, two bandwidth values stored as text, and a uuid
    /// attribute. ListLocationReq reuses this same class to describe which tags a listing request
    /// asks for.
    /// </summary>
    public class LLocation
    {
        private string nameField;

        /// <summary>
        /// The id is a string element, separate from the uuid attribute. Both can be present at
        /// once and are not derived from one another.
        /// </summary>
        private string idField;

        private string kbitsField;

        private string videoKbitsField;

        private string uuidField;



		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public string name
        {
			get
            {
				return this.nameField;
			}
			set
            {
				this.nameField = value;
			}
		}

		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string id
        {
            get
            {
                return this.idField;
            }
            set
            {
                this.idField = value;
            }
        }

		/// <summary>
		/// Bandwidth is text, so a value such as "64" must be assigned as "64". Callers parse it
		/// themselves when they need a number.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string kbits
        {
            get
            {
                return this.kbitsField;
            }
            set
            {
                this.kbitsField = value;
            }
        }

		/// <summary>
		/// Independent of kbits. Either may be null while the other is set, and each null value
		/// drops only its own element.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string videoKbits
        {
            get
            {
                return this.videoKbitsField;
            }
            set
            {
                this.videoKbitsField = value;
            }
        }

		[System.Xml.Serialization.XmlAttributeAttribute()]
		public string uuid
        {
			get
            {
				return this.uuidField;
			}
			set
            {
				this.uuidField = value;
			}
		}
    }
    
    /// <summary>
    /// Request body for listing locations. It combines search criteria, a template of returned tags
    /// and optional paging values. The paging values are ulong, so each has a companion bool that
    /// decides whether it is written at all, because a ulong can never be null.
    /// </summary>
    public class ListLocationReq
    {
        private ListLocationReqSearchCriteria searchCriteriaField;

        /// <summary>
        /// Typed as the full LLocation record. Which tag elements the request carries depends on
        /// which LLocation properties are non-null when it is serialized.
        /// </summary>
        private LLocation returnedTagsField;

        /// <summary>
        /// ulong holds 0 through 18446744073709551615, so negative offsets cannot be represented.
        /// The default value 0 is indistinguishable from an explicit 0 without skipFieldSpecified.
        /// </summary>
        private ulong skipField;

        /// <summary>
        /// Starts false. Until it is set to true, skipField is left out of the request no matter
        /// what number it holds.
        /// </summary>
        private bool skipFieldSpecified;

        private ulong firstField;

        private bool firstFieldSpecified;

        private ulong sequenceField;

        private bool sequenceFieldSpecified;



		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public ListLocationReqSearchCriteria searchCriteria
        {
			get
            {
				return this.searchCriteriaField;
			}
			set
            {
				this.searchCriteriaField = value;
			}
		}

		/// <summary>
		/// Passing a fresh LLocation with, for example, only name set to an empty string requests a
		/// single name element in the tags section. Properties left null are not requested.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public LLocation returnedTags
        {
            get
            {
                return this.returnedTagsField;
            }
            set
            {
                this.returnedTagsField = value;
            }
        }

		/// <summary>
		/// Setting skip = 100 alone writes nothing, because skipSpecified stays false. Only with
		/// skip = 100 and skipSpecified = true does an element with value 100 appear.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public ulong skip
        {
            get
            {
                return this.skipField;
            }
            set
            {
                this.skipField = value;
            }
        }

		/// <summary>
		/// XmlIgnore keeps this flag out of the XML. The serializer treats a bool property named
		/// after a member plus "Specified" as the switch for emitting that member, and after
		/// deserialization it reports whether the element was present.
		/// </summary>
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public bool skipSpecified
        {
			get
            {
				return this.skipFieldSpecified;
			}
			set
            {
				this.skipFieldSpecified = value;
			}
		}

		/// <summary>
		/// Follows the same gating as skip. first = 10 is sent only when firstSpecified is true;
		/// otherwise the element is absent and the stored 10 is ignored.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public ulong first
        {
            get
            {
                return this.firstField;
            }
            set
            {
                this.firstField = value;
            }
        }

		/// <summary>
		/// Must be set to true alongside first. Leaving it false silently drops any first value,
		/// including a non-zero one.
		/// </summary>
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public bool firstSpecified
        {
			get
            {
				return this.firstFieldSpecified;
			}
			set
            {
				this.firstFieldSpecified = value;
			}
		}

		/// <summary>
		/// Unlike skip and first, sequence is serialized as an attribute of the request element
		/// rather than as a child element. It is still gated by its Specified flag.
		/// </summary>
		[System.Xml.Serialization.XmlAttributeAttribute()]
		public ulong sequence
        {
			get
            {
				return this.sequenceField;
			}
			set
            {
				this.sequenceField = value;
			}
		}

		/// <summary>
		/// Governs whether the sequence attribute is written. With the default false, even sequence
		/// = 5 produces no attribute.
		/// </summary>
		[System.Xml.Serialization.XmlIgnoreAttribute()]
		public bool sequenceSpecified
        {
			get
            {
				return this.sequenceFieldSpecified;
			}
			set
            {
				this.sequenceFieldSpecified = value;
			}
		}
    }

    /// <summary>
    /// Holds the filter values for a location listing. Both are strings, and any left null is
    /// omitted from the searchCriteria element, so an instance with nothing set serializes as an
    /// empty searchCriteria element.
    /// </summary>
    public class ListLocationReqSearchCriteria
    {
        private string nameField;

        private string kbitsField;



		/// <summary>
		/// Text assigned here is sent exactly as given. Any wildcard or matching rules are applied
		/// by whatever receives the request, not by this class.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
		public string name
        {
			get
            {
				return this.nameField;
			}
			set
            {
				this.nameField = value;
			}
		}

		/// <summary>
		/// A bandwidth filter held as text, separate from LLocation.kbits. Setting it does not
		/// affect which tags are returned.
		/// </summary>
		[System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string kbits
        {
            get
            {
                return this.kbitsField;
            }
            set
            {
                this.kbitsField = value;
            }
        }
    }
}
