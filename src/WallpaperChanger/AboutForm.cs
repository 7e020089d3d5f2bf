using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace WallpaperChanger
{
	public class AboutForm : Form
	{
      private System.ComponentModel.Container components = null;		
      private System.Windows.Forms.PictureBox pictureBox;
		private System.Windows.Forms.Button ok;
		private System.Windows.Forms.LinkLabel contactLink;
      private System.Windows.Forms.LinkLabel wpchangerLink;
      private System.Windows.Forms.Label copyright;
		
      public AboutForm()
		{
         //
         // The InitializeComponent() call is required for Windows Forms designer support.
         //
         this.InitializeComponent();
         //
         // Add any constructor code after InitializeComponent call.
         //
         contactLink.Links.Add(0,contactLink.Text.Length,"http://author.example/contact.html");
         // The links can only be added after InitializeComponent has created the labels and set
         // their Text. Each link spans the whole label text, from index 0 for Text.Length
         // characters.
         wpchangerLink.Links.Add(0,wpchangerLink.Text.Length,"http://author.example/projects/wallpaperchanger/");
         
		}
		
		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		protected override void Dispose( bool disposing )
		{
         // After each control is disposed, its field is set to null, so a second Dispose call
         // skips those controls.
         if (disposing)
         {
            if(components != null)
            {
               components.Dispose();
            }
            if (pictureBox != null)
            {
               pictureBox.Dispose();
            }
            if (ok != null)
            {
               ok.Dispose();
            }
            if (contactLink != null)
            {
               contactLink.Dispose();
            }
            if (wpchangerLink != null)
            {
               wpchangerLink.Dispose();
            }
            if (copyright != null)
            {
               copyright.Dispose();
            }
            components = null;
            pictureBox = null;
            ok = null;
            wpchangerLink = null;
            contactLink = null;
            copyright = null;
         }
			base.Dispose( disposing );
		}
		
		#region Windows Forms Designer generated code
		/// <summary>
		/// This method is required for Windows Forms designer support.
		/// Do not change the method contents inside the source code editor. The Forms designer might
		/// not be able to load this method if it was changed manually.
		/// </summary>
		private void InitializeComponent() {
         System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(AboutForm));
         this.pictureBox = new System.Windows.Forms.PictureBox();
         this.ok = new System.Windows.Forms.Button();
         this.copyright = new System.Windows.Forms.Label();
         this.contactLink = new System.Windows.Forms.LinkLabel();
         this.wpchangerLink = new System.Windows.Forms.LinkLabel();
         ((System.ComponentModel.ISupportInitialize)(this.pictureBox)).BeginInit();
         this.SuspendLayout();
         // 
         // pictureBox
         // 
         this.pictureBox.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
         this.pictureBox.Image = ((System.Drawing.Image)(resources.GetObject("pictureBox.Image")));
         this.pictureBox.Location = new System.Drawing.Point(77, 12);
         this.pictureBox.Name = "pictureBox";
         this.pictureBox.Size = new System.Drawing.Size(129, 110);
         this.pictureBox.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage;
         this.pictureBox.TabIndex = 0;
         this.pictureBox.TabStop = false;
         // 
         // ok
         // 
         this.ok.DialogResult = System.Windows.Forms.DialogResult.OK;
         this.ok.Location = new System.Drawing.Point(107, 263);
         this.ok.Name = "ok";
         this.ok.Size = new System.Drawing.Size(75, 23);
         this.ok.TabIndex = 1;
         this.ok.Text = "Ok";
         this.ok.UseVisualStyleBackColor = true;
         this.ok.Click += new System.EventHandler(this.ok_Click);
         // 
         // copyright
         // 
         this.copyright.Location = new System.Drawing.Point(12, 125);
         this.copyright.Name = "copyright";
         this.copyright.Size = new System.Drawing.Size(260, 97);
         this.copyright.TabIndex = 2;
         this.copyright.Text = "Wallpaper Changer 2.06.2, Copyright (C) 2007 Sam Sample\nWallpaper Changer com" +
             "es with ABSOLUTELY NO WARRANTY. This is free software, and you are welcome to re" +
             "distribute it under certain conditions.";
         this.copyright.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
         // 
         // contactLink
         // 
         this.contactLink.AutoSize = true;
         this.contactLink.Location = new System.Drawing.Point(12, 222);
         this.contactLink.Name = "contactLink";
         this.contactLink.Size = new System.Drawing.Size(62, 13);
         this.contactLink.TabIndex = 4;
         this.contactLink.TabStop = true;
         this.contactLink.Text = "Contact Me";
         this.contactLink.LinkClicked +=new LinkLabelLinkClickedEventHandler(LinkClicked);
         // 
         // wpchangerLink
         // 
         this.wpchangerLink.AutoSize = true;
         this.wpchangerLink.Location = new System.Drawing.Point(173, 222);
         this.wpchangerLink.Name = "wpchangerLink";
         this.wpchangerLink.Size = new System.Drawing.Size(99, 13);
         this.wpchangerLink.TabIndex = 5;
         this.wpchangerLink.TabStop = true;
         this.wpchangerLink.Text = "Wallpaper Changer";
         this.wpchangerLink.TextAlign = System.Drawing.ContentAlignment.TopRight;
         this.wpchangerLink.LinkClicked +=new LinkLabelLinkClickedEventHandler(LinkClicked);
         // 
         // AboutForm
         // 
         this.AcceptButton = this.ok;
         this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
         this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
         this.ClientSize = new System.Drawing.Size(284, 298);
         this.Controls.Add(this.wpchangerLink);
         this.Controls.Add(this.contactLink);
         this.Controls.Add(this.copyright);
         this.Controls.Add(this.ok);
         this.Controls.Add(this.pictureBox);
         this.Font = new System.Drawing.Font("Tahoma", 8.25F);
         this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
         this.MaximizeBox = false;
         this.MinimizeBox = false;
         this.Name = "AboutForm";
         this.Text = "About";
         ((System.ComponentModel.ISupportInitialize)(this.pictureBox)).EndInit();
         this.ResumeLayout(false);
         this.PerformLayout();

		}
		#endregion
		void LinkClicked(object sender, LinkLabelLinkClickedEventArgs e) {
         // LinkData holds the address string that the constructor attached to whichever label was
         // clicked.
         System.Diagnostics.Process.Start("iexplore.exe", (string)e.Link.LinkData);
      }
      void ok_Click(object sender, EventArgs e) {
         // Hiding instead of closing keeps this form instance alive, so it can be shown again
         // later.
         this.Hide();
      }
   }
}
