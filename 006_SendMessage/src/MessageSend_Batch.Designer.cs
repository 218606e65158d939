namespace SendMessage
{
    partial class MessageSend_Batch
    {
        private System.ComponentModel.IContainer components = null;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(MessageSend_Batch));
            this.dgvMessage = new System.Windows.Forms.DataGridView();
            this.colChoice = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colkhmc = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colPzh = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colDph = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colLxr = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colLxdh = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colSjhm = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colFssjhm = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colrq = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.coljxs = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colljxf = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colcsjf = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colljjf = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colGsqye = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colyk = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colsjk = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colsxjf = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colsendtime = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colsendperson = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colcmpno = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.coldxph = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colgroupCode = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.colCardno = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.label1 = new System.Windows.Forms.Label();
            this.txtDxnr = new System.Windows.Forms.TextBox();
            this.chkSelAll = new System.Windows.Forms.CheckBox();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.btnOk = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.btnCancel = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.btnExit = new System.Windows.Forms.ToolStripButton();
            this.label2 = new System.Windows.Forms.Label();
            this.cboSubject = new System.Windows.Forms.ComboBox();
            this.cboDxlb = new System.Windows.Forms.ComboBox();
            this.label6 = new System.Windows.Forms.Label();
            this.textBox1 = new System.Windows.Forms.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.dgvMessage)).BeginInit();
            this.toolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // dgvMessage
            // 
            this.dgvMessage.AllowUserToAddRows = false;
            this.dgvMessage.AllowUserToDeleteRows = false;
            this.dgvMessage.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dgvMessage.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvMessage.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] {
            this.colChoice,
            this.colkhmc,
            this.colPzh,
            this.colDph,
            this.colLxr,
            this.colLxdh,
            this.colSjhm,
            this.colFssjhm,
            this.colrq,
            this.coljxs,
            this.colljxf,
            this.colcsjf,
            this.colljjf,
            this.colGsqye,
            this.colyk,
            this.colsjk,
            this.colsxjf,
            this.colsendtime,
            this.colsendperson,
            this.colcmpno,
            this.coldxph,
            this.colgroupCode,
            this.colCardno});
            this.dgvMessage.Location = new System.Drawing.Point(7, 168);
            this.dgvMessage.Name = "dgvMessage";
            this.dgvMessage.RowTemplate.Height = 23;
            this.dgvMessage.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.dgvMessage.Size = new System.Drawing.Size(858, 262);
            this.dgvMessage.TabIndex = 0;
            this.dgvMessage.RowsAdded += new System.Windows.Forms.DataGridViewRowsAddedEventHandler(this.dgvMessage_RowsAdded);
            this.dgvMessage.CellClick += new System.Windows.Forms.DataGridViewCellEventHandler(this.dgvMessage_CellClick);
            // 
            // colChoice
            // 
            dataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(224)))), ((int)(((byte)(192)))));
            this.colChoice.DefaultCellStyle = dataGridViewCellStyle1;
            this.colChoice.HeaderText = "选择";
            this.colChoice.Name = "colChoice";
            this.colChoice.Width = 80;
            // 
            // colkhmc
            // 
            this.colkhmc.HeaderText = "客户名称";
            this.colkhmc.Name = "colkhmc";
            this.colkhmc.ReadOnly = true;
            // 
            // colPzh
            // 
            this.colPzh.HeaderText = "牌照号";
            this.colPzh.Name = "colPzh";
            this.colPzh.ReadOnly = true;
            // 
            // colDph
            // 
            this.colDph.HeaderText = "底盘号";
            this.colDph.Name = "colDph";
            this.colDph.ReadOnly = true;
            // 
            // colLxr
            // 
            this.colLxr.HeaderText = "联系人";
            this.colLxr.Name = "colLxr";
            this.colLxr.ReadOnly = true;
            // 
            // colLxdh
            // 
            this.colLxdh.HeaderText = "联系电话";
            this.colLxdh.Name = "colLxdh";
            this.colLxdh.ReadOnly = true;
            // 
            // colSjhm
            // 
            this.colSjhm.HeaderText = "手机号码";
            this.colSjhm.Name = "colSjhm";
            this.colSjhm.ReadOnly = true;
            // 
            // colFssjhm
            // 
            dataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(255)))), ((int)(((byte)(224)))), ((int)(((byte)(192)))));
            this.colFssjhm.DefaultCellStyle = dataGridViewCellStyle2;
            this.colFssjhm.HeaderText = "发送信息手机号码";
            this.colFssjhm.Name = "colFssjhm";
            this.colFssjhm.Width = 130;
            // 
            // colrq
            // 
            this.colrq.HeaderText = "日期";
            this.colrq.Name = "colrq";
            this.colrq.ReadOnly = true;
            this.colrq.Visible = false;
            // 
            // coljxs
            // 
            this.coljxs.HeaderText = "经销商";
            this.coljxs.Name = "coljxs";
            this.coljxs.ReadOnly = true;
            this.coljxs.Visible = false;
            // 
            // colljxf
            // 
            this.colljxf.HeaderText = "累计消费";
            this.colljxf.Name = "colljxf";
            this.colljxf.ReadOnly = true;
            this.colljxf.Visible = false;
            // 
            // colcsjf
            // 
            this.colcsjf.HeaderText = "产生积分";
            this.colcsjf.Name = "colcsjf";
            this.colcsjf.ReadOnly = true;
            this.colcsjf.Visible = false;
            // 
            // colljjf
            // 
            this.colljjf.HeaderText = "累计积分";
            this.colljjf.Name = "colljjf";
            this.colljjf.ReadOnly = true;
            this.colljjf.Visible = false;
            // 
            // colGsqye
            // 
            this.colGsqye.HeaderText = "工时券余额";
            this.colGsqye.Name = "colGsqye";
            this.colGsqye.ReadOnly = true;
            this.colGsqye.Visible = false;
            // 
            // colyk
            // 
            this.colyk.HeaderText = "原卡";
            this.colyk.Name = "colyk";
            this.colyk.ReadOnly = true;
            this.colyk.Visible = false;
            // 
            // colsjk
            // 
            this.colsjk.HeaderText = "升级卡";
            this.colsjk.Name = "colsjk";
            this.colsjk.ReadOnly = true;
            this.colsjk.Visible = false;
            // 
            // colsxjf
            // 
            this.colsxjf.HeaderText = "所需积分";
            this.colsxjf.Name = "colsxjf";
            this.colsxjf.ReadOnly = true;
            this.colsxjf.Visible = false;
            // 
            // colsendtime
            // 
            this.colsendtime.HeaderText = "发送时间";
            this.colsendtime.Name = "colsendtime";
            this.colsendtime.ReadOnly = true;
            this.colsendtime.Visible = false;
            // 
            // colsendperson
            // 
            this.colsendperson.HeaderText = "发送人";
            this.colsendperson.Name = "colsendperson";
            this.colsendperson.ReadOnly = true;
            this.colsendperson.Visible = false;
            // 
            // colcmpno
            // 
            this.colcmpno.HeaderText = "站编号";
            this.colcmpno.Name = "colcmpno";
            this.colcmpno.ReadOnly = true;
            this.colcmpno.Visible = false;
            // 
            // coldxph
            // 
            this.coldxph.HeaderText = "短信批号";
            this.coldxph.Name = "coldxph";
            this.coldxph.ReadOnly = true;
            this.coldxph.Visible = false;
            // 
            // colgroupCode
            // 
            this.colgroupCode.HeaderText = "集团编号";
            this.colgroupCode.Name = "colgroupCode";
            this.colgroupCode.ReadOnly = true;
            this.colgroupCode.Visible = false;
            // 
            // colCardno
            // 
            this.colCardno.HeaderText = "IC卡号";
            this.colCardno.Name = "colCardno";
            this.colCardno.Visible = false;
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(12, 68);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(71, 12);
            this.label1.TabIndex = 1;
            this.label1.Text = "短 信 内 容";
            // 
            // txtDxnr
            // 
            this.txtDxnr.Location = new System.Drawing.Point(89, 65);
            this.txtDxnr.Multiline = true;
            this.txtDxnr.Name = "txtDxnr";
            this.txtDxnr.Size = new System.Drawing.Size(775, 97);
            this.txtDxnr.TabIndex = 2;
            // 
            // chkSelAll
            // 
            this.chkSelAll.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkSelAll.AutoSize = true;
            this.chkSelAll.Location = new System.Drawing.Point(7, 436);
            this.chkSelAll.Name = "chkSelAll";
            this.chkSelAll.Size = new System.Drawing.Size(48, 16);
            this.chkSelAll.TabIndex = 3;
            this.chkSelAll.Text = "全选";
            this.chkSelAll.UseVisualStyleBackColor = true;
            this.chkSelAll.CheckedChanged += new System.EventHandler(this.chkSelAll_CheckedChanged);
            // 
            // toolStrip1
            // 
            this.toolStrip1.ImageScalingSize = new System.Drawing.Size(20, 20);
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.btnOk,
            this.ToolStripSeparator3,
            this.btnCancel,
            this.ToolStripSeparator2,
            this.btnExit});
            this.toolStrip1.Location = new System.Drawing.Point(0, 0);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(869, 27);
            this.toolStrip1.TabIndex = 15;
            this.toolStrip1.Text = "toolStrip1";
            // 
            // btnOk
            // 
            this.btnOk.Image = ((System.Drawing.Image)(resources.GetObject("btnOk.Image")));
            this.btnOk.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.btnOk.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.btnOk.Name = "btnOk";
            this.btnOk.Size = new System.Drawing.Size(82, 24);
            this.btnOk.Text = "发送短信";
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // ToolStripSeparator3
            // 
            this.ToolStripSeparator3.Name = "ToolStripSeparator3";
            this.ToolStripSeparator3.Size = new System.Drawing.Size(6, 27);
            // 
            // btnCancel
            // 
            this.btnCancel.Image = ((System.Drawing.Image)(resources.GetObject("btnCancel.Image")));
            this.btnCancel.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Size = new System.Drawing.Size(56, 24);
            this.btnCancel.Text = "取消";
            this.btnCancel.Click += new System.EventHandler(this.btnCancel_Click);
            // 
            // ToolStripSeparator2
            // 
            this.ToolStripSeparator2.Name = "ToolStripSeparator2";
            this.ToolStripSeparator2.Size = new System.Drawing.Size(6, 27);
            // 
            // btnExit
            // 
            this.btnExit.Image = ((System.Drawing.Image)(resources.GetObject("btnExit.Image")));
            this.btnExit.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.btnExit.Name = "btnExit";
            this.btnExit.Size = new System.Drawing.Size(56, 24);
            this.btnExit.Text = "关闭";
            this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(311, 39);
            this.label2.Name = "label2";
            this.label2.Size = new System.Drawing.Size(71, 12);
            this.label2.TabIndex = 16;
            this.label2.Text = "短 信 主 题";
            // 
            // cboSubject
            // 
            this.cboSubject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboSubject.FormattingEnabled = true;
            this.cboSubject.Location = new System.Drawing.Point(388, 36);
            this.cboSubject.Name = "cboSubject";
            this.cboSubject.Size = new System.Drawing.Size(183, 20);
            this.cboSubject.TabIndex = 18;
            this.cboSubject.SelectedIndexChanged += new System.EventHandler(this.cboSubject_SelectedIndexChanged);
            // 
            // cboDxlb
            // 
            this.cboDxlb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboDxlb.Enabled = false;
            this.cboDxlb.FormattingEnabled = true;
            this.cboDxlb.Location = new System.Drawing.Point(89, 36);
            this.cboDxlb.Name = "cboDxlb";
            this.cboDxlb.Size = new System.Drawing.Size(164, 20);
            this.cboDxlb.TabIndex = 20;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(12, 41);
            this.label6.Name = "label6";
            this.label6.Size = new System.Drawing.Size(71, 12);
            this.label6.TabIndex = 19;
            this.label6.Text = "业 务 类 别";
            // 
            // textBox1
            // 
            this.textBox1.Location = new System.Drawing.Point(384, 217);
            this.textBox1.Name = "textBox1";
            this.textBox1.Size = new System.Drawing.Size(100, 21);
            this.textBox1.TabIndex = 27;
            // 
            // MessageSend_Batch
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(869, 455);
            this.ControlBox = false;
            this.Controls.Add(this.txtDxnr);
            this.Controls.Add(this.cboDxlb);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.cboSubject);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.toolStrip1);
            this.Controls.Add(this.chkSelAll);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.dgvMessage);
            this.Controls.Add(this.textBox1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.KeyPreview = true;
            this.Name = "MessageSend_Batch";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "批量发送";
            this.Load += new System.EventHandler(this.MessageSend_Batch_Load);
            ((System.ComponentModel.ISupportInitialize)(this.dgvMessage)).EndInit();
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private System.Windows.Forms.DataGridView dgvMessage;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox txtDxnr;
        private System.Windows.Forms.CheckBox chkSelAll;
        private System.Windows.Forms.ToolStrip toolStrip1;
        internal System.Windows.Forms.ToolStripButton btnOk;
        internal System.Windows.Forms.ToolStripSeparator ToolStripSeparator3;
        private System.Windows.Forms.ToolStripButton btnCancel;
        private System.Windows.Forms.ToolStripSeparator ToolStripSeparator2;
        internal System.Windows.Forms.ToolStripButton btnExit;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.ComboBox cboSubject;
        private System.Windows.Forms.ComboBox cboDxlb;
        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.DataGridViewTextBoxColumn colChoice;
        private System.Windows.Forms.DataGridViewTextBoxColumn colkhmc;
        private System.Windows.Forms.DataGridViewTextBoxColumn colPzh;
        private System.Windows.Forms.DataGridViewTextBoxColumn colDph;
        private System.Windows.Forms.DataGridViewTextBoxColumn colLxr;
        private System.Windows.Forms.DataGridViewTextBoxColumn colLxdh;
        private System.Windows.Forms.DataGridViewTextBoxColumn colSjhm;
        private System.Windows.Forms.DataGridViewTextBoxColumn colFssjhm;
        private System.Windows.Forms.DataGridViewTextBoxColumn colrq;
        private System.Windows.Forms.DataGridViewTextBoxColumn coljxs;
        private System.Windows.Forms.DataGridViewTextBoxColumn colljxf;
        private System.Windows.Forms.DataGridViewTextBoxColumn colcsjf;
        private System.Windows.Forms.DataGridViewTextBoxColumn colljjf;
        private System.Windows.Forms.DataGridViewTextBoxColumn colGsqye;
        private System.Windows.Forms.DataGridViewTextBoxColumn colyk;
        private System.Windows.Forms.DataGridViewTextBoxColumn colsjk;
        private System.Windows.Forms.DataGridViewTextBoxColumn colsxjf;
        private System.Windows.Forms.DataGridViewTextBoxColumn colsendtime;
        private System.Windows.Forms.DataGridViewTextBoxColumn colsendperson;
        private System.Windows.Forms.DataGridViewTextBoxColumn colcmpno;
        private System.Windows.Forms.DataGridViewTextBoxColumn coldxph;
        private System.Windows.Forms.DataGridViewTextBoxColumn colgroupCode;
        private System.Windows.Forms.DataGridViewTextBoxColumn colCardno;
        private System.Windows.Forms.TextBox textBox1;
    }
}
