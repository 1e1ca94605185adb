/*
 * Manages the directory numbers of a number plan. It reads the plan's Directory_Number_Mask and
 * turns integers into zero-padded directory strings with it. It creates, retypes or deletes
 * NumberPlanListing rows over an inclusive integer range. GetMaskInfo splits the mask into its
 * non-'#' characters (the prefix) and a count of '#' characters (the digit width).
 * CreateDirectoryNumber then builds the prefix followed by the number, left-padded with zeros.
 * Alternate ranges add a NumberPlanAlternateRange row, then derive one alternate listing from each
 * existing listing.
 */
using System;
using System.Linq;
using Unique.Utilities;
using Unique.Lib.Model.Display;
using Unique.Lib.NPoco;
using Unique.Lib.NPoco.FluentMappings;
using Unique.Lib.NPoco.DatabaseTypes;
using Unique.Lib.NPoco.Expressions;
using Unique.Lib.NPoco.Resulters;
using Unique.Lib.NPoco.TableInfos;
using Unique.Lib.NPoco.DataBaseConstructors;
using Unique.Lib.NPoco.Caching;
using Unique.Lib.NPoco.Providers;
using Unique.Configuration;
using System.Web.Mvc;
using System.Data.SqlClient;
using System.Data.Common;


namespace Unique.Meta.Custom.NumberPlan
{
    public class NumberPlanLibrary
    {
        /// <summary>
        /// Returns the mask, its parsed info and the range from 0 to 10^hashes − 1; maxNumber and
        /// minNumber stay 0. Example: mask '55####' gives prefix '55', hashes 4, minRange 0 and
        /// maxRange 9999.
        /// </summary>
        public static MaxMinInfo FetchMaxMinInfo(Guid guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");
            sql.Append("select Directory_Number_Mask as mask");
            sql.Append("from NumberPlanMain");
            sql.Append("where GUID = @0", guid);

            MaxMinInfo maxMaxInfo = new MaxMinInfo();
            maxMaxInfo.mask = cairs.Single<string>(sql);
            maxMaxInfo.maskInfo = GetMaskInfo(maxMaxInfo.mask);
            return CreateMinAndMaxRange(maxMaxInfo);
        }


        /// <summary>
        /// Inserts one listing per integer from beginRange to endRange inclusive, skipping numbers
        /// the plan already has. Each number runs as a separate statement through
        /// DatabaseCalls.ExecuteSimpleQuery.
        /// </summary>
        public static void CreateNumberPlanRange(CreateRangePack createRangePack)
        {
            string mask = GetMask(createRangePack.guid);
            MaskInfo maskInfo = GetMaskInfo(mask);
            int numsCreated = 0;

            for(int i = createRangePack.beginRange; i <= createRangePack.endRange; i++)
            {
                string directoryNumber = CreateDirectoryNumber(maskInfo, i);
                Sql sql = BuildNumberPlanListingQuery(createRangePack, directoryNumber);

                int rowsAffected = DatabaseCalls.ExecuteSimpleQuery(sql);
                // Clamping to 0 keeps a negative result from the executor from lowering the total.
                int temp = rowsAffected > 0 ? rowsAffected : 0;
                numsCreated = numsCreated + temp;
            }

            // Example: for range 100..102 where 100 and 101 already exist, 1 row is created and
            // nothing is thrown. If all three exist, numsCreated stays 0 and the exception is
            // thrown.
            if (numsCreated == 0)
            {
                throw new UniqueException("NoNumberPlanListingsFoundToCreate");
            }
        }


        /// <summary>
        /// Sets Number_Type on the plan's existing listings whose Directory_Number lies between the
        /// formatted range ends, inclusive. Missing numbers are not created, and the method throws
        /// when no row matched.
        /// </summary>
        public static void UpdateNumberPlanRange(CreateRangePack createRangePack)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            string mask = GetMask(createRangePack.guid);
            MaskInfo maskInfo = GetMaskInfo(mask);
            // The ends are formatted with the same mask so the text comparison lines up. Example:
            // mask '55####' and range 7..120 give '550007' to '550120'.
            string begin = CreateDirectoryNumber(maskInfo, createRangePack.beginRange);
            string end = CreateDirectoryNumber(maskInfo, createRangePack.endRange);

            sql.Append("update NumberPlanListing");
            sql.Append("set Number_Type = @0", createRangePack.numberType);
            // Each Append numbers its own parameters from @0. Here @0 is the plan GUID; on the
            // next line @0 and @1 are the range ends.
            sql.Append("where NumberPlanGUID = @0", createRangePack.guid);
            sql.Append("and Directory_Number >= @0 and Directory_Number <= @1", begin, end);

            int rowsAffected = cairs.Execute(sql);
            
            if(rowsAffected <= 0)
            {
                throw new UniqueException("NoNumberPlanListingsFoundToUpdate");
            }
        }

        /// <summary>
        /// Alternate listings are deleted first, because they are found by joining to
        /// NumberPlanListing and those listings must still exist for the join. Only listings with
        /// no DirectoryLine or CiscoDirectory row are touched. If the second step deletes nothing,
        /// it throws after the first step has already run.
        /// </summary>
        public static void DeleteNumberPlanRange(CreateRangePack createRangePack)
        {
            DeleteAlternateNumberPlanListings(createRangePack);
            DeleteNumberPlanListings(createRangePack);
        }


        // All listings related to the number plan main (for the given range) are checked to see if they are in use before deleting them
        private static void DeleteNumberPlanListings(CreateRangePack createRangePack)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            string mask = GetMask(createRangePack.guid);
            MaskInfo maskInfo = GetMaskInfo(mask);
            string begin = CreateDirectoryNumber(maskInfo, createRangePack.beginRange);
            string end = CreateDirectoryNumber(maskInfo, createRangePack.endRange);

            sql.Append("Delete NumberPlanListing");
            sql.Append("from NumberPlanListing");
            sql.Append("left join DirectoryLine on NumberPlanListing.GUID = DirectoryLine.NumberPlanListingGUID");
            sql.Append("left join CiscoDirectory on NumberPlanListing.GUID = CiscoDirectory.NumberPlanListingGuid");
            sql.Append("where DirectoryLine.NumberPlanListingGUID is null and CiscoDirectory.NumberPlanListingGuid is null and NumberPlanGUID = @0", createRangePack.guid);
            sql.Append("and NumberPlanListing.Directory_Number >= @0 and NumberPlanListing.Directory_Number <= @1", begin, end);

            int rowsAffected = cairs.Execute(sql);

            if(rowsAffected <= 0)
            {
                throw new UniqueException("NoNumberPlanListingsFoundToDelete");
            }
        }


        // Any alternate listings that are in the range (that are not in use) are removed
        private static void DeleteAlternateNumberPlanListings(CreateRangePack createRangePack)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            string mask = GetMask(createRangePack.guid);
            MaskInfo maskInfo = GetMaskInfo(mask);
            string begin = CreateDirectoryNumber(maskInfo, createRangePack.beginRange);
            string end = CreateDirectoryNumber(maskInfo, createRangePack.endRange);

            sql.Append("Delete NumberPlanAlternateRangeListing");
            sql.Append("from NumberPlanAlternateRangeListing");
            sql.Append("join NumberPlanListing on NumberPlanAlternateRangeListing.NumberPlanListingGUID = NumberPlanListing.GUID");
            sql.Append("left join DirectoryLine on NumberPlanListing.GUID = DirectoryLine.NumberPlanListingGUID");
            sql.Append("left join CiscoDirectory on NumberPlanListing.GUID = CiscoDirectory.NumberPlanListingGuid");
            sql.Append("where DirectoryLine.NumberPlanListingGUID is null and CiscoDirectory.NumberPlanListingGuid is null and NumberPlanListing.NumberPlanGUID = @0", createRangePack.guid);
            sql.Append("and NumberPlanListing.Directory_Number >= @0 and NumberPlanListing.Directory_Number <= @1", begin, end);

            // Unlike the listing delete, zero affected rows here raises nothing.
            cairs.Execute(sql);
        }


        /// <summary>
        /// The NumberPlanAlternateRange row is created first, because its new GUID is stored in
        /// every alternate listing inserted next.
        /// </summary>
        public static void CreateAlternateNumberPlanRange(CreateAlternateRangePack createAlternate)
        {
            Guid alternateGuid = CreateAlternateRangeMain(createAlternate);
            CreateAlternateRangeListings(createAlternate, alternateGuid);
        }


        private static Guid CreateAlternateRangeMain(CreateAlternateRangePack createAlternate)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");
            Guid alternateGuid = Guid.NewGuid();

            sql.Append("insert into NumberPlanAlternateRange (GUID, NumberPlanGUID, Alternate_Number_Range_Name, Alternate_Number_Prefix, Directory_Number_Suffix_Digit_Count)");
            sql.Append("select @0, @1, @2, @3, @4", alternateGuid, createAlternate.guid, createAlternate.alternateName, createAlternate.alternatePrefix, createAlternate.alternateSuffixCount);

            cairs.Execute(sql);
            return alternateGuid;
        }


        /// <summary>
        /// Inserts one alternate listing for every listing of the plan, not only those in a range.
        /// The alternate number is the prefix followed by the last alternateSuffixCount characters
        /// of Directory_Number.
        /// </summary>
        private static void CreateAlternateRangeListings(CreateAlternateRangePack createAlternate, Guid alternateGuid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");

            sql.Append("insert into NumberPlanAlternateRangeListing (Alternate_Listing_Directory_Number, NumberPlanAlternateRangeGUID, NumberPlanListingGUID)");
            // SUBSTRING starts at LEN − (count − 1) and takes count characters, which gives the
            // last count characters. Example: '550123' with prefix '8' and count 3 starts at 6 − 2
            // = 4, takes '123', and yields '8123'.
            sql.Append("select @0 + SUBSTRING(Directory_Number, LEN(Directory_Number) - @1, @2), @3, GUID", createAlternate.alternatePrefix, createAlternate.alternateSuffixCount - 1, createAlternate.alternateSuffixCount, alternateGuid);
            sql.Append("from NumberPlanListing");
            sql.Append("where NumberPlanGUID = @0", createAlternate.guid);

            cairs.Execute(sql);
        }


        /// <summary>
        /// Builds a T-SQL block that inserts the listing only when the plan lacks that
        /// Directory_Number, so rerunning a range adds no duplicates.
        /// </summary>
        private static Sql BuildNumberPlanListingQuery(CreateRangePack createRangePack, string directoryNumber)
        {
            Sql sql = Sql.Builder.Append("");

            sql.Append(" BEGIN IF NOT EXISTS (SELECT Directory_Number FROM NumberPlanListing WHERE NumberPlanGUID = @0 AND Directory_Number = @1) ", createRangePack.guid, directoryNumber);
            sql.Append("insert into NumberPlanListing (GUID, NumberPlanGUID, Directory_Number, Number_Type)");
            sql.Append("values (@0, @1, @2, @3)", Guid.NewGuid(), createRangePack.guid, directoryNumber, createRangePack.numberType);
            sql.Append(" END ");

            return sql; 
        }


        public static string GetMask(Guid guid)
        {
            CairsSqlServerDB cairs = new CairsSqlServerDB();
            Sql sql = Sql.Builder.Append("");
            sql.Append("select Directory_Number_Mask");
            sql.Append("from NumberPlanMain");
            sql.Append("where GUID = @0", guid);

            return cairs.Single<string>(sql);
        }


        /// <summary>
        /// Builds the prefix, then zeros up to the mask width, then the decimal number. Example:
        /// prefix '55', hashes 4 and number 42 give '550042'. A number with more digits than hashes
        /// gets no padding: 12345 gives '5512345'.
        /// </summary>
        private static string CreateDirectoryNumber(MaskInfo maskInfo, int number)
        {
            string directoryNumber = maskInfo.prefix;
            for (int i = 0; i < maskInfo.hashes - number.ToString().Length; i++)
            {
                directoryNumber = directoryNumber + "0";
            }
            directoryNumber = directoryNumber + number.ToString(); 
            return directoryNumber;
        }


        /// <summary>
        /// Every non-'#' character is added to the prefix in order, wherever it sits, so '5#5#'
        /// gives prefix '55' and hashes 2. dialLength is the whole mask length, and an empty mask
        /// gives an empty prefix and 0 hashes.
        /// </summary>
        private static MaskInfo GetMaskInfo(string mask)
        {
            string prefix = "";
            int hashes = 0;

            for (int i = 0; i < mask.Length; i++)
            {
                if (mask[i] == '#')
                {
                    hashes++;
                }
                else
                {
                    prefix = prefix + mask[i].ToString();
                }
            }
            return new MaskInfo(hashes, prefix, mask.Length);
        }


        /// <summary>
        /// minRange is always 0, and maxRange is the largest number with hashes digits: hashes 4
        /// gives 10^4 − 1 = 9999.
        /// </summary>
        private static MaxMinInfo CreateMinAndMaxRange(MaxMinInfo maxMinInfo)
        {
            int dialLength = maxMinInfo.mask.Length;
            int hashes = GetMaskInfo(maxMinInfo.mask).hashes;

            maxMinInfo.minRange = 0;
            maxMinInfo.maxRange = (int)Math.Pow(10, hashes) - 1;
            return maxMinInfo;
        }
    }


    /// <summary>
    /// Returned by FetchMaxMinInfo, which sets only mask, maskInfo, minRange and maxRange.
    /// </summary>
    public class MaxMinInfo
    {
        public string mask { get; set; }
        public int maxNumber { get; set; }
        public int minNumber { get; set; }
        public int minRange { get; set; }
        public int maxRange { get; set; }
        public MaskInfo maskInfo { get; set; }
    }


    /// <summary>
    /// guid is the NumberPlanMain GUID. beginRange and endRange are inclusive integers formatted
    /// through the plan's mask. numberType is written to Number_Type on create and update.
    /// </summary>
    public class CreateRangePack
    {
        public Guid guid { get; set; }
        public int beginRange { get; set; }
        public int endRange { get; set; }
        public byte numberType { get; set; }

        public CreateRangePack(Guid guid, int beginRange, int endRange, byte numberType)
        {
            this.guid = guid;
            this.beginRange = beginRange;
            this.endRange = endRange;
            this.numberType = numberType;
        }
    }


    /// <summary>
    /// guid names the number plan; alternatePrefix and alternateSuffixCount decide how alternate
    /// numbers are cut from existing ones.
    /// </summary>
    public class CreateAlternateRangePack
    {
        public Guid guid { get; set; }
        public string alternateName { get; set; }
        public string alternatePrefix { get; set; }
        public int alternateSuffixCount { get; set; }
    }


    /// <summary>
    /// Holds a parsed mask: hashes is the digit width, prefix holds the non-'#' characters, and
    /// dialLength is the full mask length.
    /// </summary>
    public class MaskInfo
    {
        public MaskInfo(int hashes, string prefix, int dialLength)
        {
            this.hashes = hashes;
            this.prefix = prefix;
            this.dialLength = dialLength;
        }

        public int hashes { get; set; }
        public string prefix { get; set; }
        public int dialLength { get; set; }
    }

}
