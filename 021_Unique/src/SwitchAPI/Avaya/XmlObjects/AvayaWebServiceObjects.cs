/*
 * Models the paging and filter criteria for a management web service search as XmlSerializer
 * classes and turns them into request XML. GetAvayaSearchCriteria builds a SearchCriteria, which
 * nests a CriteriaWrapper holding the Criteria list. It serializes this with three namespace
 * prefixes and patches the text so that the root and schema attributes carry the expected
 * prefixes. DeserializeXml parses response text into any serializable type.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml;
using System.Xml.Linq;
using System.Xml.Serialization;

namespace Unique.SwitchAPI.Avaya.XmlObjects
{
    [XmlRoot(ElementName = "management-webservice-criteria")]
    public class SearchCriteria
    {
        /// <summary>
        /// The parameterless constructor lets XmlSerializer create instances when reading.
        /// </summary>
        public SearchCriteria()
        {

        }

        /// <summary>
        /// limit becomes the record count and offset the start position, as set up in
        /// CriteriaWrapper.
        /// </summary>
        public SearchCriteria(int limit, int offset, Criteria filterCriteria)
        {
            CriteriaWrapper = new CriteriaWrapper(limit, offset, filterCriteria);
        }

        [XmlElement("criterialist")]
        public CriteriaWrapper CriteriaWrapper { get; set; }
    }

    public class CriteriaWrapper
    {
        [XmlElement("criteria")]
        public List<Criteria> CriteriaList { get; set; }

        public CriteriaWrapper()
        {
            
        }

        /// <summary>
        /// Always writes two paging entries before the optional filter: startindex from startAt and
        /// offsetindex from numberOfRecsToRetrieve. For limit 50 and offset 100, the list holds
        /// startindex=100 and offsetindex=50, then the filter if one was given.
        /// </summary>
        public CriteriaWrapper(int numberOfRecsToRetrieve, int startAt, Criteria filterCriteria)
        {
            CriteriaList = new List<Criteria>();
            var start = new Criteria { PropertyName = "startindex", Operator = "equals", Restriction = "and", Value = startAt.ToString() };
            CriteriaList.Add(start);

            var count = new Criteria() { PropertyName = "offsetindex", Operator = "equals", Restriction = "and", Value = numberOfRecsToRetrieve.ToString() };
            CriteriaList.Add(count);

            // A null filter yields a two-entry list.
            if (filterCriteria != null)
            {
                CriteriaList.Add(filterCriteria);
            }
        }
    }

    [Serializable]
    [XmlRoot("criteria")]
    public class Criteria
    {
        [XmlElement("propertyname")]
        public string PropertyName { get; set; }
        [XmlElement("operator")]
        public string Operator { get; set; }
        [XmlElement("value")]
        public string Value { get; set; }
        [XmlElement("restriction")]
        public string Restriction { get; set; }

    }


    public static class AvayaXmlBuilder
    {
        //GetAvayaSearchCriteria get XML that is formatted and ready to send to web api
        public static string GetAvayaSearchCriteria(int limit, int offset, Criteria filterCriteria)
        {
            var criteria = new SearchCriteria(limit, offset, filterCriteria);

            var ser = new XmlSerializer(typeof(SearchCriteria));
            var ns = new XmlSerializerNamespaces();

            // schemaLocation is registered as a namespace prefix only so that its declaration
            // appears in the output, where the final replacements rename it.
            ns.Add("schemaLocation", "http://www.avaya.com/mgmt-web-criteria/mgmt-web-criteria.xsd");
            ns.Add("xsi", "http://www.w3.org/2001/XMLSchema-instance");
            ns.Add("tns", "http://www.avaya.com/mgmt-web-criteria/");

            // Serialize Object to XML
            string result = "";
            // Indented output puts each criteria element on its own line.
            var xmlSettings = new XmlWriterSettings() { Indent = true };
            using (var textWriter = new StringWriter())
            {
                using (var writer = XmlWriter.Create(textWriter, xmlSettings))
                {
                    ser.Serialize(writer, criteria, ns);
                    // The replacements on return turn the schemaLocation declaration into an
                    // xsi:schemaLocation attribute, add the tns prefix to the opening and closing
                    // root tags, and remove any xmlns="tns" declaration.
                    result = textWriter.ToString();
                }
            }
            //Below does the final adjustments to match the Avaya objects

            return result.Replace("xmlns:schemaLocation", "xsi:schemaLocation").Replace("management-webservice-criteria", "tns:management-webservice-criteria").Replace("xmlns=\"tns\"", "");
        }

        /// <summary>
        /// Builds the four criteria child elements in the same order that the Criteria class
        /// serializes them.
        /// </summary>
        private static XElement[] GetDefaultSearchCriteriaNodes(string propertyName, string oprator, string value, string restriction)
        {
            XElement[] criteria =
            {
                new XElement("propertyname", propertyName),
                new XElement("operator", oprator),
                new XElement("value", value),
                new XElement("restriction", restriction)
            };

            return criteria;
        }

        internal static T DeserializeXml<T>(string apiResult)
        {
            var serializer = new XmlSerializer(typeof (T));
            // Prohibit makes any input containing a DTD throw an XmlException, and the null
            // resolver keeps external resources from being fetched.
            var readerSettings = new XmlReaderSettings { DtdProcessing = DtdProcessing.Prohibit, XmlResolver = null };
            using (TextReader reader = new StringReader(apiResult))
            using (var xmlReader = XmlReader.Create(reader, readerSettings))
            {
                // A document whose root does not match T's root throws InvalidOperationException.
                var result = (T) serializer.Deserialize(xmlReader);
                return result;
            }
        }
    }

}
