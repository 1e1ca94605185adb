/*
 * Shows a standard set's image with page navigation and lets the user drag button items onto each
 * other or drop feature definitions onto them. Mouse handlers track a left press and start a drag
 * once the pointer leaves the pressed control's bounds. Drop handlers try the feature format
 * first, then the button format. ViewModel is the DataContext, and page changes and drops update
 * it.
 */
using Unique.Framework.StandardDirectory.Model;

using System;
using System.Linq;

using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using System.Windows.Media.Imaging;

using System.ComponentModel;
using System.Diagnostics;

using System.Drawing.Imaging;
using System.IO;
using Unique.CAIRS.WPF.Util;
using Unique.Framework.StandardDirectory.Model.Def;

namespace Unique.CAIRS.WPF.Areas.Switch
{
    /// <summary>
    /// Interaction logic for SetImageControl.xaml
    /// </summary>
    public partial class SetImageControl : UserControl
    {

        public SetImageControl()
        {
            InitializeComponent();
        }

        [DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public StandardSetViewModel ViewModel
        {
            get { return (StandardSetViewModel) this.DataContext; }
            set { this.DataContext = value; }
        }

        /// <summary>
        /// Returns null for null or empty input. OnLoad caching decodes the image during EndInit,
        /// so the stream can be disposed right after. Freeze makes the result immutable and usable
        /// from other threads.
        /// </summary>
        public static BitmapImage LoadImageFromBytes(byte[] imageData)
        {
            if (imageData == null || imageData.Length == 0)
                return null;

            BitmapImage biImg = new BitmapImage();
            using (MemoryStream ms = new MemoryStream(imageData))
            {
                ms.Position = 0;
                biImg.BeginInit();
                biImg.CreateOptions = BitmapCreateOptions.PreservePixelFormat;
                biImg.CacheOption = BitmapCacheOption.OnLoad;
                biImg.UriSource = null;
                biImg.StreamSource = ms;
                biImg.EndInit();
            }
            biImg.Freeze();

            return biImg;
        }

        /// <summary>
        /// Encodes the GDI bitmap as BMP into a memory stream and rewinds it before the BitmapImage
        /// reads it.
        /// </summary>
        private BitmapImage Convert(System.Drawing.Bitmap src)
        {
            MemoryStream ms = new MemoryStream();
            src.Save(ms, ImageFormat.Bmp);
            BitmapImage image = new BitmapImage();
            image.BeginInit();
            ms.Seek(0, SeekOrigin.Begin);
            image.StreamSource = ms;
            image.EndInit();
            return image;
        }

        // The Image property.
        public System.Windows.Media.ImageSource Image
        {
            set { this.cntImage.Source = value; }
            get { return this.cntImage.Source; }
        }

        /// <summary>
        /// A null value becomes 0, which gives black. Bytes follow machine order; on little-endian,
        /// 0x00FF8040 yields R=0x40, G=0x80, B=0xFF. The high byte is ignored and the color is
        /// opaque.
        /// </summary>
        private System.Windows.Media.Color ColorFromInt(int? colorValue)
        {
            var colorRgb = BitConverter.GetBytes(colorValue ?? 0);
            return System.Windows.Media.Color.FromRgb(colorRgb[0], colorRgb[1], colorRgb[2]);
        }

        private void btnFirstPage_Click(object sender, RoutedEventArgs e)
        {
            this.ViewModel.PageNumber = 1;
        }
        private void btnPrevPage_Click(object sender, RoutedEventArgs e)
        {
            // Clamps at page 1; the cast is needed because Math.Max returns int.
            this.ViewModel.PageNumber = (short) Math.Max(this.ViewModel.PageNumber - 1, 1);
        }
        private void btnNextPage_Click(object sender, RoutedEventArgs e)
        {
            // Clamps at TotalPages; for example, page 3 of 3 gives Min(4, 3) = 3.
            this.ViewModel.PageNumber = (short) Math.Min(this.ViewModel.PageNumber + 1, this.ViewModel.TotalPages);
        }
        private void btnLastPage_Click(object sender, RoutedEventArgs e)
        {
            this.ViewModel.PageNumber = this.ViewModel.TotalPages;
        }


        /// <summary>
        /// Returns null when the "SwitchFeatureCode" data is absent, of another type, or
        /// unreadable.
        /// </summary>
        private FeatureDefinitionDataModel GetDropFeatureData(DragEventArgs e)
        {
            try
            {
                object data = e.Data.GetData("SwitchFeatureCode");
                return (FeatureDefinitionDataModel)data;
            }
            catch (Exception)
            {
                return null;
            }
        }
        private ButtonItemViewModel GetDropButtonData(DragEventArgs e)
        {
            try
            {
                object data = e.Data.GetData("StandardButton");
                return (ButtonItemViewModel)data;
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// At most one handler acts: a feature drop stops here before any button copy is tried.
        /// </summary>
        private void btnTemplate_Drop(object sender, DragEventArgs e)
        {
            if (this.TryDropFeature(sender, e))
                return;
            if (this.TryDropButton(sender, e))
                return;

        }

        private bool TryDropFeature(object sender, DragEventArgs e)
        {
            try
            {
                var droppedFeatureData = GetDropFeatureData(e);
                if (droppedFeatureData == null)
                    return false;

                var button = GetBoundButton(sender);
                if (button == null)
                    return false;

                // The target becomes the active button before the feature is added to its set.
                this.ViewModel.ActiveButton = button;
                button.Data.FeatureSet.AddNew(droppedFeatureData);

                return true;
            }
            catch (Exception ex)
            {
                Unique.CAIRS.WPF.Util.Message.ShowError(ex);
            }
            return false;
        }

        private bool TryDropButton(object sender, DragEventArgs e)
        {
            try
            {
                var droppedButtonData = GetDropButtonData(e);
                if (droppedButtonData == null)
                    return false;

                var targetButton = GetBoundButton(sender);
                if (targetButton == null)
                    return false;

                // The target is made active before the self-drop check, so dropping a button onto
                // itself still selects it but changes no data.
                this.ViewModel.ActiveButton = targetButton;
                if (targetButton == droppedButtonData)
                    return false;

                // The target's old data is marked deleted and then overwritten with the dragged
                // button's data.
                targetButton.Data.SetDataAsDeleted();
                targetButton.Data.CopyFrom(droppedButtonData.Data);
                // The drag offers Move unless Ctrl was held when it began, in which case it offers
                // Copy and the source button keeps its data.
                if (e.Effects == DragDropEffects.Move)
                {
                    droppedButtonData.Data.SetDataAsDeleted();
                }

                return true;
            }
            catch (Exception ex)
            {
                Unique.CAIRS.WPF.Util.Message.ShowError(ex);
            }
            return false;

        }

        /// <summary>
        /// Throws if sender is not a FrameworkElement; returns null when its DataContext is not a
        /// ButtonItemViewModel.
        /// </summary>
        private ButtonItemViewModel GetBoundButton(object sender)
        {
            FrameworkElement senderElement = (FrameworkElement)sender;
            return senderElement.DataContext as ButtonItemViewModel;
        }

        /// <summary>
        /// Marks the event handled so the drag keeps the effect set when it began.
        /// </summary>
        private void btnTemplate_DragOver(object sender, DragEventArgs e)
        {
            e.Handled = true;
        }


        /// <summary>
        /// m_allowDrag is true only between a left press and its release. m_isDragging stops a
        /// second drag from starting within the same press. m_downPos records the press point.
        /// </summary>
        private bool m_isDragging = false;
        private bool m_allowDrag = false;
        private Point m_downPos;
        private void ContentControl_PreviewMouseDown(object sender, MouseButtonEventArgs e)
        {
            m_allowDrag = e.LeftButton == MouseButtonState.Pressed;
            if (m_allowDrag)
            {
                m_downPos = GetMousePosition(sender, e);
                m_isDragging = false;
            }
        }
        private void ContentControl_PreviewMouseUp(object sender, MouseButtonEventArgs e)
        {
            m_allowDrag = false;
            m_isDragging = false;
        }


        /// <summary>
        /// A drag starts only while the left button is still down after a press on this control,
        /// and only once the pointer has left that control's bounds.
        /// </summary>
        private void ContentControl_PreviewMouseMove(object sender, MouseEventArgs e)
        {
            if (!m_allowDrag)
                return;

            if (!(e.LeftButton == MouseButtonState.Pressed))
                return;

            var mousePos = MouseOverlapsSource(sender, e);
            
            bool minimalSizeExceeded = mousePos == false;
            
            if (!minimalSizeExceeded)
                return;


            var button = GetBoundButton(sender);
            if (button == null)
                return;
            
            DataObject dragData = new DataObject("StandardButton", button);
            DragDropEffects dropEffect = DragDropEffects.Move;

            if (Keyboard.IsKeyDown(Key.LeftCtrl) || Keyboard.IsKeyDown(Key.RightCtrl))
            {
                dropEffect = DragDropEffects.Copy;
            }

            // DoDragDrop runs the whole drag before returning. Setting the flag afterward stops
            // later moves in the same press from starting another drag.
            if (m_isDragging)
                return;

            // Initialize the drag & drop operation
            //start the drag
            DragDrop.DoDragDrop((FrameworkElement)sender, dragData, dropEffect);
            m_isDragging = true;

        }

        private Point GetMousePosition(object sender, MouseEventArgs e)
        {
            IInputElement aParentElement = (IInputElement)sender;
            return e.GetPosition(aParentElement);
        }

        /// <summary>
        /// Bounds are inclusive. For width 100, X = 100 still counts as inside and X = 101 as
        /// outside.
        /// </summary>
        private bool MouseOverlapsSource(object sender, MouseEventArgs e)
        {
            Control source = (Control)sender;

            var mouseLoc = GetMousePosition(sender, e);

            if (mouseLoc.X < 0)
                return false;

            if (mouseLoc.X > source.ActualWidth)
                return false;

            if (mouseLoc.Y < 0)
                return false;

            if (mouseLoc.Y > source.ActualHeight)
                return false;

            return true;
        }
    }
}
