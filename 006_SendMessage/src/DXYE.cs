/*
 * Docked window that shows the SMS account held in SendMessage.sn and its remaining message count.
 * Load fills in the account and runs the query at once. The query shows a warning and stops if sn
 * is empty.
 */
using System;
using System.Windows.Forms;
using WeifenLuo.WinFormsUI.Docking;

namespace SendMessage
{
    /// <summary>
    /// 短信余额查询 (menu C7070): the balance of the SMS account in SendMessage.sn.
    /// </summary>
    public partial class DXYE : DockContent
    {
        public DXYE()
        {
            InitializeComponent();
        }

        private void DXYE_Load(object sender, EventArgs e)
        {
            txtZh.Text = SendMessage.sn;
            btnQuery_Click(sender, e);
        }

        private void btnQuery_Click(object sender, EventArgs e)
        {
            txtDxye.Text = "";
            if (SendMessage.sn == "")
            {
                MessageBox.Show("未开通短信权限，请和软件供应商联系！", "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Warning);
                return;
            }
            string strResult = string.Empty;
            // GetBalance reports problems through strResult. Any non-empty text there is shown
            // instead of the balance, and the field stays blank.
            int balance = SendMessage.GetBalance(ref strResult);
            if (strResult != "")
            {
                MessageBox.Show(strResult, "系统提示", MessageBoxButtons.OK, MessageBoxIcon.Information);
                return;
            }
            txtDxye.Text = balance.ToString();
        }

        private void btnExit_Click(object sender, EventArgs e)
        {
            this.Close();
        }
    }
}
