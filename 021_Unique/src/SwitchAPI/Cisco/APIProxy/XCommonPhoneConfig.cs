/*
 * Holds the settings shared by a phone record for XML serialization, with one property per element
 * and a private backing field behind each. The constructor seeds several string members with fixed
 * values, so a freshly built object writes those elements instead of leaving them out, and a
 * caller who wants them absent has to set them to null. Every element is unqualified. Only
 * vendorConfig and the two VPN references are nullable and become xsi:nil when null; the other
 * string members are simply omitted when null.
 */
using System.Xml.Serialization;

namespace Unique.SwitchAPI.Cisco.APIProxy
{
  public class XCommonPhoneConfig
  {
    private string nameField;

    private string descriptionField;

    private string unlockPwdField;

    private string dndOptionField;

    private string dndAlertingTypeField;

    private string backgroundImageField;

    private string phonePersonalizationField;

    private string phoneServiceDisplayField;

    private string sshUserIdField;

    private string sshPwdField;

    private XVendorConfig vendorConfigField;

    private string alwaysUsePrimeLineField;

    private string alwaysUsePrimeLineForVoiceMessageField;

    private XFkType vpnGroupNameField;

    private XFkType vpnProfileNameField;
    
    /// <summary>
    /// Defaults go straight into the backing fields, bypassing the setters. XmlSerializer runs this
    /// constructor before reading elements, so a member missing from incoming XML keeps its default
    /// rather than becoming null: XML without a dndOption element gives dndOption equal to Ringer
    /// Off.
    /// </summary>
    public XCommonPhoneConfig()
    {
      dndOptionField = "Ringer Off";
      dndAlertingTypeField = "Beep Only";
      // The string true, not a boolean; it is serialized as that text.
      backgroundImageField = "true";
      phonePersonalizationField = "Default";
      phoneServiceDisplayField = "Default";
      alwaysUsePrimeLineField = "Default";
      alwaysUsePrimeLineForVoiceMessageField = "Default";
    }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string name { get { return nameField; } set { nameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string description { get { return descriptionField; } set { descriptionField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string unlockPwd { get { return unlockPwdField; } set { unlockPwdField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string dndOption { get { return dndOptionField; } set { dndOptionField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string dndAlertingType { get { return dndAlertingTypeField; } set { dndAlertingTypeField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string backgroundImage { get { return backgroundImageField; } set { backgroundImageField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string phonePersonalization { get { return phonePersonalizationField; } set { phonePersonalizationField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string phoneServiceDisplay { get { return phoneServiceDisplayField; } set { phoneServiceDisplayField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string sshUserId { get { return sshUserIdField; } set { sshUserIdField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string sshPwd { get { return sshPwdField; } set { sshPwdField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XVendorConfig vendorConfig { get { return vendorConfigField; } set { vendorConfigField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string alwaysUsePrimeLine { get { return alwaysUsePrimeLineField; } set { alwaysUsePrimeLineField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string alwaysUsePrimeLineForVoiceMessage { get { return alwaysUsePrimeLineForVoiceMessageField; } set { alwaysUsePrimeLineForVoiceMessageField = value; } }

    /// <summary>
    /// Both VPN references are nullable XFkType objects that the constructor leaves unset, so a new
    /// object sends them as nil elements unless they are assigned.
    /// </summary>
    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType vpnGroupName { get { return vpnGroupNameField; } set { vpnGroupNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType vpnProfileName { get { return vpnProfileNameField; } set { vpnProfileNameField = value; } }
  }
}
