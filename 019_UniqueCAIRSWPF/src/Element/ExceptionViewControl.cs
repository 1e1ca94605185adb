using System;
using System.Windows;
using System.Windows.Controls;
using Unique.WPFToolKit.UserControl;

namespace Unique.CAIRS.WPF.Element
{
    /// <summary>
    /// Shows LoadException in the WPF toolkit's exception view; with no exception it shows what it
    /// showed before.
    /// </summary>
    public class ExceptionViewControl : UserControl
    {
        public static readonly DependencyProperty LoadExceptionProperty = DependencyProperty.Register(
            "LoadException", typeof(Exception), typeof(ExceptionViewControl), new PropertyMetadata(null, OnLoadExceptionChanged));

        private readonly ExceptionPresenter m_presenter = new ExceptionPresenter();

        public Exception LoadException
        {
            get { return (Exception)GetValue(LoadExceptionProperty); }
            set { SetValue(LoadExceptionProperty, value); }
        }

        private static void OnLoadExceptionChanged(DependencyObject d, DependencyPropertyChangedEventArgs e)
        {
            var control = (ExceptionViewControl)d;
            control.m_presenter.ShowException(control, e.NewValue as Exception);
        }
    }
}
