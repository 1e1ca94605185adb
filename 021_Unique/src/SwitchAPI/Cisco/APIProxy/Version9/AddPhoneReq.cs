/*
 * Serializable request holding one XPhone; the interface property shares it, casting each assigned
 * IXPhone to XPhone.
 */
using System.Xml.Serialization;

namespace Unique.SwitchAPI.Cisco.APIProxy.Version9
{
  public class AddPhoneReq : APIRequest, IAddPhoneReq
  {
    [XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
    public XPhone phone { get; set; }

    IXPhone IAddPhoneReq.phone { get => phone; set => phone = (XPhone)value; }
  }
}
