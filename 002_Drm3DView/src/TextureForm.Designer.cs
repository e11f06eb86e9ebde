namespace Drm3DView
{
	partial class TextureForm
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
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(global::Drm3DView.TextureForm));
			this.pboxTexture = new System.Windows.Forms.PictureBox();
			this.gbKutaiTexture = new System.Windows.Forms.GroupBox();
			this.lblTextureMapSize = new System.Windows.Forms.Label();
			this.txtTextureMapSize = new System.Windows.Forms.TextBox();
			this.btnOpenTexture = new System.Windows.Forms.Button();
			this.btnOK = new System.Windows.Forms.Button();
			this.btnCancel = new System.Windows.Forms.Button();
			((System.ComponentModel.ISupportInitialize)(this.pboxTexture)).BeginInit();
			this.gbKutaiTexture.SuspendLayout();
			this.SuspendLayout();
			// 
			// pboxTexture
			// 
			this.pboxTexture.Location = new System.Drawing.Point(20, 20);
			this.pboxTexture.Name = "pboxTexture";
			this.pboxTexture.Size = new System.Drawing.Size(160, 160);
			this.pboxTexture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage;
			this.pboxTexture.TabIndex = 0;
			this.pboxTexture.TabStop = false;
			// 
			// gbKutaiTexture
			// 
			this.gbKutaiTexture.Controls.Add(this.lblTextureMapSize);
			this.gbKutaiTexture.Controls.Add(this.txtTextureMapSize);
			this.gbKutaiTexture.Controls.Add(this.btnOpenTexture);
			this.gbKutaiTexture.Controls.Add(this.pboxTexture);
			this.gbKutaiTexture.Location = new System.Drawing.Point(12, 12);
			this.gbKutaiTexture.Name = "gbKutaiTexture";
			this.gbKutaiTexture.Size = new System.Drawing.Size(200, 242);
			this.gbKutaiTexture.TabIndex = 1;
			this.gbKutaiTexture.TabStop = false;
			this.gbKutaiTexture.Text = "躯体";
			// 
			// lblTextureMapSize
			// 
			this.lblTextureMapSize.AutoSize = true;
			this.lblTextureMapSize.Location = new System.Drawing.Point(66, 219);
			this.lblTextureMapSize.Name = "lblTextureMapSize";
			this.lblTextureMapSize.Size = new System.Drawing.Size(64, 12);
			this.lblTextureMapSize.TabIndex = 3;
			this.lblTextureMapSize.Text = "mとして配置";
			// 
			// txtTextureMapSize
			// 
			this.txtTextureMapSize.ImeMode = System.Windows.Forms.ImeMode.Off;
			this.txtTextureMapSize.Location = new System.Drawing.Point(20, 215);
			this.txtTextureMapSize.MaxLength = 5;
			this.txtTextureMapSize.Name = "txtTextureMapSize";
			this.txtTextureMapSize.Size = new System.Drawing.Size(43, 19);
			this.txtTextureMapSize.TabIndex = 2;
			this.txtTextureMapSize.Text = "100.0";
			this.txtTextureMapSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right;
			this.txtTextureMapSize.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtTextureMapSize_KeyPress);
			this.txtTextureMapSize.Validating += new System.ComponentModel.CancelEventHandler(this.txtTextureMapSize_Validating);
			// 
			// btnOpenTexture
			// 
			this.btnOpenTexture.Location = new System.Drawing.Point(20, 186);
			this.btnOpenTexture.Name = "btnOpenTexture";
			this.btnOpenTexture.Size = new System.Drawing.Size(43, 23);
			this.btnOpenTexture.TabIndex = 1;
			this.btnOpenTexture.Text = "開く";
			this.btnOpenTexture.UseVisualStyleBackColor = true;
			this.btnOpenTexture.Click += new System.EventHandler(this.btnOpenTexture_Click);
			// 
			// btnOK
			// 
			this.btnOK.Location = new System.Drawing.Point(56, 260);
			this.btnOK.Name = "btnOK";
			this.btnOK.Size = new System.Drawing.Size(75, 23);
			this.btnOK.TabIndex = 2;
			this.btnOK.Text = "OK";
			this.btnOK.UseVisualStyleBackColor = true;
			this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
			// 
			// btnCancel
			// 
			this.btnCancel.CausesValidation = false;
			this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.btnCancel.Location = new System.Drawing.Point(137, 260);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(75, 23);
			this.btnCancel.TabIndex = 3;
			this.btnCancel.Text = "キャンセル";
			this.btnCancel.UseVisualStyleBackColor = true;
			this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
			// 
			// TextureForm
			// 
			this.AcceptButton = this.btnOK;
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.CancelButton = this.btnCancel;
			this.ClientSize = new System.Drawing.Size(224, 292);
			this.Controls.Add(this.btnCancel);
			this.Controls.Add(this.btnOK);
			this.Controls.Add(this.gbKutaiTexture);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "TextureForm";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "テクスチャ設定";
			this.Load += new System.EventHandler(this.TextureForm_Load);
			((System.ComponentModel.ISupportInitialize)(this.pboxTexture)).EndInit();
			this.gbKutaiTexture.ResumeLayout(false);
			this.gbKutaiTexture.PerformLayout();
			this.ResumeLayout(false);

		}

		#endregion

		private System.Windows.Forms.PictureBox pboxTexture;
		private System.Windows.Forms.GroupBox gbKutaiTexture;
		private System.Windows.Forms.Button btnOpenTexture;
		private System.Windows.Forms.Label lblTextureMapSize;
		private System.Windows.Forms.TextBox txtTextureMapSize;
		private System.Windows.Forms.Button btnOK;
		private System.Windows.Forms.Button btnCancel;
	}
}
