/*
 * Modal dialog for editing a schedule through the embedded cntSchedule control. Either Show method
 * loads the control with a given or default schedule, then DoShow opens the window and waits. Only
 * the OK handler sets DialogResult to true, so the caller gets the rebuilt schedule after OK and
 * null otherwise.
 */
using System.Collections.Generic;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms.Integration;

namespace Unique.CAIRS.WPF.Element.Schedule
{
	/// <summary>
	/// Interaction logic for FrmSchedule.xaml
	/// </summary>
	public partial class FrmSchedule : Window
	{
		public FrmSchedule()
		{
			InitializeComponent();

			InitForm();
		}

		private void InitForm()
		{
			// enable host elements in window with need for keyboarding 
			ElementHost.EnableModelessKeyboardInterop(this);
		}

		public Unique.Framework.Scheduling.Model.ScheduleModel ShowExistingSchedule(Unique.Framework.Scheduling.Model.ScheduleModel p_schedule)
		{
			cntSchedule.ShowExistingSchedule(p_schedule);
			return DoShow();
		}

		public Unique.Framework.Scheduling.Model.ScheduleModel ShowNewSchedule()
		{
			cntSchedule.ShowNewSchedule();
			return DoShow();
		}

		private Unique.Framework.Scheduling.Model.ScheduleModel DoShow()
		{
			// Closing the window any other way leaves the result false.
			if (this.ShowDialog().GetValueOrDefault(false))
			{
				return cntSchedule.NewSchedule;
			}

			return null;
		}

		private void btnOkay_Click(object sender, RoutedEventArgs e)
		{
			// Builds NewSchedule before DialogResult is set, because setting it ends ShowDialog
			// and DoShow then reads that property.
			cntSchedule.UpdateReturnSchedule();
			DialogResult = true;
			Close();
		}
	}
}
