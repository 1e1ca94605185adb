using System;
using System.Collections;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;

namespace Unique.CAIRS.WPF.Element
{
    /// <summary>
    /// The handle beside one item of an ordered list; the item is the control's DataContext. Its buttons
    /// ask for the item to move up or down, and an item dragged by its handle and dropped on another
    /// item's handle asks to take that item's place. The owner moves the item in its list.
    /// </summary>
    public class OrderedItemOptionControl : UserControl
    {
        private const string DragFormat = "Unique.CAIRS.WPF.Element.OrderedItemOptionControl";

        private Point? m_dragStart;

        public event RoutedEventHandler MoveUp;
        public event RoutedEventHandler MoveDown;
        public event EventHandler<AfterDragDropEventArgs> AfterDragDropEvent;

        public OrderedItemOptionControl()
        {
            var btnUp = new Button { Content = "\u25B2", ToolTip = "Move up", Padding = new Thickness(0), FontSize = 8 };
            btnUp.Click += (s, e) => MoveUp?.Invoke(this, e);
            var btnDown = new Button { Content = "\u25BC", ToolTip = "Move down", Padding = new Thickness(0), FontSize = 8 };
            btnDown.Click += (s, e) => MoveDown?.Invoke(this, e);

            var handle = new Border
            {
                Background = Brushes.Transparent,
                Cursor = Cursors.SizeAll,
                ToolTip = "Drag to move",
                Child = new TextBlock { Text = "\u2261", HorizontalAlignment = HorizontalAlignment.Center }
            };
            handle.MouseLeftButtonDown += (s, e) => m_dragStart = e.GetPosition(this);
            handle.MouseLeftButtonUp += (s, e) => m_dragStart = null;
            handle.MouseMove += Handle_MouseMove;

            var panel = new StackPanel { Orientation = Orientation.Vertical };
            panel.Children.Add(btnUp);
            panel.Children.Add(handle);
            panel.Children.Add(btnDown);
            Content = panel;
            AllowDrop = true;
        }

        private void Handle_MouseMove(object sender, MouseEventArgs e)
        {
            if (m_dragStart == null || e.LeftButton != MouseButtonState.Pressed || DataContext == null)
                return;

            Vector moved = e.GetPosition(this) - m_dragStart.Value;
            if (Math.Abs(moved.X) < SystemParameters.MinimumHorizontalDragDistance &&
                Math.Abs(moved.Y) < SystemParameters.MinimumVerticalDragDistance)
                return;

            m_dragStart = null;
            DragDrop.DoDragDrop(this, new DataObject(DragFormat, DataContext), DragDropEffects.Move);
        }

        protected override void OnDragOver(DragEventArgs e)
        {
            base.OnDragOver(e);
            e.Effects = e.Data.GetDataPresent(DragFormat) ? DragDropEffects.Move : DragDropEffects.None;
            e.Handled = true;
        }

        protected override void OnDrop(DragEventArgs e)
        {
            base.OnDrop(e);
            if (!e.Data.GetDataPresent(DragFormat))
                return;

            object dragged = e.Data.GetData(DragFormat);
            object target = DataContext;
            if (dragged == null || target == null || ReferenceEquals(dragged, target))
                return;

            e.Handled = true;
            AfterDragDropEvent?.Invoke(this, new AfterDragDropEventArgs(dragged, target));
        }

        /// <summary>
        /// An item was dropped on another item's handle.
        /// </summary>
        public class AfterDragDropEventArgs : EventArgs
        {
            public AfterDragDropEventArgs(object draggedItem, object targetItem)
            {
                DraggedItem = draggedItem;
                TargetItem = targetItem;
            }

            public object DraggedItem { get; }
            public object TargetItem { get; }

            /// <summary>
            /// Moves the dragged item into the target's place in the list, so the target and the items
            /// between shift by one. Nothing moves unless both are in the list.
            /// </summary>
            public void CompleteDrop(IList list)
            {
                int from = list.IndexOf(DraggedItem);
                int to = list.IndexOf(TargetItem);
                if (from < 0 || to < 0 || from == to)
                    return;

                list.RemoveAt(from);
                list.Insert(to, DraggedItem);
            }

            /// <summary>
            /// The same move for a typed list (callers may name the item type).
            /// </summary>
            public void CompleteDrop<T>(System.Collections.ObjectModel.ObservableCollection<T> list)
            {
                CompleteDrop((IList)list);
            }
        }
    }
}
