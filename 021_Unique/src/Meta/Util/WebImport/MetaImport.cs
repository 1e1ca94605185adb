namespace Unique.Meta.Util
{
    /// <summary>A metadata file the web client uploads: its name and its JSON (one or more MetaJSONStorage).</summary>
    public class MetaImport
    {
        public string Name { get; set; }

        public string Json { get; set; }
    }
}
