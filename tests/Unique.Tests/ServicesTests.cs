/*
 * Covers three separate pieces: reading Avaya class-of-service records from XML, turning a
 * registered Avaya station into a phone, and the ReadValueSet column and row store. Parse
 * deserializes with a root element named after the type in the Avaya SMS namespace. The child
 * elements in the samples carry an empty namespace.
 */
using System;
using System.IO;
using System.Xml.Serialization;
using Unique.Snare.Record.Container;
using Unique.SwitchAPI.Avaya.models;
using Xunit;

namespace Unique.Tests
{
    public class ServicesAvayaRecordTests
    {
        private static T Parse<T>(string xml)
        {
            // The root is overridden so that the element name equals the class name (COSType) in
            // that namespace.
            var serializer = new XmlSerializer(typeof(T), new XmlRootAttribute(typeof(T).Name) { Namespace = "http://xml.avaya.com/sms" });
            using (var reader = new StringReader(xml))
            {
                return (T)serializer.Deserialize(reader);
            }
        }

        [Fact]
        public void ClassOfServiceRecordReadsNamesAndRepeatedFields()
        {
            // Repeated Data_Privacy elements become an array in document order, each keeping its
            // position attribute. An element that is absent, such as Auto_Callback, stays null.
            var cos = Parse<COSType>(
                "<COSType xmlns=\"http://xml.avaya.com/sms\">" +
                "<COS_Name xmlns=\"\">Executive</COS_Name><COS_Group xmlns=\"\">2</COS_Group>" +
                "<Data_Privacy xmlns=\"\" position=\"1\">y</Data_Privacy>" +
                "<Data_Privacy xmlns=\"\" position=\"2\">n</Data_Privacy>" +
                "</COSType>");

            Assert.Equal("Executive", cos.COS_Name);
            Assert.Equal("2", cos.COS_Group);
            Assert.Equal(2, cos.Data_Privacy.Length);
            Assert.Equal("2", cos.Data_Privacy[1].position);
            Assert.Equal("n", cos.Data_Privacy[1].Value);
            Assert.Null(cos.Auto_Callback);
        }

        [Fact]
        public void RegisteredStationBecomesPhoneWithAddress()
        {
            // No MAC address is given, so the phone's MACAddress is expected to stay null.
            var station = new RegisteredStation { StationExt = "3001", SetType = "9611", StationIPAddressOrOrigPort = "10.1.2.3" };

            var phone = SatPhone.ConvertRegisteredStationToPhone(station);

            Assert.Equal("3001", phone.DirectoryNumber);
            Assert.Equal("9611", phone.SetType);
            Assert.Equal("10.1.2.3", phone.IPAddress);
            Assert.Null(phone.MACAddress);
        }
    }

    public class ServicesReadValueSetTests
    {
        [Fact]
        public void RowValuesAreHeldByColumnAndEmptyTextClearsThem()
        {
            var set = new ReadValueSet();
            // Add returns the column, which can index a row as well as a name can. Names are
            // matched without regard to case ("NAME" finds "Name"), and assigning empty text
            // stores DBNull.Value.
            var name = set.Columns.Add("Name", typeof(string), "Name");
            var row = set.Rows.Add();

            row["NAME"] = "Main Office";
            Assert.Equal("Main Office", row[name]);

            row["Name"] = "";
            Assert.Equal(DBNull.Value, row["Name"]);
        }

        [Fact]
        public void ColumnKeysIgnoreCase()
        {
            var set = new ReadValueSet();
            set.Columns.Add("Site");

            Assert.True(set.Columns.Exists("SITE"));
            // A second column whose name differs only in case is refused with ArgumentException.
            Assert.Throws<ArgumentException>(() => set.Columns.Add("site"));
        }

        [Fact]
        public void UnlistedTypeFallsBackToObjectColumnKeepingType()
        {
            var set = new ReadValueSet();
            // DateTime gets a ReadColumn<object>, yet ResolvedType still reports DateTime.
            var column = set.Columns.Add("When", typeof(DateTime), "When");

            Assert.IsType<ReadColumn<object>>(column);
            Assert.Equal(typeof(DateTime), column.ResolvedType);
        }

        [Fact]
        public void ValueOfWrongTypeIsRefused()
        {
            var set = new ReadValueSet();
            set.Columns.Add("Amount", typeof(decimal), "Amount");
            var row = set.Rows.Add();

            // An int is not widened into a decimal column; the assignment throws
            // InvalidCastException.
            Assert.Throws<InvalidCastException>(() => row["Amount"] = 5);
        }

        [Fact]
        public void RowOfAnotherSetIsRefused()
        {
            var first = new ReadValueSet();
            var column = first.Columns.Add("Name");
            var otherRow = new ReadValueSet().Rows.Add();

            // A column reads only rows of its own set; a row from another set throws
            // ParentMismatchException.
            Assert.Throws<ParentMismatchException>(() => column.GetValue(otherRow));
        }
    }
}
