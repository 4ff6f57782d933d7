/*
 * Shows an on-screen keypad for filling txtEntry; the caller sets entryType and lower, and may
 * call SetCaption, before the form is shown. On Load, SetupImageSIP builds a SIPControl of image
 * button rows and routes each key press to sipImage_ButtonClick. Key presses append, delete or
 * shift text, and a beep sounds once MaxLength is reached. Keys typed directly into the box are
 * filtered by entryType and uppercased unless lower is set. OK and Cancel end the dialog through
 * DialogResult.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using System.IO;
using System.Reflection;
using NorleRio;
using System.Resources;

namespace LorreTro
{
	public class frmKeyPad : System.Windows.Forms.Form
	{
		// SIP Bitmas
		SIPControl sipImage;
        //Entry type
        public Keypop.EntryType entryType;
        //Lower case enable
        public bool lower;
        /// <summary>
        /// Set by the Shft key, and only while lower is true; the next appended key is lowercased
        /// and the flag then clears, so it affects a single character.
        /// </summary>
        bool ShiftPress;
		private System.ComponentModel.IContainer components;
		private System.Windows.Forms.MainMenu mainMenu1;
        /// <summary>
        /// Public, so code outside the form can preset the text or MaxLength and read the entry.
        /// </summary>
        public System.Windows.Forms.TextBox txtEntry;
        private PictureButton btnOk;
        private PictureButton btnCancel;

		public frmKeyPad()
		{
			InitializeComponent();
            ShiftPress = false;
		}

		private void frmKeyPad_Load(object sender, System.EventArgs e)
		{
            // The rows are chosen from entryType and lower as the caller set them before showing
            // the keypad.
            SetupImageSIP();
		}

		/// <summary>
		/// The image must be embedded under LorreTro.Images.&lt;name&gt;. If it is not, the stream
		/// is null and the Bitmap constructor throws.
		/// </summary>
		private Bitmap LoadImage(string imageName)
		{
			Stream s = Assembly.GetExecutingAssembly().GetManifestResourceStream("LorreTro.Images." + imageName);
			return new Bitmap(s);
		}
			
		/// <summary>
		/// Must run after entryType and lower are set, because both decide which rows exist; Load
		/// calls it.
		/// </summary>
		private void SetupImageSIP()
		{
			// Initialize the full keyboard.

			sipImage = new SIPControl();

			// Load images for the main buttons.
			Bitmap tmpKey = LoadImage("key.bmp");
			Bitmap tmpKeydn = LoadImage("key_dn.bmp");
			Bitmap tmpKeySpace = LoadImage("keyspace.bmp");
			Bitmap tmpKeyspacedn = LoadImage("keyspace_dn.bmp");
			Bitmap tmpKeybig = LoadImage("keybig.bmp");
			Bitmap tmpKeybigdn = LoadImage("keybig_dn.bmp");
			Bitmap tmpKeyback = LoadImage("keybksp.bmp");
			Bitmap tmpKeybackdn = LoadImage("keybksp_dn.bmp");

			// Position the SIP keyboard below the entry box.
            sipImage.Location = new System.Drawing.Point(SIPControl.XFactor(0), SIPControl.YFactor(27));
            sipImage.Size = new System.Drawing.Size(SIPControl.XFactor(240), SIPControl.YFactor(218));

			// Construct the buttons of the keyboard row by row and add them to the SIP control.
			
			int buttonWidth = 17;
			// The last ButtonRow argument steps by 26 per row (0, 26, 52, 78, 104, 130), then 162
			// and 188 for the digit rows; a new row should keep to this sequence.
			ButtonRow row1Image;

			// First row (optional)
            if (entryType != Keypop.EntryType.NUMERIC)
            {
                row1Image = new ButtonRow(new string[] { "A", "B", "C", "D", "E" },
                    buttonWidth, 0);
                row1Image.Space = 1;
                foreach (KeyButton b in row1Image.Buttons)
                {
                    {
                        b.Image = tmpKey;
                        b.ImageDown = tmpKeydn;
                    }
                }

                sipImage.Rows.Add(row1Image);

                // Second row.
                ButtonRow row2Image = new ButtonRow(new string[] { "F", "G", "H", "I", "J" },
                    buttonWidth, 26);
                row2Image.Space = 1;
                foreach (KeyButton b2 in row2Image.Buttons)
                {
                    {
                        b2.Image = tmpKey;
                        b2.ImageDown = tmpKeydn;
                    }
                }

                sipImage.Rows.Add(row2Image);

                // Third row.
                ButtonRow row3Image = new ButtonRow(new string[] { "K", "L", "M", "N", "O" },
                    buttonWidth, 52);
                row3Image.Space = 1;
                foreach (KeyButton b3 in row3Image.Buttons)
                {
                    {
                        b3.Image = tmpKey;
                        b3.ImageDown = tmpKeydn;
                    }
                }

                sipImage.Rows.Add(row3Image);

                // Fourth row.
                ButtonRow row4Image = new ButtonRow(new string[] { "P", "Q", "R", "S", "T" },
                    buttonWidth, 78);
                row4Image.Space = 1;
                foreach (KeyButton b4 in row4Image.Buttons)
                {
                    {
                        b4.Image = tmpKey;
                        b4.ImageDown = tmpKeydn;
                    }
                }

                sipImage.Rows.Add(row4Image);


                // Fifth row.
                ButtonRow row5Image = new ButtonRow(new string[] { "U", "V", "W", "X", "Y" },
                    buttonWidth, 104);
                row5Image.Space = 1;
                foreach (KeyButton b5 in row5Image.Buttons)
                {
                    {
                        b5.Image = tmpKey;
                        b5.ImageDown = tmpKeydn;
                    }
                }

                sipImage.Rows.Add(row5Image);
            }

			ButtonRow row6Image;

			// Sixth row.
            if (lower)
            {
                row6Image = new ButtonRow(new string[] { "Z", ".", " ", "Bksp", "Shft" },
                    buttonWidth, 130);
            }
            else if (entryType == Keypop.EntryType.NUMERIC)
            {
                row6Image = new ButtonRow(new string[] { "Bksp" },
                    buttonWidth, 130);
            }
            else
            {
                row6Image = new ButtonRow(new string[] { "Z", ".", " ", "Bksp" },
                    buttonWidth, 130);
            }
            row6Image.Space = 1;
			foreach (KeyButton b6 in row6Image.Buttons)
			{
				{
					b6.Image = tmpKey;
					b6.ImageDown = tmpKeydn;
				}
            }

            sipImage.Rows.Add(row6Image);

            // Seventh row.
            ButtonRow row7Image = new ButtonRow(new string[] { "0", "1", "2", "3", "4" },
                buttonWidth, 162);
            row7Image.Space = 1;
            foreach (KeyButton b7 in row7Image.Buttons)
            {
                {
                    b7.Image = tmpKey;
                    b7.ImageDown = tmpKeydn;
                }
            }

            sipImage.Rows.Add(row7Image);


            // Eighth row.
            ButtonRow row8Image = new ButtonRow(new string[] { "5", "6", "7", "8", "9" },
                buttonWidth, 188);
            row8Image.Space = 1;
            foreach (KeyButton b8 in row8Image.Buttons)
            {
                {
                    b8.Image = tmpKey;
                    b8.ImageDown = tmpKeydn;
                }
            }

            sipImage.Rows.Add(row8Image);

            // A single handler serves every key and tells the keys apart by their Text.
            sipImage.ButtonClick += new ButtonClickEventHandler(sipImage_ButtonClick);

            // The keyboard is added at Load time, alongside the designer's text box and OK and
            // Cancel buttons.
            this.Controls.Add(sipImage);
		}

        public void SetCaption(string cap)
        {
            this.Text = cap;
        }

		private void sipImage_ButtonClick(object sender, ButtonClickEventArgs e)
		{
            if(e.Button.Text == "Bksp")
            {
                if (txtEntry.Text.Length > 0)
                {
                 	// Removes the selection, or else the character before the caret. "ABCD" with the
                 	// caret at 2 and nothing selected becomes "ACD" with the caret at 1. With the
                 	// caret at 1 and "BC" selected, "BC" goes, leaving "AD" with the caret at 1.
                 	int cursor = txtEntry.SelectionStart;
                    // With the caret at 0, the last character is removed instead, whatever is
                    // selected: "ABC" becomes "AB".
                    if (cursor > 0)
                    {
                        int length = txtEntry.SelectionLength;
                        txtEntry.Text = txtEntry.Text.Remove(length > 0 ? cursor : cursor - 1, length > 0 ? length : 1);
                        if (length == 0) cursor--;

                        // The caret is clamped to the new text length, so it never ends up past
                        // the end.
                        if (cursor < txtEntry.Text.Length)
                            txtEntry.Select(cursor, 0);
                        else
                            txtEntry.Select(txtEntry.Text.Length, 0);
                    }
                    else
                    {
                        txtEntry.Text = txtEntry.Text.Remove(txtEntry.Text.Length - 1, 1);
                    }
                }
                return;
            }
           else if (e.Button.Text == "Del")
            {
                if (txtEntry.Text.Length > 0)
                {
                    int cursor = txtEntry.SelectionStart;
                    if (cursor < txtEntry.Text.Length)
                    {
                        txtEntry.Text = txtEntry.Text.Remove(txtEntry.SelectionStart, txtEntry.SelectionLength > 0 ? txtEntry.SelectionLength : 1);
                        if (cursor > 0)
                        {
                            if (cursor < txtEntry.Text.Length)
                                txtEntry.Select(cursor, 0);
                            else
                                txtEntry.Select(txtEntry.Text.Length, 0);
                        }
                    }
                }
                return;
            }
            else if (e.Button.Text == "Shft")
            {
                // When lower is false, Shft matches none of the inner branches and does nothing;
                // it is never appended as text.
                if (lower)
                {
                    ShiftPress = true;
                    return;
                }
            }
           else
            {
                // Characters are always appended at the end, whatever the caret position, and only
                // while the length is below MaxLength.
                if(txtEntry.Text.Length < txtEntry.MaxLength)
                {
                    if (ShiftPress)
                    {
                        // The key captions are uppercase, so Shift turns "A" into "a"; digits and
                        // "." are unchanged.
                        txtEntry.Text = txtEntry.Text + e.Button.Text.ToLower();
                        ShiftPress = false;
                    }
                    else
                    {
                        txtEntry.Text = txtEntry.Text + e.Button.Text;
                    }
                }
                else
                {
                    // Any exception from the alarm is swallowed, so a sound failure cannot break
                    // typing.
                    try
                    {
                        Global.PlayAlarm(Global.SoundTypes.FAIL);
                    }
                    catch
                    { }
                }
                // After an append or a rejected key, the caret moves to the end of the text.
                txtEntry.Select(txtEntry.Text.Length, 0);
                return;
            }
		}

        private void txtEntry_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
            // ALL goes through Global.AlphaNumOnly and NUMERIC through Global.NumOnly; any other
            // entry type is passed through unfiltered.
            if (entryType == Keypop.EntryType.ALL)
            {
                Global.AlphaNumOnly(e);
            }
            else if (entryType == Keypop.EntryType.NUMERIC)
            {
                Global.NumOnly(e);
            }
        }

        private void txtEntry_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            // Unless lower is set, the box is uppercased after each physical key release.
            if (!lower)
            {
                Global.TextBoxToUpper((TextBox)sender);
            }
        }

        private void btnOk_Click(object sender, EventArgs e)
        {
            // On a form shown with ShowDialog, setting DialogResult closes the form and returns
            // OK.
            this.DialogResult = DialogResult.OK;
        }

        private void btnCancel_Click(object sender, EventArgs e)
        {
            this.DialogResult = DialogResult.Cancel;
        }

        /// <summary> 
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmKeyPad));
            this.mainMenu1 = new System.Windows.Forms.MainMenu();
            this.txtEntry = new System.Windows.Forms.TextBox();
            this.btnOk = new LorreTro.PictureButton();
            this.btnCancel = new LorreTro.PictureButton();
            this.SuspendLayout();
            // 
            // txtEntry
            // 
            this.txtEntry.Location = new System.Drawing.Point(20, 4);
            this.txtEntry.Name = "txtEntry";
            this.txtEntry.Size = new System.Drawing.Size(200, 21);
            this.txtEntry.TabIndex = 0;
            this.txtEntry.KeyUp += new System.Windows.Forms.KeyEventHandler(this.txtEntry_KeyUp);
            this.txtEntry.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtEntry_KeyPress);
            // 
            // btnOk
            // 
            this.btnOk.Image = ((System.Drawing.Image)(resources.GetObject("btnOk.Image")));
            this.btnOk.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnOk.ImageDisabled")));
            this.btnOk.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnOk.ImagePressed")));
            this.btnOk.Location = new System.Drawing.Point(205, 260);
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(25, 25);
            this.btnOk.TabIndex = 1;
            this.btnOk.Text = "&OK";
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // btnCancel
            // 
            this.btnCancel.Image = ((System.Drawing.Image)(resources.GetObject("btnCancel.Image")));
            this.btnCancel.ImageDisabled = ((System.Drawing.Image)(resources.GetObject("btnCancel.ImageDisabled")));
            this.btnCancel.ImagePressed = ((System.Drawing.Image)(resources.GetObject("btnCancel.ImagePressed")));
            this.btnCancel.Location = new System.Drawing.Point(11, 260);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(25, 25);
            this.btnCancel.TabIndex = 2;
            this.btnCancel.Text = "&CANCEL";
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // frmKeyPad
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(96F, 96F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi;
            this.AutoScroll = true;
            this.ClientSize = new System.Drawing.Size(240, 294);
            this.ControlBox = false;
            this.Controls.Add(this.btnCancel);
            this.Controls.Add(this.btnOk);
            this.Controls.Add(this.txtEntry);
            this.MinimizeBox = false;
            this.Name = "frmKeyPad";
            this.Text = "frmKeyPad";
            this.Load += new System.EventHandler(this.frmKeyPad_Load);
            this.ResumeLayout(false);

        }
        #endregion
    }
}
