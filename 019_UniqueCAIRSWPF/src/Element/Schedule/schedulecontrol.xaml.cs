using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Input;
using System.Windows.Threading;
using Unique.CAIRS.Common;
using Unique.Framework.Scheduling.Model;
using Unique.Utilities;

namespace Unique.CAIRS.WPF.Element.Schedule
{
	/// <summary>
	/// Interaction logic for ScheduleControl.xaml
	/// </summary>
	public partial class ScheduleControl : UserControl
	{
		public ScheduleControl()
		{
			InitializeComponent();
			InitForm();
		}

		/// <summary>
		/// Maps each weekday enum value to its check box; filled once in InitForm and used both to
		/// load and to read the weekly selection.
		/// </summary>
		private Dictionary<DayOfWeekToRun, CheckBox> m_dictWeekUIAssoc;
		private ScheduleModel Schedule;

		#region Form Init Methods

		/// <summary>
		/// The dictionary must exist before any schedule is shown, since InitUIWeeklySchedule and
		/// UpdateReturnSchedule iterate it.
		/// </summary>
		private void InitForm()
		{
			InitForm_DayOfWeekControlRelationship();
			InitForm_MonthNames();
			InitForm_WeekNames();
			InitForm_DayNames();
			InitForm_Times();
		}

		private void InitForm_Times()
		{
			List<string> times = Dropdown.GetTimes();
			cboStartTime.ItemsSource = times;
		}

		private void InitForm_DayNames()
		{
			List<string> days = Dropdown.GetDayNames(false);

			cboMonthlyDayName.ItemsSource = days;
			cboYearlyDayNameByWeek.ItemsSource = days;
		}

		private void InitForm_WeekNames()
		{
			// The same list backs both monthly and yearly week combos, so a change here affects
			// both pickers.
			List<string> weeks = Dropdown.GetWeekNames(true);

			cboMonthlyWeekNumber.ItemsSource = weeks;
			cboYearlyWeekNumber.ItemsSource = weeks;
		}

		private void InitForm_MonthNames()
		{
			List<string> months = Dropdown.GetMonths(false);

			cboYearlyMonthNameByDay.ItemsSource = months;
			cboYearlyMonthNameByWeek.ItemsSource = months;
		}

		private void InitForm_DayOfWeekControlRelationship()
		{
			m_dictWeekUIAssoc = new Dictionary<DayOfWeekToRun, CheckBox>(7);
			m_dictWeekUIAssoc.Add(DayOfWeekToRun.Sunday, chkWeeklySunday);
			m_dictWeekUIAssoc.Add(DayOfWeekToRun.Monday, chkWeeklyMonday);
			m_dictWeekUIAssoc.Add(DayOfWeekToRun.Tuesday, chkWeeklyTuesday);
			m_dictWeekUIAssoc.Add(DayOfWeekToRun.Wednesday, chkWeeklyWednesday);
			m_dictWeekUIAssoc.Add(DayOfWeekToRun.Thursday, chkWeeklyThursday);
			m_dictWeekUIAssoc.Add(DayOfWeekToRun.Friday, chkWeeklyFriday);
			m_dictWeekUIAssoc.Add(DayOfWeekToRun.Saturday, chkWeeklySaturday);
		}
		#endregion

		#region Visibility Control

		// frequency of recurrence
		private void optDaily_Checked(object sender, RoutedEventArgs e)
		{
			SetRecurrencePeriodVisibility();
		}

		private void optWeekly_Checked(object sender, RoutedEventArgs e)
		{
			SetRecurrencePeriodVisibility();
		}

		private void optMonthly_Checked(object sender, RoutedEventArgs e)
		{
			SetRecurrencePeriodVisibility();
		}

		private void optYearly_Checked(object sender, RoutedEventArgs e)
		{
			SetRecurrencePeriodVisibility();
		}

		/// <summary>
		/// All four Checked handlers share this; the frequency buttons are one group, so exactly
		/// one panel ends up visible.
		/// </summary>
		private void SetRecurrencePeriodVisibility()
		{
			stkDaily.Visibility = BoolToVisibility(optDaily.IsChecked);
			stkWeekly.Visibility = BoolToVisibility(optWeekly.IsChecked);
			stkMonthly.Visibility = BoolToVisibility(optMonthly.IsChecked);
			stkYearly.Visibility = BoolToVisibility(optYearly.IsChecked);
		}

		private Visibility BoolToVisibility(bool? makeVisible)
		{
			if (makeVisible.GetValueOrDefault(false))
				return Visibility.Visible;

			return Visibility.Collapsed;
		}

		#endregion

		#region Return Values


		public ScheduleModel NewSchedule { get; private set; }


		/// <summary>
		/// Displays a new schedule based on default parameters
		/// </summary>
		public void ShowNewSchedule()
		{
			ScheduleModel schedule = ScheduleModel.NewDefault();
			ShowExistingSchedule(schedule);
		}

		/// <summary>
		/// Displays the given schedule
		/// </summary>
		public void ShowExistingSchedule(ScheduleModel p_schedule)
		{
			Schedule = p_schedule;
			InitUI();
		}
		#endregion

		#region Update GUI

		/// <summary>
		/// Every panel is filled from the same schedule, not only the selected frequency, so
		/// switching frequency later shows sensible values.
		/// </summary>
		private void InitUI()
		{
			InitUIRecurrenceDatesAndTimes();

			// select the main frequency control activator
			InitUIScheduleFrequency();

			// set up daily schedule
			InitUIDailySchedule();

			// set up weekly schedule
			InitUIWeeklySchedule();

			// set up the month-by-month
			InitUIMonthlySchedule();

			// set up the year-by-year display
			InitUIYearlySchedule();
		}

		private void InitUIScheduleFrequency()
		{
			// An unrecognised frequency falls back to daily so that some panel is always shown.
			switch (Schedule.Frequency)
			{
				// daily frequency?
				case RecurrenceFrequency.Daily:
					optDaily.IsChecked = true;
					break;

				// weekly is being used?
				case RecurrenceFrequency.Weekly:
					optWeekly.IsChecked = true;
					break;

				case RecurrenceFrequency.Monthly:
					optMonthly.IsChecked = true;
					break;

				case RecurrenceFrequency.Yearly:
					optYearly.IsChecked = true;
					break;
				default:
					optDaily.IsChecked = true;
					break;
			}
		}

		private void InitUIDailySchedule()
		{
			// we display two radio buttons within this control
			if (Schedule.DaysOfWeek.Any())
			{
				// for a daily recurrence on a weekday - set the recurrence rate to 1 here.
				optDailyWeekdays.IsChecked = true;
				// The weekday option always means every day, so the rate box is reset to 1 rather
				// than showing the stored rate.
				txtDailyRecurrence.Text = "1";
			}
			else
			{
				// not a recurrence on weekdays
				optDailyAll.IsChecked = true;

				// if the recurrence rate is 0 (not valid for daily intervals of recurrence) set back to the default of 1
				txtDailyRecurrence.Text = Math.Max(Schedule.RecurrenceRate, (byte)1).ToString();
			}

		}

		private void InitUIWeeklySchedule()
		{
			// set the recurrence rate (every _ weeks)
			txtWeeklyRecurrence.Text = Schedule.RecurrenceRate.ToString();

			// Clears boxes left over from a previous schedule before applying the new one.
			foreach (var kvp in m_dictWeekUIAssoc)
			{
				kvp.Value.IsChecked = false;
			}

			if (Schedule.DaysOfWeek.Any())
			{
				foreach (var item in Schedule.DaysOfWeek)
				{
					CheckBox check = null;

					// make sure we have a corresponding check box - skip otherwise
					if (m_dictWeekUIAssoc.TryGetValue(item, out check))
						check.IsChecked = true;
				}
			}
			else
			{
				// With no stored days, today is preselected so a weekly schedule has at least one
				// day. This cast assumes DayOfWeekToRun numbers days like DayOfWeek, Sunday as 0.
				DayOfWeekToRun today = (DayOfWeekToRun)DateTime.Now.DayOfWeek;

				CheckBox check = null;
				if (m_dictWeekUIAssoc.TryGetValue(today, out check))
					check.IsChecked = true;
			}
		}

		private void InitUIMonthlySchedule()
		{
			// select by-day if this is unspecified
			if (Schedule.WeekOfMonth == WeekOfMonthToRun.NotUsed)
				optMonthlyDay.IsChecked = true;
			else
				optMonthlyByWeek.IsChecked = true;

			// Both monthly layouts are filled regardless of which option is selected, so toggling
			// between them keeps values.
			txtMonthlyDayNumber.Text = Dropdown.FormatDayOfMonth(Schedule.DayOfMonth);
			cboMonthlyWeekNumber.Text = Dropdown.FormatWeekName(Schedule.WeekOfMonth);
			cboMonthlyDayName.Text = Dropdown.FormatDayOfWeek(Schedule.FirstSelectedDayOfWeek());

			txtMonthlyDayRecurrence.Text = Schedule.RecurrenceRate.ToString();
			txtMonthlyWeekRecurrence.Text = Schedule.RecurrenceRate.ToString();
		}

		private void InitUIYearlySchedule()
		{
			// year recurrence rate
			txtYearlyRecurrence.Text = Schedule.RecurrenceRate.ToString();

			if (Schedule.WeekOfMonth == WeekOfMonthToRun.NotUsed)
				optYearlyByDay.IsChecked = true;
			else
				optYearlyByWeekNumber.IsChecked = true;

			// select the month name (there is no choice about what this is)
			cboYearlyMonthNameByDay.Text = Dropdown.FormatMonthName(Schedule.MonthOfYear);

			// day number
			txtYearlyDayNumber.Text = Dropdown.FormatDayOfMonth(Schedule.DayOfMonth);

			// week of the month
			cboYearlyWeekNumber.Text = Dropdown.FormatWeekName(Schedule.WeekOfMonth);

			// day of the week by-week
			cboYearlyDayNameByWeek.Text = Dropdown.FormatDayOfWeek(Schedule.FirstSelectedDayOfWeek());

			// month name by-week
			cboYearlyMonthNameByWeek.Text = Dropdown.FormatMonthName(Schedule.MonthOfYear);

		}


		private void InitUIRecurrenceDatesAndTimes()
		{
			// start time
			cboStartTime.Text = Dropdown.FormatTime(Schedule.StartTime);

			// set the start date of the recurrence
			dtpRecurrenceStartDate.Value = Schedule.StartDate;

			// set the end date on/off and date value
			dtpRecurrenceEndDate.Value = Schedule.EndDate;

			// do we have a date for this schedule?
			if (Schedule.EndDate.HasValue)
				cboEndDateSet.IsChecked = true;
			else
				cboEndDateNone.IsChecked = true;
		}

		/// <summary>
		/// Builds a fresh model from the controls rather than editing the loaded one; fields for
		/// unselected frequencies keep their defaults. Throws when no frequency option is checked.
		/// </summary>
		public ScheduleModel UpdateReturnSchedule()
		{
			NewSchedule = new ScheduleModel();

			// recurrence range
			NewSchedule.StartDate = dtpRecurrenceStartDate.Value.GetValueOrDefault(DateTime.Now);
			// The end date is read from the picker only when an end date is selected.
			NewSchedule.EndDate = cboEndDateSet.IsChecked.GetValueOrDefault() ? dtpRecurrenceEndDate.Value : null;

			// schedule start time
			NewSchedule.StartTime = cboStartTime.Text;

			// daily recurrence type (daily/every Monday-Friday)
			if (optDaily.IsChecked.GetValueOrDefault())
			{
				NewSchedule.Frequency = RecurrenceFrequency.Daily;

				if (optDailyWeekdays.IsChecked.GetValueOrDefault())
				{
					// Relies on Monday through Friday being consecutive enum values, adding five
					// days.
					for (var i = DayOfWeekToRun.Monday; i <= DayOfWeekToRun.Friday; i++)
						NewSchedule.DaysOfWeek.Add(i);

					// weekdays recurrence
					NewSchedule.RecurrenceRate = 1;
				}
				else
					NewSchedule.RecurrenceRate = Dropdown.TranslateRecurrenceRate(txtDailyRecurrence.Text);

				return NewSchedule;
			}
			// weekly recurrence
			else if (optWeekly.IsChecked.GetValueOrDefault())
			{
				NewSchedule.Frequency = RecurrenceFrequency.Weekly;
				NewSchedule.RecurrenceRate = Dropdown.TranslateRecurrenceRate(txtWeeklyRecurrence.Text);

				// Days are added in dictionary insertion order, Sunday first; with no boxes
				// checked the list stays empty.
				foreach (KeyValuePair<DayOfWeekToRun, CheckBox> item in m_dictWeekUIAssoc)
					if (item.Value.IsChecked.GetValueOrDefault())
						NewSchedule.DaysOfWeek.Add(item.Key);

				return NewSchedule;
			}
			// monthly recurrence
			else if (optMonthly.IsChecked.GetValueOrDefault())
			{
				NewSchedule.Frequency = RecurrenceFrequency.Monthly;

				if (optMonthlyDay.IsChecked.GetValueOrDefault())
				{
					// day of the month recurrence (1-31)
					NewSchedule.WeekOfMonth = WeekOfMonthToRun.NotUsed;
					NewSchedule.DayOfMonth = Dropdown.TranslateDayOfMonth(txtMonthlyDayNumber.Text);
					NewSchedule.RecurrenceRate = Dropdown.TranslateRecurrenceRate(txtMonthlyDayRecurrence.Text);
				}
				else
				{
					// week of the month recurrence
					NewSchedule.WeekOfMonth = Dropdown.TranslateWeekName(cboMonthlyWeekNumber.Text);
					NewSchedule.DaysOfWeek.Add(Dropdown.TranslateDayOfWeek(cboMonthlyDayName.Text));
					NewSchedule.RecurrenceRate = Dropdown.TranslateRecurrenceRate(txtMonthlyWeekRecurrence.Text);
				}

				return NewSchedule;
			}
			// yearly recurrence
			else if (optYearly.IsChecked.GetValueOrDefault())
			{
				// set frequency
				NewSchedule.Frequency = RecurrenceFrequency.Yearly;

				// set year recurrence
				NewSchedule.RecurrenceRate = Dropdown.TranslateRecurrenceRate(txtYearlyRecurrence.Text);

				if (optYearlyByDay.IsChecked.GetValueOrDefault())
				{
					// set month name (we only had one relevant option here)
					NewSchedule.MonthOfYear = Dropdown.TranslateMonth(cboYearlyMonthNameByDay.Text);

					// day number
					NewSchedule.DayOfMonth = Dropdown.TranslateDayOfMonth(txtYearlyDayNumber.Text);
				}
				else
				{
					// week of month
					NewSchedule.WeekOfMonth = Dropdown.TranslateWeekName(cboYearlyWeekNumber.Text);

					// day name for week
					NewSchedule.DaysOfWeek.Add(Dropdown.TranslateDayOfWeek(cboYearlyDayNameByWeek.Text));

					// month name by-week
					NewSchedule.MonthOfYear = Dropdown.TranslateMonth(cboYearlyMonthNameByWeek.Text);
				}

				return NewSchedule;
			}

			throw new UniqueException("No scheduling period has been selected.  Unable to update the schedule.");
		}
		#endregion

		/// <summary>
		/// Typing in the rate box selects its radio button, so the rate is not ignored on save.
		/// </summary>
		private void txtDailyRecurrence_GotFocus(object sender, RoutedEventArgs e)
		{
			optDailyAll.IsChecked = true;
		}

		private void MonthlyByDayControl_GotFocus(object sender, RoutedEventArgs e)
		{
			optMonthlyDay.IsChecked = true;
		}

		private void MonthlyByWeekControl_GotFocus(object sender, RoutedEventArgs e)
		{
			optMonthlyByWeek.IsChecked = true;
		}

		private void YearlyByDayControl_GotFocus(object sender, RoutedEventArgs e)
		{
			optYearlyByDay.IsChecked = true;
		}

		private void YearlyByWeekControl_GotFocus(object sender, RoutedEventArgs e)
		{
			optYearlyByWeekNumber.IsChecked = true;
		}
	}
}
