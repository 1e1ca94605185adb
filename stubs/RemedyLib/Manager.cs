// Stand-in for the outside Remedy interface library. Remedy.Lib.Remedy.Manager: the service entry of the Remedy interface library that the
// CAIRS Remedy interface screens name; that library is not in the first commit.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using Unique.Framework.SystemSetting.Remedy;
using RemedyInterfaceDTO = Unique.DTO.Table.RemedyInterface.DTOBasic;

namespace Remedy.Lib.Remedy
{
	/// <summary>
	/// Reads what a Remedy interface's web service offers.
	/// </summary>
	public static class Manager
	{
		/// <summary>
		/// Stand-in: would start the Remedy ticket services, which exchange tickets with the Remedy
		/// server; that library is not part of this build, so this throws.
		/// </summary>
		public static void StartServices()
		{
			throw new Unique.Utilities.UniqueException("The Remedy ticket services are not part of this build.");
		}

		private static readonly XNamespace Wsdl = "http://schemas.xmlsoap.org/wsdl/";
		private static readonly XNamespace Xsd = "http://www.w3.org/2001/XMLSchema";

		/// <summary>
		/// The methods of the interface's web service, read from the interface's WSDL file: one
		/// entry per operation of its port types, with the parts of the operation's input and
		/// output messages (the fields of a part's element when the part names an element).
		/// Returns an empty list when the interface names no WSDL file or the file does not exist.
		/// </summary>
		public static List<WebServiceCall> GetRemedyMethodCalls(RemedyInterfaceDTO remedyInterface)
		{
			var calls = new List<WebServiceCall>();
			string wsdlFile = remedyInterface?.WSDLTemplateClientPathandFile;
			if (string.IsNullOrWhiteSpace(wsdlFile) || !File.Exists(wsdlFile))
				return calls;

			XDocument wsdl = XDocument.Load(wsdlFile);
			var messages = wsdl.Root.Elements(Wsdl + "message")
				.Where(m => m.Attribute("name") != null)
				.GroupBy(m => m.Attribute("name").Value)
				.ToDictionary(g => g.Key, g => g.First());
			var elements = wsdl.Descendants(Xsd + "schema").Elements(Xsd + "element")
				.Where(e => e.Attribute("name") != null)
				.GroupBy(e => e.Attribute("name").Value)
				.ToDictionary(g => g.Key, g => g.First());

			foreach (XElement operation in wsdl.Root.Elements(Wsdl + "portType").Elements(Wsdl + "operation"))
			{
				var call = new WebServiceCall(operation.Attribute("name")?.Value);
				AddMessageParameters(call.InputParameters, operation.Element(Wsdl + "input"), messages, elements);
				AddMessageParameters(call.OutputParameters, operation.Element(Wsdl + "output"), messages, elements);
				calls.Add(call);
			}
			return calls;
		}

		private static void AddMessageParameters(Dictionary<string, string> parameters, XElement operationMessage,
			Dictionary<string, XElement> messages, Dictionary<string, XElement> elements)
		{
			XElement message;
			if (operationMessage == null || !messages.TryGetValue(LocalName(operationMessage.Attribute("message")?.Value), out message))
				return;

			foreach (XElement part in message.Elements(Wsdl + "part"))
			{
				XElement element;
				string elementName = LocalName(part.Attribute("element")?.Value);
				if (elementName != null && elements.TryGetValue(elementName, out element))
				{
					// A document style part: its element's fields are the parameters.
					foreach (XElement field in element.Descendants(Xsd + "element").Where(f => f.Attribute("name") != null))
						parameters[field.Attribute("name").Value] = LocalName(field.Attribute("type")?.Value) ?? string.Empty;
				}
				else if (part.Attribute("name") != null)
				{
					parameters[part.Attribute("name").Value] = LocalName(part.Attribute("type")?.Value ?? part.Attribute("element")?.Value) ?? string.Empty;
				}
			}
		}

		/// <summary>
		/// "tns:Name" gives "Name"; null stays null.
		/// </summary>
		private static string LocalName(string qualifiedName)
		{
			if (qualifiedName == null)
				return null;
			int colon = qualifiedName.IndexOf(':');
			return colon < 0 ? qualifiedName : qualifiedName.Substring(colon + 1);
		}
	}
}
