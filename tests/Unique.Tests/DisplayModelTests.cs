/*
 * Uses NPoco to read the mapping of the Display and ParentDisplay models: table name, primary key
 * and column names. This checks that the models keep the database names.
 */
using Xunit;

namespace Unique.Tests
{
    /// <summary>
    /// The Display table models (and the ParentDisplay classes built on them) map through NPoco.
    /// </summary>
    public class DisplayModelTests
    {
        /// <summary>
        /// An empty MapperCollection means only the attributes and conventions on the type decide
        /// the mapping.
        /// </summary>
        private static NPoco.PocoData Map(System.Type type)
        {
            return new NPoco.PocoDataFactory(new NPoco.MapperCollection()).ForType(type);
        }

        [Fact]
        public void ParentDisplayModelMapsTheTableKeyAndColumnsOfItsDisplayModel()
        {
            var pd = Map(typeof(Unique.Lib.Model.ParentDisplay.BillingAccount));
            Assert.Equal("BillingAccount", pd.TableInfo.TableName);
            Assert.Equal("GUID", pd.TableInfo.PrimaryKey);
            // The GUID key is not an identity column, so NPoco must not expect the database to
            // generate it on insert.
            Assert.False(pd.TableInfo.AutoIncrement);
            Assert.Contains("Account_Number", pd.Columns.Keys);
            // A related-records collection on the model must not be mapped as a column.
            Assert.DoesNotContain("BillingAccountFundingRecords", pd.Columns.Keys);
        }

        [Fact]
        public void ColumnNamedLikeItsModelIsHeldByAnUnderscoredProperty()
        {
            var pd = Map(typeof(Unique.Lib.Model.Display.Site));
            // C# does not allow a member to have the same name as its enclosing type, so the Site
            // column is held by a property named _Site.
            Assert.Equal("_Site", pd.Columns["Site"].MemberInfoData.Name);
        }

        [Fact]
        public void ViewModelMapsItsViewAndColumnNames()
        {
            var pd = Map(typeof(Unique.Lib.Model.ParentDisplay.SubscriberMainView));
            Assert.Equal("SubscriberMainView", pd.TableInfo.TableName);
            Assert.Contains("First_Name", pd.Columns.Keys);
            // View columns keep the underscored database names and are not turned into
            // property-style names.
            Assert.DoesNotContain("FirstName", pd.Columns.Keys);
        }
    }
}
