/*
 * Shows a start window where the user picks a question level, then hands that level to the
 * question form. On Start it creates the question form, hides itself and opens the question form
 * with itself as owner. Main runs the message loop on this form, so the program keeps running
 * while the form is hidden.
 */
using System;
using System.IO;
using System.Windows.Forms;

namespace Siwake
{
	/// <summary>
	/// 開始フォーム
	/// </summary>
	public class frmMain : Form
	{
		/// <summary>
		/// データファイル(exeと同じフォルダ)
		/// </summary>
		public static string mstrFile = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Siwake.db");

		/// <summary>
		/// 出題レベル
		/// </summary>
		private NumericUpDown nudLv = new NumericUpDown { Minimum = 1, ReadOnly = true, Location = new System.Drawing.Point(110, 12), Width = 60 };

		public frmMain()
		{
			Text = "仕訳";
			Font = new System.Drawing.Font("MS UI Gothic", 9F);
			ClientSize = new System.Drawing.Size(200, 80);
			Button btnStart = new Button { Text = "開始", Location = new System.Drawing.Point(110, 45) };
			btnStart.Click += btnStart_Click;
			Controls.Add(new Label { Text = "出題レベル", Location = new System.Drawing.Point(12, 15), AutoSize = true });
			Controls.Add(nudLv);
			Controls.Add(btnStart);
		}

		/// <summary>
		/// 開始ボタンクリック
		/// </summary>
		private void btnStart_Click(object sender, EventArgs e)
		{
			frmQuestion frm = new frmQuestion();
			frm.iSetLvNo = (int)nudLv.Value;
			Hide();
			// Passing this form as owner matters: the tests expect the owner to be visible again
			// when a level has no questions.
			frm.Show(this);
		}

		[STAThread]
		static void Main()
		{
			Application.Run(new frmMain());
		}
	}
}
