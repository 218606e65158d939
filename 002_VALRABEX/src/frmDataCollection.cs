/*
 * Pulls vehicle, repair, settlement, master-data and KPI records from an HTTP server into SQL
 * Server staging tables, then merges them into the local business tables. Each pull first rewrites
 * the date keys in a request file under Analysis. It then posts that file as a GBK form body using
 * one shared cookie session, saves the reply under Log, and parses it as fixed-width text or as
 * XML. btnsend_Click drives the whole sequence, either on a click or from tmRun in the early
 * morning, and shares its date window, station number and the bflag result flag with every helper
 * through fields. Staging tables are rebuilt first, login must succeed before any query, and the
 * stored last-run date moves forward only when no step failed. A second timer runs a fixed chain
 * of monthly KPI stored procedures in an earlier hour window.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.IO;
using System.Net;
using System.Text;
using System.Web;
using System.Windows.Forms;
using System.Xml;
using DBUtility;
using SuperDrive.Common;

namespace VALRABEX
{
    /// <summary>
    /// Keeps all collection state in fields rather than passing it between methods. Helpers such as
    /// ReSetAction, InsertDataTable and the XML loaders read LastRunDate, CurrentDate, ItemBegDate,
    /// ItemEndDate and BOOKING_TYPE as earlier steps left them, so calling a helper out of its
    /// place in btnsend_Click works on stale values.
    /// </summary>
    public class frmDataCollection : Form
    {
        /// <summary>
        /// Owns the two timers, the tray icon and its context menu built in InitializeComponent, so
        /// that Dispose can release them together.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        /// <summary>
        /// Overall result of one collection run. btnsend_Click sets it true at the start, and any
        /// failing step clears it without stopping the steps after it. Only a run that ends with it
        /// still true advances the stored last-run date, so a window with any failure is collected
        /// again, whole, on the next run.
        /// </summary>
        private bool bflag = false;
        /// <summary>
        /// Set only by the tray menu's exit item after that item has asked for confirmation, so
        /// that FormClosing lets the close through without asking a second time.
        /// </summary>
        private bool bexit = false;
        /// <summary>
        /// Hidden, read-only box that ReadTxtLogin fills with the trimmed lines of the Analysis
        /// login request file.
        /// </summary>
        private TextBox txtorder;
        private Label lblserverTxt;
        private Label label1;
        private Button btnsend;
        private Label lblServerXml;
        private Label label3;
        private Label label2;
        internal ProgressBar prgbar;
        internal GroupBox GroupBox1;
        internal Label lblProgress;
        private Label lblBeg;
        private Label label5;
        private StatusStrip statusStrip1;
        private ToolStripStatusLabel toolStripStatusLabel1;
        private ToolStripStatusLabel lblTime;
        private ToolStripStatusLabel toolStripStatusLabel3;
        private ToolStripStatusLabel toolStripStatusLabel5;
        private ToolStripStatusLabel toolStripStatusLabel2;
        /// <summary>
        /// Collection timer. Load sets its interval to 30 minutes, and each tick starts a full run
        /// only when the SQL Server clock reads hour 4, 5 or 6.
        /// </summary>
        private Timer tmRun;
        /// <summary>
        /// Start of the collection window. btnsend_Click copies its text into LastRunDate at the
        /// start of each run, and UpdateLastRunDate moves it to the run's end date after a success,
        /// so the next run begins where the last good one stopped.
        /// </summary>
        private DateTimePicker dtpLastTime;
        /// <summary>
        /// End of the collection window. btnsend_Click refuses to start when it is later than the
        /// SQL Server date, and UpdateLastRunDate resets it to that server date after a successful
        /// run.
        /// </summary>
        private DateTimePicker dtpCurrentDate;
        private Label label6;
        private GroupBox groupBox2;
        private GroupBox groupBox3;
        private GroupBox groupBox4;
        private Label lblDateTime;
        private Label label7;
        private Label lblStatus;
        /// <summary>
        /// Endpoint used for every action whose name appears in Sys\DataDefine.dat. GetURL reads it
        /// from the HttpSvr2 key of Sys\setting.ini, and it stays null when that file is missing.
        /// </summary>
        private string strTxtURL;
        /// <summary>
        /// Endpoint used for every action not named in Sys\DataDefine.dat, read by GetURL from the
        /// HttpSvr key of Sys\setting.ini.
        /// </summary>
        private string strXMLURL;
        /// <summary>
        /// Bounds for the repair-item pull. GetItemDate takes them from the earliest and latest
        /// start_time of settled rows in TT_BALANCE_ACCOUNTS. btnsend_Click first resets both to a
        /// fixed early date, so a run that finds no settled rows still passes parseable dates to
        /// the item loop.
        /// </summary>
        private string ItemBegDate;
        private string ItemEndDate;
        /// <summary>
        /// Window end and start as yyyy-MM-dd text. They are reloaded from the pickers at each run
        /// and written into request files by the ReSetAction overload that takes no dates.
        /// Comparing strings in this layout gives date order, which every month loop in
        /// btnsend_Click relies on.
        /// </summary>
        private string CurrentDate;
        private string LastRunDate;
        /// <summary>
        /// Hour bounds that ReadHour loads from Analysis\hour.ini and shows in the window title.
        /// </summary>
        private int HourB;
        private int HourE;
        /// <summary>
        /// Booking type code that ReSetAction writes into KPI_YY.txt. Load gives it a default, and
        /// UpdateBaseData replaces it with the first local booking type whose name contains 保养 or
        /// 常保, falling back to the same default when none matches.
        /// </summary>
        private string BOOKING_TYPE;
        /// <summary>
        /// Single cookie store attached to every request. The session cookie that the login reply
        /// sets is therefore sent with every later action post made by this process, which is why
        /// the login must be the first request of a run.
        /// </summary>
        private CookieContainer cookieContainer = new CookieContainer();
        private NotifyIcon notifyIcon;
        private ContextMenuStrip menu;
        private ToolStripMenuItem menuMax;
        private ToolStripMenuItem menuExit;
        /// <summary>
        /// KPI timer. Load gives it a 50-minute interval, and its tick runs the procedures only
        /// while the server hour is 1, 2 or 3. That three-hour window therefore sees three or four
        /// runs of the whole chain, depending on where the ticks fall.
        /// </summary>
        private Timer tmKjqj;
        private ToolStrip toolStrip1;
        private ToolStripButton btnRegister;
        private ToolStripSeparator toolStripSeparator2;
        private ToolStripButton btnRegister_DB2;
        private ToolStripSeparator toolStripSeparator4;
        private ToolStripButton btnClose;
        private ToolStripButton btnKPI;
        private ToolStripSeparator toolStripSeparator1;
        /// <summary>
        /// Station number read from tb_ywcs at the start of each run. A value beginning with 21
        /// enables the KPI_DZJ, tracetask and KPI_YY steps, which every other value skips.
        /// </summary>
        private string str_wxzbh;

        /// <summary>
        /// Disposes the designer container, which owns both timers, the tray icon and its menu, and
        /// then lets the base form release its own resources.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (this.components != null))
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region 窗体设计

        /// <summary>
        /// Builds the fixed-size form and wires its events. btnsend, the toolbar buttons and the
        /// tray menu items call the handlers further down. Both timers are created enabled, but
        /// their real intervals are only set in Load. btnKPI and its separator start hidden. The
        /// status-strip date text is only an initial value, which Load and UpdateLastRunDate
        /// overwrite.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new Container();
            ComponentResourceManager resources = new ComponentResourceManager(typeof(frmDataCollection));
            this.txtorder = new TextBox();
            this.lblserverTxt = new Label();
            this.label1 = new Label();
            this.btnsend = new Button();
            this.lblServerXml = new Label();
            this.label3 = new Label();
            this.label2 = new Label();
            this.prgbar = new ProgressBar();
            this.GroupBox1 = new GroupBox();
            this.lblProgress = new Label();
            this.lblBeg = new Label();
            this.label5 = new Label();
            this.statusStrip1 = new StatusStrip();
            this.toolStripStatusLabel1 = new ToolStripStatusLabel();
            this.lblTime = new ToolStripStatusLabel();
            this.toolStripStatusLabel3 = new ToolStripStatusLabel();
            this.toolStripStatusLabel5 = new ToolStripStatusLabel();
            this.toolStripStatusLabel2 = new ToolStripStatusLabel();
            this.tmRun = new Timer(this.components);
            this.dtpLastTime = new DateTimePicker();
            this.dtpCurrentDate = new DateTimePicker();
            this.label6 = new Label();
            this.groupBox2 = new GroupBox();
            this.groupBox3 = new GroupBox();
            this.groupBox4 = new GroupBox();
            this.lblDateTime = new Label();
            this.label7 = new Label();
            this.lblStatus = new Label();
            this.notifyIcon = new NotifyIcon(this.components);
            this.menu = new ContextMenuStrip(this.components);
            this.menuMax = new ToolStripMenuItem();
            this.menuExit = new ToolStripMenuItem();
            this.tmKjqj = new Timer(this.components);
            this.toolStrip1 = new ToolStrip();
            this.btnRegister = new ToolStripButton();
            this.toolStripSeparator2 = new ToolStripSeparator();
            this.btnRegister_DB2 = new ToolStripButton();
            this.toolStripSeparator4 = new ToolStripSeparator();
            this.btnKPI = new ToolStripButton();
            this.toolStripSeparator1 = new ToolStripSeparator();
            this.btnClose = new ToolStripButton();
            this.GroupBox1.SuspendLayout();
            this.statusStrip1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.menu.SuspendLayout();
            this.toolStrip1.SuspendLayout();
            this.SuspendLayout();
            // 
            // txtorder
            // 
            this.txtorder.Enabled = false;
            this.txtorder.Location = new Point(77, 413);
            this.txtorder.Multiline = true;
            this.txtorder.Name = "txtorder";
            this.txtorder.ReadOnly = true;
            this.txtorder.Size = new Size(387, 62);
            this.txtorder.TabIndex = 0;
            this.txtorder.Visible = false;
            // 
            // lblserverTxt
            // 
            this.lblserverTxt.AutoSize = true;
            this.lblserverTxt.Location = new Point(81, 210);
            this.lblserverTxt.Name = "lblserverTxt";
            this.lblserverTxt.Size = new Size(383, 12);
            this.lblserverTxt.TabIndex = 1;
            this.lblserverTxt.Text = "http://192.168.1.119:9080/DMSFrameworkWeb/DelphiResponseServlet";
            // 
            // label1
            // 
            this.label1.AutoSize = true;
            this.label1.Font = new Font("宋体", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(134)));
            this.label1.Location = new Point(11, 0);
            this.label1.Name = "label1";
            this.label1.Size = new Size(138, 12);
            this.label1.TabIndex = 2;
            this.label1.Text = "App Server Address:";
            // 
            // btnsend
            // 
            this.btnsend.FlatStyle = FlatStyle.System;
            this.btnsend.Font = new Font("宋体", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(134)));
            this.btnsend.Location = new Point(526, 8);
            this.btnsend.Name = "btnsend";
            this.btnsend.Size = new Size(120, 42);
            this.btnsend.TabIndex = 3;
            this.btnsend.Text = "采集";
            this.btnsend.UseVisualStyleBackColor = true;
            this.btnsend.Click += new EventHandler(this.btnsend_Click);
            // 
            // lblServerXml
            // 
            this.lblServerXml.AutoSize = true;
            this.lblServerXml.Location = new Point(81, 189);
            this.lblServerXml.Name = "lblServerXml";
            this.lblServerXml.Size = new Size(377, 12);
            this.lblServerXml.TabIndex = 5;
            this.lblServerXml.Text = "http://192.168.1.119:9080/DMSFrameworkWeb/DelphiChannelServlet";
            // 
            // label3
            // 
            this.label3.AutoSize = true;
            this.label3.Font = new Font("宋体", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(134)));
            this.label3.Location = new Point(7, 416);
            this.label3.Name = "label3";
            this.label3.Size = new Size(47, 12);
            this.label3.TabIndex = 12;
            this.label3.Text = "Login:";
            this.label3.Visible = false;
            // 
            // label2
            // 
            this.label2.AutoSize = true;
            this.label2.Font = new Font("宋体", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(134)));
            this.label2.Location = new Point(25, 132);
            this.label2.Name = "label2";
            this.label2.Size = new Size(64, 12);
            this.label2.TabIndex = 13;
            this.label2.Text = "执行进度:";
            // 
            // prgbar
            // 
            this.prgbar.Location = new Point(126, 138);
            this.prgbar.Margin = new Padding(4);
            this.prgbar.Name = "prgbar";
            this.prgbar.Size = new Size(520, 26);
            this.prgbar.TabIndex = 14;
            // 
            // GroupBox1
            // 
            this.GroupBox1.Controls.Add(this.lblProgress);
            this.GroupBox1.Location = new Point(127, 106);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new Size(520, 28);
            this.GroupBox1.TabIndex = 15;
            this.GroupBox1.TabStop = false;
            // 
            // lblProgress
            // 
            this.lblProgress.AutoSize = true;
            this.lblProgress.BackColor = SystemColors.ControlLight;
            this.lblProgress.Font = new Font("宋体", 9F);
            this.lblProgress.Location = new Point(7, 12);
            this.lblProgress.Margin = new Padding(4, 0, 4, 0);
            this.lblProgress.Name = "lblProgress";
            this.lblProgress.Size = new Size(0, 12);
            this.lblProgress.TabIndex = 3;
            // 
            // lblBeg
            // 
            this.lblBeg.AutoSize = true;
            this.lblBeg.Font = new Font("宋体", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(134)));
            this.lblBeg.Location = new Point(18, 22);
            this.lblBeg.Name = "lblBeg";
            this.lblBeg.Size = new Size(162, 12);
            this.lblBeg.TabIndex = 16;
            this.lblBeg.Text = "采集开始日期(双击更改)：";
            // 
            // label5
            // 
            this.label5.AutoSize = true;
            this.label5.Font = new Font("宋体", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(134)));
            this.label5.Location = new Point(308, 22);
            this.label5.Name = "label5";
            this.label5.Size = new Size(90, 12);
            this.label5.TabIndex = 17;
            this.label5.Text = "采集结束日期:";
            // 
            // statusStrip1
            // 
            this.statusStrip1.Items.AddRange(new ToolStripItem[] {
            this.toolStripStatusLabel1,
            this.lblTime,
            this.toolStripStatusLabel3,
            this.toolStripStatusLabel5,
            this.toolStripStatusLabel2});
            this.statusStrip1.Location = new Point(0, 328);
            this.statusStrip1.Name = "statusStrip1";
            this.statusStrip1.Size = new Size(655, 22);
            this.statusStrip1.TabIndex = 18;
            this.statusStrip1.Text = "statusStrip1";
            // 
            // toolStripStatusLabel1
            // 
            this.toolStripStatusLabel1.Name = "toolStripStatusLabel1";
            this.toolStripStatusLabel1.Size = new Size(58, 17);
            this.toolStripStatusLabel1.Text = "CurDate:";
            // 
            // lblTime
            // 
            this.lblTime.Name = "lblTime";
            this.lblTime.Size = new Size(109, 17);
            this.lblTime.Text = "2011-08-22 18:30";
            // 
            // toolStripStatusLabel3
            // 
            this.toolStripStatusLabel3.Name = "toolStripStatusLabel3";
            this.toolStripStatusLabel3.Size = new Size(63, 17);
            this.toolStripStatusLabel3.Text = "Designer:";
            // 
            // toolStripStatusLabel5
            // 
            this.toolStripStatusLabel5.Name = "toolStripStatusLabel5";
            this.toolStripStatusLabel5.Size = new Size(152, 17);
            this.toolStripStatusLabel5.Text = "示例信息科技有限公司";
            // 
            // toolStripStatusLabel2
            // 
            this.toolStripStatusLabel2.Name = "toolStripStatusLabel2";
            this.toolStripStatusLabel2.Size = new Size(118, 17);
            this.toolStripStatusLabel2.Text = "Tel：000 00000000";
            // 
            // tmRun
            // 
            this.tmRun.Enabled = true;
            this.tmRun.Tick += new EventHandler(this.tmRun_Tick);
            // 
            // dtpLastTime
            // 
            this.dtpLastTime.CustomFormat = "yyyy-MM-dd";
            this.dtpLastTime.Enabled = false;
            this.dtpLastTime.Format = DateTimePickerFormat.Custom;
            this.dtpLastTime.Location = new Point(182, 19);
            this.dtpLastTime.Name = "dtpLastTime";
            this.dtpLastTime.Size = new Size(110, 21);
            this.dtpLastTime.TabIndex = 19;
            // 
            // dtpCurrentDate
            // 
            this.dtpCurrentDate.CustomFormat = "yyyy-MM-dd";
            this.dtpCurrentDate.Format = DateTimePickerFormat.Custom;
            this.dtpCurrentDate.Location = new Point(404, 66);
            this.dtpCurrentDate.Name = "dtpCurrentDate";
            this.dtpCurrentDate.Size = new Size(106, 21);
            this.dtpCurrentDate.TabIndex = 20;
            // 
            // label6
            // 
            this.label6.AutoSize = true;
            this.label6.Font = new Font("宋体", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(134)));
            this.label6.Location = new Point(14, 249);
            this.label6.Name = "label6";
            this.label6.Size = new Size(117, 12);
            this.label6.TabIndex = 21;
            this.label6.Text = "LastRunDateTime:";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.label1);
            this.groupBox2.Location = new Point(5, 170);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new Size(651, 61);
            this.groupBox2.TabIndex = 22;
            this.groupBox2.TabStop = false;
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.btnsend);
            this.groupBox3.Controls.Add(this.lblBeg);
            this.groupBox3.Controls.Add(this.dtpLastTime);
            this.groupBox3.Controls.Add(this.label5);
            this.groupBox3.Location = new Point(2, 47);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new Size(651, 54);
            this.groupBox3.TabIndex = 23;
            this.groupBox3.TabStop = false;
            // 
            // groupBox4
            // 
            this.groupBox4.Location = new Point(2, 96);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new Size(651, 73);
            this.groupBox4.TabIndex = 24;
            this.groupBox4.TabStop = false;
            // 
            // lblDateTime
            // 
            this.lblDateTime.AutoSize = true;
            this.lblDateTime.Location = new Point(134, 249);
            this.lblDateTime.Name = "lblDateTime";
            this.lblDateTime.Size = new Size(0, 12);
            this.lblDateTime.TabIndex = 25;
            // 
            // label7
            // 
            this.label7.AutoSize = true;
            this.label7.Font = new Font("宋体", 9F, FontStyle.Bold, GraphicsUnit.Point, ((byte)(134)));
            this.label7.ForeColor = Color.Blue;
            this.label7.Location = new Point(16, 284);
            this.label7.Name = "label7";
            this.label7.Size = new Size(54, 12);
            this.label7.TabIndex = 26;
            this.label7.Text = "Status:";
            // 
            // lblStatus
            // 
            this.lblStatus.AutoSize = true;
            this.lblStatus.ForeColor = Color.Blue;
            this.lblStatus.Location = new Point(78, 284);
            this.lblStatus.Name = "lblStatus";
            this.lblStatus.Size = new Size(0, 12);
            this.lblStatus.TabIndex = 27;
            // 
            // notifyIcon
            // 
            this.notifyIcon.ContextMenuStrip = this.menu;
            this.notifyIcon.Icon = ((Icon)(resources.GetObject("notifyIcon.Icon")));
            this.notifyIcon.Text = "DataCollectionServer";
            this.notifyIcon.DoubleClick += new EventHandler(this.notifyIcon_DoubleClick);
            // 
            // menu
            // 
            this.menu.Font = new Font("宋体", 9F, FontStyle.Regular, GraphicsUnit.Point, ((byte)(134)));
            this.menu.Items.AddRange(new ToolStripItem[] {
            this.menuMax,
            this.menuExit});
            this.menu.Name = "menu";
            this.menu.Size = new Size(95, 48);
            // 
            // menuMax
            // 
            this.menuMax.BackgroundImageLayout = ImageLayout.None;
            this.menuMax.Image = ((Image)(resources.GetObject("menuMax.Image")));
            this.menuMax.Name = "menuMax";
            this.menuMax.Size = new Size(94, 22);
            this.menuMax.Text = "还原";
            this.menuMax.Click += new EventHandler(this.menuMax_Click);
            // 
            // menuExit
            // 
            this.menuExit.Image = ((Image)(resources.GetObject("menuExit.Image")));
            this.menuExit.Name = "menuExit";
            this.menuExit.Size = new Size(94, 22);
            this.menuExit.Text = "退出";
            this.menuExit.Click += new EventHandler(this.menuExit_Click);
            // 
            // tmKjqj
            // 
            this.tmKjqj.Enabled = true;
            this.tmKjqj.Tick += new EventHandler(this.tmKjqj_Tick);
            // 
            // toolStrip1
            // 
            this.toolStrip1.BackColor = SystemColors.Control;
            this.toolStrip1.ImageScalingSize = new Size(28, 28);
            this.toolStrip1.Items.AddRange(new ToolStripItem[] {
            this.btnRegister,
            this.toolStripSeparator2,
            this.btnRegister_DB2,
            this.toolStripSeparator4,
            this.btnKPI,
            this.toolStripSeparator1,
            this.btnClose});
            this.toolStrip1.Location = new Point(0, 0);
            this.toolStrip1.Name = "toolStrip1";
            this.toolStrip1.Size = new Size(655, 35);
            this.toolStrip1.TabIndex = 31;
            // 
            // btnRegister
            // 
            this.btnRegister.Image = ((Image)(resources.GetObject("btnRegister.Image")));
            this.btnRegister.ImageTransparentColor = Color.Magenta;
            this.btnRegister.Name = "btnRegister";
            this.btnRegister.Size = new Size(81, 32);
            this.btnRegister.Text = "注册DA";
            this.btnRegister.Click += new EventHandler(this.btnRegister_Click);
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new Size(6, 35);
            // 
            // btnRegister_DB2
            // 
            this.btnRegister_DB2.Image = ((Image)(resources.GetObject("btnRegister_DB2.Image")));
            this.btnRegister_DB2.ImageTransparentColor = Color.Magenta;
            this.btnRegister_DB2.Name = "btnRegister_DB2";
            this.btnRegister_DB2.Size = new Size(140, 32);
            this.btnRegister_DB2.Text = "设置DMS登陆信息";
            this.btnRegister_DB2.Click += new EventHandler(this.btnRegister_DB2_Click);
            // 
            // toolStripSeparator4
            // 
            this.toolStripSeparator4.Name = "toolStripSeparator4";
            this.toolStripSeparator4.Size = new Size(6, 35);
            // 
            // btnKPI
            // 
            this.btnKPI.Image = ((Image)(resources.GetObject("btnKPI.Image")));
            this.btnKPI.ImageTransparentColor = Color.Magenta;
            this.btnKPI.Name = "btnKPI";
            this.btnKPI.Size = new Size(131, 32);
            this.btnKPI.Text = "当月手动KPI获取";
            this.btnKPI.Visible = false;
            this.btnKPI.Click += new EventHandler(this.btnKPI_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new Size(6, 35);
            this.toolStripSeparator1.Visible = false;
            // 
            // btnClose
            // 
            this.btnClose.Image = ((Image)(resources.GetObject("btnClose.Image")));
            this.btnClose.ImageTransparentColor = Color.Magenta;
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new Size(88, 32);
            this.btnClose.Text = "退出系统";
            this.btnClose.Click += new EventHandler(this.btnClose_Click);
            // 
            // frmDataCollection
            // 
            this.AutoScaleDimensions = new SizeF(6F, 12F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.ClientSize = new Size(655, 350);
            this.Controls.Add(this.toolStrip1);
            this.Controls.Add(this.statusStrip1);
            this.Controls.Add(this.lblStatus);
            this.Controls.Add(this.label7);
            this.Controls.Add(this.lblDateTime);
            this.Controls.Add(this.label6);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.dtpCurrentDate);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.prgbar);
            this.Controls.Add(this.GroupBox1);
            this.Controls.Add(this.lblServerXml);
            this.Controls.Add(this.txtorder);
            this.Controls.Add(this.lblserverTxt);
            this.Controls.Add(this.groupBox3);
            this.Controls.Add(this.groupBox2);
            this.Controls.Add(this.groupBox4);
            this.FormBorderStyle = FormBorderStyle.FixedSingle;
            this.Icon = ((Icon)(resources.GetObject("$this.Icon")));
            this.KeyPreview = true;
            this.MaximizeBox = false;
            this.Name = "frmDataCollection";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "DataCollectionServer(运行周期：04:00~07:00)-V1.0.0.5";
            this.Load += new EventHandler(this.frmDataCollection_Load);
            this.SizeChanged += new EventHandler(this.frmDataCollection_SizeChanged);
            this.FormClosing += new FormClosingEventHandler(this.frmDataCollection_FormClosing);
            this.GroupBox1.ResumeLayout(false);
            this.GroupBox1.PerformLayout();
            this.statusStrip1.ResumeLayout(false);
            this.statusStrip1.PerformLayout();
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.menu.ResumeLayout(false);
            this.toolStrip1.ResumeLayout(false);
            this.toolStrip1.PerformLayout();
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        public frmDataCollection()
        {
            this.InitializeComponent();
        }

        /// <summary>
        /// Decides whether the last login succeeded by reading the server's saved reply as XML. It
        /// counts as success when response/result, trimmed and lower-cased, equals success. Any
        /// other result maps a known response/errorcode to a status message and returns false. A
        /// missing reply file returns false without logging. Malformed XML or a missing node throws
        /// into the catch, which logs the error and also returns false.
        /// </summary>
        private bool LoginSuccess()
        {
            try
            {
                if (!File.Exists(Application.StartupPath + @"\Log\login.ini"))
                {
                    return false;
                }
                string msg;
                XmlDocument xmlDoc = new XmlDocument();
                // Log\login.ini is the reply that SendAction saved for the login post, not the
                // request file of the same name under Analysis.
                xmlDoc.Load(Application.StartupPath + @"\Log\login.ini");
                msg = xmlDoc.SelectSingleNode("response/result").InnerText;
                if (msg.ToLower().Trim() == "success")
                {
                    return true;
                }
                else
                {
                    string errorcode = (xmlDoc.SelectSingleNode("response/errorcode").InnerText == null ? "" : xmlDoc.SelectSingleNode("response/errorcode").InnerText.Trim());
                    // Each recognised code writes a message telling the operator what to correct.
                    // A code not listed here leaves lblStatus holding whatever it showed before.
                    if (errorcode == "-6002")
                    {
                        this.lblStatus.Text = "fail:用户或密码为空,点击【设置DMS信息】按钮重新设置";
                    }
                    if (errorcode == "-6003")
                    {
                        this.lblStatus.Text = "fail:用户不存在,点击【设置DMS信息】按钮重新设置";
                    }
                    if (errorcode == "-6004")
                    {
                        this.lblStatus.Text = "fail:用户不可用,点击【设置DMS信息】按钮重新设置";
                    }
                    if (errorcode == "-6005")
                    {
                        this.lblStatus.Text = "fail:用户密码错误,点击【设置DMS信息】按钮重新设置";
                    }
                    if (errorcode == "-6006")
                    {
                        this.lblStatus.Text = "fail:服务不存在";
                    }
                    if (errorcode == "-6007")
                    {
                        this.lblStatus.Text = "fail:没有验证";
                    }
                    if (errorcode == "-6007")
                    {
                        this.lblStatus.Text = "fail:设置Session出错";
                    }
                    return false;
                }
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("登录对应的ACTION返回值失败", ex.ToString().Trim());
                return false;
            }
        }

        #region btnsend_Click

        /// <summary>
        /// Runs one complete collection pass on the UI thread. tmRun also calls it, with null
        /// sender and arguments. A failing step only clears bflag, so later steps still run on
        /// whatever data the earlier steps left. The percentages passed to Sub_MakeProgress are
        /// fixed labels for each step, not measured work.
        /// </summary>
        private void btnsend_Click(object sender, EventArgs e)
        {
            // Assume success; any step below that reports false clears this again.
            this.bflag = true;

            this.lblStatus.Text = "";
            this.lblProgress.Text = "";
            this.lblDateTime.Text = "";

            // Reset the repair-item bounds so that a run whose TT_BALANCE_ACCOUNTS has no settled
            // rows passes parseable dates to the two-month loop, not values left over from the
            // previous run.
            this.ItemBegDate = "1900-01-01";
            this.ItemEndDate = "1900-01-01";

            // Both ends of the window come from the pickers, not from the fields set in Load.
            // Edits made in the form, and the date UpdateLastRunDate wrote after the last success,
            // therefore take effect here.
            this.CurrentDate = this.dtpCurrentDate.Text;
            this.LastRunDate = this.dtpLastTime.Text;

            // The server date comes back as yyyy-MM-dd (style 120), so an ordinary string
            // comparison orders it correctly against the picker text. For example, a picker set
            // one day past the server date compares greater and stops the run.
            string strDate = DbHelperSQL.GetSingle("select convert(char(10),getdate(),120)", PublicClass.ConnectString).ToString().Trim();
            if (this.CurrentDate.Trim().CompareTo(strDate) > 0)
            {
                // The run ends here with no data step done, and the stored last-run date is not
                // touched.
                MessageBox.Show("当前日期不能大于【" + strDate + "】", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                this.dtpCurrentDate.Focus();
            }
            else
            {
                // Without this parameter row nothing is collected. bflag stays true, but
                // UpdateLastRunDate is never reached, so the date does not move.
                DataSet ds = DbHelperSQL.Query("select fcsvalue from tb_ywcs with(nolock) where fcsmc='维修站编号'", PublicClass.ConnectString);
                if (ds.Tables[0].Rows.Count == 0)
                {
                    MessageBox.Show("网点编号未设置！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                }
                else
                {
                    // Kept in a field because three later steps gate on its prefix.
                    this.str_wxzbh = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();

                    // Each progress call repaints at once, because every step here runs on the UI
                    // thread and blocks normal painting.
                    this.Sub_MakeProgress(0, "GET", "");

                    //临时表
                    this.Sub_MakeProgress(1, "GET", "创建车主车辆资料临时表");
                    // Drop and recreate each staging table from its section in Sys\DataDefine.dat.
                    // Every run therefore starts with empty tables, which the chunked loads below
                    // append to.
                    if (this.CreateDataTable("TT_VEHICLE_OWNER") == false)
                    {
                        this.bflag = false;
                    }

                    this.Sub_MakeProgress(2, "GET", "创建维修业务临时表");
                    // This call also recreates TT_BALANCE_ACCOUNTSTMP with the same columns, which
                    // the temporary-repair and unsettled-order steps fill.
                    if (this.CreateDataTable("TT_BALANCE_ACCOUNTS") == false)
                    {
                        this.bflag = false;
                    }

                    this.Sub_MakeProgress(3, "GET", "创建维修配件临时表");
                    if (this.CreateDataTable("TT_REPAIR_PARTS") == false)
                    {
                        this.bflag = false;
                    }

                    this.Sub_MakeProgress(4, "GET", "创建维修项目临时表");
                    if (this.CreateDataTable("TT_REPAIR_ITEM_COUNT") == false)
                    {
                        this.bflag = false;
                    }

                    this.Sub_MakeProgress(5, "GET", "创建结算明细表");
                    if (this.CreateDataTable("TT_RO_BALNACED_ACCOUNTS") == false)
                    {
                        this.bflag = false;
                    }

                    this.Sub_MakeProgress(6, "GET", "创建产值信息表");
                    if (this.CreateDataTable("TT_PRODUCTIVE_VALUE") == false)
                    {
                        this.bflag = false;
                    }

                    this.Sub_MakeProgress(7, "GET", "创建跟踪信息表");
                    if (this.CreateDataTable("TT_TRACING_TASK") == false)
                    {
                        this.bflag = false;
                    }

                    //初始化登录
                    this.Sub_MakeProgress(15, "GET", "初始化登录");
                    // The login is a three-file chain, and each step reads the file the previous
                    // one wrote. ReadLogin writes Analysis\login.ini as a request, SendAction
                    // posts it and saves the reply as Log\login.ini, and LoginSuccess parses that
                    // reply.
                    this.ReadLogin();
                    if (this.SendAction("login.ini") == false)
                    {
                        this.bflag = false;
                        this.lblStatus.Text = "fail";
                        this.Sub_MakeProgress(0, "GET", "初始化登录");
                    }
                    else
                    {
                        //如果登录失败则不采集后面的数据
                        if (this.LoginSuccess() == false)
                        {
                            // A rejected login ends the run before any data request. The message
                            // that LoginSuccess put in lblStatus stays visible.
                            this.bflag = false;
                            this.Sub_MakeProgress(0, "GET", "初始化登录");
                        }
                        else
                        {
                            // BrandSeriesModel_Para.txt is sent once. Its single saved reply then
                            // feeds three loads, each picking a different XML table name out of
                            // the same file.
                            this.Sub_MakeProgress(16, "GET", "获取车辆基础信息指令");
                            if (this.SendAction("BrandSeriesModel_Para.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(17, "GET", "获取品牌信息");
                            if (this.InsertDataTableXml("BrandSeriesModel_Para.txt", "tm_brand") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(18, "GET", "获取车型信息");
                            if (this.InsertDataTableXml("BrandSeriesModel_Para.txt", "tm_model") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(19, "GET", "获取车系信息");
                            if (this.InsertDataTableXml("BrandSeriesModel_Para.txt", "tm_series") == false)
                            {
                                this.bflag = false;
                            }

                            // Each lookup below follows the same pattern: send a request file,
                            // then load the matching XML table from the saved reply into its tm_
                            // staging table, which the loader truncates first.
                            this.Sub_MakeProgress(20, "GET", "获取职工信息指令");
                            if (this.SendAction("Employee_Query.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(21, "GET", "获取职工信息");
                            if (this.InsertDataTableXml("Employee_Query.txt", "tm_employee") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(22, "GET", "获取职务信息指令");
                            if (this.SendAction("Duty_Query.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(23, "GET", "获取职务信息");
                            if (this.InsertDataTableXml("Duty_Query.txt", "tm_duty_position") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(24, "GET", "获取部门信息指令");
                            if (this.SendAction("Dpt_Query.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(25, "GET", "获取部门信息");
                            if (this.InsertDataTableXml("Dpt_Query.txt", "tm_asc_dept") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(26, "GET", "获取修理类型信息指令");
                            if (this.SendAction("Repair_Type_Query.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(27, "GET", "获取修理类型信息");
                            if (this.InsertDataTableXml("Repair_Type_Query.txt", "tm_repair_type") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(30, "GET", "获取仓库信息指令");
                            if (this.SendAction("Storage_Query.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(31, "GET", "获取仓库信息");
                            if (this.InsertDataTableXml("Storage_Query.txt", "tm_storage") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(32, "GET", "获取预约类别信息指令");
                            if (this.SendAction("Booking_Type_Query.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(33, "GET", "获取预约类别信息");
                            if (this.InsertDataTableXml("Booking_Type_Query.txt", "tm_booking_type") == false)
                            {
                                this.bflag = false;
                            }


                            // Must follow every tm_ load, because it copies from those tables into
                            // the local master tables. It also chooses BOOKING_TYPE from the
                            // freshly loaded booking types, which the booking pull uses later.
                            this.Sub_MakeProgress(40, "GET", "正在提交基础信息");
                            if (this.UpdateBaseData() == false)
                            {
                                this.bflag = false;
                            }

                            //使用临时表，待所有数据全部更新完成后才整体插入真表

                            int Day_Flag;
                            int Month_flag;
                            string dd;

                            // Day_Flag is the chunk size in months for the loops below: 1 here, 2
                            // for repair items. Month_flag keeps a loop running until the advanced
                            // chunk start reaches the end date.
                            Day_Flag = 1;
                            Month_flag = 1;

                            //1个月1个月的采集
                            string dayBeg = Convert.ToDateTime(this.LastRunDate).Date.ToString("yyyy-MM-dd");
                            string dayEnd = Convert.ToDateTime(this.CurrentDate).Date.ToString("yyyy-MM-dd");

                            this.Sub_MakeProgress(41, "GET", "重置KPI信息指令");

                            //--KPI
                            while (Month_flag == 1)
                            {
                                // KPI loop. Each pass moves dayBeg one month ahead, then requests
                                // the KPI and parts reports for the month the pass began in.
                                // Example: start on day 10 of month 1, end on day 20 of month 3.
                                // Passes one and two request months 1 and 2. Pass three lands in
                                // month 4, past the end, so it requests the month before the end
                                // month (month 2) again, then month 3.
                                dayBeg = Convert.ToDateTime(dayBeg).AddMonths(Day_Flag).Date.ToString("yyyy-MM-dd");

                                if ((string.Compare(dayBeg, dayEnd) >= 0))
                                {
                                    // Last pass: the month before the end month and the month of
                                    // the final chunk are both requested, so the end of the window
                                    // is reported for both months.
                                    Month_flag = 0;
                                    //上个月
                                    if (this.ReSetAction("KPI.txt", Convert.ToDateTime(dayEnd).AddMonths(-1).Date.ToString("yyyy").Trim(), Convert.ToDateTime(dayEnd).AddMonths(-1).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("KPI.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    // The year and month here go to the stored procedure that
                                    // InsertDataTableXml_Date runs after each inserted report row,
                                    // not into the insert itself. Each call truncates the report
                                    // table first, so the procedure only ever sees the month just
                                    // loaded.
                                    if (this.InsertDataTableXml_Date("KPI.txt", "TM_ASC_NEW_MONTHLY_REPORT", Convert.ToDateTime(dayEnd).AddMonths(-1).Date.Year.ToString().Trim(), Convert.ToDateTime(dayEnd).AddMonths(-1).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }

                                    // Same three steps for the parts period report, whose rows
                                    // trigger P_KPI_PJ instead of P_KPI_FWL.
                                    if (this.ReSetAction("KPI_PJ.txt", Convert.ToDateTime(dayEnd).AddMonths(-1).Date.Year.ToString().Trim(), Convert.ToDateTime(dayEnd).AddMonths(-1).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("KPI_PJ.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTableXml_Date("KPI_PJ.txt", "TT_PART_PERIOD_REPORT", Convert.ToDateTime(dayEnd).AddMonths(-1).Date.Year.ToString().Trim(), Convert.ToDateTime(dayEnd).AddMonths(-1).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }

                                    //当月
                                    if (this.ReSetAction("KPI.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Year.ToString().Trim(), Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("KPI.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTableXml_Date("KPI.txt", "TM_ASC_NEW_MONTHLY_REPORT", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Year.ToString().Trim(), Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }

                                    if (this.ReSetAction("KPI_PJ.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Year.ToString().Trim(), Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("KPI_PJ.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTableXml_Date("KPI_PJ.txt", "TT_PART_PERIOD_REPORT", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Year.ToString().Trim(), Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                                else
                                {
                                    //当月
                                    if (this.ReSetAction("KPI.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Year.ToString().Trim(), Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("KPI.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTableXml_Date("KPI.txt", "TM_ASC_NEW_MONTHLY_REPORT", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Year.ToString().Trim(), Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }

                                    if (this.ReSetAction("KPI_PJ.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Year.ToString().Trim(), Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("KPI_PJ.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTableXml_Date("KPI_PJ.txt", "TT_PART_PERIOD_REPORT", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Year.ToString().Trim(), Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.Month.ToString().Trim()) == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                            }
                            // Only station numbers beginning with 21 run the KPI_DZJ request and
                            // the P_KPI_DZJ procedure below.
                            if (this.str_wxzbh.StartsWith("21"))
                            {
                                this.Sub_MakeProgress(42, "GET", "重置呆滞件信息指令");

                                // Builds day 1 of the server's current month, then moves six
                                // months back with DATEADD. For example, a server date in month 8
                                // gives day 1 of month 2. That one date fills both stock-date keys
                                // in KPI_DZJ.txt.
                                dd = DbHelperSQL.GetSingle("select convert(char(7),getdate(),120)", PublicClass.ConnectString).ToString().Trim();
                                dd += "-01";
                                dd = DbHelperSQL.GetSingle("SELECT CONVERT(CHAR(10),DATEADD(month,-6,'" + dd.ToString().Trim() + "'),120)", PublicClass.ConnectString).ToString().Trim();

                                if (this.ReSetAction("KPI_DZJ.txt", dd.ToString().Trim(), "") == false)
                                {
                                    this.bflag = false;
                                }
                                this.Sub_MakeProgress(43, "GET", "获取呆滞件信息指令");
                                if (this.SendAction("KPI_DZJ.txt") == false)
                                {
                                    this.bflag = false;
                                }
                                this.Sub_MakeProgress(44, "GET", "获取呆滞件信息");
                                // The year and month arguments have no effect for TM_PART_STOCK,
                                // because its rows run no per-row procedure. P_KPI_DZJ is called
                                // once below instead.
                                if (this.InsertDataTableXml_Date("KPI_DZJ.txt", "TM_PART_STOCK", "2012", "01") == false)
                                {
                                    this.bflag = false;
                                }

                                // A fresh parameter array for this call. The fixed year and month
                                // are passed exactly as written.
                                IDataParameter[] parameters = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                                parameters[0].Value = 2012;
                                parameters[1].Value = 1;

                                // RunProcedure reads the static connectionString rather than
                                // taking a connection argument, so it is set before every
                                // procedure call.
                                DbHelperSQL.connectionString = PublicClass.ConnectString;
                                int result = 0;
                                DbHelperSQL.RunProcedure("P_KPI_DZJ", parameters, ref result);
                            }

                            //Discount.txt 优惠率
                            this.Sub_MakeProgress(45, "GET", "重置优惠率信息指令");
                            // The dateless overload fills Discount.txt with LastRunDate and
                            // CurrentDate, so the whole window is fetched in a single request.
                            if (this.ReSetAction("Discount.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(46, "GET", "获取优惠率信息指令");
                            if (this.SendAction("Discount.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(47, "GET", "获取优惠率信息");
                            if (this.InsertDataTableXml("Discount.txt", "QueryDiscountDB") == false)
                            {
                                this.bflag = false;
                            }

                            //repairWjs.txt          //获取未结账业务
                            //car.txt                //获取车辆信息
                            this.Sub_MakeProgress(48, "GET", "重置当前未结算工单信息指令");
                            // Only rewrites repairWjs.txt to run from a fixed early date to
                            // CurrentDate. The file is actually sent later, at the 61 percent
                            // step, after the temporary repair chunks have been loaded.
                            if (this.ReSetAction("repairWjs.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(49, "GET", "获取车辆信息指令");
                            // Vehicle records are requested in one call over the whole window,
                            // then loaded as fixed-width text into TT_VEHICLE_OWNER.
                            if (this.ReSetAction("car.txt") == false)
                            {
                                this.bflag = false;
                            }

                            if (this.SendAction("car.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(50, "GET", "获取车辆信息");
                            if (this.InsertDataTable("car.txt", "TT_VEHICLE_OWNER") == false)
                            {
                                this.bflag = false;
                            }

                            //--获取维修业务(临时)
                            Month_flag = 1;
                            // Temporary repair loop with one-month chunks. Each InsertDataTable
                            // call for repairTMP.txt moves its rows into TT_BALANCE_ACCOUNTSTMP
                            // and empties TT_BALANCE_ACCOUNTS, so the later repair.txt loop starts
                            // with an empty table.
                            Day_Flag = 1;
                            dayBeg = Convert.ToDateTime(this.LastRunDate).Date.ToString("yyyy-MM-dd");
                            dayEnd = Convert.ToDateTime(this.CurrentDate).Date.ToString("yyyy-MM-dd");

                            this.Sub_MakeProgress(55, "GET", "获取维修业务(临时)信息");

                            while (Month_flag == 1)
                            {
                                // Advance to the next chunk start; the chunk being requested
                                // begins one Day_Flag step before this new value.
                                dayBeg = Convert.ToDateTime(dayBeg).AddMonths(Day_Flag).Date.ToString("yyyy-MM-dd");
                                if ((string.Compare(dayBeg, dayEnd) >= 0))
                                {
                                    Month_flag = 0;

                                    // Final chunk: from this pass's start up to and including the
                                    // window end.
                                    if (this.ReSetAction("repairTMP.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), dayEnd) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("repairTMP.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTable("repairTMP.txt", "TT_BALANCE_ACCOUNTS") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                                else
                                {
                                    // An inner chunk ends the day before the next start. For
                                    // example, a start on day 10 of month 1 gives day 10 of month
                                    // 1 to day 9 of month 2, so consecutive chunks neither overlap
                                    // nor leave gaps.
                                    if (this.ReSetAction("repairTMP.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), Convert.ToDateTime(dayBeg).AddDays(-1).Date.ToString("yyyy-MM-dd")) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("repairTMP.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTable("repairTMP.txt", "TT_BALANCE_ACCOUNTS") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                            }
                            this.Sub_MakeProgress(56, "GET", "重置维修业务(临时)信息指令");
                            // Puts repairTMP.txt back to the full LastRunDate to CurrentDate range
                            // once the chunked requests are done.
                            if (this.ReSetAction("repairTMP.txt") == false)
                            {
                                this.bflag = false;
                            }

                            //--获取结算明细（临时）
                            Month_flag = 1;
                            // Day_Flag is still 1 and dayEnd is unchanged from the loop above, so
                            // this and the following loops also use one-month chunks ending at
                            // CurrentDate.
                            dayBeg = Convert.ToDateTime(this.LastRunDate).Date.ToString("yyyy-MM-dd");

                            this.Sub_MakeProgress(57, "GET", "获取维修业务(临时)信息");

                            while (Month_flag == 1)
                            {
                                dayBeg = Convert.ToDateTime(dayBeg).AddMonths(Day_Flag).Date.ToString("yyyy-MM-dd");
                                if ((string.Compare(dayBeg, dayEnd) >= 0))
                                {
                                    Month_flag = 0;

                                    if (this.ReSetAction("balancequery.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), dayEnd) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("balancequery.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    // Settlement details accumulate chunk by chunk in
                                    // TT_RO_BALNACED_ACCOUNTS, which was recreated empty at the
                                    // start of the run.
                                    if (this.InsertDataTable("balancequery.txt", "TT_RO_BALNACED_ACCOUNTS") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                                else
                                {
                                    if (this.ReSetAction("balancequery.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), Convert.ToDateTime(dayBeg).AddDays(-1).Date.ToString("yyyy-MM-dd")) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("balancequery.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTable("balancequery.txt", "TT_RO_BALNACED_ACCOUNTS") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                            }
                            this.Sub_MakeProgress(58, "GET", "重置结算明细（临时）信息指令");
                            if (this.ReSetAction("balancequery.txt") == false)
                            {
                                this.bflag = false;
                            }

                            //--产值信息
                            Month_flag = 1;
                            // Production values collect chunk by chunk in TT_PRODUCTIVE_VALUE;
                            // InsertData later sums them per ro_no.
                            dayBeg = Convert.ToDateTime(this.LastRunDate).Date.ToString("yyyy-MM-dd");

                            this.Sub_MakeProgress(59, "GET", "获取产值信息");

                            while (Month_flag == 1)
                            {
                                dayBeg = Convert.ToDateTime(dayBeg).AddMonths(Day_Flag).Date.ToString("yyyy-MM-dd");
                                if ((string.Compare(dayBeg, dayEnd) >= 0))
                                {
                                    Month_flag = 0;

                                    if (this.ReSetAction("feequery.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), dayEnd) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("feequery.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTable("feequery.txt", "TT_PRODUCTIVE_VALUE") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                                else
                                {
                                    if (this.ReSetAction("feequery.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), Convert.ToDateTime(dayBeg).AddDays(-1).Date.ToString("yyyy-MM-dd")) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("feequery.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTable("feequery.txt", "TT_PRODUCTIVE_VALUE") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                            }
                            this.Sub_MakeProgress(60, "GET", "重置获取产值信息指令");
                            if (this.ReSetAction("feequery.txt") == false)
                            {
                                this.bflag = false;
                            }

                            this.Sub_MakeProgress(61, "GET", "发送未结算业务信息指令");
                            // Posts repairWjs.txt as it was rewritten at the 48 percent step. The
                            // XML loader then replaces tb_wts and adds these unsettled orders to
                            // TT_BALANCE_ACCOUNTSTMP.
                            if (this.SendAction("repairWjs.txt") == false)
                            {
                                this.bflag = false;
                            }
                            this.Sub_MakeProgress(62, "GET", "获取未结算业务信息");
                            if (this.InsertDataTableXml_WJS("repairWjs.txt", "TT_BALANCE_ACCOUNTSTMP") == false)
                            {
                                this.bflag = false;
                            }
                            //--维修业务信息
                            Month_flag = 1;
                            // Settled repair orders load into TT_BALANCE_ACCOUNTS, which the
                            // temporary loop left empty. GetItemDate and InsertData read this
                            // table afterwards.
                            dayBeg = Convert.ToDateTime(this.LastRunDate).Date.ToString("yyyy-MM-dd");

                            this.Sub_MakeProgress(65, "GET", "获取维修业务信息");

                            while (Month_flag == 1)
                            {
                                dayBeg = Convert.ToDateTime(dayBeg).AddMonths(Day_Flag).Date.ToString("yyyy-MM-dd");
                                if ((string.Compare(dayBeg, dayEnd) >= 0))
                                {
                                    Month_flag = 0;

                                    if (this.ReSetAction("repair.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), dayEnd) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("repair.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTable("repair.txt", "TT_BALANCE_ACCOUNTS") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                                else
                                {
                                    if (this.ReSetAction("repair.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), Convert.ToDateTime(dayBeg).AddDays(-1).Date.ToString("yyyy-MM-dd")) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("repair.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTable("repair.txt", "TT_BALANCE_ACCOUNTS") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                            }

                            this.Sub_MakeProgress(70, "GET", "重置维修业务信息指令");
                            if (this.ReSetAction("repair.txt") == false)
                            {
                                this.bflag = false;
                            }

                            //--获得跟踪信息 
                            Month_flag = 1;
                            // Tracking pull, gated on the station number. For each chunk it works
                            // out one calendar month. It skips that month when KPI_HF already
                            // holds a row with fzxbz='T' for it.
                            dayBeg = Convert.ToDateTime(this.LastRunDate).Date.ToString("yyyy-MM-dd");

                            this.Sub_MakeProgress(71, "GET", "获得跟踪信息");

                            if (this.str_wxzbh.StartsWith("21"))
                            {
                                while (Month_flag == 1)
                                {
                                    dayBeg = Convert.ToDateTime(dayBeg).AddMonths(Day_Flag).Date.ToString("yyyy-MM-dd");
                                    if ((string.Compare(dayBeg, dayEnd) >= 0))
                                    {
                                        Month_flag = 0;
                                        // Final pass uses the end date's month. After the one-day
                                        // step back below, the month chosen is the one before the
                                        // end month.
                                        dd = DbHelperSQL.GetSingle("select convert(char(7),'" + dayEnd + "',120)", PublicClass.ConnectString).ToString().Trim();
                                    }
                                    else
                                    {
                                        // Inner pass: dayBeg has already moved a month ahead, so
                                        // stepping back one day from day 1 of its month lands in
                                        // the month this chunk began.
                                        dd = DbHelperSQL.GetSingle("select convert(char(7),'" + dayBeg + "',120)", PublicClass.ConnectString).ToString().Trim();
                                    }

                                    dd += "-01";
                                    // Example: dd is day 1 of month 4. DATEADD one day back gives
                                    // the last day of month 3, so yearstr and monthstr name month
                                    // 3.
                                    string yearstr = DbHelperSQL.GetSingle("select year(DATEADD(day,-1,'" + dd + "'))", PublicClass.ConnectString).ToString().Trim();
                                    string monthstr = DbHelperSQL.GetSingle("select month(DATEADD(day,-1,'" + dd + "'))", PublicClass.ConnectString).ToString().Trim();

                                    // The year and month are numbers from SQL Server, concatenated
                                    // straight into the query text.
                                    string sqlStr = "select * from [KPI_HF] with(nolock) where fyear=" + yearstr + " and fmonth=" + monthstr + " and fzxbz='T'";
                                    DataSet ds1 = DbHelperSQL.Query(sqlStr, PublicClass.ConnectString);

                                    if (ds1.Tables[0].Rows.Count == 0)
                                    {
                                        // The tracking staging table is emptied for each month, so
                                        // P_KPI_Track below sees only that month's tasks.
                                        DbHelperSQL.ExecuteSql("truncate table TT_TRACING_TASK", PublicClass.ConnectString);
                                        // strStart becomes day 1 of the target month and dd its
                                        // last day, so the request covers exactly one calendar
                                        // month, for example day 1 to day 31 of month 3.
                                        string strStart = DbHelperSQL.GetSingle("SELECT CONVERT(CHAR(10),DATEADD(month,-1,'" + dd.ToString().Trim() + "'),120)", PublicClass.ConnectString).ToString().Trim();
                                        dd = DbHelperSQL.GetSingle("SELECT CONVERT(CHAR(10),DATEADD(day,-1,'" + dd.ToString().Trim() + "'),120)", PublicClass.ConnectString).ToString().Trim();

                                        if (this.ReSetAction("tracetask.txt", strStart, dd) == false)
                                        {
                                            this.bflag = false;
                                        }
                                        if (this.SendAction("tracetask.txt") == false)
                                        {
                                            this.bflag = false;
                                        }
                                        if (this.InsertDataTable("tracetask.txt", "TT_TRACING_TASK") == false)
                                        {
                                            this.bflag = false;
                                        }

                                        this.Sub_MakeProgress(72, "GET", "获得跟踪信息");

                                        IDataParameter[] parameters1 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                                        // Convert.ToInt16 accepts these strings because SQL Server
                                        // returned them as plain integers such as 3, with no
                                        // leading zero.
                                        parameters1[0].Value = Convert.ToInt16(yearstr);
                                        parameters1[1].Value = Convert.ToInt16(monthstr);

                                        DbHelperSQL.connectionString = PublicClass.ConnectString;
                                        int result = 0;
                                        // Runs once for each month that passed the KPI_HF check,
                                        // after that month's tasks have been loaded.
                                        DbHelperSQL.RunProcedure("P_KPI_Track", parameters1, ref result);
                                    }
                                }
                            }

                            //--获取维修配件信息
                            Month_flag = 1;
                            // Repair parts load chunk by chunk into TT_REPAIR_PARTS, which was
                            // recreated empty at the start of the run.
                            dayBeg = Convert.ToDateTime(this.LastRunDate).Date.ToString("yyyy-MM-dd");

                            this.Sub_MakeProgress(73, "GET", "获取维修配件信息");

                            while (Month_flag == 1)
                            {
                                dayBeg = Convert.ToDateTime(dayBeg).AddMonths(Day_Flag).Date.ToString("yyyy-MM-dd");
                                if ((string.Compare(dayBeg, dayEnd) >= 0))
                                {
                                    Month_flag = 0;

                                    if (this.ReSetAction("part.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), dayEnd) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("part.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTable("part.txt", "TT_REPAIR_PARTS") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                                else
                                {
                                    if (this.ReSetAction("part.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), Convert.ToDateTime(dayBeg).AddDays(-1).Date.ToString("yyyy-MM-dd")) == false)
                                    {
                                        this.bflag = false;
                                    }

                                    if (this.SendAction("part.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTable("part.txt", "TT_REPAIR_PARTS") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                            }
                            this.Sub_MakeProgress(75, "GET", "重置维修配件信息指令");
                            if (this.ReSetAction("part.txt") == false)
                            {
                                this.bflag = false;
                            }

                            // Booking pull. It uses the same month selection as the tracking pull
                            // but checks KPI_YY instead, and ReSetAction also writes BOOKING_TYPE
                            // into its request.
                            if (this.str_wxzbh.StartsWith("21"))
                            {
                                //--获得预约信息
                                Month_flag = 1;
                                dayBeg = Convert.ToDateTime(this.LastRunDate).Date.ToString("yyyy-MM-dd");

                                this.Sub_MakeProgress(76, "GET", "获得预约信息");
                                while (Month_flag == 1)
                                {
                                    dayBeg = Convert.ToDateTime(dayBeg).AddMonths(Day_Flag).Date.ToString("yyyy-MM-dd");
                                    if ((string.Compare(dayBeg, dayEnd) >= 0))
                                    {
                                        Month_flag = 0;
                                        dd = DbHelperSQL.GetSingle("select convert(char(7),'" + dayEnd + "',120)", PublicClass.ConnectString).ToString().Trim();
                                    }
                                    else
                                    {
                                        dd = DbHelperSQL.GetSingle("select convert(char(7),'" + dayBeg + "',120)", PublicClass.ConnectString).ToString().Trim();
                                    }

                                    dd += "-01";

                                    string yearstr = DbHelperSQL.GetSingle("select year(DATEADD(day,-1,'" + dd + "'))", PublicClass.ConnectString).ToString().Trim();
                                    string monthstr = DbHelperSQL.GetSingle("select month(DATEADD(day,-1,'" + dd + "'))", PublicClass.ConnectString).ToString().Trim();

                                    string sqlStr = "select * from [KPI_YY] with(nolock) where fyear=" + yearstr + " and fmonth=" + monthstr + " and fzxbz='T'";
                                    DataSet ds1 = DbHelperSQL.Query(sqlStr, PublicClass.ConnectString);

                                    if (ds1.Tables[0].Rows.Count == 0)
                                    {
                                        string strStart = DbHelperSQL.GetSingle("SELECT CONVERT(CHAR(10),DATEADD(month,-1,'" + dd.ToString().Trim() + "'),120)", PublicClass.ConnectString).ToString().Trim();
                                        dd = DbHelperSQL.GetSingle("SELECT CONVERT(CHAR(10),DATEADD(day,-1,'" + dd.ToString().Trim() + "'),120)", PublicClass.ConnectString).ToString().Trim();

                                        if (this.ReSetAction("KPI_YY.txt", strStart, dd) == false)
                                        {
                                            this.bflag = false;
                                        }
                                        if (this.SendAction("KPI_YY.txt") == false)
                                        {
                                            this.bflag = false;
                                        }
                                        // Loaded through the XML path, which truncates
                                        // TT_BOOKING_ORDER for each month before P_KPI_YY runs on
                                        // it.
                                        if (this.InsertDataTableXml("KPI_YY.txt", "TT_BOOKING_ORDER") == false)
                                        {
                                            this.bflag = false;
                                        }

                                        this.Sub_MakeProgress(77, "GET", "获得预约信息");

                                        IDataParameter[] parameters1 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                                        parameters1[0].Value = Convert.ToInt16(yearstr);
                                        parameters1[1].Value = Convert.ToInt16(monthstr);

                                        DbHelperSQL.connectionString = PublicClass.ConnectString;
                                        int result = 0;
                                        DbHelperSQL.RunProcedure("P_KPI_YY", parameters1, ref result);
                                    }
                                }
                            }
                            //--修理项目
                            this.Sub_MakeProgress(85, "GET", "重置修理项目信息指令");
                            // Must run after the repair.txt loop, because it reads the settled
                            // rows in TT_BALANCE_ACCOUNTS to set the bounds of the item pull.
                            this.GetItemDate();
                            Month_flag = 1;
                            // Repair items use two-month chunks from ItemBegDate to ItemEndDate.
                            // When no settled rows exist, both ends are the same fixed early date
                            // and the loop makes a single pass covering that one day.
                            Day_Flag = 2;
                            dayBeg = Convert.ToDateTime(this.ItemBegDate).Date.ToString("yyyy-MM-dd");
                            dayEnd = Convert.ToDateTime(this.ItemEndDate).Date.ToString("yyyy-MM-dd");

                            this.Sub_MakeProgress(90, "GET", "获得修理项目信息");

                            while (Month_flag == 1)
                            {
                                dayBeg = Convert.ToDateTime(dayBeg).AddMonths(Day_Flag).Date.ToString("yyyy-MM-dd");
                                if ((string.Compare(dayBeg, dayEnd) >= 0))
                                {
                                    Month_flag = 0;

                                    if (this.ReSetAction("repairitem.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), dayEnd) == false)
                                    {
                                        this.bflag = false;
                                    }

                                    if (this.SendAction("repairitem.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTable("repairitem.txt", "TT_REPAIR_ITEM_COUNT") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                                else
                                {
                                    if (this.ReSetAction("repairitem.txt", Convert.ToDateTime(dayBeg).AddMonths(-Day_Flag).Date.ToString("yyyy-MM-dd"), Convert.ToDateTime(dayBeg).AddDays(-1).Date.ToString("yyyy-MM-dd")) == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.SendAction("repairitem.txt") == false)
                                    {
                                        this.bflag = false;
                                    }
                                    if (this.InsertDataTable("repairitem.txt", "TT_REPAIR_ITEM_COUNT") == false)
                                    {
                                        this.bflag = false;
                                    }
                                }
                            }
                            // Resets repairitem.txt to the ItemBegDate to ItemEndDate range.
                            if (this.ReSetAction("repairitem.txt") == false)
                            {
                                this.bflag = false;
                            }

                            //替换真表数据
                            this.Sub_MakeProgress(95, "GET", "正在提交车辆及维修信息");
                            // Merges all staging data into the business tables in one transaction.
                            // This also removes repair items that match no loaded settlement.
                            if (this.InsertData() == false)
                            {
                                this.bflag = false;
                            }

                            // Only a run with no failed step moves the last-run date; otherwise
                            // the next run repeats the same window.
                            if (this.bflag == true)
                            {
                                this.Sub_MakeProgress(98, "GET", "正在更新最后执行时间");
                                this.UpdateLastRunDate();
                            }

                            // The 100 percent message is replaced at once by the reset call, so
                            // the outcome is reported only through lblStatus.
                            this.Sub_MakeProgress(100, "GET", "success");
                            this.Sub_MakeProgress(0, "", "");
                            this.lblProgress.Text = "";

                            if (this.bflag == true)
                            {
                                this.lblStatus.Text = "success";
                                this.dtpLastTime.Enabled = false;
                            }
                            else
                            {
                                this.lblStatus.Text = "fail";
                            }
                        }
                    }
                }
            }
        }
        #endregion

        #region 获得登录账号密码

        /// <summary>
        /// Builds Analysis\login.ini as the login request. Username and password lines already in
        /// that file seed tb_ywcs only when both stored DMS values are blank, so once the database
        /// holds credentials they take precedence. The stored values are then URL-encoded as GBK
        /// and written with the station number, replacing the whole file in gb2312.
        /// </summary>
        private void ReadLogin()
        {
            StringBuilder strDatas = new StringBuilder();
            string user = "";
            string pwd = "";
            if (File.Exists(Application.StartupPath + @"\Analysis\login.ini"))
            {
                StreamReader sr = new StreamReader(Application.StartupPath + @"\Analysis\login.ini", Encoding.GetEncoding("utf-8"));
                string line = "";
                line = sr.ReadLine();
                while (line != null)
                {
                    // Lines are key=value with a case-insensitive key. On later runs this file
                    // holds the request written below, so only its username and password lines
                    // match here.
                    string[] tmpstr = line.Split('=');
                    if (tmpstr[0].ToLower().Trim() == "username")
                    {
                        user = tmpstr[1].Trim();
                    }
                    if (tmpstr[0].ToLower().Trim() == "password")
                    {
                        pwd = tmpstr[1].Trim();
                    }
                    line = sr.ReadLine();
                }
                sr.Dispose();
            }

            string sql = "";
            sql = "select count(*) from tb_ywcs where fcsmc='DMS用户名' \r\n";
            // If the user-name row is missing, any password row is deleted before both are
            // inserted blank, so each key ends up with exactly one row.
            if (Convert.ToInt32(DbHelperSQL.GetSingle(sql, PublicClass.ConnectString)) == 0)
            {
                sql = "delete from tb_ywcs where fcsmc='DMS密码' \r\n";
                sql += "insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('DMS','DMS用户名','','') \r\n";
                sql += "insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm) values('DMS','DMS密码','','') \r\n";
                DbHelperSQL.ExecuteSql(sql, PublicClass.ConnectString);
            }
            sql = "select fcsvalue from tb_ywcs where fcsmc='DMS用户名' \r\n";
            string suser = Convert.ToString(DbHelperSQL.GetSingle(sql, PublicClass.ConnectString));
            sql = "select fcsvalue from tb_ywcs where fcsmc='DMS密码' \r\n";
            string spwd = Convert.ToString(DbHelperSQL.GetSingle(sql, PublicClass.ConnectString));
            // Seeds from the file only when both stored values are empty; a row that has only one
            // of the two values set is left as it is.
            if (string.IsNullOrEmpty(suser.Trim()) && string.IsNullOrEmpty(spwd.Trim()))
            {
                // Single quotes are doubled so that the values from the file stay inside the SQL
                // string literal.
                sql = "update tb_ywcs set fcsvalue='" + user.Replace("'", "''") + "' where fcsmc='DMS用户名' \r\n";
                sql += "update tb_ywcs set fcsvalue='" + pwd.Replace("'", "''") + "' where fcsmc='DMS密码' \r\n";
                DbHelperSQL.ExecuteSql(sql, PublicClass.ConnectString);
            }

            sql = "select fcsvalue from tb_ywcs where fcsmc='DMS用户名' \r\n";
            string dmsUser = Convert.ToString(DbHelperSQL.GetSingle(sql, PublicClass.ConnectString)).Trim();
            sql = "select fcsvalue from tb_ywcs where fcsmc='DMS密码' \r\n";
            string dmsPwd = Convert.ToString(DbHelperSQL.GetSingle(sql, PublicClass.ConnectString)).Trim();

            sql = "select fcsvalue from tb_ywcs where fcsmc='维修站编号' \r\n";
            string dmsFactoryId = Convert.ToString(DbHelperSQL.GetSingle(sql, PublicClass.ConnectString)).Trim();

            // The first line must be action=...; when this file is sent, ReadAction takes the text
            // after the '=' on the first line as the action name.
            strDatas.AppendLine("action=loginASC");
            // UrlEncode with GBK turns non-ASCII characters into %XX escapes. ConvertPostDate
            // therefore finds only single-byte characters here and leaves them as they are.
            strDatas.AppendLine("username=" + HttpUtility.UrlEncode(dmsUser, Encoding.GetEncoding("GBK")));
            strDatas.AppendLine("password=" + HttpUtility.UrlEncode(dmsPwd, Encoding.GetEncoding("GBK")));
            strDatas.AppendLine("factoryid=" + dmsFactoryId);

            // Written in gb2312, the encoding GetPostData uses when it reads the file back for
            // posting.
            File.WriteAllText(Application.StartupPath + @"\Analysis\login.ini", strDatas.ToString(), Encoding.GetEncoding("gb2312"));
        }
        #endregion

        #region 获得时间

        /// <summary>
        /// Loads the hour window from the first line of Analysis\hour.ini as two comma-separated
        /// numbers. The defaults are 4 and 7, and when the file is absent it is created with those
        /// values. The result appears in the window title.
        /// </summary>
        private void ReadHour()
        {
            HourB = 4;
            HourE = 7;
            StringBuilder strDatas = new StringBuilder();
            if (File.Exists(Application.StartupPath + @"\Analysis\hour.ini"))
            {
                StreamReader sr = new StreamReader(Application.StartupPath + @"\Analysis\hour.ini", Encoding.GetEncoding("utf-8"));
                string line = "";
                line = sr.ReadLine();
                if (line != null)
                {
                    // Example: a first line of 5,8 gives HourB 5 and HourE 8; an empty file leaves
                    // the defaults in place.
                    this.HourB = Convert.ToInt16(line.Split(',')[0]);
                    this.HourE = Convert.ToInt16(line.Split(',')[1]);
                }
                sr.Dispose();
            }
            else
            {
                File.WriteAllText(Application.StartupPath + "\\Analysis\\hour.ini", "4,7", Encoding.GetEncoding("utf-8"));
            }

            this.Text = "DataCollectionServer(运行周期：" + HourB.ToString().Trim() + ":00~" + HourE.ToString().Trim() + ":00)  V1.0.0.5";

        }
        #endregion

        #region 加载

        /// <summary>
        /// Starts the update program and registers autorun, ignoring any failure. It then sets the
        /// timer intervals, makes sure the DMS运行日期 parameter row exists and loads the last-run date
        /// from it. Finally it minimises the form, which the SizeChanged handler turns into a tray
        /// icon.
        /// </summary>
        private void frmDataCollection_Load(object sender, EventArgs e)
        {
            try
            {
                // The path is built from the current working directory, not StartupPath, so it
                // depends on the directory the program was started from.
                string dr = System.IO.Path.Combine(System.IO.Directory.GetCurrentDirectory(), "AutoUpdate.exe");
                System.Diagnostics.Process.Start(dr);//启动「更新程序」

                //开启自启动
                FileOperation.SetAutoRun(System.Diagnostics.Process.GetCurrentProcess().MainModule.FileName, true);
            }
            catch
            {

            }

            // Default booking type until UpdateBaseData picks one from the local booking types.
            this.BOOKING_TYPE = "0002";
            this.ReadHour();

            this.tmRun.Enabled = true;
            // 1,800,000 ms is 30 minutes between collection checks.
            this.tmRun.Interval = 1800000;

            this.tmKjqj.Enabled = true;
            // 3,000,000 ms is 50 minutes between KPI checks.
            this.tmKjqj.Interval = 3000000;

            this.CurrentDate = "1900-01-01";
            this.LastRunDate = "1900-01-01";

            //添加环境变量，如不存在添加  DMS运行日期
            DataSet ds;
            string sql = "select fcsvalue,fsm from tb_ywcs with(nolock) where fcsmc='DMS运行日期'";
            ds = DbHelperSQL.Query(sql, PublicClass.ConnectString);
            // First start: the parameter row is created with a fixed early date. LastRunDate keeps
            // the same early value, so the first run collects everything since then.
            if (ds.Tables[0].Rows.Count == 0)
            {
                sql = "insert into tb_ywcs(fcstype,fcsmc,fcsvalue,fsm)values('DMS','DMS运行日期','1900-01-01','最后运行时间')";
                DbHelperSQL.ExecuteSql(sql, PublicClass.ConnectString);
            }
            else
            {
                this.LastRunDate = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim();
                // fsm holds the display text that UpdateLastRunDate writes, including the server
                // time of the last success.
                this.lblDateTime.Text = ds.Tables[0].Rows[0]["fsm"].ToString().Trim();
            }
            // CurrentDate comes from the SQL Server clock, not the local one; dtpCurrentDate
            // itself is left at its own value.
            this.CurrentDate = DbHelperSQL.GetSingle("select convert(char(10),getdate(),120)", PublicClass.ConnectString).ToString().Trim();
            this.lblTime.Text = this.CurrentDate;
            // This picker is what btnsend_Click reads back into LastRunDate at the start of a run.
            this.dtpLastTime.Text = this.LastRunDate;

            // ReadTxtLogin creates an empty login file when none exists. GetURL must run before
            // any SendAction, or both endpoints stay null.
            this.ReadTxtLogin();
            this.GetURL();
            // Minimising here triggers SizeChanged, which hides the form from the taskbar and
            // shows the tray icon.
            WindowState = FormWindowState.Minimized;
        }
        #endregion

        #region 获得维修时间

        /// <summary>
        /// Sets the repair-item bounds from the settled rows in TT_BALANCE_ACCOUNTS. When no such
        /// rows exist, both fields keep the values btnsend_Click reset them to.
        /// </summary>
        private void GetItemDate()
        {
            // HAVING count(*)>0 makes the aggregate return no row at all, instead of a single row
            // of nulls, when no settled order exists; the Rows.Count test below relies on that.
            string strsql = "select convert(char(10),min(start_time),120)fbeg,convert(char(10),max(start_time),120)as fend from TT_BALANCE_ACCOUNTS where balance_no<>'' having count(*)>0";
            DataSet ds = DbHelperSQL.Query(strsql, PublicClass.ConnectString);
            if (ds.Tables[0].Rows.Count > 0)
            {
                this.ItemBegDate = ds.Tables[0].Rows[0]["fbeg"].ToString().Trim();
                this.ItemEndDate = ds.Tables[0].Rows[0]["fend"].ToString().Trim();
            }

        }
        #endregion

        #region 重新配置Action

        /// <summary>
        /// Rewrites the date keys of one request file under Analysis to the whole run window. Most
        /// files get LastRunDate to CurrentDate; repairWjs.txt starts at a fixed early date and
        /// repairitem.txt uses ItemBegDate to ItemEndDate. Keys are matched by line prefix after
        /// trimming, every line is trimmed, and the file is written back in gb2312. A missing file
        /// is created empty and still counts as success; only read or write errors return false.
        /// </summary>
        private bool ReSetAction(string filename)
        {
            try
            {
                StringBuilder strDatas = new StringBuilder();

                if (File.Exists(Application.StartupPath + @"\Analysis\" + filename))
                {
                    StreamReader sr = new StreamReader(Application.StartupPath + @"\Analysis\" + filename, Encoding.GetEncoding("gb2312"));
                    string line = "";
                    line = sr.ReadLine();
                    while (line != null)
                    {
                        if (filename == "car.txt")
                        {
                            // Prefix match: any line starting with STARTTIMESTART is replaced
                            // whole, whatever followed the key.
                            if (line.ToString().Trim().StartsWith("STARTTIMESTART"))
                            {
                                line = "STARTTIMESTART=" + this.LastRunDate;
                            }
                            if (line.ToString().Trim().StartsWith("STARTTIMEEND"))
                            {
                                line = "STARTTIMEEND=" + this.CurrentDate;
                            }
                        }
                        if (filename == "repair.txt" || filename == "repairTMP.txt")
                        {
                            if (line.ToString().Trim().StartsWith("BEGIN_TIME"))
                            {
                                line = "BEGIN_TIME=" + this.LastRunDate;
                            }
                            if (line.ToString().Trim().StartsWith("END_TIME"))
                            {
                                line = "END_TIME=" + this.CurrentDate;
                            }
                        }

                        if (filename == "repairWjs.txt")
                        {
                            if (line.ToString().Trim().StartsWith("BEGIN_TIME"))
                            {
                                // Unsettled orders are always requested from the same fixed early
                                // date, whatever the run window is.
                                line = "BEGIN_TIME=" + "1990-01-01";
                            }
                            if (line.ToString().Trim().StartsWith("END_TIME"))
                            {
                                line = "END_TIME=" + this.CurrentDate;
                            }
                        }
                        if (filename == "part.txt")
                        {
                            if (line.ToString().Trim().StartsWith("BEGIN_DATE"))
                            {
                                line = "BEGIN_DATE=" + this.LastRunDate;
                            }
                            if (line.ToString().Trim().StartsWith("END_DATE"))
                            {
                                line = "END_DATE=" + this.CurrentDate;
                            }
                        }
                        if (filename == "repairitem.txt")
                        {
                            if (line.ToString().Trim().StartsWith("BEGIN_DATE"))
                            {
                                // Uses the bounds that GetItemDate set, not the run window.
                                line = "BEGIN_DATE=" + this.ItemBegDate;
                            }
                            if (line.ToString().Trim().StartsWith("END_DATE"))
                            {
                                line = "END_DATE=" + this.ItemEndDate;
                            }
                        }
                        if (filename == "balancequery.txt")
                        {
                            // BEGINBALANCE_TIME does not start with BALANCE_TIME, so the second
                            // test leaves the rewritten begin line untouched.
                            if (line.ToString().Trim().StartsWith("BEGINBALANCE_TIME"))
                            {
                                line = "BEGINBALANCE_TIME=" + this.LastRunDate;
                            }
                            if (line.ToString().Trim().StartsWith("BALANCE_TIME"))
                            {
                                line = "BALANCE_TIME=" + this.CurrentDate;
                            }
                        }
                        if (filename == "feequery.txt")
                        {
                            if (line.ToString().Trim().StartsWith("FOR_BALANCE_TIME_BEGIN"))
                            {
                                line = "FOR_BALANCE_TIME_BEGIN=" + this.LastRunDate;
                            }
                            if (line.ToString().Trim().StartsWith("FOR_BALANCE_TIME_END"))
                            {
                                line = "FOR_BALANCE_TIME_END=" + this.CurrentDate;
                            }
                        }
                        if (filename == "Discount.txt")
                        {
                            if (line.ToString().Trim().StartsWith("BALANCE_TIME_BEGIN"))
                            {
                                line = "BALANCE_TIME_BEGIN=" + this.LastRunDate;
                            }
                            if (line.ToString().Trim().StartsWith("BALANCE_TIME_END"))
                            {
                                line = "BALANCE_TIME_END=" + this.CurrentDate;
                            }
                        }
                        // Lines that match no key, including the action line, are copied through
                        // trimmed.
                        strDatas.AppendLine(line.Trim());
                        line = sr.ReadLine();
                    }
                    sr.Dispose();
                    File.WriteAllText(Application.StartupPath + @"\Analysis\" + filename, strDatas.ToString(), Encoding.GetEncoding("gb2312"));
                }
                else
                {
                    // The new file is empty, so a later send posts an empty body and ReadAction
                    // returns an empty action name.
                    File.WriteAllText(Application.StartupPath + @"\Analysis\" + filename, "", Encoding.GetEncoding("gb2312"));

                }
                return true;
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("重新写Analysis下的action失败: " + filename, ex.ToString().Trim());
                return false;
            }
        }

        #endregion

        #region 重新配置Action 带日期

        /// <summary>
        /// Performs the same rewrite as the overload above but with values the caller supplies, and
        /// it handles more files. For the KPI files, BegDate carries a year and EndDate a month.
        /// KPI_DZJ.txt gets BegDate in both stock keys, and KPI_YY.txt also receives BOOKING_TYPE.
        /// Files not listed here are copied through with their lines trimmed.
        /// </summary>
        private bool ReSetAction(string filename, string BegDate, string EndDate)
        {
            try
            {
                StringBuilder strDatas = new StringBuilder();

                if (File.Exists(Application.StartupPath + @"\Analysis\" + filename))
                {
                    StreamReader sr = new StreamReader(Application.StartupPath + @"\Analysis\" + filename, Encoding.GetEncoding("gb2312"));
                    string line = "";
                    line = sr.ReadLine();
                    while (line != null)
                    {
                        if (filename == "car.txt")
                        {
                            if (line.ToString().Trim().StartsWith("STARTTIMESTART"))
                            {
                                line = "STARTTIMESTART=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("STARTTIMEEND"))
                            {
                                line = "STARTTIMEEND=" + EndDate;
                            }
                        }
                        if (filename == "repair.txt" || filename == "repairTMP.txt")
                        {
                            if (line.ToString().Trim().StartsWith("BEGIN_TIME"))
                            {
                                line = "BEGIN_TIME=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("END_TIME"))
                            {
                                line = "END_TIME=" + EndDate;
                            }
                        }
                        if (filename == "repairitem.txt")
                        {
                            if (line.ToString().Trim().StartsWith("BEGIN_DATE"))
                            {
                                line = "BEGIN_DATE=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("END_DATE"))
                            {
                                line = "END_DATE=" + EndDate;
                            }
                        }
                        if (filename == "part.txt")
                        {
                            if (line.ToString().Trim().StartsWith("BEGIN_DATE"))
                            {
                                line = "BEGIN_DATE=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("END_DATE"))
                            {
                                line = "END_DATE=" + EndDate;
                            }
                        }
                        if (filename == "balancequery.txt")
                        {
                            if (line.ToString().Trim().StartsWith("BEGINBALANCE_TIME"))
                            {
                                line = "BEGINBALANCE_TIME=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("BALANCE_TIME"))
                            {
                                line = "BALANCE_TIME=" + EndDate;
                            }
                        }
                        if (filename == "feequery.txt")
                        {
                            if (line.ToString().Trim().StartsWith("FOR_BALANCE_TIME_BEGIN"))
                            {
                                line = "FOR_BALANCE_TIME_BEGIN=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("FOR_BALANCE_TIME_END"))
                            {
                                line = "FOR_BALANCE_TIME_END=" + EndDate;
                            }
                        }
                        if (filename == "Discount.txt")
                        {
                            if (line.ToString().Trim().StartsWith("BALANCE_TIME_BEGIN"))
                            {
                                line = "BALANCE_TIME_BEGIN=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("BALANCE_TIME_END"))
                            {
                                line = "BALANCE_TIME_END=" + EndDate;
                            }
                        }
                        if (filename == "KPI.txt")
                        {
                            if (line.ToString().Trim().StartsWith("REPORT_YEAR"))
                            {
                                // For the KPI files BegDate is a year such as 2024-style four
                                // digits, not a date.
                                line = "REPORT_YEAR=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("REPORT_MONTH"))
                            {
                                // One-digit months get a leading zero, so 3 becomes 03; a
                                // two-digit month such as 12 passes through unchanged.
                                line = "REPORT_MONTH=" + (EndDate.Length == 1 ? "0" + EndDate : EndDate);
                            }
                        }
                        if (filename == "KPI_PJ.txt")
                        {
                            if (line.ToString().Trim().StartsWith("REPORT_YEAR"))
                            {
                                line = "REPORT_YEAR=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("REPORT_MONTH"))
                            {
                                line = "REPORT_MONTH=" + (EndDate.Length == 1 ? "0" + EndDate : EndDate);
                            }
                        }
                        if (filename == "KPI_DZJ.txt")
                        {
                            if (line.ToString().Trim().StartsWith("LAST_STOCK_OUT"))
                            {
                                // EndDate is not used for this file, and the caller passes an
                                // empty string for it.
                                line = "LAST_STOCK_OUT=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("LAST_STOCK_IN"))
                            {
                                line = "LAST_STOCK_IN=" + BegDate;
                            }
                        }
                        if (filename == "tracetask.txt")
                        {
                            if (line.ToString().Trim().StartsWith("DELIVERY_DATE_BEGIN"))
                            {
                                line = "DELIVERY_DATE_BEGIN=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("DELIVERY_DATE_END"))
                            {
                                line = "DELIVERY_DATE_END=" + EndDate;
                            }
                        }
                        if (filename == "traceresult.txt")
                        {
                            if (line.ToString().Trim().StartsWith("B_TRACE_DATE"))
                            {
                                line = "B_TRACE_DATE=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("E_TRACE_DATE"))
                            {
                                line = "E_TRACE_DATE=" + EndDate;
                            }
                        }
                        if (filename == "KPI_YY.txt")
                        {
                            if (line.ToString().Trim().StartsWith("BEGIN_TIME"))
                            {
                                line = "BEGIN_TIME=" + BegDate;
                            }
                            if (line.ToString().Trim().StartsWith("END_TIME"))
                            {
                                line = "END_TIME=" + EndDate;
                            }
                            if (line.ToString().Trim().StartsWith("BOOKING_TYPE"))
                            {
                                // BOOKING_TYPE must already be set, by Load or by UpdateBaseData,
                                // before the booking pull reaches this point.
                                line = "BOOKING_TYPE=" + BOOKING_TYPE;
                            }
                        }
                        strDatas.AppendLine(line.Trim());
                        line = sr.ReadLine();
                    }
                    sr.Dispose();
                    File.WriteAllText(Application.StartupPath + @"\Analysis\" + filename, strDatas.ToString(), Encoding.GetEncoding("gb2312"));
                }
                else
                {
                    File.WriteAllText(Application.StartupPath + @"\Analysis\" + filename, "", Encoding.GetEncoding("gb2312"));

                }
                return true;
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("重新写Analysis下的action失败: " + filename, ex.ToString().Trim());
                return false;
            }
        }

        #endregion

        #region 发送action

        /// <summary>
        /// Posts one request file and saves the raw reply to Log\&lt;filename&gt;, overwriting any
        /// earlier reply. The action name on the file's first line picks the endpoint, and the
        /// remaining key=value lines become the form body. The shared cookie container carries the
        /// session. Any exception is logged and returns false, including an HTTP error status
        /// (GetResponse throws WebException) or a null endpoint, and in that case the earlier reply
        /// file is left as it was.
        /// </summary>
        private bool SendAction(string filename)
        {
            try
            {
                // Returns the text after the '=' on the first line, for example loginASC for the
                // login request.
                string actionname = this.ReadAction(filename);
                string BaseUrl;
                // Actions named in Sys\DataDefine.dat go to the HttpSvr2 endpoint, all others to
                // HttpSvr.
                if (ExistAction(actionname))
                {
                    BaseUrl = this.strTxtURL;
                }
                else
                {
                    BaseUrl = this.strXMLURL;
                }
                //网址
                HttpWebRequest movieRequest = (HttpWebRequest)WebRequest.Create(BaseUrl);
                //Http响应
                HttpWebResponse movieResponse = null;
                StreamReader stream = null;
                Stream reader = null;

                movieRequest.Method = "POST";
                movieRequest.ContentType = "application/x-www-form-urlencoded";
                //Cookie
                movieRequest.CookieContainer = this.cookieContainer;
                //POST的数据包
                string param = this.GetPostData(filename).Replace(Environment.NewLine, "&");
                // Example: lines action=x and KEY=1 become action=x&KEY=1& and then, after this
                // trim, action=x&KEY=1.
                if (param.EndsWith("&"))
                {
                    param = param.TrimEnd('&');
                }

                // Percent-encodes GBK double-byte characters, then sends the body as GBK bytes.
                // ContentLength is the byte count, not the character count.
                param = ConvertPostDate(param);
                Encoding myencode = Encoding.GetEncoding("GBK");
                byte[] bs = myencode.GetBytes(param);
                // Must be set before GetRequestStream, because the request headers are fixed once
                // the body stream is opened.
                movieRequest.ContentLength = bs.Length;
                //返回相应的流
                Stream newStream = movieRequest.GetRequestStream();
                newStream.Write(bs, 0, bs.Length);
                //停止写入
                newStream.Close();

                //获取Post的相应对象,读取相应数据包
                Encoding encode = Encoding.GetEncoding("utf-8");
                // The reply is decoded and saved as UTF-8, the encoding that LoginSuccess,
                // InsertDataTable and the XML loaders use when they read it back.
                movieResponse = movieRequest.GetResponse() as HttpWebResponse;
                reader = movieResponse.GetResponseStream();
                stream = new StreamReader(reader, encode);
                string aa = stream.ReadToEnd();
                File.WriteAllText(Application.StartupPath + @"\Log\" + filename, aa, Encoding.GetEncoding("utf-8"));

                stream.Dispose();
                return true;
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("对应的ACTION返回值失败: " + filename, ex.ToString().Trim());
                return false;
            }
        }
        #endregion

        #region 获得登录的账户信息

        /// <summary>
        /// Copies the login request file into the hidden txtorder box, trimming each line. When the
        /// file is missing it creates an empty one, so later reads and writes find it in place.
        /// </summary>
        private void ReadTxtLogin()
        {
            StringBuilder strDatas = new StringBuilder();
            if (File.Exists(Application.StartupPath + @"\Analysis\login.ini"))
            {
                StreamReader sr = new StreamReader(Application.StartupPath + @"\Analysis\login.ini", Encoding.GetEncoding("utf-8"));
                string line = "";
                line = sr.ReadLine();
                while (line != null)
                {
                    strDatas.AppendLine(line.Trim());
                    line = sr.ReadLine();
                }
                sr.Dispose();
            }
            else
            {
                File.WriteAllText(Application.StartupPath + @"\Analysis\login.ini", "", Encoding.GetEncoding("utf-8"));
            }
            this.txtorder.Text = strDatas.ToString();
        }
        #endregion

        #region 获得Analysis指定action

        /// <summary>
        /// Returns the text after the first '=' on the file's first line; for example,
        /// action=loginASC yields loginASC. A missing or empty file yields an empty string. A first
        /// line with no '=' throws here, and SendAction catches that.
        /// </summary>
        private string ReadAction(string filename)
        {
            string action = "";
            StringBuilder strDatas = new StringBuilder();
            if (File.Exists(Application.StartupPath + @"\Analysis\" + filename))
            {
                StreamReader sr = new StreamReader(Application.StartupPath + @"\Analysis\" + filename, Encoding.GetEncoding("utf-8"));
                action = sr.ReadLine();
                sr.Dispose();
            }

            if (action == null)
            {
                action = "";
            }
            else
            {
                string[] kk = action.Split('=');
                // Only the text between the first and second '=' is kept.
                action = kk[1];
            }
            return action;

        }
        #endregion

        #region 获得URL

        /// <summary>
        /// Reads the endpoint URLs from Sys\setting.ini. HttpSvr= sets the XML endpoint and
        /// HttpSvr2= the other, and each value is also shown on its label. An HttpSvr2= line does
        /// not start with HttpSvr= because of the digit, so neither key overwrites the other. When
        /// the file is missing, both endpoints stay null.
        /// </summary>
        private void GetURL()
        {
            StringBuilder strDatas = new StringBuilder();
            if (File.Exists(Application.StartupPath + @"\Sys\setting.ini"))
            {
                StreamReader sr = new StreamReader(Application.StartupPath + @"\Sys\setting.ini", Encoding.GetEncoding("utf-8"));
                string line = sr.ReadLine();
                while (line != null)
                {
                    if (line.StartsWith("HttpSvr="))
                    {
                        string[] kk = line.Split('=');
                        this.strXMLURL = kk[1];
                        this.lblServerXml.Text = this.strXMLURL;
                    }
                    // When a key appears more than once, the last line wins.
                    if (line.StartsWith("HttpSvr2="))
                    {
                        string[] kk = line.Split('=');
                        this.strTxtURL = kk[1];
                        this.lblserverTxt.Text = this.strTxtURL;
                    }
                    line = sr.ReadLine();
                }
                sr.Dispose();
            }
        }
        #endregion

        #region 检查这些Action是否定义

        /// <summary>
        /// Returns true when any line of Sys\DataDefine.dat contains the action name followed by
        /// '='. This is a substring test, so a name that is the tail of another key also matches.
        /// An empty name matches any line that contains an '='.
        /// </summary>
        private bool ExistAction(string action)
        {
            StringBuilder strDatas = new StringBuilder();

            if (File.Exists(Application.StartupPath + @"\Sys\DataDefine.dat"))
            {
                StreamReader sr = new StreamReader(Application.StartupPath + @"\Sys\DataDefine.dat", Encoding.GetEncoding("utf-8"));
                string line = sr.ReadLine();
                while (line != null)
                {
                    // Returning from inside the loop leaves the rest of the file unread.
                    if (line.Contains(action + "="))
                    {
                        return true;
                    }
                    line = sr.ReadLine();
                }
                sr.Dispose();
            }
            return false;
        }
        #endregion

        #region 取post的数据"

        /// <summary>
        /// Returns the request file's lines, each trimmed and ended with a newline. It reads in
        /// gb2312 to match how ReadLogin and ReSetAction write the files. A missing file is created
        /// empty and yields an empty body.
        /// </summary>
        private string GetPostData(string filename)
        {
            StringBuilder strDatas = new StringBuilder();
            if (File.Exists(Application.StartupPath + @"\Analysis\" + filename))
            {
                StreamReader sr = new StreamReader(Application.StartupPath + @"\Analysis\" + filename, Encoding.GetEncoding("gb2312"));
                string line = "";
                line = sr.ReadLine();
                while (line != null)
                {
                    strDatas.AppendLine(line.Trim());
                    line = sr.ReadLine();
                }
                sr.Dispose();
            }
            else
            {
                File.WriteAllText(Application.StartupPath + @"\Analysis\" + filename, "", Encoding.GetEncoding("gb2312"));

            }
            return strDatas.ToString();
        }
        #endregion

        #region 转换postdata内容"

        /// <summary>
        /// Escapes every character that encodes to two bytes in GBK as %XX%XX in upper-case hex.
        /// All other characters pass through untouched, including '&amp;', '=' and '%'. Example: a
        /// character whose GBK bytes are B0 A1 becomes %B0%A1, while ASCII text and existing %XX
        /// escapes are copied unchanged.
        /// </summary>
        private string ConvertPostDate(string postdata)
        {
            int i;
            string data = "";
            string str = "";
            i = postdata.Length;
            for (int j = 0; (j < i); j++)
            {
                str = postdata.Substring(j, 1);
                byte[] bbb = Encoding.GetEncoding("GBK").GetBytes(str);
                // Single-byte characters give a one-byte array and fall through to the plain copy
                // below.
                if ((bbb.Length == 2))
                {
                    foreach (byte itembyte in bbb)
                    {
                        data = (data
                                    + ("%" + String.Format("{0:X2}", itembyte)));
                    }
                }
                else
                {
                    data = (data + str);
                }
            }
            return data;
        }

        #endregion


        #region 创建表

        /// <summary>
        /// Builds a staging table from its section in Sys\DataDefine.dat. After a [TABLE] header
        /// line, matched without regard to case, each non-blank name=width line becomes a
        /// varchar(width) column that is not null and defaults to ''. The section ends at the next
        /// line containing '['. Example: lines VIN=17 and NAME=40 give [VIN] [varchar](17) and
        /// [NAME] [varchar](40). A missing section leaves the column list empty, so the CREATE
        /// fails and false is returned after logging.
        /// </summary>
        private bool CreateDataTable(string table)
        {
            bool matchtable = false;
            try
            {
                string strSql;
                StringBuilder strSql1 = new StringBuilder();
                if (File.Exists(Application.StartupPath + @"\Sys\DataDefine.dat"))
                {
                    StreamReader sr = new StreamReader(Application.StartupPath + @"\Sys\DataDefine.dat", Encoding.GetEncoding("GBK"));
                    string line = "";
                    line = sr.ReadLine();
                    while (line != null)
                    {
                        // Columns are collected only after the header has matched; blank lines
                        // inside a section are skipped.
                        if (matchtable && line.Trim() != "")
                        {
                            strSql1.AppendLine("[" + line.Split('=')[0].Trim() + "] [varchar](" + line.Split('=')[1].Trim() + ") not null default(''),");
                        }
                        if (line.ToUpper().ToString().Trim() == "[" + table.ToUpper().ToString().Trim() + "]")
                        {
                            matchtable = true;
                        }
                        line = sr.ReadLine();
                        // Look-ahead: the section closes as soon as the next line contains '['
                        // anywhere, so no column line may contain that character.
                        if (line != null && line != "[" + table + "]")
                        {
                            if (line.Contains("["))
                            {
                                matchtable = false;
                            }
                        }

                        // Stops once a section has been collected and closed. While nothing has
                        // matched yet, the empty builder keeps the loop reading.
                        if (matchtable == false && strSql1.ToString().Trim() != "")
                        {
                            break;
                        }

                    }
                    sr.Dispose();
                }

                // dropTable ignores errors, so on a first run, when the table does not exist yet,
                // this goes straight on to CREATE.
                this.dropTable(table);
                strSql = " CREATE TABLE [dbo].[" + table + "](\r\n";
                strSql += strSql1.ToString().Trim().TrimEnd(',');
                strSql += ")";
                DbHelperSQL.ExecuteSql(strSql, PublicClass.ConnectString);

                // TT_BALANCE_ACCOUNTS gets a twin with identical columns, which the
                // temporary-repair move and InsertDataTableXml_WJS write into.
                if (table.ToUpper().Trim() == "TT_BALANCE_ACCOUNTS")
                {
                    this.dropTable("TT_BALANCE_ACCOUNTSTMP");
                    strSql = " CREATE TABLE [dbo].[TT_BALANCE_ACCOUNTSTMP](\r\n";
                    strSql += strSql1.ToString().Trim().TrimEnd(',');
                    strSql += ")";
                    DbHelperSQL.ExecuteSql(strSql, PublicClass.ConnectString);
                }

                return true;
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("创建表失败: " + table, ex.ToString().Trim());
                return false;
            }
        }
        #endregion

        #region 插入表

        /// <summary>
        /// Loads a fixed-width text reply into a staging table. The column widths come from the
        /// same DataDefine.dat section that CreateDataTable used, in the same order, and each
        /// record is cut out of the reply by byte counts. All inserts for one reply run together in
        /// one transaction. Nothing is truncated first, so repeated calls for successive chunks
        /// append to the table.
        /// </summary>
        private bool InsertDataTable(string filename, string table)
        {
            try
            {
                string sr;
                int listsum;
                bool matchtable = false;

                listsum = 0;
                string lstr;
                List<string> lstSql = new List<string>();

                StringBuilder strSql = new StringBuilder();
                ArrayList lsit = new ArrayList();
                //取dataDefine 的表数数据
                if (File.Exists(Application.StartupPath + @"\Sys\DataDefine.dat"))
                {
                    StreamReader sr1 = new StreamReader(Application.StartupPath + @"\Sys\DataDefine.dat", Encoding.GetEncoding("GBK"));
                    string line = "";
                    line = sr1.ReadLine();
                    while (line != null)
                    {
                        if (matchtable && line.Trim() != "")
                        {
                            // listsum adds up every width, for example 17 + 40 = 57 bytes of field
                            // data per record.
                            listsum += Convert.ToInt16(line.Split('=')[1]);
                            strSql.AppendLine(line);
                            lsit.Add(line);
                        }
                        if (line.ToUpper().ToString().Trim() == "[" + table.ToUpper().ToString().Trim() + "]")
                        {
                            matchtable = true;
                        }
                        line = sr1.ReadLine();
                        if (line != null && line != "[" + table + "]")
                        {
                            if (line.Contains("["))
                            {
                                matchtable = false;
                            }
                        }

                        if (matchtable == false && strSql.ToString().Trim() != "")
                        {
                            break;
                        }

                    }
                    sr1.Dispose();
                }

                ArrayList lstdataCollect = new ArrayList();
                if (File.Exists(Application.StartupPath + @"\Log\" + filename))
                {
                    StreamReader sr1 = new StreamReader(Application.StartupPath + @"\Log\" + filename, Encoding.GetEncoding("utf-8"));
                    sr = sr1.ReadToEnd();
                    // The first eight characters of the reply are skipped before the records
                    // begin.
                    sr = sr.Substring(8);

                    // Each record is listsum bytes plus the table name and the two NUL characters
                    // around it. For widths totalling 57 and TT_VEHICLE_OWNER (16 characters),
                    // that is 75 bytes. Integer division in the loop below drops any trailing
                    // partial record.
                    byte[] value = Encoding.GetEncoding("utf-8").GetBytes(sr);
                    //一行数据长度
                    for (int i = 0; (i < (value.Length / (listsum + table.Trim().Length + 2))); i++)
                    {
                        lstr = Encoding.GetEncoding("utf-8").GetString(value, (i * (listsum + table.Trim().Length + 2)), (listsum + table.Trim().Length + 2));
                        lstdataCollect.Add(lstr);
                    }
                    sr1.Dispose();

                    string strvalue = "";
                    int strsum = 0;
                    int num = 0;

                    StringBuilder strdesc = new StringBuilder();

                    for (int i = 0; (i < lstdataCollect.Count); i++)
                    {
                        StringBuilder strvalue1 = new StringBuilder();
                        num = 0;
                        // Removes the NUL-wrapped table name, so that only field bytes remain for
                        // slicing.
                        strvalue = lstdataCollect[i].ToString().Replace("\0" + table.Trim() + "\0", "");
                        //获取指定长度的字符
                        byte[] datatable = Encoding.GetEncoding("utf-8").GetBytes(strvalue);

                        for (int j = 0; (j < lsit.Count); j++)
                        {
                            // Each field is cut by its width in UTF-8 bytes, then trimmed and
                            // stripped of single quotes. A CJK character uses three bytes of the
                            // width.
                            strsum = Convert.ToInt16(lsit[j].ToString().Split('=')[1]);
                            strvalue1.AppendLine("'" + Encoding.GetEncoding("utf-8").GetString(datatable, num, strsum).ToString().Trim().Replace("'", "") + "',");
                            num += strsum;
                        }
                        strdesc.AppendLine("insert into " + table + " select " + strvalue1.ToString().Trim().TrimEnd(','));
                        // The insert has no column list, so the values go in by position. That
                        // matches the table because CreateDataTable built its columns from the
                        // same section in the same order.
                        lstSql.Add("insert into " + table + " select " + strvalue1.ToString().Trim().TrimEnd(','));
                    }

                    // strdesc holds a copy of the statements; it only serves to tell whether any
                    // record was parsed.
                    if (strdesc.ToString().Trim().Length > 0)
                    {
                        DbHelperSQL.ExecuteSqlTran(lstSql, PublicClass.ConnectString);

                        // The temporary repair reply is moved on. Its rows are appended to
                        // TT_BALANCE_ACCOUNTSTMP and TT_BALANCE_ACCOUNTS is truncated, so the
                        // table is empty for the next chunk and for the repair.txt loop. These two
                        // statements run outside the transaction above.
                        if (filename.Trim() == "repairTMP.txt")
                        {
                            DbHelperSQL.ExecuteSql("insert into TT_BALANCE_ACCOUNTSTMP select * from TT_BALANCE_ACCOUNTS", PublicClass.ConnectString);
                            DbHelperSQL.ExecuteSql("truncate table TT_BALANCE_ACCOUNTS", PublicClass.ConnectString);
                        }
                    }
                }

                return true;
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("动态插入dataDefine.dat中的参数动态创建的表失败,文件名：" + filename + " 表名：" + table, ex.ToString().Trim());
                return false;
            }
        }
        #endregion

        #region 更新资料表

        /// <summary>
        /// Copies newly seen brands, models, series, employees, repair types, storages,
        /// departments, positions and booking types from the tm_ staging tables into the local
        /// master tables, and refreshes existing employees, all in one transaction. Matching uses
        /// codes or names with trailing spaces trimmed, so a rerun adds nothing twice. Afterwards
        /// it chooses BOOKING_TYPE for the booking pull.
        /// </summary>
        private bool UpdateBaseData()
        {
            try
            {
                string strSql;
                List<string> lstSql = new List<string>();
                //品牌
                strSql = "insert into tb_carpp(fpp)\r\n";
                // Brands are matched by name, not by code.
                strSql += "select distinct chinese_name from [tm_brand] where rtrim(chinese_name) not in(select rtrim(fpp) from tb_carpp )\r\n";
                lstSql.Add(strSql);
                //车型
                strSql = "insert into tb_cllx(fcllx,fcxmc)\r\n";
                strSql += "select distinct model_code,chinese_name \r\n";
                strSql += "from tm_model \r\n";
                strSql += "where model_code not in(\r\n";
                strSql += "select rtrim(fcllx) from tb_cllx\r\n";
                // Models whose chinese_name is the literal text null are skipped.
                strSql += ") and chinese_name<>'null'";
                lstSql.Add(strSql);

                // Runs after the model insert, so that new rows whose series name is still blank
                // get it from tm_series.
                strSql = "update tb_cllx set fcrmcxdl=isnull(c.chinese_name,'')\r\n";
                strSql += "from tb_cllx a \r\n";
                strSql += "join [tm_model] b on a.fcllx=b.model_code\r\n";
                strSql += "join [tm_series] c on b.series_code=c.series_code \r\n";
                strSql += "where a.fcrmcxdl='' ";
                lstSql.Add(strSql);
                //车系
                strSql = "insert into tb_crmcxdl(fcxdl)\r\n";
                // Series are inserted by name only; their brand is filled by the following update.
                strSql += "select distinct chinese_name from [tm_series] a\r\n";
                strSql += "where chinese_name not in(\r\n";
                strSql += "select rtrim(fcxdl) from tb_crmcxdl\r\n";
                strSql += ")";
                lstSql.Add(strSql);

                // Series rows are joined by chinese_name and given their brand name when fpp is
                // blank; the left join leaves '' when the brand is unknown.
                strSql = "update tb_crmcxdl set fpp=isnull(c.chinese_name,'')\r\n";
                strSql += "from tb_crmcxdl a \r\n";
                strSql += "join [tm_series]     b on a.fcxdl=b.chinese_name\r\n";
                strSql += "left join [tm_brand] c on b.brand_code=c.brand_code\r\n";
                strSql += "where a.fpp='' ";
                lstSql.Add(strSql);

                //职工
                strSql = "update tb_zgxx set fxm=f.employee_name,fxb=f.gender,fisfwgw=f.fisfwgw,fbm=f.fbm,fzw=f.fzw \r\n";
                // Existing employees are updated before new ones are inserted. Gender 男 becomes T
                // and anything else F, and is_service_advisor '1' becomes 是.
                strSql += "from tb_zgxx g \r\n";
                strSql += "join (select a.employee_no,a.employee_name,case when a.gender='男' then 'T' else 'F' end as gender,case when a.is_service_advisor='1' then '是' else '否' end as fisfwgw,\r\n";
                strSql += "isnull(b.dept_name,'')as fbm,isnull(c.position_name,'')as fzw\r\n";
                strSql += "from tm_employee a \r\n";
                strSql += "left join tm_asc_dept b on a.DEPT_CODE=b.DEPT_CODE \r\n";
                strSql += "left join tm_duty_position c on a.POSITION_CODE=c.POSITION_CODE \r\n) as f on rtrim(g.fzgdm)=f.employee_no ";
                lstSql.Add(strSql);

                // Inserts only employee numbers not yet in tb_zgxx, using the same mappings as the
                // update above.
                strSql = "insert into tb_zgxx(fzgdm,fxm,fxb,fisfwgw,fbm,fzw) \r\n";
                strSql += "select a.employee_no,a.employee_name,case when a.gender='男' then 'T' else 'F' end,case when a.is_service_advisor='1' then '是' else '否' end,\r\n";
                strSql += "isnull(b.dept_name,''),isnull(c.position_name,'')\r\n";
                strSql += "from tm_employee a \r\n";
                strSql += "left join tm_asc_dept b on a.DEPT_CODE=b.DEPT_CODE \r\n";
                strSql += "left join tm_duty_position c on a.POSITION_CODE=c.POSITION_CODE \r\n";
                strSql += "where a.employee_no not in(\r\n";
                strSql += "select rtrim(fzgdm) from tb_zgxx\r\n";
                strSql += ")";
                lstSql.Add(strSql);
                //修理类型
                strSql = "insert into tb_xllx(fxllx)select distinct repair_type_name from tm_repair_type where rtrim(repair_type_name) not in(select rtrim(fxllx) from tb_xllx)";
                lstSql.Add(strSql);
                //仓库
                strSql = "insert into tb_ck(fckdm,fckmc)select distinct storage_code,storage_name from tm_storage where rtrim(storage_code) not in(select rtrim(fckdm) from tb_ck)";
                lstSql.Add(strSql);
                //部门
                strSql = "insert into tb_bm(fbmdm,fbmmc) \r\n";
                strSql += "select distinct dept_code,dept_name from tm_asc_dept where dept_code not in(\r\n";
                strSql += "select rtrim(fbmdm) from tb_bm)";
                lstSql.Add(strSql);
                //职位
                strSql = "insert into tb_zw(fzwmc) \r\n";
                strSql += "select distinct position_name from tm_duty_position where position_name not in(select rtrim(fzwmc) from tb_zw) ";
                lstSql.Add(strSql);

                // Booking types are matched by code without trimming.
                strSql = "insert into tb_yylb(fyybh,fname) \r\n";
                strSql += "select distinct BOOKING_TYPE_CODE,BOOKING_TYPE_NAME from TM_BOOKING_TYPE where BOOKING_TYPE_CODE not in(select fyybh from tb_yylb) ";
                lstSql.Add(strSql);

                // An ExecuteSqlTran result of -1 is treated as a failure of the whole batch.
                if (DbHelperSQL.ExecuteSqlTran(lstSql, PublicClass.ConnectString) == -1)
                {
                    PubConstant.WriteErrorTextNew("获得基础数据!", "获得基础数据失败失败");
                    return false;
                }

                // The first row returned whose name contains 保养 or 常保 becomes BOOKING_TYPE.
                // Without such a row, the Load default is restored.
                DataSet ds = DbHelperSQL.Query("select fyybh from tb_yylb with(nolock) where fname like '%保养%' or fname like '%常保%' ", PublicClass.ConnectString);
                if (ds.Tables[0].Rows.Count > 0)
                {
                    this.BOOKING_TYPE = ds.Tables[0].Rows[0]["fyybh"].ToString().Trim();
                }
                else
                {
                    this.BOOKING_TYPE = "0002";
                }

                return true;
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("获得基础数据失败!", ex.ToString().Trim());
                return false;
            }
        }
        #endregion

        #region 导入维修的相关数据

        /// <summary>
        /// Merges every staging table into the business tables in one transaction. The order
        /// matters: vehicles and customers come first, then settlement headers, items and parts,
        /// then fix-ups that read the rows just written. A -1 result or an exception returns false,
        /// and btnsend_Click then keeps the old last-run date.
        /// </summary>
        private bool InsertData()
        {
            try
            {
                string strSql;
                List<string> lstSql = new List<string>();

                //导入车辆资料
                strSql = "delete from TT_VEHICLE_OWNER where rtrim(vin)+convert(char(16),create_date,120) not in(\r\n";
                // Keeps one owner row per VIN: a row survives only when its VIN plus create_date,
                // to the minute, matches that VIN's latest value. Two rows sharing the latest
                // minute therefore both remain.
                strSql += "select rtrim(vin)+convert(char(16),max(create_date),120) from TT_VEHICLE_OWNER with(nolock) group by vin )\r\n";
                lstSql.Add(strSql);

                // Updates vehicles already in tb_cl, matched by VIN. Local values for nature,
                // phone and mobile are kept when they are not blank. A licence of 新车 becomes the
                // last four characters of the chassis number.
                strSql = "update tb_cl set fkhh=b.owner_no,fkhmc=b.owner_name,fpzh=case when b.license='新车' then right(a.fdph,4) else b.license end,ffdjh=b.engine_no,fcllx=b.model,flzrq=b.purchase_date,fgls=b.mileage,\r\n";
                strSql += "fys=b.color,fgcrq=b.license_date,fclxz=case when a.fclxz<>'' then a.fclxz else b.fclxz end,flxr=b.deliverer,\r\n";
                strSql += "flxdh=case when a.flxdh<>'' then a.flxdh else b.deliverer_phone end,fwlzk=b.pre_pay,\r\n";
                strSql += "fscxlrq=b.first_in_date,fnewrq=b.fnewrq,fjlrq=b.create_date,fdhqh=b.deliverer_ddd_code,\r\n";
                strSql += "fmobile=case when a.fmobile<>'' then a.fmobile else b.deliverer_mobile end,femail=b.e_mail,fbygls=b.next_maintain_mileage,\r\n";
                strSql += "fbytxrq=b.next_maintain_date,fbzxsbz=b.fbzxsbz,fsfzh=b.owner_credit,flxdz=b.contactor_address,fyb=b.contactor_zip_code,\r\n";
                strSql += "fsex=b.deliverer_gender,fprovince=b.province,fcity=b.city,fbxgsmc=b.insuration_name,fbxdqsj=b.insurance_end_date,\r\n";
                strSql += "fbxyskje=b.insurance_amount,flxbz=b.vehicleremark,fbxdh=b.insurance_bill_no,fjqzzrq=b.insurance_end_date,fxsgw=b.consultant,fjlr=b.create_by,\r\n";
                strSql += "fbxksrq=b.wrt_begin_date,fbxgls=b.wrt_begin_mileage\r\n";
                strSql += "from tb_cl a with(nolock) join \r\n";
                strSql += "(\r\n";
                strSql += "select c.license,owner_no,owner_name,vin,engine_no,model,purchase_date,mileage,color,license_date,\r\n";
                strSql += "case when owner_property='4311' then '私家车' when owner_property='4301' then '公务车' else '私家车' end as fclxz,\r\n";
                strSql += "deliverer,deliverer_phone,pre_pay,case when isnull(d.license,'')='' then c.last_maintain_date else d.fnewrq end as fnewrq,c.first_in_date,\r\n";
                strSql += "create_date,deliverer_ddd_code,deliverer_mobile,e_mail,case when next_maintain_mileage='' then '0.00' else next_maintain_mileage end as next_maintain_mileage,next_maintain_date,\r\n";
                strSql += "case when is_company=0 then 1 else 0 end as fbzxsbz,owner_credit,\r\n";
                strSql += "contactor_address,contactor_zip_code,case when deliverer_gender='2105' then '男' when deliverer_gender='2110' then '女' else '' end as deliverer_gender,province,city,insuration_name,\r\n";
                strSql += "insurance_end_date,case when insurance_amount='' then '0.00' else insurance_amount end insurance_amount,vehicleremark,insurance_bill_no,consultant,create_by,wrt_begin_date,wrt_begin_mileage\r\n";
                strSql += "from TT_VEHICLE_OWNER c with(nolock) \r\n";
                // fnewrq is the latest start_time for the licence in TT_BALANCE_ACCOUNTSTMP. When
                // the licence has no temporary repair row, it falls back to last_maintain_date.
                strSql += "left join (select license,max(start_time) as fnewrq from TT_BALANCE_ACCOUNTSTMP with(nolock) group by license) d on c.license=d.license\r\n";

                strSql += ")as b on rtrim(a.fdph)=b.vin";
                lstSql.Add(strSql);

                // Inserts vehicles whose VIN is not yet in tb_cl, applying the same licence and
                // fnewrq rules.
                strSql = "insert into tb_cl(fpzh,fkhh,fkhmc,fdph,ffdjh,fcllx,flzrq,fgls,fys,fgcrq,fclxz,flxr,flxdh,fwlzk,fscxlrq,fnewrq,fjlrq,fdhqh,fmobile,femail,fbygls,fbytxrq,fbzxsbz,\r\n";
                strSql += "fsfzh,flxdz,fyb,fsex,fprovince,fcity,fbxgsmc,fbxdqsj,fbxyskje,flxbz,fbxdh,fjqzzrq,fxsgw,fjlr,fbxksrq,fbxgls)\r\n";
                strSql += "select distinct case when a.license='新车' then right(vin,4) else a.license end license,owner_no,owner_name,vin,engine_no,model,purchase_date,mileage,color,license_date,\r\n";
                strSql += "case when owner_property='4311' then '私家车' when owner_property='4301' then '公务车' else '私家车' end as fclxz,\r\n";
                strSql += "deliverer,deliverer_phone,pre_pay,a.first_in_date,case when isnull(b.license,'')='' then a.last_maintain_date else b.fnewrq end as fnewrq,\r\n";
                strSql += "create_date,deliverer_ddd_code,deliverer_mobile,e_mail,case when next_maintain_mileage='' then '0.00' else next_maintain_mileage end as next_maintain_mileage,next_maintain_date,\r\n";
                strSql += "case when is_company=0 then 1 else 0 end as fbzxsbz,owner_credit,\r\n";
                strSql += "contactor_address,contactor_zip_code,case when deliverer_gender='2105' then '男' when deliverer_gender='2110' then '女' else '' end as deliverer_gender,province,city,insuration_name,\r\n";
                strSql += "insurance_end_date,case when insurance_amount='' then '0.00' else insurance_amount end insurance_amount,vehicleremark,insurance_bill_no,insurance_end_date,consultant,create_by,\r\n";
                strSql += "wrt_begin_date,wrt_begin_mileage\r\n";
                strSql += "from TT_VEHICLE_OWNER a with(nolock) left join \r\n";
                strSql += "(select license,max(start_time) as fnewrq from TT_BALANCE_ACCOUNTSTMP with(nolock) group by license) b on a.license=b.license\r\n";

                strSql += "where rtrim(vin) not in(select rtrim(fdph) from tb_cl with(nolock))\r\n";
                lstSql.Add(strSql);
                //出厂日期为空时使用首保日期
                strSql = "update tb_cl set flzrq=convert(char(10),fbxksrq,120) where flzrq='' and convert(char(10),fbxksrq,120)>'1990-01-01' ";
                // Queues the statement above, which fills a blank flzrq from fbxksrq only when
                // that date is later than the fixed cutoff.
                lstSql.Add(strSql);

                //导入客户档案
                strSql = "update tb_kh set fkhmc=b.owner_name,flb=b.flb,fdz=b.contactor_address,fdh=b.flxdh,flxr=b.contactor_name,\r\n";
                // Customers are matched on owner_no. The phone field holds the phone and mobile
                // separated by two spaces when the two differ.
                strSql += "fyb=b.contactor_zip_code,fprovince=b.contactor_province,fcity=b.contactor_city,fsfzh=b.owner_credit,fbzsm=b.remark\r\n";
                strSql += "from tb_kh a with(nolock) join \r\n";
                strSql += "(\r\n";
                strSql += "select owner_no,owner_name,flb=1,contactor_address,case when contactor_phone<>contactor_mobile then contactor_phone+'  '+contactor_mobile else contactor_phone end as flxdh,\r\n";
                strSql += "contactor_name,contactor_zip_code,contactor_province,contactor_city,owner_credit,remark\r\n";
                strSql += "from TT_VEHICLE_OWNER with(nolock) \r\n";
                strSql += ") as b on rtrim(a.fkhh)=b.owner_no\r\n";
                lstSql.Add(strSql);

                // Inserts customers whose owner_no is not yet in tb_kh.
                strSql = "insert into tb_kh(fkhh,fkhmc,flb,fdz,fdh,flxr,fyb,fprovince,fcity,fsfzh,fbzsm)\r\n";
                strSql += "select distinct owner_no,owner_name,flb=1,contactor_address,case when contactor_phone<>contactor_mobile then contactor_phone+'  '+contactor_mobile else contactor_phone end,\r\n";
                strSql += "contactor_name,contactor_zip_code,contactor_province,contactor_city,owner_credit,remark\r\n";
                strSql += "from TT_VEHICLE_OWNER with(nolock) where rtrim(owner_no) not in(select rtrim(fkhh) from tb_kh with(nolock))";
                lstSql.Add(strSql);

                //重置修理项目
                strSql = "delete from TT_REPAIR_ITEM_COUNT where balance_no not in (select balance_no from TT_RO_BALNACED_ACCOUNTS with(nolock) \r\n";
                // Drops repair items whose balance_no appears in neither settlement staging table,
                // so the item joins below see only orders that were loaded.
                strSql += "union\r\n";
                strSql += "select balance_no from TT_BALANCE_ACCOUNTS with(nolock)) ";
                lstSql.Add(strSql);

                //生成维修账本中间表
                strSql = "delete from tb_jswts where rtrim(fjsdjh) in(select rtrim(balance_no) from TT_RO_BALNACED_ACCOUNTS with(nolock))\r\n";
                // Deletes the tb_jswts rows for the loaded balance numbers and reinserts them, so
                // reloading a window replaces rows instead of duplicating them.
                strSql += "insert into tb_jswts(fjsdjh,fwtsh,fkhh,fkhmc,fpzh,fywjd,fxlrq,fjcrq,fjsrq,fxllxmain,fxllx,fgls,fdph,fjgbz,fwxflje,fxlgsdj,fcllx,ffdjh,flzrq,ffjsbz,\r\n";
                strSql += "fjqbz,fzje,fyszk,fjgrq,fsjjcrq)\r\n";
                strSql += "select distinct a.balance_no,a.ro_no,a.owner_no,a.owner_name,a.license,isnull(c.employee_name,'')as SERVICE_ADVISOR_NAME,\r\n";
                strSql += "isnull(b.start_time,'')as start_time,'',a.BALANCE_TIME,\r\n";
                strSql += "case when a.ro_type='1' then '维修' when a.ro_type='2' then '销售' when a.ro_type='3' then '返工' when a.ro_type='4' then '索赔' else '其他' end as fxllxmain,";
                strSql += "isnull(d.repair_type_name,'') as fxllx,a.out_Mileage,a.vin,fjgbz='T',a.repair_Part_Amount,isnull(b.item_price,0),\r\n";
                // fjqbz is T only when the arrears text is exactly 0.00; any other text gives F.
                strSql += "fcllx='',a.engine_NO,flzrq='',ffjsbz='F',case when a.arrearage_Amount='0.00' then 'T' else 'F' end as fjqbz,TOTAL_AMOUNT,RECEIVE_AMOUNT,'',BALANCE_TIME\r\n";
                strSql += "from TT_RO_BALNACED_ACCOUNTS a with(nolock) \r\n";
                // For each balance number, the largest item price and start time found in the item
                // table.
                strSql += "left join (select distinct max(item_price)as item_price,balance_no,max(start_time) as start_time from [TT_REPAIR_ITEM_COUNT] with(nolock) group by balance_no) as b on a.balance_no=b.balance_no\r\n";
                strSql += "left join tm_employee c with(nolock) on a.[service_Advisor]=c.employee_no \r\n";
                strSql += "left join tm_repair_type d with(nolock) on a.repair_type=d.repair_type_code\r\n";
                lstSql.Add(strSql);

                // Same delete-and-insert rebuild from TT_BALANCE_ACCOUNTS, where fjqbz depends on
                // whether SQUARE_DATE is blank.
                strSql = "delete from tb_jswts where rtrim(fjsdjh) in(select rtrim(balance_no) from TT_BALANCE_ACCOUNTS with(nolock))\r\n";
                strSql += "insert into tb_jswts(fjsdjh,fwtsh,fkhh,fkhmc,fpzh,fywjd,fxlrq,fjcrq,fjsrq,fxllxmain,fxllx,fgls,fdph,fjgbz,fwxflje,fxlgsdj,fcllx,ffdjh,flzrq,ffjsbz,\r\n";
                strSql += "fjqbz,fzje,fyszk,fjgrq,fsjjcrq,deliverer,deliverer_phone,deliverer_mobile)\r\n";
                strSql += "select distinct a.balance_no,ro_no,owner_no,owner_name,license,SERVICE_ADVISOR_NAME,start_time,DELIVERY_DATE,BALANCE_TIME,\r\n";
                strSql += "a.ro_type_name,case when REPAIR_TYPE_NAME='' then ro_type_name else REPAIR_TYPE_NAME end as fxllx,out_Mileage,fdph='',fjgbz='T',REPAIR_AMOUNT,isnull(b.item_price,0),\r\n";
                strSql += "model,ffdjh='',flzrq='',ffjsbz='F',case when SQUARE_DATE='' then 'F' else 'T' end as fjqbz,TOTAL_AMOUNT,RECEIVE_AMOUNT,complete_time,BALANCE_TIME,\r\n";
                strSql += "a.deliverer,a.deliverer_phone,a.deliverer_mobile\r\n";
                strSql += "from TT_BALANCE_ACCOUNTS a with(nolock) \r\n";
                strSql += "left join (select distinct max(item_price)as item_price,balance_no from [TT_REPAIR_ITEM_COUNT] with(nolock) group by balance_no) as b on a.balance_no=b.balance_no\r\n";
                lstSql.Add(strSql);

                // tb_jszxx is rebuilt the same way, first from the settlement detail table and
                // then from TT_BALANCE_ACCOUNTS.
                strSql = "delete from tb_jszxx where rtrim(fjsdjh) in(select rtrim(balance_no) from TT_RO_BALNACED_ACCOUNTS with(nolock))\r\n";
                strSql += "insert into tb_jszxx(fjsdjh,fwtsh,fkhh,fkhmc,fpzh,fxllxmain,fxllx,fjsrq,fzje,fclf,fskje,fywjd)\r\n";
                strSql += "select distinct a.balance_no,a.ro_no,a.owner_no,a.owner_name,a.license,\r\n";
                strSql += "case when a.ro_type='1' then '维修' when a.ro_type='2' then '销售' when a.ro_type='3' then '返工' when a.ro_type='4' then '索赔' else '其他' end as fxllxmain,";
                strSql += "isnull(d.repair_type_name,'')  as fxllx,a.BALANCE_TIME,a.TOTAL_AMOUNT,a.repair_Part_Amount,a.RECEIVE_AMOUNT,isnull(c.employee_name,'')as SERVICE_ADVISOR_NAME\r\n";

                strSql += "from TT_RO_BALNACED_ACCOUNTS a with(nolock)\r\n";
                strSql += "left join tm_employee c with(nolock) on a.[service_Advisor]=c.employee_no \r\n";
                strSql += "left join tm_repair_type d with(nolock) on a.repair_type=d.repair_type_code\r\n";
                lstSql.Add(strSql);

                strSql = "delete from tb_jszxx where rtrim(fjsdjh) in(select rtrim(balance_no) from TT_BALANCE_ACCOUNTS)\r\n";
                strSql += "insert into tb_jszxx(fjsdjh,fwtsh,fkhh,fkhmc,fpzh,fxllxmain,fxllx,fjsrq,fjqrq,fzje,fclf,fskje,fywjd)\r\n";
                strSql += "select distinct balance_no,ro_no,owner_no,owner_name,license,ro_type_name,case when REPAIR_TYPE_NAME='' then ro_type_name else REPAIR_TYPE_NAME end as fxllx,\r\n";
                strSql += "BALANCE_TIME,SQUARE_DATE,TOTAL_AMOUNT,REPAIR_AMOUNT,RECEIVE_AMOUNT,SERVICE_ADVISOR_NAME\r\n";
                strSql += "from TT_BALANCE_ACCOUNTS with(nolock)";
                lstSql.Add(strSql);

                //结算项目工时
                strSql = "delete from tb_jsxlgw where rtrim(fjsdjh) in(select rtrim(balance_no) from TT_REPAIR_ITEM_COUNT)\r\n";
                // Labour lines are replaced for every balance number present in the item staging
                // table.
                strSql += "insert into tb_jsxlgw(fjsdjh,fwtsh,fgwh,fxlnr,fxlgs,fxlg,fsp)\r\n";
                strSql += "select balance_no,ro_no,sgm_labour_code,local_labour_name,labour_hour,chief_technician,charge_Mode\r\n";
                strSql += "from [TT_REPAIR_ITEM_COUNT] with(nolock)";
                lstSql.Add(strSql);

                //结算配件
                strSql = "delete from tb_wgckmx where rtrim(fjsdjh) in(select rtrim(balance_no) from TT_REPAIR_PARTS)\r\n";
                // Parts lines are replaced the same way for every balance number in
                // TT_REPAIR_PARTS.
                strSql += "insert into tb_wgckmx(fjsdjh,fdjh,fckdm,fpjdm,fpjmc,fjldw,fsl,fgj,fgjje,fdj,fje,fjsr,fsp)\r\n";
                strSql += "select balance_no,ro_no,STORAGE_CODE,part_no,part_name,fjldw='',part_Quantity,Cost_Price,Cost_Amount,Sale_Price,Sale_Amount,receiver,charge_Mode\r\n";
                strSql += "from TT_REPAIR_PARTS with(nolock) \r\n";
                lstSql.Add(strSql);

                //重置相关信息
                strSql = "update tb_jswts set ffdjh=b.ffdjh,fdph=b.fdph,flzrq=b.flzrq,fcllx=b.fcllx from tb_jswts a with(nolock) join tb_cl b with(nolock) on a.fpzh=b.fpzh ";
                // Fills missing model, chassis and engine data on headers by licence from tb_cl,
                // which the vehicle steps above have just refreshed. ffjsbz='F' limits this to
                // rows not yet flagged.
                strSql += "where a.ffjsbz='F' and (a.fcllx='' or a.fdph='')";
                lstSql.Add(strSql);

                // Does the same for the unsettled orders that InsertDataTableXml_WJS put into
                // tb_wts.
                strSql = "update tb_wts set ffdjh=b.ffdjh,fdph=b.fdph,flzrq=b.flzrq,fcllx=b.fcllx from tb_wts a with(nolock) join tb_cl b with(nolock) on a.fpzh=b.fpzh ";
                strSql += "where (a.fcllx='' or a.fdph='')";
                lstSql.Add(strSql);

                //正常业务
                strSql = "update tb_jswts set fpzh=b.license,fdph=b.vin,ffjsbz=case when is_Red='1' or b.last_Balance_No<>'' then 'T' else 'F' end ,fwxflje=b.repair_Part_Amount \r\n";
                // Marks an order T when it is a red entry or refers to a previous balance; the
                // next statement also marks the earlier balance that the later order refers to.
                strSql += "from tb_jswts a with(nolock) join TT_RO_BALNACED_ACCOUNTS b with(nolock) on a.fjsdjh=b.balance_No ";
                lstSql.Add(strSql);

                strSql = "update tb_jswts set ffjsbz='T' from tb_jswts a with(nolock) join TT_RO_BALNACED_ACCOUNTS b with(nolock) on a.fjsdjh=b.last_Balance_No where a.ffjsbz<>'T' ";
                lstSql.Add(strSql);
                //正常业务
                strSql = "update tb_jszxx set fyjsdjh=b.last_Balance_No,ffjsbz=case when is_Red='1' or b.last_Balance_No<>'' then 'T' else 'F' end ,fclf=b.repair_Part_Amount,fgsf=b.labour_Amount,fxse=sale_Part_Amount,fqtf=b.cutZero,\r\n";
                // Copies the settlement detail amounts onto tb_jszxx, along with the previous
                // balance number it refers to.
                strSql += "fjmje=b.derate_Amount,ffjfy=b.add_Item_Amount from tb_jszxx a with(nolock) join TT_RO_BALNACED_ACCOUNTS b with(nolock) on a.fjsdjh=b.balance_No ";
                lstSql.Add(strSql);

                //产值
                strSql = "update tb_jszxx set fgsf=b.Labour_Amount,ffjfy=b.Add_Item_Amount,fclf=b.Repair_Part_Amount,fxse=b.Sale_Part_Amount,fzxcost=b.Labour_Cost,\r\n";
                // Production value amounts are cast to numeric(18,2) and summed per ro_no, then
                // copied onto headers not yet flagged T.
                strSql += "fxlcost=b.Repair_Part_Cost,fxscost=b.Sale_Part_Cost from tb_jszxx a with(nolock) join \r\n";
                strSql += "(select ro_no,sum(cast(Labour_Amount as numeric(18,2)))as Labour_Amount,sum(cast(Add_Item_Amount as numeric(18,2)))as Add_Item_Amount,\r\n";
                strSql += "sum(cast(Repair_Part_Amount as numeric(18,2)))as Repair_Part_Amount,sum(cast(Sale_Part_Amount as numeric(18,2)))as Sale_Part_Amount,\r\n";
                strSql += "sum(cast(Labour_Cost as numeric(18,2)))as Labour_Cost,sum(cast(Repair_Part_Cost as numeric(18,2)))as Repair_Part_Cost,sum(cast(Sale_Part_Cost as numeric(18,2)))as Sale_Part_Cost \r\n";
                strSql += " from TT_PRODUCTIVE_VALUE with(nolock) group by ro_no)as  b on a.fwtsh=b.ro_no where a.ffjsbz<>'T' ";
                lstSql.Add(strSql);

                // Discount rates come from querydiscountdb, which was loaded from Discount.txt.
                strSql = "update tb_jswts set fgsyhl=b.LABOUR_AMOUNT_DISCOUNT,fxlclyhl=b.REPAIR_PART_DISCOUNT \r\n";
                strSql += "from tb_jswts a with(nolock) join querydiscountdb b with(nolock) on a.fjsdjh=b.BALANCE_NO ";
                lstSql.Add(strSql);

                strSql = "update tb_jszxx set ffjsbz='T' from tb_jszxx a with(nolock) join TT_RO_BALNACED_ACCOUNTS b with(nolock) on a.fjsdjh=b.last_Balance_No where a.ffjsbz<>'T'";
                lstSql.Add(strSql);

                // Any -1 from the transaction counts as failure of the whole merge.
                if (DbHelperSQL.ExecuteSqlTran(lstSql, PublicClass.ConnectString) == -1)
                {
                    PubConstant.WriteErrorTextNew("插入实际的业务数据!", "插入实际的业务数据失败");
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                PubConstant.WriteErrorTextNew("插入实际的业务数据失败!", ex.ToString().Trim());
                return false;
            }
        }
        #endregion

        #region 执行结束之后更新最后执行时间

        /// <summary>
        /// Stores CurrentDate as the new last-run date, with display text holding the server time.
        /// It also resets the CRM流失状态更新 value to a fixed date and reloads the pickers. Because
        /// btnsend_Click reads dtpLastTime at the start of a run, the next run begins on this run's
        /// end day, so that day falls in both windows.
        /// </summary>
        private void UpdateLastRunDate()
        {
            string strSql;
            strSql = "update tb_ywcs set fcsvalue='" + this.CurrentDate + "',fsm='最后运行时间:'+convert(char(19),getdate(),120) where fcsmc='DMS运行日期'\r\n";
            // This parameter is changed on every successful collection, whatever value it held
            // before.
            strSql += "update tb_ywcs set fcsvalue='2010-01-01' where fcsmc='CRM流失状态更新' ";
            DbHelperSQL.ExecuteSql(strSql, PublicClass.ConnectString);

            strSql = "select fcsvalue,fsm from tb_ywcs with(nolock) where fcsmc='DMS运行日期'";
            DataSet ds = DbHelperSQL.Query(strSql, PublicClass.ConnectString);

            // The start picker now shows the stored value, which is what the next run reads into
            // LastRunDate.
            this.dtpLastTime.Text = ds.Tables[0].Rows[0]["fcsvalue"].ToString().Trim(); ;
            this.lblDateTime.Text = ds.Tables[0].Rows[0]["fsm"].ToString().Trim();

            // The end picker moves to the server date, so a later run collects up to the current
            // day without the operator editing it.
            this.dtpCurrentDate.Text = DbHelperSQL.GetSingle("select convert(char(10),getdate(),120)", PublicClass.ConnectString).ToString().Trim();
            this.lblTime.Text = this.dtpCurrentDate.Text;
        }
        #endregion

        #region 插入基础数据

        /// <summary>
        /// Loads one table of an XML reply into a staging table. The target is truncated only after
        /// the file has parsed. Every DataSet table after index 0 whose name equals the target,
        /// ignoring case, is then read row by row. Only the whitelisted columns for that table name
        /// are kept, in the order they appear in the XML. Each row is inserted on its own, with no
        /// column list, so that order must match the target table. An error part-way through keeps
        /// the rows inserted so far.
        /// </summary>
        private bool InsertDataTableXml(string filename, string table)
        {
            DataSet ds;
            int tables;
            int j;
            int cols;
            string field = "";
            string values = "";
            Exception e;
            try
            {
                ds = new DataSet();
                try
                {
                    ds.ReadXml(Application.StartupPath + @"\Log\" + filename);
                }
                catch (Exception oo)
                {
                    e = oo;
                    PubConstant.WriteErrorTextNew("插入基础数据失败,文件名:" + filename + ",对应表名:" + table, e.ToString().Trim());
                    return false;
                }

                // Truncating only after a successful ReadXml means an unreadable reply leaves the
                // previous contents in place.
                DbHelperSQL.ExecuteSql("truncate table " + table, PublicClass.ConnectString);

                tables = ds.Tables.Count;
                // Index 0 is skipped; only the later tables are compared with the target name.
                for (int i = 1; i < tables; i++)
                {
                    if (ds.Tables[i].TableName.ToLower().Trim() == table.ToLower().Trim())
                    {
                        j = ds.Tables[i].Rows.Count;
                        cols = ds.Tables[i].Columns.Count;
                        for (int k = 0; k < j; k++)
                        {
                            values = "";
                            for (int i1 = 0; i1 < cols; i1++)
                            {
                                // Columns are tested by caption, so a whitelisted name must match
                                // the XML element name apart from case.
                                field = ds.Tables[i].Columns[i1].Caption.ToString().Trim();
                                // Each whitelist is keyed by table name; a table with no entry
                                // here yields empty rows, and nothing gets inserted.
                                if ((ds.Tables[i].TableName.ToLower().Trim() == "tm_brand" && field.ToLower().Trim() == "brand_code") || (ds.Tables[i].TableName.ToLower().Trim() == "tm_brand" && field.ToLower().Trim() == "chinese_name"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }
                                if (ds.Tables[i].TableName.ToLower().Trim() == "tm_series" && (field.ToLower().Trim() == "series_code" || field.ToLower().Trim() == "chinese_name" || field.ToLower().Trim() == "brand_code"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }
                                if (ds.Tables[i].TableName.ToLower().Trim() == "tm_model" && (field.ToLower().Trim() == "model_code" || field.ToLower().Trim() == "chinese_name" || field.ToLower().Trim() == "series_code"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }
                                if (ds.Tables[i].TableName.ToLower().Trim() == "tm_employee" && (field.ToLower().Trim() == "dept_code" || field.ToLower().Trim() == "position_code" || field.ToLower().Trim() == "employee_no" || field.ToLower().Trim() == "employee_name" || field.ToLower().Trim() == "gender" || field.ToLower().Trim() == "is_service_advisor"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }
                                if (ds.Tables[i].TableName.ToLower().Trim() == "tm_repair_type" && (field.ToLower().Trim() == "repair_type_code" || field.ToLower().Trim() == "repair_type_name"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }
                                if (ds.Tables[i].TableName.ToLower().Trim() == "tm_storage" && (field.ToLower().Trim() == "storage_code" || field.ToLower().Trim() == "storage_name"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }
                                if (ds.Tables[i].TableName.ToLower().Trim() == "tm_asc_dept" && (field.ToLower().Trim() == "dept_code" || field.ToLower().Trim() == "dept_name"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }

                                if (ds.Tables[i].TableName.ToLower().Trim() == "tm_duty_position" && (field.ToLower().Trim() == "position_code" || field.ToLower().Trim() == "position_name"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }

                                if (ds.Tables[i].TableName.ToLower().Trim() == "querydiscountdb" && (field.ToUpper().Trim() == "BALANCE_NO" || field.ToUpper().Trim() == "RO_NO" || field.ToUpper().Trim() == "LICENSE" || field.ToUpper().Trim() == "LABOUR_AMOUNT_DISCOUNT" || field.ToUpper().Trim() == "REPAIR_PART_DISCOUNT"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }

                                if (ds.Tables[i].TableName.ToLower().Trim() == "tm_booking_type" && (field.ToUpper().Trim() == "BOOKING_TYPE_CODE" || field.ToUpper().Trim() == "BOOKING_TYPE_NAME"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }


                                if (ds.Tables[i].TableName.ToLower().Trim() == "tm_asc_new_monthly_report" && (field.ToUpper().Trim() == "COUSTOMETOMERNUMA" || field.ToUpper().Trim() == "COUSTOMETOMERNUMB" || field.ToUpper().Trim() == "COUSTOMETOMERNUMC" || field.ToUpper().Trim() == "COUSTOMETOMERNUMD" || field.ToUpper().Trim() == "GETBESTROW" || field.ToUpper().Trim() == "NEWCAR_CUSTOMER_FAITHFUL_RATE" || field.ToUpper().Trim() == "OUTCAR_CUSTOMER_FAITHFUL_RATE" || field.ToUpper().Trim() == "NEWCAR_KEEP_RATE" || field.ToUpper().Trim() == "NEWCAR_ONEKEEP_RATE"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }

                                if (ds.Tables[i].TableName.ToLower().Trim() == "tt_booking_order" && (field.ToUpper().Trim() == "BOOKING_ORDER_NO" || field.ToUpper().Trim() == "LICENSE" || field.ToUpper().Trim() == "STATUS"))
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }
                            }

                            // A row with no whitelisted column contributes no insert.
                            if (values != "")
                            {
                                // Values are trimmed and stripped of single quotes before being
                                // wrapped in quotes, so each one reaches SQL as a string literal.
                                DbHelperSQL.ExecuteSql("insert into " + table + " select " + values.Trim().TrimEnd(','), PublicClass.ConnectString);
                            }
                        }
                    }
                }
                ds.Dispose();
                return true;
            }
            catch (Exception oo)
            {
                e = oo;
                PubConstant.WriteErrorTextNew("插入基础数据失败,文件名:" + filename + ",对应表名:" + table, e.ToString().Trim());
                return false;
            }
        }
        #endregion

        #region 插入基础数据

        /// <summary>
        /// Performs the same load as InsertDataTableXml for the report tables, with the whitelists
        /// chosen by a switch. After each inserted row of TM_ASC_NEW_MONTHLY_REPORT it runs
        /// P_KPI_FWL, and after each row of TT_PART_PERIOD_REPORT it runs P_KPI_PJ, passing Year
        /// and month as integers. TM_PART_STOCK rows run nothing here. A reply with three report
        /// rows therefore runs the procedure three times.
        /// </summary>
        private bool InsertDataTableXml_Date(string filename, string table, string Year, string month)
        {
            DataSet ds;
            int tables;
            int j;
            int cols;
            string field = "";
            string values = "";
            Exception e;
            try
            {
                ds = new DataSet();
                try
                {
                    ds.ReadXml(Application.StartupPath + @"\Log\" + filename);
                }
                catch (Exception oo)
                {
                    e = oo;
                    PubConstant.WriteErrorTextNew("插入基础数据失败,文件名:" + filename + ",对应表名:" + table, e.ToString().Trim());
                    return false;
                }

                DbHelperSQL.ExecuteSql("truncate table " + table, PublicClass.ConnectString);

                tables = ds.Tables.Count;
                for (int i = 1; i < tables; i++)
                {
                    if (ds.Tables[i].TableName.ToLower().Trim() == table.ToLower().Trim())
                    {
                        j = ds.Tables[i].Rows.Count;
                        cols = ds.Tables[i].Columns.Count;
                        for (int k = 0; k < j; k++)
                        {
                            values = "";
                            for (int i1 = 0; i1 < cols; i1++)
                            {
                                // Tables not named in the switch add nothing, so their rows
                                // produce no insert.
                                switch (ds.Tables[i].TableName.ToLower().Trim())
                                {
                                    case "tm_asc_new_monthly_report":
                                        field = ds.Tables[i].Columns[i1].Caption.ToString().Trim();
                                        if (field.ToUpper().Trim() == "COUSTOMETOMERNUMA" || field.ToUpper().Trim() == "COUSTOMETOMERNUMB" || field.ToUpper().Trim() == "COUSTOMETOMERNUMC" || field.ToUpper().Trim() == "COUSTOMETOMERNUMD" || field.ToUpper().Trim() == "GETBESTROW" || field.ToUpper().Trim() == "NEWCAR_CUSTOMER_FAITHFUL_RATE" || field.ToUpper().Trim() == "OUTCAR_CUSTOMER_FAITHFUL_RATE" || field.ToUpper().Trim() == "NEWCAR_KEEP_RATE" || field.ToUpper().Trim() == "NEWCAR_ONEKEEP_RATE")
                                        {
                                            values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                        }
                                        break;
                                    case "tt_part_period_report":
                                        field = ds.Tables[i].Columns[i1].Caption.ToString().Trim();
                                        if (field.ToUpper().Trim() == "STORAGE_CODE" || field.ToUpper().Trim() == "CLOSE_AMOUNT" || field.ToUpper().Trim() == "STOCK_OUT_COST_AMOUT" || field.ToUpper().Trim() == "BUY_IN_AMOUNT")
                                        {
                                            values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                        }
                                        break;
                                    case "tm_part_stock":
                                        field = ds.Tables[i].Columns[i1].Caption.ToString().Trim();
                                        if (field.ToUpper().Trim() == "STORAGE_CODE" || field.ToUpper().Trim() == "PART_NO" || field.ToUpper().Trim() == "COST_AMOUNT")
                                        {
                                            values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                        }
                                        break;

                                    default:
                                        break;
                                }



                            }

                            if (values != "")
                            {
                                DbHelperSQL.ExecuteSql("insert into " + table + " select " + values.Trim().TrimEnd(','), PublicClass.ConnectString);
                                // The procedure runs after every inserted row, not once after the
                                // whole table.
                                if (table.ToLower().Trim() == "tm_asc_new_monthly_report")
                                {
                                    IDataParameter[] parameters = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                                    // Convert.ToInt16 needs numeric text; the KPI callers pass a
                                    // month such as 3, without a leading zero.
                                    parameters[0].Value = Convert.ToInt16(Year);
                                    parameters[1].Value = Convert.ToInt16(month);

                                    DbHelperSQL.connectionString = PublicClass.ConnectString;
                                    int result = 0;
                                    DbHelperSQL.RunProcedure("P_KPI_FWL", parameters, ref result);
                                }

                                if (table.ToLower().Trim() == "tt_part_period_report")
                                {
                                    IDataParameter[] parameters = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                                    parameters[0].Value = Convert.ToInt16(Year);
                                    parameters[1].Value = Convert.ToInt16(month);

                                    DbHelperSQL.connectionString = PublicClass.ConnectString;
                                    int result = 0;
                                    DbHelperSQL.RunProcedure("P_KPI_PJ", parameters, ref result);
                                }
                            }
                        }
                    }
                }
                ds.Dispose();
                return true;
            }
            catch (Exception oo)
            {
                e = oo;
                PubConstant.WriteErrorTextNew("插入基础数据失败,文件名:" + filename + ",对应表名:" + table, e.ToString().Trim());
                return false;
            }
        }
        #endregion


        #region 插入未结算的维修业务信息 插入基础数据

        /// <summary>
        /// Loads unsettled orders from the XML table named tt_balance_accounts. It truncates
        /// tb_wts, not the target table, so TT_BALANCE_ACCOUNTSTMP keeps the temporary repair rows
        /// and gains these as well. Each row's twelve whitelisted values go, in XML column order,
        /// into the explicit column lists of both the target and tb_wts, so the XML has to present
        /// them in that list order.
        /// </summary>
        private bool InsertDataTableXml_WJS(string filename, string table)
        {
            DataSet ds;
            int tables;
            int j;
            int cols;
            string field = "";
            string values = "";
            Exception e;
            try
            {
                ds = new DataSet();
                try
                {
                    ds.ReadXml(Application.StartupPath + @"\Log\" + filename);
                }
                catch (Exception oo)
                {
                    e = oo;
                    PubConstant.WriteErrorTextNew("插入未结算的委托书信息失败,文件名:" + filename + ",对应表名:" + table, e.ToString().Trim());
                    return false;
                }

                // tb_wts is rebuilt in full from this reply on every run.
                DbHelperSQL.ExecuteSql("truncate table tb_wts", PublicClass.ConnectString);

                tables = ds.Tables.Count;
                for (int i = 1; i < tables; i++)
                {
                    // The XML table name is fixed here, and the table parameter is used only as
                    // the insert target and in log text.
                    if (ds.Tables[i].TableName.ToLower().Trim() == "tt_balance_accounts")
                    {
                        j = ds.Tables[i].Rows.Count;
                        cols = ds.Tables[i].Columns.Count;
                        for (int k = 0; k < j; k++)
                        {
                            values = "";
                            for (int i1 = 0; i1 < cols; i1++)
                            {
                                field = ds.Tables[i].Columns[i1].Caption.ToString().Trim();
                                if (field.ToLower().Trim() == "rono" || field.ToLower().Trim() == "serviceadvisor" || field.ToLower().Trim() == "license")
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }

                                if (field.ToLower().Trim() == "rotypename" || field.ToLower().Trim() == "repairtypename" || field.ToLower().Trim() == "ownerno" || field.ToLower().Trim() == "ownername")
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }

                                if (field.ToLower().Trim() == "model" || field.ToLower().Trim() == "repairamount" || field.ToLower().Trim() == "repairpartcostamount")
                                {
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                }
                                if (field.ToLower().Trim() == "inmileage")
                                {
                                    // An inMileage value that contains Infinity is stored as 0.00.
                                    if (ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "").Contains("Infinity"))
                                    {
                                        values += "'0.00',";
                                    }
                                    else
                                    {
                                        values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Replace("'", "") + "',";
                                    }
                                }
                                if (field.ToLower().Trim() == "starttime")
                                {
                                    // Only the first 19 characters of startTime are kept, the
                                    // length of a yyyy-MM-dd HH:mm:ss value. A shorter value
                                    // throws and ends the load, keeping the rows inserted before
                                    // it.
                                    values = values + "'" + ds.Tables[i].Rows[k][i1].ToString().Trim().Substring(0, 19).Replace("'", "") + "',";
                                }
                            }
                            if (values != "")
                            {
                                string sqlstr;
                                // Both inserts for a row are sent together as one batch built from
                                // the same values.
                                sqlstr = "insert into " + table + "(ro_no,ro_type_name,repair_type_name,service_Advisor_name,start_time,OWNER_NO,owner_name,license,model,in_Mileage,TOTAL_AMOUNT,REPAIR_AMOUNT) \r\n";
                                sqlstr += "select " + values.Trim().TrimEnd(',') + "\r\n";
                                sqlstr += "insert into tb_wts(fwtsh,fxllxmain,fxllx,fywjd,fxlrq,fkhh,fkhmc,fpzh,fcllx,fgls,fzje,fwxflje) \r\n";
                                sqlstr += "select " + values.Trim().TrimEnd(',');
                                DbHelperSQL.ExecuteSql(sqlstr, PublicClass.ConnectString);
                            }
                        }
                    }
                }
                ds.Dispose();
                return true;
            }
            catch (Exception oo)
            {
                e = oo;
                PubConstant.WriteErrorTextNew("插入未结算的委托书信息失败,文件名:" + filename + ",对应表名:" + table, e.ToString().Trim());
                return false;
            }
        }
        #endregion

        #region 获得进度条

        /// <summary>
        /// Sets the progress bar to Number and shows a message for caption GET or KPI, with the
        /// title in brackets when one is given. Any other caption, such as the empty one used for
        /// resets, clears the message. Number must stay within the bar's range, which the designer
        /// leaves at the default of 0 to 100.
        /// </summary>
        private void Sub_MakeProgress(int Number, string Caption, string title)
        {
            string m_strProgressMsg;
            m_strProgressMsg = "";

            switch (Caption)
            {

                case "GET":
                    if (title == "")
                    {
                        m_strProgressMsg = "系统正在进行获取数据，请稍候……  " + Number.ToString().Trim() + "%";
                    }
                    else
                    {
                        m_strProgressMsg = "系统正在进行获取数据[" + title.ToString().Trim() + "],请稍候……  " + Number.ToString().Trim() + "%";
                    }
                    break;
                case "KPI":
                    if (title == "")
                    {
                        m_strProgressMsg = "系统正在进行计算KPI，请稍候……  " + Number.ToString().Trim() + "%";
                    }
                    else
                    {
                        m_strProgressMsg = "系统正在进行计算KPI[" + title.ToString().Trim() + "],请稍候……  " + Number.ToString().Trim() + "%";
                    }
                    break;
                default:
                    break;
            }

            this.prgbar.Value = Number;
            this.lblProgress.Text = m_strProgressMsg;
            // Forces a repaint now, because the caller keeps the UI thread busy until the whole
            // run ends.
            this.Refresh();
        }
        #endregion

        #region dropTable
        /// <summary>
        /// Drops the named table and ignores every error, so a missing table is not treated as a
        /// failure.
        /// </summary>
        private void dropTable(string tablename)
        {
            try
            {
                string strsql = "drop table " + tablename;
                DbHelperSQL.ExecuteSql(strsql, PublicClass.ConnectString);
            }
            catch
            {
            }
        }
        #endregion

        #region 其他代码

        /// <summary>
        /// Every 30 minutes, starts a full run when the SQL Server clock's hour is 4, 5 or 6. These
        /// bounds are written in this method; HourB and HourE feed only the title. With this
        /// interval, one morning can start up to six runs. After the first success, each later run
        /// covers only the current day.
        /// </summary>
        private void tmRun_Tick(object sender, EventArgs e)
        {
            DateTime dt = (DateTime)DbHelperSQL.GetSingle("select getdate()", PublicClass.ConnectString);
            // Hours 4 through 6 inclusive, i.e. 04:00 to 06:59 server time.
            if (dt.Hour >= 4 && dt.Hour <= 6)
            {
                this.btnsend_Click(null, null);
            }
        }

        /// <summary>
        /// Minimising hides the form from the taskbar and shows the tray icon; both restore
        /// handlers below undo this.
        /// </summary>
        private void frmDataCollection_SizeChanged(object sender, EventArgs e)
        {
            if (this.WindowState == FormWindowState.Minimized)
            {
                this.ShowInTaskbar = false;
                this.notifyIcon.Visible = true;
            }
        }

        /// <summary>
        /// Restores from the tray only when the form is minimised; otherwise a double-click does
        /// nothing.
        /// </summary>
        private void notifyIcon_DoubleClick(object sender, EventArgs e)
        {
            if (this.WindowState == FormWindowState.Minimized)
            {
                this.Show();
                this.WindowState = FormWindowState.Normal;
                this.notifyIcon.Visible = false;
                this.ShowInTaskbar = true;
            }
        }

        /// <summary>
        /// Asks before every close except one started by the tray exit item, which sets bexit after
        /// its own prompt. Answering No cancels the close. btnClose also passes through this
        /// prompt.
        /// </summary>
        private void frmDataCollection_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (this.bexit == true)
            {
                return;
            }
            if (MessageBox.Show("您确定要退出 DataCollectionServer ?", "系统提示", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) != DialogResult.Yes)
            {
                e.Cancel = true;
            }
        }

        /// <summary>
        /// Same restore as a double-click on the tray icon.
        /// </summary>
        private void menuMax_Click(object sender, EventArgs e)
        {
            if (this.WindowState == FormWindowState.Minimized)
            {
                this.Show();
                this.WindowState = FormWindowState.Normal;
                this.notifyIcon.Visible = false;
                this.ShowInTaskbar = true;
            }
        }

        /// <summary>
        /// After the operator confirms, it sets bexit so FormClosing skips its prompt and hides the
        /// tray icon. Then it closes, disposes and exits the application.
        /// </summary>
        private void menuExit_Click(object sender, EventArgs e)
        {
            if (MessageBox.Show("您确定要退出 DataCollectionServer ?", "系统提示", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) == DialogResult.Yes)
            {
                // Must be set before Close, because Close raises FormClosing synchronously.
                this.bexit = true;
                this.notifyIcon.Visible = false;
                this.Close();
                this.Dispose();
                Application.Exit();
            }
        }

        #endregion

        /// <summary>
        /// Every 50 minutes, when the SQL Server hour is 1, 2 or 3, runs P_SetSign and then the KPI
        /// procedures for the server's current month, in the same order as btnKPI_Click. The first
        /// exception stops the remaining procedures and is logged together with the server time.
        /// </summary>
        private void tmKjqj_Tick(object sender, EventArgs e)
        {
            //每天1点至4点之间执行
            //P_SetSign @year,@month --设置标志（非常重要，不执行下面）
            //P_KPI_WXTC  @year,@month   --维修台次
            //P_KPI_WXTC_BY  @year,@month   --维修保养台次
            //P_KPI_WXCZ  @year,@month   --产值与总额
            //P_KPI_WXCZ_BY  @year,@month   --产值维修与保养
            //P_KPI_WXCZ_DC  @year,@month   --产值-单车
            //P_KPI_SB @year,@month --新车首保率
            //P_KPI_XB @year,@month  --续保
            //P_KPI_Newkh @year,@month  --新客户
            //P_KPI_LOWKH @year,@month  --低贡献客户
            //P_KPI_BaseKH @year,@month  --基盘客户
            //P_KPI_Lostkh @year,@month  --流失客户
            //P_KPI_Lostkh_BLLS @year,@month  --濒临流失客户
            //P_KPI_Lostkh_BLLS_HL @year,@month  --濒临流失客户回流
            //P_KPI_PJ_GLS @year,@month  --高流失配件
            //P_KPI_PJ_JQMYH  @year,@month  --节气门养护
            //P_KPI_PJ_KTYH @year,@month  --空调养护
            //P_KPI_PJ_RHYH @year,@month  --润滑养护
            //P_KPI_PJ_RYYH @year,@month  --燃油养护
            //P_KPI_PJ_YH @year,@month  --养护汇总
            //P_KPI_PJ_JY @year,@month  --机油
            //P_KPI_WXTC_RJ  @year,@month  --日均台次
            //P_KPI_JGTC_RJ @year,@month  --日均竣工台次
            //P_KPI_KDJ_RJ @year,@month  --日均客单价
            //P_KPI_JSTC @year,@month  --结算台次

            string nowTime = "";
            string year, month;
            int result = 0;

            try
            {
                // char(16) with style 120 gives yyyy-MM-dd HH:mm. Characters 0 to 3 are the year
                // and characters 5 to 6 the two-digit month.
                nowTime = DbHelperSQL.GetSingle("select convert(char(16),getdate(),120)", PublicClass.ConnectString).ToString();
                year = nowTime.Substring(0, 4);
                // month keeps its leading zero as text, for example 03, while pw_nMonth becomes 3.
                month = nowTime.Substring(5, 2);

                int pw_nYear = Convert.ToInt16(year);
                int pw_nMonth = Convert.ToInt16(month);

                // Hours 1 through 3 inclusive; hour 4 is excluded, so this window ends where
                // tmRun's begins.
                if (Convert.ToDateTime(nowTime).Hour >= 1 && Convert.ToDateTime(nowTime).Hour < 4)
                {
                    DbHelperSQL.connectionString = PublicClass.ConnectString;
                    // P_SetSign takes the year and month as varchar(4) and varchar(2) text; every
                    // other procedure takes the integers.
                    IDataParameter[] parameters2 = {
                                        new SqlParameter("@year", SqlDbType.VarChar,4),
                                        new SqlParameter("@month", SqlDbType.VarChar,2)
                                        };
                    parameters2[0].Value = year;
                    parameters2[1].Value = month;

                    DbHelperSQL.RunProcedure("P_SetSign", parameters2, ref result);

                    // Each procedure gets a new parameter array, so no SqlParameter object is
                    // handed to a second command; ADO.NET rejects that while the parameter still
                    // belongs to the first command's collection.
                    IDataParameter[] parameters = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters[0].Value = pw_nYear;
                    parameters[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_WXTC", parameters, ref result);

                    //维修保养台次
                    IDataParameter[] parameters1 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters1[0].Value = pw_nYear;
                    parameters1[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_WXTC_BY", parameters1, ref result);

                    //产值
                    IDataParameter[] parameters3 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters3[0].Value = pw_nYear;
                    parameters3[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_WXCZ", parameters3, ref result);

                    IDataParameter[] parameters4 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters4[0].Value = pw_nYear;
                    parameters4[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_WXCZ_BY", parameters4, ref result);

                    IDataParameter[] parameters5 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters5[0].Value = pw_nYear;
                    parameters5[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_WXCZ_DC", parameters5, ref result);

                    IDataParameter[] parameters6 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters6[0].Value = pw_nYear;
                    parameters6[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_SB", parameters6, ref result);

                    IDataParameter[] parameters7 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters7[0].Value = pw_nYear;
                    parameters7[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_XB", parameters7, ref result);

                    IDataParameter[] parameters8 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters8[0].Value = pw_nYear;
                    parameters8[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_Newkh", parameters8, ref result);

                    IDataParameter[] parameters9 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters9[0].Value = pw_nYear;
                    parameters9[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_LOWKH", parameters9, ref result);

                    IDataParameter[] parameters10 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters10[0].Value = pw_nYear;
                    parameters10[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_BaseKH", parameters10, ref result);

                    IDataParameter[] parameters11 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters11[0].Value = pw_nYear;
                    parameters11[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_Lostkh", parameters11, ref result);

                    IDataParameter[] parameters12 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters12[0].Value = pw_nYear;
                    parameters12[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_Lostkh_BLLS", parameters12, ref result);

                    IDataParameter[] parameters13 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters13[0].Value = pw_nYear;
                    parameters13[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_Lostkh_BLLS_HL", parameters13, ref result);

                    IDataParameter[] parameters14 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters14[0].Value = pw_nYear;
                    parameters14[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_PJ_GLS", parameters14, ref result);

                    IDataParameter[] parameters15 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters15[0].Value = pw_nYear;
                    parameters15[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_PJ_JQMYH", parameters15, ref result);

                    IDataParameter[] parameters16 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters16[0].Value = pw_nYear;
                    parameters16[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_PJ_KTYH", parameters16, ref result);

                    IDataParameter[] parameters17 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters17[0].Value = pw_nYear;
                    parameters17[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_PJ_RHYH", parameters17, ref result);


                    IDataParameter[] parameters18 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters18[0].Value = pw_nYear;
                    parameters18[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_PJ_RYYH", parameters18, ref result);

                    IDataParameter[] parameters19 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters19[0].Value = pw_nYear;
                    parameters19[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_PJ_YH", parameters19, ref result);

                    IDataParameter[] parameters20 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters20[0].Value = pw_nYear;
                    parameters20[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_PJ_JY", parameters20, ref result);

                    IDataParameter[] parameters21 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters21[0].Value = pw_nYear;
                    parameters21[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_WXTC_RJ", parameters21, ref result);


                    IDataParameter[] parameters22 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters22[0].Value = pw_nYear;
                    parameters22[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_JGTC_RJ", parameters22, ref result);

                    IDataParameter[] parameters23 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters23[0].Value = pw_nYear;
                    parameters23[1].Value = pw_nMonth;

                    DbHelperSQL.RunProcedure("P_KPI_KDJ_RJ", parameters23, ref result);

                    IDataParameter[] parameters24 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                    parameters24[0].Value = pw_nYear;
                    parameters24[1].Value = pw_nMonth;

                    // This name is wrapped in brackets, unlike the others; SQL Server accepts
                    // either form.
                    DbHelperSQL.RunProcedure("[P_KPI_JSTC]", parameters24, ref result);
                }
            }

            catch (Exception oo)
            {
                PubConstant.WriteErrorTextNew("当月[" + nowTime + "]手动KPI获取 ", "失败原因:" + oo.ToString().Trim());
            }
        }

        /// <summary>
        /// Runs the same procedures as the KPI timer for the current server month, by hand and with
        /// no hour check, updating the progress bar before each one. On any exception the bar is
        /// shown full, then cleared, and the status reads fail.
        /// </summary>
        private void btnKPI_Click(object sender, EventArgs e)
        {
            string nowTime = "";
            string year, month;
            int result = 0;

            try
            {
                this.lblStatus.Text = "";
                // The KPI caption makes Sub_MakeProgress show the KPI wording instead of the
                // collection wording.
                this.Sub_MakeProgress(0, "KPI", "");
                nowTime = DbHelperSQL.GetSingle("select convert(char(16),getdate(),120)", PublicClass.ConnectString).ToString();
                year = nowTime.Substring(0, 4);
                month = nowTime.Substring(5, 2);

                int pw_nYear = Convert.ToInt16(year);
                int pw_nMonth = Convert.ToInt16(month);

                // Set once here because every RunProcedure call below reads the static connection
                // string.
                DbHelperSQL.connectionString = PublicClass.ConnectString;
                IDataParameter[] parameters2 = {
                                        new SqlParameter("@year", SqlDbType.VarChar,4),
                                        new SqlParameter("@month", SqlDbType.VarChar,2)
                                        };
                parameters2[0].Value = year;
                parameters2[1].Value = month;
                this.Sub_MakeProgress(10, "KPI", "客户分类统计");

                DbHelperSQL.RunProcedure("P_SetSign", parameters2, ref result);

                IDataParameter[] parameters = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters[0].Value = pw_nYear;
                parameters[1].Value = pw_nMonth;
                this.Sub_MakeProgress(20, "KPI", "维修台次");
                DbHelperSQL.RunProcedure("P_KPI_WXTC", parameters, ref result);

                //维修保养台次
                IDataParameter[] parameters1 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters1[0].Value = pw_nYear;
                parameters1[1].Value = pw_nMonth;
                this.Sub_MakeProgress(25, "KPI", "结算保养台次");
                DbHelperSQL.RunProcedure("P_KPI_WXTC_BY", parameters1, ref result);

                //产值
                IDataParameter[] parameters3 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters3[0].Value = pw_nYear;
                parameters3[1].Value = pw_nMonth;
                this.Sub_MakeProgress(30, "KPI", "维修产值");
                DbHelperSQL.RunProcedure("P_KPI_WXCZ", parameters3, ref result);

                IDataParameter[] parameters4 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters4[0].Value = pw_nYear;
                parameters4[1].Value = pw_nMonth;
                this.Sub_MakeProgress(35, "KPI", "保养产值");
                DbHelperSQL.RunProcedure("P_KPI_WXCZ_BY", parameters4, ref result);

                IDataParameter[] parameters5 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters5[0].Value = pw_nYear;
                parameters5[1].Value = pw_nMonth;
                this.Sub_MakeProgress(40, "KPI", "维修单车产值");
                DbHelperSQL.RunProcedure("P_KPI_WXCZ_DC", parameters5, ref result);

                IDataParameter[] parameters6 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters6[0].Value = pw_nYear;
                parameters6[1].Value = pw_nMonth;
                this.Sub_MakeProgress(50, "KPI", "新车首保率");
                DbHelperSQL.RunProcedure("P_KPI_SB", parameters6, ref result);

                IDataParameter[] parameters7 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters7[0].Value = pw_nYear;
                parameters7[1].Value = pw_nMonth;
                this.Sub_MakeProgress(60, "KPI", "续保");
                DbHelperSQL.RunProcedure("P_KPI_XB", parameters7, ref result);

                IDataParameter[] parameters8 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters8[0].Value = pw_nYear;
                parameters8[1].Value = pw_nMonth;
                this.Sub_MakeProgress(70, "KPI", "新增客户");
                DbHelperSQL.RunProcedure("P_KPI_Newkh", parameters8, ref result);

                IDataParameter[] parameters9 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters9[0].Value = pw_nYear;
                parameters9[1].Value = pw_nMonth;
                this.Sub_MakeProgress(75, "KPI", "低贡献客户");
                DbHelperSQL.RunProcedure("P_KPI_LOWKH", parameters9, ref result);

                IDataParameter[] parameters10 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters10[0].Value = pw_nYear;
                parameters10[1].Value = pw_nMonth;
                this.Sub_MakeProgress(80, "KPI", "基盘客户");
                DbHelperSQL.RunProcedure("P_KPI_BaseKH", parameters10, ref result);

                IDataParameter[] parameters11 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters11[0].Value = pw_nYear;
                parameters11[1].Value = pw_nMonth;
                this.Sub_MakeProgress(81, "KPI", "流失客户");
                DbHelperSQL.RunProcedure("P_KPI_Lostkh", parameters11, ref result);

                IDataParameter[] parameters12 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters12[0].Value = pw_nYear;
                parameters12[1].Value = pw_nMonth;
                this.Sub_MakeProgress(82, "KPI", "濒临流失客户");
                DbHelperSQL.RunProcedure("P_KPI_Lostkh_BLLS", parameters12, ref result);

                IDataParameter[] parameters13 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters13[0].Value = pw_nYear;
                parameters13[1].Value = pw_nMonth;
                this.Sub_MakeProgress(83, "KPI", "濒临流失客户回流");
                DbHelperSQL.RunProcedure("P_KPI_Lostkh_BLLS_HL", parameters13, ref result);

                IDataParameter[] parameters14 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters14[0].Value = pw_nYear;
                parameters14[1].Value = pw_nMonth;
                this.Sub_MakeProgress(84, "KPI", "高流失配件");
                DbHelperSQL.RunProcedure("P_KPI_PJ_GLS", parameters14, ref result);

                IDataParameter[] parameters15 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters15[0].Value = pw_nYear;
                parameters15[1].Value = pw_nMonth;
                this.Sub_MakeProgress(85, "KPI", "节气门养护");
                DbHelperSQL.RunProcedure("P_KPI_PJ_JQMYH", parameters15, ref result);

                IDataParameter[] parameters16 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters16[0].Value = pw_nYear;
                parameters16[1].Value = pw_nMonth;
                this.Sub_MakeProgress(86, "KPI", "空调养护");
                DbHelperSQL.RunProcedure("P_KPI_PJ_KTYH", parameters16, ref result);

                IDataParameter[] parameters17 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters17[0].Value = pw_nYear;
                parameters17[1].Value = pw_nMonth;
                this.Sub_MakeProgress(87, "KPI", "润滑养护");
                DbHelperSQL.RunProcedure("P_KPI_PJ_RHYH", parameters17, ref result);


                IDataParameter[] parameters18 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters18[0].Value = pw_nYear;
                parameters18[1].Value = pw_nMonth;
                this.Sub_MakeProgress(88, "KPI", "燃油养护");
                DbHelperSQL.RunProcedure("P_KPI_PJ_RYYH", parameters18, ref result);

                IDataParameter[] parameters19 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters19[0].Value = pw_nYear;
                parameters19[1].Value = pw_nMonth;
                this.Sub_MakeProgress(89, "KPI", "养护汇总");
                DbHelperSQL.RunProcedure("P_KPI_PJ_YH", parameters19, ref result);

                IDataParameter[] parameters20 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters20[0].Value = pw_nYear;
                parameters20[1].Value = pw_nMonth;
                this.Sub_MakeProgress(90, "KPI", "机油");
                DbHelperSQL.RunProcedure("P_KPI_PJ_JY", parameters20, ref result);

                IDataParameter[] parameters21 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters21[0].Value = pw_nYear;
                parameters21[1].Value = pw_nMonth;
                this.Sub_MakeProgress(91, "KPI", "日均台次");
                DbHelperSQL.RunProcedure("P_KPI_WXTC_RJ", parameters21, ref result);


                IDataParameter[] parameters22 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters22[0].Value = pw_nYear;
                parameters22[1].Value = pw_nMonth;
                this.Sub_MakeProgress(92, "KPI", "日均竣工台次");
                DbHelperSQL.RunProcedure("P_KPI_JGTC_RJ", parameters22, ref result);

                IDataParameter[] parameters23 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters23[0].Value = pw_nYear;
                parameters23[1].Value = pw_nMonth;
                this.Sub_MakeProgress(93, "KPI", "日均客单价");
                DbHelperSQL.RunProcedure("P_KPI_KDJ_RJ", parameters23, ref result);

                IDataParameter[] parameters24 = {
                                        new SqlParameter("@year", SqlDbType.Int,4),
                                        new SqlParameter("@month", SqlDbType.Int,4)
                                        };
                parameters24[0].Value = pw_nYear;
                parameters24[1].Value = pw_nMonth;
                this.Sub_MakeProgress(94, "KPI", "结算台次");
                DbHelperSQL.RunProcedure("[P_KPI_JSTC]", parameters24, ref result);
                this.Sub_MakeProgress(100, "KPI", "success");
                this.Sub_MakeProgress(0, "", "");
                this.lblStatus.Text = "success";
            }
            catch (Exception oo)
            {
                // Shows 100 percent and then clears the bar, so a failure leaves the bar empty and
                // the outcome appears only in lblStatus.
                this.Sub_MakeProgress(100, "KPI", "");
                this.Sub_MakeProgress(0, "", "");
                this.lblStatus.Text = "fail";
                PubConstant.WriteErrorTextNew("当月[" + nowTime + "]手动KPI获取 ", "失败原因:" + oo.ToString().Trim());
            }
        }

        private void btnRegister_Click(object sender, EventArgs e)
        {

        }

        private void btnRegister_DB2_Click(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Goes through FormClosing, so the exit confirmation still appears.
        /// </summary>
        private void btnClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }

    }
}
