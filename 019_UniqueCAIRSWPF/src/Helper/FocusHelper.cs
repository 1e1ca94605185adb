/*
 * Gives a control keyboard focus after its host element loads, retrying on a 500 ms
 * DispatcherTimer because Focus can fail until the control is ready. Each tick tries Focus until
 * it succeeds or the attempt limit is reached.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Threading;

namespace Unique.CAIRS.WPF.Helper
{
    public class FocusHelper
    {
        private static FocusHelper m_lastHelper;
        private FrameworkElement m_frm;
        private UIElement m_control;
        private int m_counter = 0;
        private bool m_gotFocused;
        public static void SetFocus(FrameworkElement frm, UIElement control)
        {
            // Only the latest helper is remembered; if it targets the same host, its Loaded
            // handler is unhooked so two helpers do not both chase focus.
            if (m_lastHelper != null && m_lastHelper.m_frm == frm)
            {
                m_lastHelper.m_frm.Loaded -= m_lastHelper.Form_Loaded;
            }
            FocusHelper helper = new FocusHelper(frm, control);
            m_lastHelper = helper;
        }
        public FocusHelper(FrameworkElement frm, UIElement control)
        {
            m_frm = frm;
            m_control = control;
            m_frm.Loaded += Form_Loaded;
        }

        private void Form_Loaded(object sender, System.Windows.RoutedEventArgs e)
        {
            DispatcherTimer timer = new DispatcherTimer();
            timer.Interval = new TimeSpan(0, 0, 0, 0, 500);
            timer.Tick += Timer_Tick;
            timer.Start();
        }

        private void Timer_Tick(object sender, EventArgs e)
        {
            if (m_gotFocused)
            {
                DispatcherTimer timer = (DispatcherTimer)sender;
                timer.Stop();
                return;
            }
            m_gotFocused = m_control.Focus();
            m_counter++;
            // After the 11th failed try the flag is forced true, so the next tick stops the timer.
            if (m_counter > 10)
            {
                m_gotFocused = true;
            }
        }
    }
}
