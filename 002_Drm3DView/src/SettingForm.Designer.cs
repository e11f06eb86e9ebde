namespace Drm3DView
{
	partial class SettingForm
	{
		/// <summary>
		/// Required designer variable.
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// Clean up any resources being used.
		/// </summary>
		/// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
		protected override void Dispose(bool disposing)
		{
			if ( disposing && ( components != null ) )
			{
				components.Dispose();
			}
			base.Dispose( disposing );
		}

		#region Windows Form Designer generated code

		/// <summary>
		/// Required method for Designer support - do not modify
		/// the contents of this method with the code editor.
		/// </summary>
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(global::Drm3DView.SettingForm));
			this.gbSettingFile = new System.Windows.Forms.GroupBox();
			this.btnSaveSetting = new System.Windows.Forms.Button();
			this.btnOpenSetting = new System.Windows.Forms.Button();
			this.gbSettingViewPoint = new System.Windows.Forms.GroupBox();
			this.btnDeleteViewPointAll = new System.Windows.Forms.Button();
			this.btnDeleteViewPoint10 = new System.Windows.Forms.Button();
			this.btnDeleteViewPoint9 = new System.Windows.Forms.Button();
			this.btnDeleteViewPoint8 = new System.Windows.Forms.Button();
			this.btnDeleteViewPoint7 = new System.Windows.Forms.Button();
			this.btnDeleteViewPoint6 = new System.Windows.Forms.Button();
			this.btnDeleteViewPoint5 = new System.Windows.Forms.Button();
			this.btnDeleteViewPoint4 = new System.Windows.Forms.Button();
			this.btnDeleteViewPoint3 = new System.Windows.Forms.Button();
			this.btnDeleteViewPoint2 = new System.Windows.Forms.Button();
			this.btnDeleteViewPoint1 = new System.Windows.Forms.Button();
			this.btnSaveViewPoint = new System.Windows.Forms.Button();
			this.gbSettingFile.SuspendLayout();
			this.gbSettingViewPoint.SuspendLayout();
			this.SuspendLayout();
			// 
			// gbSettingFile
			// 
			this.gbSettingFile.Controls.Add(this.btnSaveSetting);
			this.gbSettingFile.Controls.Add(this.btnOpenSetting);
			this.gbSettingFile.Location = new System.Drawing.Point(12, 12);
			this.gbSettingFile.Name = "gbSettingFile";
			this.gbSettingFile.Size = new System.Drawing.Size(140, 75);
			this.gbSettingFile.TabIndex = 0;
			this.gbSettingFile.TabStop = false;
			this.gbSettingFile.Text = "設定ファイル";
			// 
			// btnSaveSetting
			// 
			this.btnSaveSetting.Location = new System.Drawing.Point(6, 45);
			this.btnSaveSetting.Name = "btnSaveSetting";
			this.btnSaveSetting.Size = new System.Drawing.Size(128, 23);
			this.btnSaveSetting.TabIndex = 1;
			this.btnSaveSetting.Text = "設定を保存";
			this.btnSaveSetting.UseVisualStyleBackColor = true;
			this.btnSaveSetting.Click += new System.EventHandler(this.btnSaveSetting_Click);
			// 
			// btnOpenSetting
			// 
			this.btnOpenSetting.Location = new System.Drawing.Point(6, 18);
			this.btnOpenSetting.Name = "btnOpenSetting";
			this.btnOpenSetting.Size = new System.Drawing.Size(128, 23);
			this.btnOpenSetting.TabIndex = 0;
			this.btnOpenSetting.Text = "設定を開く";
			this.btnOpenSetting.UseVisualStyleBackColor = true;
			this.btnOpenSetting.Click += new System.EventHandler(this.btnOpenSetting_Click);
			// 
			// gbSettingViewPoint
			// 
			this.gbSettingViewPoint.Controls.Add(this.btnDeleteViewPointAll);
			this.gbSettingViewPoint.Controls.Add(this.btnDeleteViewPoint10);
			this.gbSettingViewPoint.Controls.Add(this.btnDeleteViewPoint9);
			this.gbSettingViewPoint.Controls.Add(this.btnDeleteViewPoint8);
			this.gbSettingViewPoint.Controls.Add(this.btnDeleteViewPoint7);
			this.gbSettingViewPoint.Controls.Add(this.btnDeleteViewPoint6);
			this.gbSettingViewPoint.Controls.Add(this.btnDeleteViewPoint5);
			this.gbSettingViewPoint.Controls.Add(this.btnDeleteViewPoint4);
			this.gbSettingViewPoint.Controls.Add(this.btnDeleteViewPoint3);
			this.gbSettingViewPoint.Controls.Add(this.btnDeleteViewPoint2);
			this.gbSettingViewPoint.Controls.Add(this.btnDeleteViewPoint1);
			this.gbSettingViewPoint.Controls.Add(this.btnSaveViewPoint);
			this.gbSettingViewPoint.Location = new System.Drawing.Point(12, 93);
			this.gbSettingViewPoint.Name = "gbSettingViewPoint";
			this.gbSettingViewPoint.Size = new System.Drawing.Size(140, 349);
			this.gbSettingViewPoint.TabIndex = 1;
			this.gbSettingViewPoint.TabStop = false;
			this.gbSettingViewPoint.Text = "視点位置";
			// 
			// btnDeleteViewPointAll
			// 
			this.btnDeleteViewPointAll.Location = new System.Drawing.Point(7, 316);
			this.btnDeleteViewPointAll.Name = "btnDeleteViewPointAll";
			this.btnDeleteViewPointAll.Size = new System.Drawing.Size(127, 23);
			this.btnDeleteViewPointAll.TabIndex = 11;
			this.btnDeleteViewPointAll.Text = "視点位置全削除";
			this.btnDeleteViewPointAll.UseVisualStyleBackColor = true;
			this.btnDeleteViewPointAll.Click += new System.EventHandler(this.btnDeleteViewPointAll_Click);
			// 
			// btnDeleteViewPoint10
			// 
			this.btnDeleteViewPoint10.Location = new System.Drawing.Point(7, 289);
			this.btnDeleteViewPoint10.Name = "btnDeleteViewPoint10";
			this.btnDeleteViewPoint10.Size = new System.Drawing.Size(127, 23);
			this.btnDeleteViewPoint10.TabIndex = 10;
			this.btnDeleteViewPoint10.Text = "視点位置削除10";
			this.btnDeleteViewPoint10.UseVisualStyleBackColor = true;
			this.btnDeleteViewPoint10.Click += new System.EventHandler(this.btnDeleteViewPoint_Click);
			// 
			// btnDeleteViewPoint9
			// 
			this.btnDeleteViewPoint9.Location = new System.Drawing.Point(7, 262);
			this.btnDeleteViewPoint9.Name = "btnDeleteViewPoint9";
			this.btnDeleteViewPoint9.Size = new System.Drawing.Size(127, 23);
			this.btnDeleteViewPoint9.TabIndex = 9;
			this.btnDeleteViewPoint9.Text = "視点位置削除9";
			this.btnDeleteViewPoint9.UseVisualStyleBackColor = true;
			this.btnDeleteViewPoint9.Click += new System.EventHandler(this.btnDeleteViewPoint_Click);
			// 
			// btnDeleteViewPoint8
			// 
			this.btnDeleteViewPoint8.Location = new System.Drawing.Point(7, 235);
			this.btnDeleteViewPoint8.Name = "btnDeleteViewPoint8";
			this.btnDeleteViewPoint8.Size = new System.Drawing.Size(127, 23);
			this.btnDeleteViewPoint8.TabIndex = 8;
			this.btnDeleteViewPoint8.Text = "視点位置削除8";
			this.btnDeleteViewPoint8.UseVisualStyleBackColor = true;
			this.btnDeleteViewPoint8.Click += new System.EventHandler(this.btnDeleteViewPoint_Click);
			// 
			// btnDeleteViewPoint7
			// 
			this.btnDeleteViewPoint7.Location = new System.Drawing.Point(7, 208);
			this.btnDeleteViewPoint7.Name = "btnDeleteViewPoint7";
			this.btnDeleteViewPoint7.Size = new System.Drawing.Size(127, 23);
			this.btnDeleteViewPoint7.TabIndex = 7;
			this.btnDeleteViewPoint7.Text = "視点位置削除7";
			this.btnDeleteViewPoint7.UseVisualStyleBackColor = true;
			this.btnDeleteViewPoint7.Click += new System.EventHandler(this.btnDeleteViewPoint_Click);
			// 
			// btnDeleteViewPoint6
			// 
			this.btnDeleteViewPoint6.Location = new System.Drawing.Point(7, 181);
			this.btnDeleteViewPoint6.Name = "btnDeleteViewPoint6";
			this.btnDeleteViewPoint6.Size = new System.Drawing.Size(127, 23);
			this.btnDeleteViewPoint6.TabIndex = 6;
			this.btnDeleteViewPoint6.Text = "視点位置削除6";
			this.btnDeleteViewPoint6.UseVisualStyleBackColor = true;
			this.btnDeleteViewPoint6.Click += new System.EventHandler(this.btnDeleteViewPoint_Click);
			// 
			// btnDeleteViewPoint5
			// 
			this.btnDeleteViewPoint5.Location = new System.Drawing.Point(6, 154);
			this.btnDeleteViewPoint5.Name = "btnDeleteViewPoint5";
			this.btnDeleteViewPoint5.Size = new System.Drawing.Size(127, 23);
			this.btnDeleteViewPoint5.TabIndex = 5;
			this.btnDeleteViewPoint5.Text = "視点位置削除5";
			this.btnDeleteViewPoint5.UseVisualStyleBackColor = true;
			this.btnDeleteViewPoint5.Click += new System.EventHandler(this.btnDeleteViewPoint_Click);
			// 
			// btnDeleteViewPoint4
			// 
			this.btnDeleteViewPoint4.Location = new System.Drawing.Point(7, 127);
			this.btnDeleteViewPoint4.Name = "btnDeleteViewPoint4";
			this.btnDeleteViewPoint4.Size = new System.Drawing.Size(127, 23);
			this.btnDeleteViewPoint4.TabIndex = 4;
			this.btnDeleteViewPoint4.Text = "視点位置削除4";
			this.btnDeleteViewPoint4.UseVisualStyleBackColor = true;
			this.btnDeleteViewPoint4.Click += new System.EventHandler(this.btnDeleteViewPoint_Click);
			// 
			// btnDeleteViewPoint3
			// 
			this.btnDeleteViewPoint3.Location = new System.Drawing.Point(7, 100);
			this.btnDeleteViewPoint3.Name = "btnDeleteViewPoint3";
			this.btnDeleteViewPoint3.Size = new System.Drawing.Size(127, 23);
			this.btnDeleteViewPoint3.TabIndex = 3;
			this.btnDeleteViewPoint3.Text = "視点位置削除3";
			this.btnDeleteViewPoint3.UseVisualStyleBackColor = true;
			this.btnDeleteViewPoint3.Click += new System.EventHandler(this.btnDeleteViewPoint_Click);
			// 
			// btnDeleteViewPoint2
			// 
			this.btnDeleteViewPoint2.Location = new System.Drawing.Point(7, 73);
			this.btnDeleteViewPoint2.Name = "btnDeleteViewPoint2";
			this.btnDeleteViewPoint2.Size = new System.Drawing.Size(127, 23);
			this.btnDeleteViewPoint2.TabIndex = 2;
			this.btnDeleteViewPoint2.Text = "視点位置削除2";
			this.btnDeleteViewPoint2.UseVisualStyleBackColor = true;
			this.btnDeleteViewPoint2.Click += new System.EventHandler(this.btnDeleteViewPoint_Click);
			// 
			// btnDeleteViewPoint1
			// 
			this.btnDeleteViewPoint1.Location = new System.Drawing.Point(7, 46);
			this.btnDeleteViewPoint1.Name = "btnDeleteViewPoint1";
			this.btnDeleteViewPoint1.Size = new System.Drawing.Size(127, 23);
			this.btnDeleteViewPoint1.TabIndex = 1;
			this.btnDeleteViewPoint1.Text = "視点位置削除1";
			this.btnDeleteViewPoint1.UseVisualStyleBackColor = true;
			this.btnDeleteViewPoint1.Click += new System.EventHandler(this.btnDeleteViewPoint_Click);
			// 
			// btnSaveViewPoint
			// 
			this.btnSaveViewPoint.Location = new System.Drawing.Point(7, 19);
			this.btnSaveViewPoint.Name = "btnSaveViewPoint";
			this.btnSaveViewPoint.Size = new System.Drawing.Size(127, 23);
			this.btnSaveViewPoint.TabIndex = 0;
			this.btnSaveViewPoint.Text = "視点位置保存";
			this.btnSaveViewPoint.UseVisualStyleBackColor = true;
			this.btnSaveViewPoint.Click += new System.EventHandler(this.btnSaveViewPoint_Click);
			// 
			// SettingForm
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(164, 450);
			this.Controls.Add(this.gbSettingViewPoint);
			this.Controls.Add(this.gbSettingFile);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "SettingForm";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "設定";
			this.Load += new System.EventHandler(this.SettingForm_Load);
			this.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.SettingForm_KeyPress);
			this.gbSettingFile.ResumeLayout(false);
			this.gbSettingViewPoint.ResumeLayout(false);
			this.ResumeLayout(false);

		}

		#endregion

		private System.Windows.Forms.GroupBox gbSettingFile;
		private System.Windows.Forms.Button btnSaveSetting;
		private System.Windows.Forms.Button btnOpenSetting;
		private System.Windows.Forms.GroupBox gbSettingViewPoint;
		private System.Windows.Forms.Button btnDeleteViewPoint1;
		private System.Windows.Forms.Button btnSaveViewPoint;
		private System.Windows.Forms.Button btnDeleteViewPointAll;
		private System.Windows.Forms.Button btnDeleteViewPoint10;
		private System.Windows.Forms.Button btnDeleteViewPoint9;
		private System.Windows.Forms.Button btnDeleteViewPoint8;
		private System.Windows.Forms.Button btnDeleteViewPoint7;
		private System.Windows.Forms.Button btnDeleteViewPoint6;
		private System.Windows.Forms.Button btnDeleteViewPoint5;
		private System.Windows.Forms.Button btnDeleteViewPoint4;
		private System.Windows.Forms.Button btnDeleteViewPoint3;
		private System.Windows.Forms.Button btnDeleteViewPoint2;
	}
}
