/*
 * Holds one station's settings scraped from switch screen text and fills itself from that text.
 * LoadField maps a screen label to a property by reflection and converts the string to the
 * property's type. When the property carries a custom attribute, LoadField instead takes the value
 * from a regex run over the whole page. LoadButtons runs three regex passes over raw terminal
 * output that still contains cursor-position escape sequences. Each pass files the buttons it
 * builds into the dictionary for the named group, keyed by button number. The constructor creates
 * every dictionary empty, so the passes can index into them at once.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Text.RegularExpressions;
using System.Reflection;

namespace CyveVik.Avaya
{
	public class AvayaSwitchRecord
	{
		string _Ext { get; set; }
		/// <summary>
		/// Hyphens are removed on every set, so "12-345" is stored and read back as "12345";
		/// LoadAppearances also uses this stripped value as a fallback.
		/// </summary>
		public string Extension { get { return this._Ext; } set { this._Ext = value.Replace("-", String.Empty); } }
		public string Type { get; set; }
		public string Port { get; set; }
		public string Name { get; set; }
		public int Coverage_Path_1 { get; set; }
		public int Coverage_Path_2 { get; set; }
		public int BCC { get; set; }
		public int TN { get; set; }
		public int COR { get; set; }
		public int COS { get; set; }
		public string Hunt_to_Station { get; set; }
		public string Lock_Messages { get; set; }
		public string Room { get; set; }
		public string Jack { get; set; }
		public string Cable { get; set; }
		public string Floor { get; set; }
		public string Building { get; set; }
		public string Headset { get; set; }
		public string Speaker { get; set; }
		public string Service_State { get; set; }
		public string Signal_Status { get; set; }
		public string Connected_Type { get; set; }
		public string Reg_Set_End { get; set; }

		/// <summary>
		/// Host Hardware Address
		/// </summary>
		public string MAC_Address { get; set; }
		public string Network_Region { get; set; }
		public string Registration_Status { get; set; }
		public string Native_NAT_Address { get; set; }
		public string ALG_NAT_WAN_Address { get; set; }

		/// <summary>
		/// LoadField sends any property with a custom attribute through
		/// LoadFullValueFromSpecialField, so this value comes from the attribute's pattern matched
		/// over the whole page, not from the value passed in.
		/// </summary>
		[ProductIdReleaseField]
		public string Product_ID_Release { get; set; }
		public string Voicemail { get; set; }

		public Dictionary<int, AvayaSwitchButton> StandardButtons { get; set; }
		public Dictionary<int, AvayaSwitchButton> FeatureButtons { get; set; }
		public Dictionary<int, AvayaSwitchButton> SoftButtons { get; set; }
		public Dictionary<int, AvayaSwitchButton> DisplayButtons { get; set; }
		public Dictionary<int, AvayaSwitchButton> ExpansionButtons { get; set; }
		public Dictionary<int, AvayaSwitchButton> ButtonModule1 { get; set; }
		public Dictionary<int, AvayaSwitchButton> ButtonModule2 { get; set; }
		public Dictionary<int, AvayaSwitchButton> ButtonModule3 { get; set; }
		public Dictionary<int, AvayaSwitchButton> ButtonModule4 { get; set; }

		public AvayaSwitchRecord()
		{
			this.StandardButtons = new Dictionary<int, AvayaSwitchButton>();
			this.FeatureButtons = new Dictionary<int, AvayaSwitchButton>();
			this.SoftButtons = new Dictionary<int, AvayaSwitchButton>();
			this.DisplayButtons = new Dictionary<int, AvayaSwitchButton>();
			this.ExpansionButtons = new Dictionary<int, AvayaSwitchButton>();
			this.ButtonModule1 = new Dictionary<int, AvayaSwitchButton>();
			this.ButtonModule2 = new Dictionary<int, AvayaSwitchButton>();
			this.ButtonModule3 = new Dictionary<int, AvayaSwitchButton>();
			this.ButtonModule4 = new Dictionary<int, AvayaSwitchButton>();
		}

		/// <summary>
		/// Joins only the non-empty fields in a fixed order, and each later field carries its own
		/// ", " prefix. With Extension empty and Port "P1", the result therefore starts with ",
		/// Port:P1".
		/// </summary>
		public string DetailsString
		{
			get
			{
				var sb = new StringBuilder();
				if (!string.IsNullOrEmpty(this.Extension))
				{
					sb.Append("Extension:" + this.Extension);
				}
				if (!string.IsNullOrEmpty(this.Port))
				{
					sb.Append(", Port:" + this.Port);
				}
				if (!string.IsNullOrEmpty(this.Name))
				{
					sb.Append(", Name:" + this.Name);
				}
				if (!string.IsNullOrEmpty(this.Type))
				{
					sb.Append(", Type:" + this.Type);
				}

				return sb.ToString();
			}
		}

		/// <summary>
		/// Turns a screen label into a property name by trimming it and replacing spaces and
		/// hyphens with underscores. For example, "Coverage Path 1" becomes Coverage_Path_1 and
		/// "Hunt-to Station" becomes Hunt_to_Station. Labels with no matching property are ignored.
		/// </summary>
		internal void LoadField(string fieldName, string val, string page)
		{
			var pInfo = this.GetType().GetProperty(fieldName.Trim().Replace(" ", "_").Replace("-", "_"));
			if (pInfo != null)
			{
				var customAttributes = pInfo.GetCustomAttributes(false);
				if (customAttributes.Count() > 0)
				{
					// see if the field needs to have its value loaded differently
					val = this.LoadFullValueFromSpecialField(customAttributes, page);
				}

				// Convert.ChangeType parses the string for int properties such as COR or TN, so a
				// blank or non-numeric value for one of them throws FormatException out of
				// LoadField.
				pInfo.SetValue(this, Convert.ChangeType(val, pInfo.PropertyType));
			}
		}

		/// <summary>
		/// Returns the trimmed VALUE group from the first SpecialFieldAttribute whose pattern
		/// matches the page. If none matches, or the group is absent, the field is set to an empty
		/// string instead of the incoming value.
		/// </summary>
		private string LoadFullValueFromSpecialField(object[] custAttributes, string page)
		{
			foreach (var attr in custAttributes)
			{
				if (attr is SpecialFieldAttribute specialAttr)
				{
					var matchObj = new Regex(specialAttr.FieldValueSpecialFieldPattern).Match(page);
					if (matchObj.Success)
					{
						var val = specialAttr.GetValueFromMatch(matchObj);
						return val == null ? string.Empty : val.Trim();
					}
				}
			}
			return string.Empty;
		}

		/// <summary>
		/// The order matters. All three passes write through AddToButtonGroup, which assigns by
		/// key, so an appearance or autodial found later replaces an entry the text pass made under
		/// the same key.
		/// </summary>
		internal void LoadButtons(string page, string btnGroup)
		{
			this.LoadAllButtonText(page, btnGroup);
			this.LoadAppearances(page, btnGroup);
			this.LoadAutodials(page, btnGroup);
		}

		private void LoadAllButtonText(string page, string btnGroup)
		{
			// Matches a 1–2 digit button number, a colon, an optional space and ESC, a
			// cursor-position sequence, and then a lowercase hyphenated word. For example, "5:
			// \e[12;20Hcall-appr" gives button 5 with details "call-appr".
			var swR = new Regex(@"(?<BUTTONNUMBER>\d{1,2}):\s?\e?\[\d+;\d+H(?<DETAILS>[a-z-]+)");

			var matches = swR.Matches(page);
			foreach (Match m in matches)
			{
				Group buttonNoG = m.Groups["BUTTONNUMBER"];
				Group detailsG = m.Groups["DETAILS"];
				if (buttonNoG.Success && detailsG.Success)
				{
					if (btnGroup == "HBUTTON ASSIGNMENTS")
					{
						int n;
						if (int.TryParse(buttonNoG.Value, out n))
						{
							// In the standard button group only, button 8 labelled voice-mail is
							// skipped and never added.
							if (n == 8)
							{
								if (detailsG.Value.ToUpper().Trim() == @"VOICE-MAIL")
									continue;
							}
						}
					}

					var newAButton = AvayaSwitchButton.GetNewButton(detailsG.Value, buttonNoG.Value, string.Empty, btnGroup);
					if (newAButton == null) continue;

					this.AddToButtonGroup(newAButton, btnGroup);
				}
			}
		}

		private void LoadAutodials(string page, string btnGroup)
		{
			// Unlike the text pass, this pattern requires a cursor-position sequence before the
			// button number. It then needs "autodial", one or two spaces, another cursor sequence,
			// and at least three digits or hyphens as the number; the button is built with the
			// fixed label "Autodial".
			var autoR = new Regex(@"\[(\d+);\d+H\s?(?<BUTTONNUMBER>\d{1,2}):\s?\e?\[\d+;\d+Hautodial\s{1,2}\e\[\d+;\d+H(?<EXTENSION>[\d-]{3,}(?!:))");
			var matches = autoR.Matches(page);
			foreach (Match m in matches)
			{
				Group buttonNoG = m.Groups["BUTTONNUMBER"];
				Group extG = m.Groups["EXTENSION"];

				if (buttonNoG.Success && extG.Success)
				{
					var newAButton = AvayaSwitchButton.GetNewButton("Autodial", buttonNoG.Value, extG.Value, btnGroup);
					if (newAButton == null) continue;

					this.AddToButtonGroup(newAButton, btnGroup);
				}
			}
		}

		private void LoadAppearances(string page, string btnGroup)
		{
			// Accepts abrdg-appr, brdg-appr or call-appr after a button number ending in ':' or
			// '?'. These can be followed by an optional "B:" digit 1–9 and an optional "E:" or
			// "Ext:" list of digits, commas and hyphens.
			var autoR = new Regex(@"\[(\d+);\d+H\s?(?<BUTTONNUMBER>\d{1,2})(:|\?)\s?\e?\[\d+;\d+H(?<APPEARANCETYPE>(abrdg|brdg|call)-appr)\s?(\e\[\d+;\d+H\s?B:\e\[\d+;\d+H[1-9]\s?)?(\e\[\d+;\d+H\s?(E:|Ext:)\s?\e?\[\d+;\d+H(?<EXTENSION>[\d,-]+))?");

			var matches = autoR.Matches(page);
			foreach (Match m in matches)
			{
				// A named group that took no part in the match yields an empty Value, not null, so
				// a missing extension arrives here as an empty string.
				var exten = m?.Groups["EXTENSION"]?.Value;
				var buttonNo = m?.Groups["BUTTONNUMBER"]?.Value;
				var appType = m?.Groups["APPEARANCETYPE"]?.Value;

				// A call appearance with no extension shown takes this record's Extension. If that
				// is null, the null check below drops the button.
				if (exten != null && (exten.Trim() == string.Empty && appType == @"call-appr"))
				{
					exten = this.Extension;
				}

				if (exten != null && buttonNo != null)
				{
					// The arguments are in a different order from the text pass: the extension
					// comes first, then the button number, then the appearance type.
					var newAButton = AvayaSwitchButton.GetNewButton(exten, buttonNo, appType, btnGroup);
					if (newAButton == null) continue;

					this.AddToButtonGroup(newAButton, btnGroup);
				}
			}
		}

		private void AddToButtonGroup(AvayaSwitchButton aButton, string btnGroup)
		{
			// btnGroup must equal one of these labels exactly, including the leading H; any other
			// value matches no case and the button is discarded. Assigning by index means a
			// repeated button number overwrites the entry instead of throwing.
			switch (btnGroup)
			{
				case "HBUTTON ASSIGNMENTS":
					this.StandardButtons[aButton.ButtonNumber] = aButton;
					break;
				case "HFEATURE BUTTON ASSIGNMENTS":
					this.FeatureButtons[aButton.ButtonNumber] = aButton;
					break;
				case "HSOFTKEY BUTTON ASSIGNMENTS":
					this.SoftButtons[aButton.ButtonNumber] = aButton;
					break;
				case "HDISPLAY BUTTON ASSIGNMENTS":
					this.DisplayButtons[aButton.ButtonNumber] = aButton;
					break;
				case "HEXPANSION MODULE BUTTON ASSIGNMENTS":
					this.ExpansionButtons[aButton.ButtonNumber] = aButton;
					break;
				case "HBUTTON MODULE #1 ASSIGNMENTS":
					this.ButtonModule1[aButton.ButtonNumber] = aButton;
					break;
				case "HBUTTON MODULE #2 ASSIGNMENTS":
					this.ButtonModule2[aButton.ButtonNumber] = aButton;
					break;
				case "HBUTTON MODULE #3 ASSIGNMENTS":
					this.ButtonModule3[aButton.ButtonNumber] = aButton;
					break;
				case "HBUTTON MODULE #4 ASSIGNMENTS":
					this.ButtonModule4[aButton.ButtonNumber] = aButton;
					break;
			}
		}
	}
}
