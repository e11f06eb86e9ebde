namespace Drm3DView
{
    partial class OperationSettingForm
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if(disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(OperationSettingForm));
            this.gbResetViewPoint = new System.Windows.Forms.GroupBox();
            this.cboMoveViewPoint = new System.Windows.Forms.ComboBox();
            this.gbSettingMouseWheel = new System.Windows.Forms.GroupBox();
            this.rbtnSetMouseWheelMove = new System.Windows.Forms.RadioButton();
            this.rbtnSetMouseWheelScale = new System.Windows.Forms.RadioButton();
            this.gbWallDisp = new System.Windows.Forms.GroupBox();
            this.cmbWallDisp = new System.Windows.Forms.ComboBox();
            this.gbAxisDisp = new System.Windows.Forms.GroupBox();
            this.cbAxisVisible = new System.Windows.Forms.CheckBox();
            this.gbChangeSetting = new System.Windows.Forms.GroupBox();
            this.btnColorSettingBackground = new System.Windows.Forms.Button();
            this.btnTextureSetting = new System.Windows.Forms.Button();
            this.btnColorSettingWall = new System.Windows.Forms.Button();
            this.btnColorSettingBar = new System.Windows.Forms.Button();
            this.gbResetViewPoint.SuspendLayout();
            this.gbSettingMouseWheel.SuspendLayout();
            this.gbWallDisp.SuspendLayout();
            this.gbAxisDisp.SuspendLayout();
            this.gbChangeSetting.SuspendLayout();
            this.SuspendLayout();
            // 
            // gbResetViewPoint
            // 
            this.gbResetViewPoint.Controls.Add(this.cboMoveViewPoint);
            this.gbResetViewPoint.Location = new System.Drawing.Point(4, 13);
            this.gbResetViewPoint.Name = "gbResetViewPoint";
            this.gbResetViewPoint.Size = new System.Drawing.Size(148, 48);
            this.gbResetViewPoint.TabIndex = 0;
            this.gbResetViewPoint.TabStop = false;
            this.gbResetViewPoint.Text = "視点移動";
            // 
            // cboMoveViewPoint
            // 
            this.cboMoveViewPoint.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboMoveViewPoint.FormattingEnabled = true;
            this.cboMoveViewPoint.Items.AddRange(new object[] {
            "断面方向",
            "たて壁前面",
            "たて壁背面",
            "底版上面",
            "底版下面",
            "初期表示位置"});
            this.cboMoveViewPoint.Location = new System.Drawing.Point(8, 18);
            this.cboMoveViewPoint.Name = "cboMoveViewPoint";
            this.cboMoveViewPoint.Size = new System.Drawing.Size(134, 20);
            this.cboMoveViewPoint.TabIndex = 2;
            this.cboMoveViewPoint.SelectedIndexChanged += new System.EventHandler(this.cboMoveViewPoint_SelectedIndexChanged);
            // 
            // gbSettingMouseWheel
            // 
            this.gbSettingMouseWheel.Controls.Add(this.rbtnSetMouseWheelMove);
            this.gbSettingMouseWheel.Controls.Add(this.rbtnSetMouseWheelScale);
            this.gbSettingMouseWheel.Location = new System.Drawing.Point(4, 67);
            this.gbSettingMouseWheel.Name = "gbSettingMouseWheel";
            this.gbSettingMouseWheel.Size = new System.Drawing.Size(148, 47);
            this.gbSettingMouseWheel.TabIndex = 1;
            this.gbSettingMouseWheel.TabStop = false;
            this.gbSettingMouseWheel.Text = "マウスホイール";
            // 
            // rbtnSetMouseWheelMove
            // 
            this.rbtnSetMouseWheelMove.Appearance = System.Windows.Forms.Appearance.Button;
            this.rbtnSetMouseWheelMove.Location = new System.Drawing.Point(78, 18);
            this.rbtnSetMouseWheelMove.Name = "rbtnSetMouseWheelMove";
            this.rbtnSetMouseWheelMove.Size = new System.Drawing.Size(65, 23);
            this.rbtnSetMouseWheelMove.TabIndex = 1;
            this.rbtnSetMouseWheelMove.Text = "前後移動";
            this.rbtnSetMouseWheelMove.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.rbtnSetMouseWheelMove.UseVisualStyleBackColor = true;
            this.rbtnSetMouseWheelMove.CheckedChanged += new System.EventHandler(this.rbtnSetMouseWheelMove_CheckedChanged);
            // 
            // rbtnSetMouseWheelScale
            // 
            this.rbtnSetMouseWheelScale.Appearance = System.Windows.Forms.Appearance.Button;
            this.rbtnSetMouseWheelScale.Checked = true;
            this.rbtnSetMouseWheelScale.Location = new System.Drawing.Point(6, 18);
            this.rbtnSetMouseWheelScale.Name = "rbtnSetMouseWheelScale";
            this.rbtnSetMouseWheelScale.Size = new System.Drawing.Size(72, 23);
            this.rbtnSetMouseWheelScale.TabIndex = 0;
            this.rbtnSetMouseWheelScale.TabStop = true;
            this.rbtnSetMouseWheelScale.Text = "拡大・縮小";
            this.rbtnSetMouseWheelScale.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.rbtnSetMouseWheelScale.UseVisualStyleBackColor = true;
            this.rbtnSetMouseWheelScale.CheckedChanged += new System.EventHandler(this.rbtnSetMouseWheelScale_CheckedChanged);
            // 
            // gbWallDisp
            // 
            this.gbWallDisp.Controls.Add(this.cmbWallDisp);
            this.gbWallDisp.Location = new System.Drawing.Point(4, 120);
            this.gbWallDisp.Name = "gbWallDisp";
            this.gbWallDisp.Size = new System.Drawing.Size(148, 49);
            this.gbWallDisp.TabIndex = 2;
            this.gbWallDisp.TabStop = false;
            this.gbWallDisp.Text = "躯体";
            // 
            // cmbWallDisp
            // 
            this.cmbWallDisp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cmbWallDisp.FormattingEnabled = true;
            this.cmbWallDisp.Location = new System.Drawing.Point(7, 18);
            this.cmbWallDisp.Name = "cmbWallDisp";
            this.cmbWallDisp.Size = new System.Drawing.Size(136, 20);
            this.cmbWallDisp.TabIndex = 0;
            this.cmbWallDisp.SelectedIndexChanged += new System.EventHandler(this.cmbWallDisp_SelectedIndexChanged);
            // 
            // gbAxisDisp
            // 
            this.gbAxisDisp.Controls.Add(this.cbAxisVisible);
            this.gbAxisDisp.Location = new System.Drawing.Point(4, 176);
            this.gbAxisDisp.Name = "gbAxisDisp";
            this.gbAxisDisp.Size = new System.Drawing.Size(148, 49);
            this.gbAxisDisp.TabIndex = 3;
            this.gbAxisDisp.TabStop = false;
            this.gbAxisDisp.Text = "表示有無";
            // 
            // cbAxisVisible
            // 
            this.cbAxisVisible.Appearance = System.Windows.Forms.Appearance.Button;
            this.cbAxisVisible.Checked = true;
            this.cbAxisVisible.CheckState = System.Windows.Forms.CheckState.Checked;
            this.cbAxisVisible.Location = new System.Drawing.Point(7, 17);
            this.cbAxisVisible.Name = "cbAxisVisible";
            this.cbAxisVisible.Size = new System.Drawing.Size(136, 23);
            this.cbAxisVisible.TabIndex = 0;
            this.cbAxisVisible.Text = "座標軸";
            this.cbAxisVisible.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            this.cbAxisVisible.UseVisualStyleBackColor = true;
            this.cbAxisVisible.CheckedChanged += new System.EventHandler(this.cbAxisVisible_CheckedChanged);
            // 
            // gbChangeSetting
            // 
            this.gbChangeSetting.Controls.Add(this.btnColorSettingBackground);
            this.gbChangeSetting.Controls.Add(this.btnTextureSetting);
            this.gbChangeSetting.Controls.Add(this.btnColorSettingWall);
            this.gbChangeSetting.Controls.Add(this.btnColorSettingBar);
            this.gbChangeSetting.Location = new System.Drawing.Point(4, 230);
            this.gbChangeSetting.Name = "gbChangeSetting";
            this.gbChangeSetting.Size = new System.Drawing.Size(148, 130);
            this.gbChangeSetting.TabIndex = 4;
            this.gbChangeSetting.TabStop = false;
            this.gbChangeSetting.Text = "設定変更";
            // 
            // btnColorSettingBackground
            // 
            this.btnColorSettingBackground.Location = new System.Drawing.Point(7, 98);
            this.btnColorSettingBackground.Name = "btnColorSettingBackground";
            this.btnColorSettingBackground.Size = new System.Drawing.Size(136, 23);
            this.btnColorSettingBackground.TabIndex = 4;
            this.btnColorSettingBackground.Text = "背景色設定";
            this.btnColorSettingBackground.UseVisualStyleBackColor = true;
            this.btnColorSettingBackground.Click += new System.EventHandler(this.btnColorSettingBackground_Click);
            // 
            // btnTextureSetting
            // 
            this.btnTextureSetting.Location = new System.Drawing.Point(7, 71);
            this.btnTextureSetting.Name = "btnTextureSetting";
            this.btnTextureSetting.Size = new System.Drawing.Size(136, 23);
            this.btnTextureSetting.TabIndex = 2;
            this.btnTextureSetting.Text = "テクスチャ設定";
            this.btnTextureSetting.UseVisualStyleBackColor = true;
            this.btnTextureSetting.Click += new System.EventHandler(this.btnTextureSetting_Click);
            // 
            // btnColorSettingWall
            // 
            this.btnColorSettingWall.Location = new System.Drawing.Point(7, 44);
            this.btnColorSettingWall.Name = "btnColorSettingWall";
            this.btnColorSettingWall.Size = new System.Drawing.Size(136, 23);
            this.btnColorSettingWall.TabIndex = 1;
            this.btnColorSettingWall.Text = "躯体色設定";
            this.btnColorSettingWall.UseVisualStyleBackColor = true;
            this.btnColorSettingWall.Click += new System.EventHandler(this.btnColorSettingWall_Click);
            // 
            // btnColorSettingBar
            // 
            this.btnColorSettingBar.Location = new System.Drawing.Point(7, 17);
            this.btnColorSettingBar.Name = "btnColorSettingBar";
            this.btnColorSettingBar.Size = new System.Drawing.Size(136, 23);
            this.btnColorSettingBar.TabIndex = 0;
            this.btnColorSettingBar.Text = "鉄筋色設定";
            this.btnColorSettingBar.UseVisualStyleBackColor = true;
            this.btnColorSettingBar.Click += new System.EventHandler(this.btnColorSettingBar_Click);
            // 
            // OperationSettingForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(157, 363);
            this.Controls.Add(this.gbChangeSetting);
            this.Controls.Add(this.gbAxisDisp);
            this.Controls.Add(this.gbWallDisp);
            this.Controls.Add(this.gbSettingMouseWheel);
            this.Controls.Add(this.gbResetViewPoint);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "OperationSettingForm";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "操作設定";
            this.Load += new System.EventHandler(this.OperationSettingForm_Load);
            this.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.OperationSettingForm_KeyPress);
            this.gbResetViewPoint.ResumeLayout(false);
            this.gbSettingMouseWheel.ResumeLayout(false);
            this.gbWallDisp.ResumeLayout(false);
            this.gbAxisDisp.ResumeLayout(false);
            this.gbChangeSetting.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private System.Windows.Forms.GroupBox gbResetViewPoint;
        private System.Windows.Forms.GroupBox gbSettingMouseWheel;
        private System.Windows.Forms.RadioButton rbtnSetMouseWheelMove;
        private System.Windows.Forms.RadioButton rbtnSetMouseWheelScale;
        private System.Windows.Forms.GroupBox gbWallDisp;
        private System.Windows.Forms.ComboBox cmbWallDisp;
        private System.Windows.Forms.GroupBox gbAxisDisp;
        private System.Windows.Forms.CheckBox cbAxisVisible;
        private System.Windows.Forms.GroupBox gbChangeSetting;
        private System.Windows.Forms.Button btnColorSettingBackground;
        private System.Windows.Forms.Button btnTextureSetting;
        private System.Windows.Forms.Button btnColorSettingWall;
        private System.Windows.Forms.Button btnColorSettingBar;
        private System.Windows.Forms.ComboBox cboMoveViewPoint;
    }
}
