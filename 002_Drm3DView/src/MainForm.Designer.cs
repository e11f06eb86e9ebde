namespace Drm3DView
{
    partial class MainForm
    {
        /// <summary>
        /// 必要なデザイナ変数です。
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        #region メニュー
        private System.Windows.Forms.ContextMenuStrip menuContextView;
        private System.Windows.Forms.ToolStripMenuItem menuItemContextViewPointMove1;
        private System.Windows.Forms.ToolStripMenuItem menuItemContextViewPointMove2;
        private System.Windows.Forms.ToolStripMenuItem menuItemContextViewPointMove3;
        private System.Windows.Forms.ToolStripMenuItem menuItemContextViewPointMove4;
        private System.Windows.Forms.ToolStripMenuItem menuItemContextViewPointMove5;
        private System.Windows.Forms.ToolStripMenuItem menuItemContextViewPointMove6;
        private System.Windows.Forms.ToolStripMenuItem menuItemContextViewPointMove7;
        private System.Windows.Forms.ToolStripMenuItem menuItemContextViewPointMove8;
        private System.Windows.Forms.ToolStripMenuItem menuItemContextViewPointMove9;
        private System.Windows.Forms.ToolStripMenuItem menuItemContextViewPointMove10;
        private System.Windows.Forms.StatusStrip statusBar;
        private System.Windows.Forms.ToolStripStatusLabel lblStatus;
        private System.Windows.Forms.MenuStrip menuBar;
        private System.Windows.Forms.ToolStripMenuItem menuItemFile;
        private System.Windows.Forms.ToolStripMenuItem menuItemSettings;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
        private System.Windows.Forms.ToolStripMenuItem menuItemExit;
        private System.Windows.Forms.ToolStripMenuItem menuItemOption;
        private System.Windows.Forms.ToolStripMenuItem menuItemOperationSettings;
        private System.Windows.Forms.ToolStripMenuItem menuItemColorSettingBar;
        private System.Windows.Forms.ToolStripMenuItem menuItemColorSettingWall;
        private System.Windows.Forms.ToolStripMenuItem menuItemTextureSetting;
        private System.Windows.Forms.ToolStripMenuItem menuItemHelp;
        private System.Windows.Forms.ToolStripMenuItem menuItemAbout;
        private OpenTK.GLControl glControl;
        #endregion

        /// <summary>
        /// 使用中のリソースをすべてクリーンアップします。
        /// </summary>
        /// <param name="disposing">マネージ リソースを破棄する場合は true を指定し、その他の場合は false を指定します。</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows フォーム デザイナで生成されたコード

        /// <summary>
        /// デザイナ サポートに必要なメソッドです。このメソッドの内容を
        /// コード エディタで変更しないでください。
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MainForm));
            this.menuContextView = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuMoveViewPoint = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuMoveViewPointHorizon = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuMoveViewPointWallF = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuMoveViewPointWallB = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuMoveViewPointFootT = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuMoveViewPointFootB = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuResetViewPoint = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuSaveViewPoint = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.menuItemContextViewPointMove1 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemContextViewPointMove2 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemContextViewPointMove3 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemContextViewPointMove4 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemContextViewPointMove5 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemContextViewPointMove6 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemContextViewPointMove7 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemContextViewPointMove8 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemContextViewPointMove9 = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemContextViewPointMove10 = new System.Windows.Forms.ToolStripMenuItem();
            this.statusBar = new System.Windows.Forms.StatusStrip();
            this.lblStatus = new System.Windows.Forms.ToolStripStatusLabel();
            this.menuBar = new System.Windows.Forms.MenuStrip();
            this.menuItemFile = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemSettings = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.menuItemExit = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemOption = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemOperationSettings = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemColorSettingBar = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemColorSettingWall = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemTextureSetting = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemHelp = new System.Windows.Forms.ToolStripMenuItem();
            this.menuItemAbout = new System.Windows.Forms.ToolStripMenuItem();
            this.glControl = new OpenTK.GLControl();
            this.menuContextView.SuspendLayout();
            this.statusBar.SuspendLayout();
            this.menuBar.SuspendLayout();
            this.SuspendLayout();

            // 
            // menuContextView
            // 
            this.menuContextView.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuMoveViewPoint,
            this.toolStripSeparator3,
            this.mnuSaveViewPoint,
            this.toolStripSeparator2,
            this.menuItemContextViewPointMove1,
            this.menuItemContextViewPointMove2,
            this.menuItemContextViewPointMove3,
            this.menuItemContextViewPointMove4,
            this.menuItemContextViewPointMove5,
            this.menuItemContextViewPointMove6,
            this.menuItemContextViewPointMove7,
            this.menuItemContextViewPointMove8,
            this.menuItemContextViewPointMove9,
            this.menuItemContextViewPointMove10});
            this.menuContextView.Name = "contextMenuStrip1";
            this.menuContextView.Size = new System.Drawing.Size(180, 302);
            this.menuContextView.Opening += new System.ComponentModel.CancelEventHandler(this.menuContextView_Opening);
            // 
            // mnuMoveViewPoint
            // 
            this.mnuMoveViewPoint.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuMoveViewPointHorizon,
            this.mnuMoveViewPointWallF,
            this.mnuMoveViewPointWallB,
            this.mnuMoveViewPointFootT,
            this.mnuMoveViewPointFootB,
            this.mnuResetViewPoint});
            this.mnuMoveViewPoint.Name = "mnuMoveViewPoint";
            this.mnuMoveViewPoint.Size = new System.Drawing.Size(179, 22);
            this.mnuMoveViewPoint.Text = "視点位置移動";
            // 
            // mnuMoveViewPointHorizon
            // 
            this.mnuMoveViewPointHorizon.Name = "mnuMoveViewPointHorizon";
            this.mnuMoveViewPointHorizon.Size = new System.Drawing.Size(152, 22);
            this.mnuMoveViewPointHorizon.Text = "断面方向";
            this.mnuMoveViewPointHorizon.Click += new System.EventHandler(this.mnuMoveViewPointHorizon_Click);
            // 
            // mnuMoveViewPointWallF
            // 
            this.mnuMoveViewPointWallF.Name = "mnuMoveViewPointWallF";
            this.mnuMoveViewPointWallF.Size = new System.Drawing.Size(152, 22);
            this.mnuMoveViewPointWallF.Text = "たて壁前面";
            this.mnuMoveViewPointWallF.Click += new System.EventHandler(this.mnuMoveViewPointWallF_Click);
            // 
            // mnuMoveViewPointWallB
            // 
            this.mnuMoveViewPointWallB.Name = "mnuMoveViewPointWallB";
            this.mnuMoveViewPointWallB.Size = new System.Drawing.Size(152, 22);
            this.mnuMoveViewPointWallB.Text = "たて壁背面";
            this.mnuMoveViewPointWallB.Click += new System.EventHandler(this.mnuMoveViewPointWallB_Click);
            // 
            // mnuMoveViewPointFootT
            // 
            this.mnuMoveViewPointFootT.Name = "mnuMoveViewPointFootT";
            this.mnuMoveViewPointFootT.Size = new System.Drawing.Size(152, 22);
            this.mnuMoveViewPointFootT.Text = "底版上面";
            this.mnuMoveViewPointFootT.Click += new System.EventHandler(this.mnuMoveViewPointFootT_Click);
            // 
            // mnuMoveViewPointFootB
            // 
            this.mnuMoveViewPointFootB.Name = "mnuMoveViewPointFootB";
            this.mnuMoveViewPointFootB.Size = new System.Drawing.Size(152, 22);
            this.mnuMoveViewPointFootB.Text = "底版下面";
            this.mnuMoveViewPointFootB.Click += new System.EventHandler(this.mnuMoveViewPointFootB_Click);
            // 
            // mnuResetViewPoint
            // 
            this.mnuResetViewPoint.Name = "mnuResetViewPoint";
            this.mnuResetViewPoint.Size = new System.Drawing.Size(152, 22);
            this.mnuResetViewPoint.Text = "初期表示位置";
            this.mnuResetViewPoint.Click += new System.EventHandler(this.mnuResetViewPoint_Click);
            // 
            // toolStripSeparator3
            // 
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            this.toolStripSeparator3.Size = new System.Drawing.Size(176, 6);
            // 
            // mnuSaveViewPoint
            // 
            this.mnuSaveViewPoint.Name = "mnuSaveViewPoint";
            this.mnuSaveViewPoint.Size = new System.Drawing.Size(179, 22);
            this.mnuSaveViewPoint.Text = "視点位置保存";
            this.mnuSaveViewPoint.Click += new System.EventHandler(this.mnuSaveViewPoint_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(176, 6);
            // 
            // menuItemContextViewPointMove1
            // 
            this.menuItemContextViewPointMove1.Name = "menuItemContextViewPointMove1";
            this.menuItemContextViewPointMove1.Size = new System.Drawing.Size(179, 22);
            this.menuItemContextViewPointMove1.Text = "視点位置移動1(&1)";
            this.menuItemContextViewPointMove1.Click += new System.EventHandler(this.menuItemContextViewPointMove_Click);
            // 
            // menuItemContextViewPointMove2
            // 
            this.menuItemContextViewPointMove2.Name = "menuItemContextViewPointMove2";
            this.menuItemContextViewPointMove2.Size = new System.Drawing.Size(179, 22);
            this.menuItemContextViewPointMove2.Text = "視点位置移動2(&2)";
            this.menuItemContextViewPointMove2.Click += new System.EventHandler(this.menuItemContextViewPointMove_Click);
            // 
            // menuItemContextViewPointMove3
            // 
            this.menuItemContextViewPointMove3.Name = "menuItemContextViewPointMove3";
            this.menuItemContextViewPointMove3.Size = new System.Drawing.Size(179, 22);
            this.menuItemContextViewPointMove3.Text = "視点位置移動3(&3)";
            this.menuItemContextViewPointMove3.Click += new System.EventHandler(this.menuItemContextViewPointMove_Click);
            // 
            // menuItemContextViewPointMove4
            // 
            this.menuItemContextViewPointMove4.Name = "menuItemContextViewPointMove4";
            this.menuItemContextViewPointMove4.Size = new System.Drawing.Size(179, 22);
            this.menuItemContextViewPointMove4.Text = "視点位置移動4(&4)";
            this.menuItemContextViewPointMove4.Click += new System.EventHandler(this.menuItemContextViewPointMove_Click);
            // 
            // menuItemContextViewPointMove5
            // 
            this.menuItemContextViewPointMove5.Name = "menuItemContextViewPointMove5";
            this.menuItemContextViewPointMove5.Size = new System.Drawing.Size(179, 22);
            this.menuItemContextViewPointMove5.Text = "視点位置移動5(&5)";
            this.menuItemContextViewPointMove5.Click += new System.EventHandler(this.menuItemContextViewPointMove_Click);
            // 
            // menuItemContextViewPointMove6
            // 
            this.menuItemContextViewPointMove6.Name = "menuItemContextViewPointMove6";
            this.menuItemContextViewPointMove6.Size = new System.Drawing.Size(179, 22);
            this.menuItemContextViewPointMove6.Text = "視点位置移動6(&6)";
            this.menuItemContextViewPointMove6.Click += new System.EventHandler(this.menuItemContextViewPointMove_Click);
            // 
            // menuItemContextViewPointMove7
            // 
            this.menuItemContextViewPointMove7.Name = "menuItemContextViewPointMove7";
            this.menuItemContextViewPointMove7.Size = new System.Drawing.Size(179, 22);
            this.menuItemContextViewPointMove7.Text = "視点位置移動7(&7)";
            this.menuItemContextViewPointMove7.Click += new System.EventHandler(this.menuItemContextViewPointMove_Click);
            // 
            // menuItemContextViewPointMove8
            // 
            this.menuItemContextViewPointMove8.Name = "menuItemContextViewPointMove8";
            this.menuItemContextViewPointMove8.Size = new System.Drawing.Size(179, 22);
            this.menuItemContextViewPointMove8.Text = "視点位置移動8(&8)";
            this.menuItemContextViewPointMove8.Click += new System.EventHandler(this.menuItemContextViewPointMove_Click);
            // 
            // menuItemContextViewPointMove9
            // 
            this.menuItemContextViewPointMove9.Name = "menuItemContextViewPointMove9";
            this.menuItemContextViewPointMove9.Size = new System.Drawing.Size(179, 22);
            this.menuItemContextViewPointMove9.Text = "視点位置移動9(&9)";
            this.menuItemContextViewPointMove9.Click += new System.EventHandler(this.menuItemContextViewPointMove_Click);
            // 
            // menuItemContextViewPointMove10
            // 
            this.menuItemContextViewPointMove10.Name = "menuItemContextViewPointMove10";
            this.menuItemContextViewPointMove10.Size = new System.Drawing.Size(179, 22);
            this.menuItemContextViewPointMove10.Text = "視点位置移動10(&0)";
            this.menuItemContextViewPointMove10.Click += new System.EventHandler(this.menuItemContextViewPointMove_Click);
            // 
            // statusBar
            // 
            this.statusBar.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.lblStatus});
            this.statusBar.Location = new System.Drawing.Point(0, 439);
            this.statusBar.Name = "statusBar";
            this.statusBar.Size = new System.Drawing.Size(684, 23);
            this.statusBar.TabIndex = 3;
            this.statusBar.Text = "statusStrip1";
            // 
            // lblStatus
            // 
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new System.Drawing.Size(669, 18);
            this.lblStatus.Spring = true;
            this.lblStatus.Text = "説明文";
            this.lblStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // menuBar
            // 
            this.menuBar.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuItemFile,
            this.menuItemOption,
            this.menuItemHelp});
            this.menuBar.Location = new System.Drawing.Point(0, 0);
            this.menuBar.Name = "menuBar";
            this.menuBar.Size = new System.Drawing.Size(684, 26);
            this.menuBar.TabIndex = 4;
            this.menuBar.Text = "menuStrip1";
            // 
            // menuItemFile
            // 
            this.menuItemFile.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuItemSettings,
            this.toolStripSeparator1,
            this.menuItemExit});
            this.menuItemFile.Name = "menuItemFile";
            this.menuItemFile.Size = new System.Drawing.Size(85, 22);
            this.menuItemFile.Text = "ファイル(&F)";
            // 
            // menuItemSettings
            // 
            this.menuItemSettings.Name = "menuItemSettings";
            this.menuItemSettings.Size = new System.Drawing.Size(119, 22);
            this.menuItemSettings.Text = "設定(&U)";
            this.menuItemSettings.Click += new System.EventHandler(this.menuItemSettings_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(116, 6);
            // 
            // menuItemExit
            // 
            this.menuItemExit.Name = "menuItemExit";
            this.menuItemExit.Size = new System.Drawing.Size(119, 22);
            this.menuItemExit.Text = "終了(&X)";
            this.menuItemExit.Click += new System.EventHandler(this.menuItemExit_Click);
            // 
            // menuItemOption
            // 
            this.menuItemOption.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuItemOperationSettings,
            this.menuItemColorSettingBar,
            this.menuItemColorSettingWall,
            this.menuItemTextureSetting});
            this.menuItemOption.Name = "menuItemOption";
            this.menuItemOption.Size = new System.Drawing.Size(99, 22);
            this.menuItemOption.Text = "オプション(&O)";
            // 
            // menuItemOperationSettings
            // 
            this.menuItemOperationSettings.Name = "menuItemOperationSettings";
            this.menuItemOperationSettings.Size = new System.Drawing.Size(178, 22);
            this.menuItemOperationSettings.Text = "操作設定(&U)";
            this.menuItemOperationSettings.Click += new System.EventHandler(this.menuItemOperationSettings_Click);
            // 
            // menuItemColorSettingBar
            // 
            this.menuItemColorSettingBar.Name = "menuItemColorSettingBar";
            this.menuItemColorSettingBar.Size = new System.Drawing.Size(178, 22);
            this.menuItemColorSettingBar.Text = "鉄筋色設定(&C)";
            this.menuItemColorSettingBar.Click += new System.EventHandler(this.menuItemColorSettingBar_Click);
            // 
            // menuItemColorSettingWall
            // 
            this.menuItemColorSettingWall.Name = "menuItemColorSettingWall";
            this.menuItemColorSettingWall.Size = new System.Drawing.Size(178, 22);
            this.menuItemColorSettingWall.Text = "躯体色設定(&D)";
            this.menuItemColorSettingWall.Click += new System.EventHandler(this.menuItemColorSettingWall_Click);
            // 
            // menuItemTextureSetting
            // 
            this.menuItemTextureSetting.Name = "menuItemTextureSetting";
            this.menuItemTextureSetting.Size = new System.Drawing.Size(178, 22);
            this.menuItemTextureSetting.Text = "テクスチャ設定(&T)";
            this.menuItemTextureSetting.Click += new System.EventHandler(this.menuItemTextureSetting_Click);
            // 
            // menuItemHelp
            // 
            this.menuItemHelp.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.menuItemAbout});
            this.menuItemHelp.Name = "menuItemHelp";
            this.menuItemHelp.Size = new System.Drawing.Size(75, 22);
            this.menuItemHelp.Text = "ヘルプ(&H)";
            // 
            // menuItemAbout
            // 
            this.menuItemAbout.Name = "menuItemAbout";
            this.menuItemAbout.Size = new System.Drawing.Size(178, 22);
            this.menuItemAbout.Text = "バージョン情報(&A)";
            this.menuItemAbout.Click += new System.EventHandler(this.menuItemAbout_Click);
            // 
            // glControl
            // 
            this.glControl.BackColor = System.Drawing.SystemColors.Control;
            this.glControl.Dock = System.Windows.Forms.DockStyle.Fill;
            this.glControl.Location = new System.Drawing.Point(0, 26);
            this.glControl.Name = "glControl";
            this.glControl.Size = new System.Drawing.Size(684, 413);
            this.glControl.TabIndex = 0;
            this.glControl.VSync = false;
            this.glControl.Load += new System.EventHandler(this.glControl_Load);
            this.glControl.Paint += new System.Windows.Forms.PaintEventHandler(this.glControl_Paint);
            this.glControl.KeyDown += new System.Windows.Forms.KeyEventHandler(this.glControl_KeyDown);
            this.glControl.KeyUp += new System.Windows.Forms.KeyEventHandler(this.glControl_KeyUp);
            this.glControl.MouseDown += new System.Windows.Forms.MouseEventHandler(this.glControl_MouseDown);
            this.glControl.MouseMove += new System.Windows.Forms.MouseEventHandler(this.glControl_MouseMove);
            this.glControl.MouseUp += new System.Windows.Forms.MouseEventHandler(this.glControl_MouseUp);
            this.glControl.Resize += new System.EventHandler(this.glControl_Resize);
            // 
            // MainForm
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(684, 462);
            this.Controls.Add(this.glControl);
            this.Controls.Add(this.statusBar);
            this.Controls.Add(this.menuBar);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MainMenuStrip = this.menuBar;
            this.Name = "MainForm";
            this.Text = "DRAFT-MAN 3D配筋図";
            this.WindowState = System.Windows.Forms.FormWindowState.Maximized;
            this.Activated += new System.EventHandler(this.MainForm_Activated);
            this.Load += new System.EventHandler(this.MainForm_Load);
            this.menuContextView.ResumeLayout(false);
            this.statusBar.ResumeLayout(false);
            this.statusBar.PerformLayout();
            this.menuBar.ResumeLayout(false);
            this.menuBar.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion
        private System.Windows.Forms.ToolStripMenuItem mnuSaveViewPoint;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
        private System.Windows.Forms.ToolStripSeparator toolStripSeparator3;
        private System.Windows.Forms.ToolStripMenuItem mnuMoveViewPoint;
        private System.Windows.Forms.ToolStripMenuItem mnuMoveViewPointHorizon;
        private System.Windows.Forms.ToolStripMenuItem mnuMoveViewPointWallF;
        private System.Windows.Forms.ToolStripMenuItem mnuMoveViewPointWallB;
        private System.Windows.Forms.ToolStripMenuItem mnuMoveViewPointFootT;
        private System.Windows.Forms.ToolStripMenuItem mnuMoveViewPointFootB;
        private System.Windows.Forms.ToolStripMenuItem mnuResetViewPoint;
    }
}
