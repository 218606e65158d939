namespace SendMessage
{
    partial class MessageSend_single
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
            this.label6 = new System.Windows.Forms.Label();
            this.label2 = new System.Windows.Forms.Label();
            this.label3 = new System.Windows.Forms.Label();
            this.label4 = new System.Windows.Forms.Label();
            this.label5 = new System.Windows.Forms.Label();
            this.label1 = new System.Windows.Forms.Label();
            this.txtDxlb = new System.Windows.Forms.TextBox();
            this.txtKhmc = new System.Windows.Forms.TextBox();
            this.txtPzh = new System.Windows.Forms.TextBox();
            this.txtFssjhm = new System.Windows.Forms.TextBox();
            this.txtDxnr = new System.Windows.Forms.TextBox();
            this.cboSubject = new System.Windows.Forms.ComboBox();
            this.toolStrip1 = new System.Windows.Forms.ToolStrip();
            this.btnOk = new System.Windows.Forms.ToolStripButton();
            this.ToolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.btnExit = new System.Windows.Forms.ToolStripButton();
            this.toolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Location = new System.Drawing.Point(12, 41);
            this.label6.Name = "label6";
            this.label6.TabIndex = 1;
            this.label6.Text = "业 务 类 别";
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(311, 41);
            this.label2.Name = "label2";
            this.label2.TabIndex = 2;
            this.label2.Text = "短 信 主 题";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(12, 70);
            this.label3.Name = "label3";
            this.label3.TabIndex = 3;
            this.label3.Text = "客 户 名 称";
            // 
            // label4
            // 
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(311, 70);
            this.label4.Name = "label4";
            this.label4.TabIndex = 4;
            this.label4.Text = "牌 照 号";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Location = new System.Drawing.Point(12, 99);
            this.label5.Name = "label5";
            this.label5.TabIndex = 5;
            this.label5.Text = "发送手机号码";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(12, 128);
            this.label1.Name = "label1";
            this.label1.TabIndex = 6;
            this.label1.Text = "短 信 内 容";
            // 
            // txtDxlb
            // 
            this.txtDxlb.ReadOnly = true;
            this.txtDxlb.Location = new System.Drawing.Point(89, 36);
            this.txtDxlb.Name = "txtDxlb";
            this.txtDxlb.Size = new System.Drawing.Size(183, 21);
            this.txtDxlb.TabIndex = 10;
            // 
            // txtKhmc
            // 
            this.txtKhmc.ReadOnly = true;
            this.txtKhmc.Location = new System.Drawing.Point(89, 65);
            this.txtKhmc.Name = "txtKhmc";
            this.txtKhmc.Size = new System.Drawing.Size(183, 21);
            this.txtKhmc.TabIndex = 11;
            // 
            // txtPzh
            // 
            this.txtPzh.ReadOnly = true;
            this.txtPzh.Location = new System.Drawing.Point(388, 65);
            this.txtPzh.Name = "txtPzh";
            this.txtPzh.Size = new System.Drawing.Size(183, 21);
            this.txtPzh.TabIndex = 12;
            // 
            // txtFssjhm
            // 
            this.txtFssjhm.Location = new System.Drawing.Point(89, 94);
            this.txtFssjhm.Name = "txtFssjhm";
            this.txtFssjhm.Size = new System.Drawing.Size(183, 21);
            this.txtFssjhm.TabIndex = 13;
            // 
            // txtDxnr
            // 
            this.txtDxnr.Multiline = true;
            this.txtDxnr.Location = new System.Drawing.Point(89, 123);
            this.txtDxnr.Name = "txtDxnr";
            this.txtDxnr.Size = new System.Drawing.Size(482, 97);
            this.txtDxnr.TabIndex = 14;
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
            // toolStrip1
            // 
            this.toolStrip1.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.btnOk,
            this.ToolStripSeparator2,
            this.btnExit});
            this.toolStrip1.Location = new System.Drawing.Point(0, 0);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new System.Drawing.Size(584, 25);
            this.toolStrip1.TabIndex = 0;
            // 
            // btnOk
            // 
            this.btnOk.Name = "btnOk";
            this.btnOk.Text = "发送短信";
            this.btnOk.Click += new System.EventHandler(this.btnOk_Click);
            // 
            // ToolStripSeparator2
            // 
            this.ToolStripSeparator2.Name = "ToolStripSeparator2";
            // 
            // btnExit
            // 
            this.btnExit.Name = "btnExit";
            this.btnExit.Text = "关闭";
            this.btnExit.Click += new System.EventHandler(this.btnExit_Click);
            // 
            // MessageSend_single
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(584, 230);
            this.ControlBox = false;
            this.Controls.Add(this.label6);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.label5);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.txtDxlb);
            this.Controls.Add(this.txtKhmc);
            this.Controls.Add(this.txtPzh);
            this.Controls.Add(this.txtFssjhm);
            this.Controls.Add(this.txtDxnr);
            this.Controls.Add(this.cboSubject);
            this.Controls.Add(this.toolStrip1);
            this.KeyPreview = true;
            this.Name = "MessageSend_single";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "短信发送";
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        private System.Windows.Forms.Label label6;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.Label label5;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox txtDxlb;
        private System.Windows.Forms.TextBox txtKhmc;
        private System.Windows.Forms.TextBox txtPzh;
        private System.Windows.Forms.TextBox txtFssjhm;
        private System.Windows.Forms.TextBox txtDxnr;
        private System.Windows.Forms.ComboBox cboSubject;
        private System.Windows.Forms.ToolStrip toolStrip1;
        internal System.Windows.Forms.ToolStripButton btnOk;
        private System.Windows.Forms.ToolStripSeparator ToolStripSeparator2;
        internal System.Windows.Forms.ToolStripButton btnExit;
    }
}
