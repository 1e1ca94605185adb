using System.IO;
using System.Linq;
using Unique.CAIRS.WPF.Areas.Reporting;
using Unique.Framework.Storage;
using Xunit;

namespace UniqueCAIRSWPF.Tests
{
    /// <summary>
    /// The report menu's favorites as the user's settings keep them (FavoriteViewModel: one local
    /// file holds the list of every menu, by key). ReportMenuViewModel itself holds WPF visibility
    /// fields, which do not load under Mono.
    /// </summary>
    public class ReportFavoritesTests
    {
        private const string FileName = "UserReportFavorites.json";

        private static FavoriteViewModel Favorites(string key, params string[] captions)
        {
            var model = new FavoriteViewModel(key);
            foreach (string caption in captions)
                model.List.Add(new FavoriteViewModel.FavoriteViewItem { Key = caption.Replace(" ", ""), Caption = caption, IsReport = caption.EndsWith("Report") });
            return model;
        }

        [Fact]
        public void EachMenuKeepsItsOwnListInTheUsersOrder()
        {
            string path = LocalJsonStorage.GetFilePath(FileName);
            string saved = File.Exists(path) ? File.ReadAllText(path) : null;
            try
            {
                if (saved != null) File.Delete(path);
                Assert.True(Favorites("Primary.SetMain", "Suspended Numbers", "Set Count Report").Save());
                Assert.True(Favorites("Buildings", "Basic Lookup").Save());
                Assert.True(Favorites("Primary.SetMain", "Set Count Report", "Simple List").Save());

                FavoriteViewModel sets = FavoriteViewModel.Load("Primary.SetMain");
                Assert.Equal(new[] { "Set Count Report", "Simple List" }, sets.List.Select(item => item.Caption));
                Assert.Equal(new[] { true, false }, sets.List.Select(item => item.IsReport));
                Assert.Equal("BasicLookup", FavoriteViewModel.Load("Buildings").List.Single().Key);
                // A menu the user never customised has no stored list.
                Assert.Null(FavoriteViewModel.Load("Sites"));
            }
            finally
            {
                if (saved != null) File.WriteAllText(path, saved);
                else if (File.Exists(path)) File.Delete(path);
            }
        }
    }
}
