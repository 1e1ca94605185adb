/*
 * Plain data holders for call-forwarding settings, which XmlSerializer turns into XML elements;
 * each property passes straight through to a private backing field, with no validation. Every
 * element is written unqualified, so it has no namespace prefix. What matters when a value is null
 * is IsNullable: members marked true are written as an empty element with xsi:nil set to true,
 * while forwardToVoiceMail, and duration on the alternate-party type, are left out of the output
 * entirely. All values stay strings or XFkType references, and nothing here parses or checks their
 * content.
 */
using System.Xml.Serialization;

namespace Unique.SwitchAPI.Cisco.APIProxy
{
  /// <summary>
  /// Among these types, only this one has a secondary calling search space; both search-space
  /// references are XFkType objects, and either can be sent as an explicit nil element.
  /// </summary>
  public class XCallForwardAll
  {
    /// <summary>
    /// No constructor sets defaults, so every member starts null and is written or dropped
    /// according to its IsNullable setting.
    /// </summary>
    private string forwardToVoiceMailField;

    private XFkType callingSearchSpaceNameField;

    private XFkType secondaryCallingSearchSpaceNameField;

    private string destinationField;

    /// <summary>
    /// Not nullable, so a null value drops the element from the XML instead of writing xsi:nil; the
    /// string is passed through unparsed.
    /// </summary>
    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string forwardToVoiceMail { get { return forwardToVoiceMailField; } set { forwardToVoiceMailField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType callingSearchSpaceName { get { return callingSearchSpaceNameField; } set { callingSearchSpaceNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType secondaryCallingSearchSpaceName { get { return secondaryCallingSearchSpaceNameField; } set { secondaryCallingSearchSpaceNameField = value; } }

    /// <summary>
    /// A null destination is still written, as an empty destination element with xsi:nil set to
    /// true, which the receiver can tell apart from a missing element.
    /// </summary>
    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string destination { get { return destinationField; } set { destinationField = value; } }
  }
  /// <summary>
  /// Same shape as the forward-all type without the secondary search space: a voicemail string that
  /// is omitted when null, plus two nullable members.
  /// </summary>
  public class XCallForwardBusy
  {
    private string forwardToVoiceMailField;

    private XFkType callingSearchSpaceNameField;

    private string destinationField;

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string forwardToVoiceMail { get { return forwardToVoiceMailField; } set { forwardToVoiceMailField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType callingSearchSpaceName { get { return callingSearchSpaceNameField; } set { callingSearchSpaceNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string destination { get { return destinationField; } set { destinationField = value; } }
  }

  /// <summary>
  /// Copies XCallForwardBusy field for field, but the two are unrelated types, so one cannot be
  /// cast to the other and values have to be copied member by member.
  /// </summary>
  public class XCallForwardBusyInt
  {
    private string forwardToVoiceMailField;
    private XFkType callingSearchSpaceNameField;
    private string destinationField;

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string forwardToVoiceMail { get { return forwardToVoiceMailField; } set { forwardToVoiceMailField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType callingSearchSpaceName { get { return callingSearchSpaceNameField; } set { callingSearchSpaceNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string destination { get { return destinationField; } set { destinationField = value; } }
  }
  /// <summary>
  /// Adds duration to the busy shape; duration is a string, so no numeric range is enforced here,
  /// and a null duration is sent as nil rather than omitted.
  /// </summary>
  public class XCallForwardNoAnswer
  {
    private string forwardToVoiceMailField;
    private XFkType callingSearchSpaceNameField;
    private string destinationField;
    private string durationField;

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string forwardToVoiceMail { get { return forwardToVoiceMailField; } set { forwardToVoiceMailField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType callingSearchSpaceName { get { return callingSearchSpaceNameField; } set { callingSearchSpaceNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string destination { get { return destinationField; } set { destinationField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string duration { get { return durationField; } set { durationField = value; } }
  }

  /// <summary>
  /// Mirrors XCallForwardNoAnswer, including the nullable duration; in XCallForwardAlternateParty,
  /// by contrast, duration is not nullable.
  /// </summary>
  public class XCallForwardNoAnswerInt
  {
    private string forwardToVoiceMailField;

    private XFkType callingSearchSpaceNameField;

    private string destinationField;

    private string durationField;

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string forwardToVoiceMail { get { return forwardToVoiceMailField; } set { forwardToVoiceMailField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType callingSearchSpaceName { get { return callingSearchSpaceNameField; } set { callingSearchSpaceNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string destination { get { return destinationField; } set { destinationField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string duration { get { return durationField; } set { durationField = value; } }
  }
  /// <summary>
  /// Same three-member shape as the busy type: the voicemail string is omitted when null, while the
  /// search space and destination go out as nil.
  /// </summary>
  public class XCallForwardNoCoverage
  {
    private string forwardToVoiceMailField;

    private XFkType callingSearchSpaceNameField;

    private string destinationField;

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string forwardToVoiceMail { get { return forwardToVoiceMailField; } set { forwardToVoiceMailField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType callingSearchSpaceName { get { return callingSearchSpaceNameField; } set { callingSearchSpaceNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string destination { get { return destinationField; } set { destinationField = value; } }
  }

  /// <summary>
  /// Identical in members and XML attributes to XCallForwardNoCoverage, yet a separate type with no
  /// conversion between the two.
  /// </summary>
  public class XCallForwardNoCoverageInt
  {
    private string forwardToVoiceMailField;

    private XFkType callingSearchSpaceNameField;

    private string destinationField;
    
    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string forwardToVoiceMail { get { return forwardToVoiceMailField; } set { forwardToVoiceMailField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType callingSearchSpaceName { get { return callingSearchSpaceNameField; } set { callingSearchSpaceNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string destination { get { return destinationField; } set { destinationField = value; } }
  }
  /// <summary>
  /// Same three-member shape as the busy and no-coverage types, with the same null handling for
  /// each member.
  /// </summary>
  public class XCallForwardOnFailure
  {
    private string forwardToVoiceMailField;

    private XFkType callingSearchSpaceNameField;

    private string destinationField;

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string forwardToVoiceMail { get { return forwardToVoiceMailField; } set { forwardToVoiceMailField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType callingSearchSpaceName { get { return callingSearchSpaceNameField; } set { callingSearchSpaceNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string destination { get { return destinationField; } set { destinationField = value; } }
  }
  /// <summary>
  /// Has no voicemail member and holds only a search space, a destination and a duration. Unlike
  /// the no-answer types, a null duration here is left out of the XML rather than sent as nil.
  /// </summary>
  public class XCallForwardAlternateParty
  {
    private XFkType callingSearchSpaceNameField;

    private string destinationField;

    private string durationField;

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType callingSearchSpaceName { get { return callingSearchSpaceNameField; } set { callingSearchSpaceNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string destination { get { return destinationField; } set { destinationField = value; } }

    /// <summary>
    /// Not nullable, so with duration left null the element is absent, while a null search space or
    /// destination is still written as nil.
    /// </summary>
    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string duration { get { return durationField; } set { durationField = value; } }
  }
  /// <summary>
  /// Same three-member shape as the busy type: voicemail omitted when null, search space and
  /// destination written as nil.
  /// </summary>
  public class XCallForwardNotRegistered
  {
    private string forwardToVoiceMailField;

    private XFkType callingSearchSpaceNameField;

    private string destinationField;

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string forwardToVoiceMail { get { return forwardToVoiceMailField; } set { forwardToVoiceMailField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType callingSearchSpaceName { get { return callingSearchSpaceNameField; } set { callingSearchSpaceNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string destination { get { return destinationField; } set { destinationField = value; } }
  }

  /// <summary>
  /// Field-for-field twin of XCallForwardNotRegistered, kept as an unrelated type, so values have
  /// to be copied across member by member.
  /// </summary>
  public class XCallForwardNotRegisteredInt
  {
    private string forwardToVoiceMailField;

    private XFkType callingSearchSpaceNameField;

    private string destinationField;

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public string forwardToVoiceMail { get { return forwardToVoiceMailField; } set { forwardToVoiceMailField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public XFkType callingSearchSpaceName { get { return callingSearchSpaceNameField; } set { callingSearchSpaceNameField = value; } }

    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified, IsNullable = true)]
    public string destination { get { return destinationField; } set { destinationField = value; } }
  }
}
