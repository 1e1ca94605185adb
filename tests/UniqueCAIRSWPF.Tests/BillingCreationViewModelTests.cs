/*
 * Drives the billing period and billing run creation view models from a ModelState whose HashTable
 * carries the lists they read: fiscal years, the last billing end date per fiscal year, and
 * existing periods. Each test picks a fiscal year, which sets or clears dependent values, then
 * calls Validate before CreateNewDTO. Refused input is expected as ApplicationException with a
 * telling message, and accepted input is checked field by field in the new record.
 */
using System;
using System.Collections.Generic;
using Unique.Framework.Billing.Dynamic.ViewModel;
using Unique.Utilities;
using Xunit;
using FiscalYear = Unique.DTO.Table.BillingFiscalYear.DTOBasic;
using Period = Unique.DTO.Table.BillingPeriod;

namespace UniqueCAIRSWPF.Tests
{
    public class BillingCreationViewModelTests
    {
        /// <summary>
        /// Only FY2026 has a DefaultAccountGUID and a recorded period, so it acts as the fiscal
        /// year with history and FY2027 as the empty one.
        /// </summary>
        private static readonly FiscalYear Fy2026 = new FiscalYear
        {
            GUID = Guid.NewGuid(), FiscalYearName = "FY2026", DefaultAccountGUID = Guid.NewGuid(),
            FiscalYearStartDate = new DateTime(2025, 10, 1), FiscalYearEndDate = new DateTime(2026, 9, 30)
        };

        private static readonly FiscalYear Fy2027 = new FiscalYear
        {
            GUID = Guid.NewGuid(), FiscalYearName = "FY2027",
            FiscalYearStartDate = new DateTime(2026, 10, 1), FiscalYearEndDate = new DateTime(2027, 9, 30)
        };

        private static ModelState PeriodInsertBegin()
        {
            var ms = new ModelState("BillingPeriod.INSERT.BEGIN");
            // FY2027 is listed first, and the tests rely on that order being kept: FiscalYearList
            // index 0 is FY2027 and index 1 is FY2026.
            ms.HashTable["BillingFiscalYear"] = new List<FiscalYear> { Fy2027, Fy2026 };
            // The only DTOList entry gives FY2026's last billing end date, the first month's last
            // day, from which the proposed start date is derived.
            ms.HashTable["DTOList"] = new List<Period.DTOEndDateByFY>
            {
                new Period.DTOEndDateByFY { FiscalYearGUID = Fy2026.GUID, BillingEndDate = new DateTime(2025, 10, 31) }
            };
            return ms;
        }

        [Fact]
        public void ANewBillingPeriodStartsAfterTheFiscalYearsLastPeriodAndBecomesARecord()
        {
            var vm = new CreateBillingPeriodViewModel(PeriodInsertBegin());
            vm.FiscalYear = vm.FiscalYearList[1];
            // The proposed start is the day after the fiscal year's last billing end date: an end
            // on the 31st of October gives the 1st of November.
            Assert.Equal(new DateTime(2025, 11, 1), vm.StartDate);
            vm.EndDate = new DateTime(2025, 11, 30);

            vm.Validate();
            var dto = vm.CreateNewDTO();

            // CreateNewDTO assigns a new non-empty GUID and copies the chosen fiscal year and both
            // dates.
            Assert.NotEqual(Guid.Empty, dto.GUID);
            Assert.Equal(Fy2026.GUID, dto.FiscalYearGUID);
            Assert.Equal(new DateTime(2025, 11, 1), dto.BillingStartDate);
            Assert.Equal(new DateTime(2025, 11, 30), dto.BillingEndDate);
        }

        [Fact]
        public void AFiscalYearWithoutPeriodsProposesItsFirstDay()
        {
            var vm = new CreateBillingPeriodViewModel(PeriodInsertBegin());
            vm.FiscalYear = vm.FiscalYearList[0];
            // FY2027 has no DTOList entry, so the start date falls back to the fiscal year's own
            // start.
            Assert.Equal(new DateTime(2026, 10, 1), vm.StartDate);
        }

        [Fact]
        public void APeriodOverlappingTheLastPeriodOrLeavingTheFiscalYearIsRefused()
        {
            var vm = new CreateBillingPeriodViewModel(PeriodInsertBegin());
            vm.FiscalYear = vm.FiscalYearList[1];
            // Three cases follow in order: a start before the day after the last period ends, an
            // end past the fiscal year's end, and an end before the start. Each message fragment
            // identifies which rule failed.
            vm.StartDate = new DateTime(2025, 10, 15);
            vm.EndDate = new DateTime(2025, 11, 30);
            Assert.Contains("last billing period", Assert.Throws<ApplicationException>(() => vm.Validate()).Message);

            vm.StartDate = new DateTime(2026, 9, 1);
            vm.EndDate = new DateTime(2026, 10, 31);
            Assert.Contains("within the fiscal year", Assert.Throws<ApplicationException>(() => vm.Validate()).Message);

            vm.EndDate = new DateTime(2026, 8, 31);
            Assert.Contains("before the start date", Assert.Throws<ApplicationException>(() => vm.Validate()).Message);
        }

        private static CreateBillingRunViewModel RunViewModel()
        {
            var ms = new ModelState("BillingRun.INSERT.BEGIN");
            ms.HashTable["BillingFiscalYear"] = new List<FiscalYear> { Fy2027, Fy2026 };
            // The only period belongs to FY2026, so choosing FY2026 offers exactly one period at
            // index 0.
            ms.HashTable["BillingPeriod"] = new List<Period.DTOBasic>
            {
                new Period.DTOBasic { GUID = Guid.NewGuid(), FiscalYearGUID = Fy2026.GUID, BillingStartDate = new DateTime(2025, 10, 1), BillingEndDate = new DateTime(2025, 10, 31) }
            };
            return new CreateBillingRunViewModel(ms);
        }

        [Fact]
        public void ABillingRunIsMadeInTheChosenPeriodWithItsTypeAndInvoice()
        {
            var vm = RunViewModel();
            vm.FiscalYear = vm.FiscalYearList[1];
            vm.BillingPeriod = vm.BillingPeriodList[0];
            vm.BillingRunType = Unique.DTO.Table.BillingPeriodRun.BillingRunType.CostTransfer;
            vm.VendorInvoiceGUID = Guid.NewGuid();

            vm.Validate();
            var dto = vm.CreateNewDTO();

            Assert.Equal(vm.BillingPeriodList[0].RecordGUID, dto.BillingPeriodGUID);
            // CostTransfer is stored in the record as the byte 1.
            Assert.Equal((byte)1, dto.BillingRunType);
            Assert.Equal(vm.VendorInvoiceGUID, dto.VendorInvoiceGUID);
            // The fiscal year item exposes the source DTO's DefaultAccountGUID as DefaultAccGUID.
            Assert.Equal(Fy2026.DefaultAccountGUID, vm.FiscalYear.DefaultAccGUID);
        }

        [Fact]
        public void ChoosingAnotherFiscalYearClearsThePeriodAndARunNeedsOne()
        {
            var vm = RunViewModel();
            vm.FiscalYear = vm.FiscalYearList[1];
            vm.BillingPeriod = vm.BillingPeriodList[0];
            // Switching to FY2027 clears the selected period, and Validate then refuses the run
            // because it needs one.
            vm.FiscalYear = vm.FiscalYearList[0];

            Assert.Null(vm.BillingPeriod);
            Assert.Contains("billing period", Assert.Throws<ApplicationException>(() => vm.Validate()).Message);
        }
    }
}
