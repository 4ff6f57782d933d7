using System;
using System.Collections;
using System.Windows.Forms;

namespace LorreTro {
	/// <summary>
	/// This class manages a keypad entry for a field.
	/// 1 - handles the double-click of the field to fire the popup
	/// 2 - set/gets keypad entry to the textbox when popup returns
	/// </summary>
	public class Keypop {

        // data structure to hold the control information
		//
		public struct KeyPopup {
			

			public Control ctrl;
			public string text;
			public bool passFlag;
			public int entryLen;
			public EntryType entryType;
			public bool lowerCase;
			public CallbackDelegate _callback;

			#region Accessors

			/// <summary>
			/// Data structure
			/// </summary>
			/// <param name="ctrl"></param>
			/// <param name="text"></param>
			/// <param name="pass"></param>
			public KeyPopup(Control ctrl, string text, bool pass, int len, bool lower, CallbackDelegate callback) {
				passFlag = pass;
				this.ctrl = ctrl;
				this.text = text;
				entryLen = len;
				entryType = EntryType.NORMAL;
				lowerCase = lower;
				this._callback = callback;
			}
			#endregion
			public CallbackDelegate CallBack { get { return _callback; } }
		}

		public enum EntryType {NORMAL, NUMERIC, ALL}

		public delegate void CallbackDelegate(string text);
		/// <summary>
		/// Assign a textbox to this instance.  Keypad text good for a password.
		/// </summary>
		/// <param name="ctrl"></param>
		/// <param name="text"></param>
        public void Add(NorleRio.MyTextBox ctrl, string text, bool pass, bool lowerC, CallbackDelegate callback) {
			ctrl.MyDoubleClick += new EventHandler(TextBox_Popup);
			ctrls.Add(new KeyPopup(ctrl, text, pass, ctrl.MaxLength, lowerC, callback));
		}

		public void Add(NorleRio.MyTextBox ctrl, string text, bool pass, bool lowerC) {
			Add(ctrl, text, pass, lowerC, null);
		}

		public void Add(NorleRio.MyTextBox ctrl, string text, bool pass) {
			Add(ctrl, text, pass, false);
		}

		public void Add(NorleRio.MyTextBox ctrl, string text) {
			Add(ctrl, text, false, false);
		}

		/// <summary>
		/// Open the form with the String Entry popup
		/// </summary>
		private void TextBox_Popup(object sender, EventArgs e) {
			frmKeyPad f = new frmKeyPad();
			Control ctrl = null;
			CallbackDelegate _callback = null;

			foreach(KeyPopup kp in ctrls) {
				if (sender == kp.ctrl) {

					// text title for the alphanumeric form
					//
					f.Text = kp.text;

					// control that the changed value come back on
					//
					ctrl = kp.ctrl;
					_callback = kp.CallBack;

					// text for the field
					//
					f.txtEntry.Text = kp.ctrl.Text;
					f.txtEntry.MaxLength = kp.entryLen;

					f.entryType = EntryType.NORMAL;

					f.lower = kp.lowerCase;

					// textbox modifiers
					//
					if (kp.ctrl.Tag != null && kp.ctrl.Tag.GetType() == typeof(string)) {
						int idx = Convert.ToInt32(kp.ctrl.Tag);
						f.entryType = (EntryType)idx;
					}

					// if textbox is a passworda
					//
					if (kp.passFlag) {
						f.txtEntry.PasswordChar = '*';
					}
					break;
				}
			}

			// Response from keypad dialog
			//
			if (f.ShowDialog() == DialogResult.OK) {
				ctrl.Text = f.txtEntry.Text;

                if (_callback != null) {
                    _callback(f.txtEntry.Text);
                }
			}
			f.Dispose();
			ctrl.Focus();
		}

		// Member variables
		//
		private System.Collections.ArrayList ctrls = new System.Collections.ArrayList();
	}
}
