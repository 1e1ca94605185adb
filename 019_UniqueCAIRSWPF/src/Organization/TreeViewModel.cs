using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using OrgDTO = Unique.DTO.Table.OrgData.DTOBasic;

namespace Unique.CAIRS.WPF.Organization
{
    /// <summary>
    /// The organization tree a TreeSearchControl shows: the organizations of "Organization.LIST.All"
    /// placed under their ParentGUID, top-level organizations (no parent) as Roots. An organization
    /// whose parent is not in the list is not reached, as in the client's org chart.
    /// </summary>
    public class TreeViewModel : INotifyPropertyChanged
    {
        public event PropertyChangedEventHandler PropertyChanged;

        public ObservableCollection<TreeItemViewModel> Roots { get; } = new ObservableCollection<TreeItemViewModel>();

        bool m_isLoading;
        /// <summary>
        /// True from the start of a load until its rows are placed.
        /// </summary>
        public bool IsLoading
        {
            get { return m_isLoading; }
            set
            {
                if (m_isLoading == value) return;
                m_isLoading = value;
                PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(IsLoading)));
            }
        }

        /// <summary>
        /// Replaces the tree with the given organizations. Siblings keep Sort_Position order, then name.
        /// </summary>
        public void Load(IEnumerable<OrgDTO> organizations)
        {
            var children = new Dictionary<Guid, List<OrgDTO>>();
            foreach (var org in organizations)
            {
                Guid parentGuid = org.ParentGUID ?? Guid.Empty;
                List<OrgDTO> list;
                if (!children.TryGetValue(parentGuid, out list))
                {
                    list = new List<OrgDTO>();
                    children.Add(parentGuid, list);
                }
                list.Add(org);
            }

            Roots.Clear();
            var visited = new HashSet<Guid>();
            foreach (var item in BuildItems(Guid.Empty, children, visited))
            {
                Roots.Add(item);
            }
            IsLoading = false;
        }

        static IEnumerable<TreeItemViewModel> BuildItems(Guid parentGuid, Dictionary<Guid, List<OrgDTO>> children, HashSet<Guid> visited)
        {
            List<OrgDTO> list;
            if (!children.TryGetValue(parentGuid, out list)) yield break;
            foreach (var org in list.OrderBy(o => o.SortPosition ?? int.MaxValue).ThenBy(o => o.OrganizationName))
            {
                // A parent loop in the data would otherwise recurse without end.
                if (!visited.Add(org.GUID)) continue;
                var item = new TreeItemViewModel(org);
                foreach (var child in BuildItems(org.GUID, children, visited))
                {
                    item.Children.Add(child);
                }
                yield return item;
            }
        }
    }

    /// <summary>
    /// One organization of the tree and the organizations directly below it.
    /// </summary>
    public class TreeItemViewModel
    {
        public TreeItemViewModel(OrgDTO dto)
        {
            DTO = dto;
        }

        public OrgDTO DTO { get; }

        public string Name => DTO.OrganizationName;

        public ObservableCollection<TreeItemViewModel> Children { get; } = new ObservableCollection<TreeItemViewModel>();
    }
}
