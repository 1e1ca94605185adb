using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using Unique.Meta.Def;
using Unique.Meta.Util;

namespace Unique.Meta.Menu
{
    /// <summary>
    /// Where the generated menu code goes, one line at a time.
    /// </summary>
    public interface IMenuCodeWriter
    {
        void WriteLine(string value);
    }

    /// <summary>
    /// Writes the menu definitions of a menu metadata file (a MetaJSONStorage whose Menu rows hold
    /// StandardMenuItem JSON) as code: for each menu that has sub-menus, a Sub
    /// "Add_&lt;path&gt;_Menu(node As Menu)" that declares and adds its sub-menus (key, caption,
    /// description), then calls the Subs of the sub-menus that have their own.
    /// </summary>
    public class MenuCodeGenerator
    {
        private Dictionary<string, StandardMenuItem> m_menus;
        private IMenuCodeWriter m_writer;

        /// <summary>
        /// Reads the menus of the file and writes their code to the writer. rootMenuKey names the
        /// menu whose sub-menus are written; empty: the menus that have no parent in the file (the
        /// sub-menus of the root menu when it is the only one).
        /// </summary>
        public void GenerateMenuCode(IMenuCodeWriter writer, string menuMetadataFile, string rootMenuKey)
        {
            m_writer = writer;
            m_menus = new Dictionary<string, StandardMenuItem>(StringComparer.OrdinalIgnoreCase);
            var topLevel = new List<StandardMenuItem>();

            foreach (MetaJSONStorage storage in MetaJSONStorage.DeserializeToListOfJSON(File.ReadAllText(menuMetadataFile)))
            {
                if (storage?.PrimaryList == null) continue;
                foreach (var row in storage.PrimaryList)
                {
                    if (row == null || row.MetadataCategory != (byte)SystemMetadataCategory.Menu || string.IsNullOrEmpty(row.JSONStandard)) continue;
                    var item = Builder.DeserializeObject<StandardMenuItem>(row.JSONStandard);
                    if (item?.Key == null || m_menus.ContainsKey(item.Key)) continue;
                    m_menus.Add(item.Key, item);
                    topLevel.Add(item);
                }
            }

            string path;
            List<StandardMenuItem> children;
            if (string.IsNullOrEmpty(rootMenuKey))
            {
                path = "Cairs";
                children = topLevel.Where(item => string.IsNullOrEmpty(item.ParentKey) || !m_menus.ContainsKey(item.ParentKey)).ToList();
                // A file of the whole menu has the root menu as its only top menu: its sub-menus
                // are the main menus.
                if (children.Count == 1) children = ChildrenOf(children[0]);
            }
            else
            {
                StandardMenuItem root;
                if (!m_menus.TryGetValue(Builder.CleanKey(rootMenuKey), out root))
                {
                    throw new ArgumentException("The menu metadata file has no menu '" + rootMenuKey + "'.", nameof(rootMenuKey));
                }
                path = FormatMenuKey(root.Key);
                children = ChildrenOf(root);
            }

            m_writer.WriteLine("#Region \"Generated Code for CAIRS menu\"");
            m_writer.WriteLine("' Code generated on " + DateTime.Now + " from " + Path.GetFileName(menuMetadataFile));
            WriteNode(children, path);
            m_writer.WriteLine("#End Region");
        }

        /// <summary>
        /// The sub-menus of a menu in the order of its ChildMenuList; keys the file lacks are
        /// skipped.
        /// </summary>
        private List<StandardMenuItem> ChildrenOf(StandardMenuItem menu)
        {
            var result = new List<StandardMenuItem>();
            if (menu.ChildMenuList == null) return result;
            foreach (string key in menu.ChildMenuList)
            {
                StandardMenuItem child;
                if (key != null && m_menus.TryGetValue(key, out child)) result.Add(child);
            }
            return result;
        }

        private void WriteNode(List<StandardMenuItem> children, string path)
        {
            m_writer.WriteLine("");
            m_writer.WriteLine("Private Shared Sub " + FormatSubName(path) + "(node As Menu)");
            m_writer.WriteLine("\tWith node.SubMenus");
            for (int i = 0; i < children.Count; i++)
            {
                StandardMenuItem child = children[i];
                string varName = "mnu" + FormatMenuKey(child.Key);
                m_writer.WriteLine("\t\tDim " + varName + " As Menu = New Menu() With {.Key=\"" + Quote(child.DBKey ?? child.Key)
                    + "\", .Caption=\"" + Quote(child.Caption) + "\", .Description=\"" + Quote(child.Description) + "\", .SubMenus = New List(Of Menu)}");
                m_writer.WriteLine("\t\t.Add(" + varName + ")");
                if (i != children.Count - 1) m_writer.WriteLine("");
            }

            var withChildren = children.Select(child => new { Menu = child, Children = ChildrenOf(child) }).Where(c => c.Children.Count > 0).ToList();
            if (withChildren.Count > 0) m_writer.WriteLine("");
            foreach (var child in withChildren)
            {
                string childName = FormatMenuKey(child.Menu.Key);
                m_writer.WriteLine("\t\t" + FormatSubName(path + "_" + childName) + "(mnu" + childName + ")");
            }
            m_writer.WriteLine("\tEnd With");
            m_writer.WriteLine("End Sub");

            foreach (var child in withChildren)
            {
                WriteNode(child.Children, path + "_" + FormatMenuKey(child.Menu.Key));
            }
        }

        /// <summary>A key as a name part: spaces dropped, / - &amp; ( ) made underscores.</summary>
        private static string FormatMenuKey(string key)
        {
            return (key ?? string.Empty).Replace(" ", "").Replace("/", "_").Replace("-", "_").Replace("&", "_").Replace("(", "_").Replace(")", "_");
        }

        private static string FormatSubName(string path)
        {
            return "Add_" + path + "_Menu";
        }

        /// <summary>A text inside a VB string literal: each double quote doubled.</summary>
        private static string Quote(string value)
        {
            return (value ?? string.Empty).Replace("\"", "\"\"");
        }
    }
}
