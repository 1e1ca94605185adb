/*
 * Tests the CALTETIX line-parameter helpers and several switch-client checks.
 * SwitchLineParameterUtility reads the switch's name/value line parameters into a
 * StationLineParameter held by a DTOStateWrapper, and it turns stored bytes back into switch text;
 * EnumConvert is tested next to it. Further tests cover filling config section and attribute data
 * from a Zone, copying a Cisco AXL phone into an update request, building SOAP clients, the
 * ConfigObject to ConfigObjectType link, judging CALTETIX responses and RecoveryManager's retries.
 * Each test builds its own objects, so the tests can run in any order.
 */
using System;
using System.Collections.Generic;
using Unique.DTO.Model;
using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase;
using Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv91;
using Unique.SwitchAPI.CALTETIX.Support.ConfigFile;
using Unique.SwitchAPI.CALTETIX.Support.ConfigFile.CALTETIXData;
using Unique.Utilities;
using Xunit;
using LineParameterDTO = Unique.DTO.Table.CALTETIXStationLineParameter;

namespace Unique.Tests
{
    /// <summary>
    /// The CALTETIX line parameter reader: the name/value pairs the switch reports for a station line,
    /// read into the station line parameter record, and the stored values translated back.
    /// </summary>
    public class SwitchLineParameterUtilityTests
    {
        /// <summary>
        /// Builds one reported parameter with its name and raw text value.
        /// </summary>
        private static LineParameter Param(LineParameterName name, string value)
        {
            return new LineParameter { name = name, value = value };
        }

        [Fact]
        public void SwitchParametersAreReadIntoTheStationRecord()
        {
            // The wrapper starts with an empty DTO, and the test reads the result back from
            // wrapper.DTO.
            var wrapper = new DTOStateWrapper<StationLineParameter>(new StationLineParameter(), true);
            // Each key matches its entry's own name, as the switch reports them.
            var reported = new Dictionary<LineParameterName, LineParameter>
            {
                { LineParameterName.LineLabel, Param(LineParameterName.LineLabel, "Front Desk") },
                { LineParameterName.PrimaryRegistrarPort, Param(LineParameterName.PrimaryRegistrarPort, "5061") },
                { LineParameterName.PrimaryRegistrarAddressType, Param(LineParameterName.PrimaryRegistrarAddressType, "DNSSRV") },
                { LineParameterName.MWIEnabled, Param(LineParameterName.MWIEnabled, "true") },
                { LineParameterName.ShowMissedCall, Param(LineParameterName.ShowMissedCall, "false") },
                { LineParameterName.OneTouchVM, Param(LineParameterName.OneTouchVM, "") },
                { LineParameterName.SMPOutOfRangeTimer, Param(LineParameterName.SMPOutOfRangeTimer, "30") },
            };

            // The values show each conversion: text is kept, "5061" becomes an int, "DNSSRV"
            // becomes its AddressType byte, "true" and "false" become Enabled and Disabled, an
            // empty value becomes Default and "30" becomes a byte.
            SwitchLineParameterUtility.UpdateAllFrom3C(wrapper, null, reported);

            var dto = wrapper.DTO;
            Assert.Equal("Front Desk", dto.LineLabel);
            Assert.Equal(5061, dto.PrimaryRegistrarPort);
            Assert.Equal((byte)LineParameterDTO.AddressType.DNSSRV, dto.PrimaryRegistrarAddressType);
            Assert.Equal((byte)LineParameterDTO.EnabledState.Enabled, dto.MWIEnabled);
            Assert.Equal((byte)LineParameterDTO.EnabledState.Disabled, dto.ShowMissedCall);
            Assert.Equal((byte)LineParameterDTO.EnabledState.Default, dto.OneTouchVM);
            Assert.Equal((byte)30, dto.SMPOutOfRangeTimer);
        }

        [Fact]
        public void UnreadableSwitchValuesBecomeEmptyOrDefault()
        {
            // An empty port reads as null, and text that is neither true nor false, such as
            // "maybe", reads as Default.
            Assert.Null(SwitchLineParameterUtility.Caltetix3cValueToInt(Param(LineParameterName.BackupServerPort, "")));
            Assert.Equal((byte)LineParameterDTO.EnabledState.Default,
                SwitchLineParameterUtility.Caltetix3cValueToEnabledState(Param(LineParameterName.MWIEnabled, "maybe")));
            // Enum names match with underscores removed and case kept.
            Assert.Equal((byte)LineParameterDTO.AddressType.FQDNIP,
                SwitchLineParameterUtility.Caltetix3cValueToAddressType(Param(LineParameterName.OutboundProxyAddressType, "FQDNIP")));
            // Name matching keeps case, so "fqdnip" finds no member and gives null.
            Assert.Null(SwitchLineParameterUtility.Caltetix3cValueToAddressType(Param(LineParameterName.OutboundProxyAddressType, "fqdnip")));
            // A value equal to the given default comes back as an empty string rather than the
            // value itself.
            Assert.Equal(string.Empty,
                SwitchLineParameterUtility.Caltetix3cValueToString(Param(LineParameterName.ServiceURL, "http://default"), "http://default"));
        }

        [Fact]
        public void StoredValuesTranslateBackToSwitchText()
        {
            // A stored byte and a member name both give the switch text "DNSSRV", and null gives
            // "Default".
            Assert.Equal("DNSSRV", SwitchLineParameterUtility.TranslateData__AddressType((byte)2));
            Assert.Equal("DNSSRV", SwitchLineParameterUtility.TranslateData__AddressType("DNSSRV"));
            Assert.Equal("Default", SwitchLineParameterUtility.TranslateData__AddressType(null));
            // The second argument is the result for Default only: Disabled stays false even when
            // it is true, while Default with true gives true.
            Assert.True(SwitchLineParameterUtility.TranslateData__EnabledStateToBool((byte)LineParameterDTO.EnabledState.Enabled));
            Assert.False(SwitchLineParameterUtility.TranslateData__EnabledStateToBool((byte)LineParameterDTO.EnabledState.Disabled, true));
            Assert.True(SwitchLineParameterUtility.TranslateData__EnabledStateToBool((byte)LineParameterDTO.EnabledState.Default, true));
        }

        [Fact]
        public void EnumConvertReadsEnumsNumbersAndNames()
        {
            LineParameterDTO.EnabledState? state;
            // TryParse accepts a numeric value or a name, with names matched regardless of case.
            // An undefined number such as 9, DBNull or an unknown name returns false and leaves
            // the output null.
            Assert.True(EnumConvert.TryParse((byte)2, out state));
            Assert.Equal(LineParameterDTO.EnabledState.Disabled, state);
            Assert.True(EnumConvert.TryParse("enabled", out state));
            Assert.Equal(LineParameterDTO.EnabledState.Enabled, state);
            Assert.False(EnumConvert.TryParse(9, out state));
            Assert.Null(state);
            Assert.False(EnumConvert.TryParse(DBNull.Value, out state));
            Assert.False(EnumConvert.TryParse("Sometimes", out state));
        }

        [Fact]
        public void ConfigDataIsFilledOnlyFromRequestedTables()
        {
            var zone = new Zone { GUID = Guid.NewGuid(), CALTETIXZoneName = "North" };
            // The zone's own table name is the one a TableCollection must list for the zone to be
            // used.
            var table = zone.DataTable.TableName;

            var none = new SectionData();
            // A collection without the zone's table adds nothing. The upper-cased name still
            // matches, so the table lookup ignores case.
            DataSourceHelper.FillSectionData(none, new TableCollection { "OtherTable" }, zone);
            Assert.Empty(none);

            var section = new SectionData();
            DataSourceHelper.FillSectionData(section, new TableCollection { table.ToUpperInvariant() }, zone);
            Assert.Single(section);
            Assert.Same(zone, section[0].Source);

            var attributes = new AttributeData();
            // A value added before filling is kept ("kept"), while a missing key such as GUID is
            // filled from the zone.
            attributes.AddIfMissing(table, "CALTETIX_Zone_Name", "kept");
            zone.FillAttributeData(attributes, new TableCollection { table });
            Assert.Equal("kept", attributes[AttributeData.KeyOf(table, "CALTETIX_Zone_Name")]);
            Assert.Equal(zone.GUID, attributes[AttributeData.KeyOf(table, "GUID")]);
        }

        [Fact]
        public void ExistingCiscoPhoneIsCopiedIntoAnUpdateRequest()
        {
            var existing = new Unique.SwitchAPI.Cisco.APIProxy.Version11.RPhone
            {
                name = "SEP001122334455",
                uuid = "{6F1A0000-0000-0000-0000-000000000001}",
                description = "Lobby phone",
                callingSearchSpaceName = new Unique.SwitchAPI.Cisco.APIProxy.XFkType(),
            };
            var update = Unique.SwitchAPI.Cisco.APIProxy.Version11.UpdatePhoneReq.NewEmpty();

            // The update request keys on the existing uuid through the Item / ItemElementName
            // choice and leaves newName null. NewPhoneDefault likewise leaves the name unset.
            Unique.SwitchAPI.Cisco.APIProxy.AXLTransfer.ExistingPhoneToUpdatePhone(existing, update);

            Assert.Equal(existing.uuid, update.Item);
            Assert.Equal(Unique.SwitchAPI.Cisco.APIProxy.ItemChoiceType32.uuid, update.ItemElementName);
            Assert.Null(update.newName);

            var add = new Unique.SwitchAPI.Cisco.APIProxy.Version11.AddPhoneReq { phone = new Unique.SwitchAPI.Cisco.APIProxy.Version11.XPhone() };
            Unique.SwitchAPI.Cisco.APIProxy.AXLTransfer.NewPhoneDefault(add.phone);
            Assert.Null(add.phone.name);
        }

        // A SOAP client reflects every operation's message types when it is created, so a
        // contract the serializer cannot handle fails here rather than at the first call.
        [Fact]
        public void CiscoAxlClientsBuildTheirSerializers()
        {
            // Only construction is under test; NotNull simply makes each constructor call an
            // assertion.
            Assert.NotNull(new Unique.SwitchAPI.Cisco.APIProxy.Version8.AXLAPIService());
            Assert.NotNull(new Unique.SwitchAPI.Cisco.APIProxy.Version11.AXLAPIService());
            Assert.NotNull(new Unique.SwitchAPI.Cisco.APIProxy.Version12.AXLAPIService());
        }

        [Fact]
        public void As5300ClientsBuildTheirSerializers()
        {
            // The same construction check for the AS5300 user and domain admin services.
            Assert.NotNull(new Unique.SwitchAPI.AS5300.APIProxy.Service.UserAdminIFService());
            Assert.NotNull(new Unique.SwitchAPI.AS5300.APIProxy.Service.DomainAdminIFService());
        }

        [Fact]
        public void EveryCaltetixConfigObjectHasItsObjectType()
        {
            // ServiceManager<T> names the object type by T's class name, so every class a
            // ConfigObject can carry must be a ConfigObjectType member.
            var item = typeof(ConfigObject).GetProperty("Item");
            // Each XmlElement attribute on ConfigObject.Item names one class the object can carry.
            // Each of those class names must be a ConfigObjectType member.
            var kinds = item.GetCustomAttributes(typeof(System.Xml.Serialization.XmlElementAttribute), false);
            Assert.NotEmpty(kinds);
            foreach (System.Xml.Serialization.XmlElementAttribute kind in kinds)
                Assert.True(Enum.IsDefined(typeof(ConfigObjectType), kind.Type.Name), kind.Type.Name);

            // ObjectTypeName is the class name of T, here "Address", and the constructor accepts a
            // null argument.
            Assert.Equal("Address", new ServiceManager<Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.Address>(null).ObjectTypeName);
        }

        [Fact]
        public void CaltetixResponsesAreJudgedByResult()
        {
            // Success counts as successful. InvalidOperation counts as failed but not critical, a
            // null response counts as critical, and FailureDetail includes the errorInfo text.
            var ok = new Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv85.addConfigResponse { result = ConfigResult.Success };
            var refused = new Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv85.addConfigResponse { result = ConfigResult.InvalidOperation, errorInfo = "not supported" };
            Assert.True(BaseServiceManager.IsSuccessful(ok));
            Assert.False(BaseServiceManager.IsSuccessful(refused));
            Assert.False(BaseServiceManager.IsCriticalFailure(refused));
            Assert.True(BaseServiceManager.IsCriticalFailure(null));
            Assert.Contains("not supported", BaseServiceManager.FailureDetail(refused));
            // A station is shown as "name (id)", so Hall with id S1 gives "Hall (S1)".
            Assert.Equal("Hall (S1)", CALTETIXToStringHelper.Value(new Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIv85.Station { id = "S1", name = "Hall" }));
        }

        [Fact]
        public void RecoveryManagerRetriesTransientFailuresOnly()
        {
            int calls = 0;
            // The first call throws TimeoutException and the second returns 42, so a retried
            // transient failure yields the result after exactly two calls.
            var result = Unique.Framework.Generic.RecoveryManager.Execute(() =>
            {
                calls++;
                if (calls < 2)
                    throw new TimeoutException("busy");
                return 42;
            }, null);
            Assert.Equal(42, result);
            Assert.Equal(2, calls);

            calls = 0;
            // InvalidOperationException is not retried: one call is made and the exception reaches
            // the caller.
            Assert.Throws<InvalidOperationException>(() => Unique.Framework.Generic.RecoveryManager.Execute(() => { calls++; throw new InvalidOperationException("bad row"); }, null));
            Assert.Equal(1, calls);
        }
    }
}
