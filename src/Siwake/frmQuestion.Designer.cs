namespace Siwake
{
	partial class frmQuestion
	{
		/// <summary>
		/// 必要なデザイナー変数です。
		/// </summary>
		private System.ComponentModel.IContainer components = null;

		/// <summary>
		/// 使用中のリソースをすべてクリーンアップします。
		/// </summary>
		/// <param name="disposing">マネージ リソースが破棄される場合 true、破棄されない場合は false です。</param>
		protected override void Dispose(bool disposing)
		{
			if (disposing && (components != null))
			{
				components.Dispose();
			}
			base.Dispose(disposing);
		}

		#region Windows フォーム デザイナーで生成されたコード

		/// <summary>
		/// デザイナー サポートに必要なメソッドです。
		/// </summary>
		private void InitializeComponent()
		{
			this.panel1 = new System.Windows.Forms.Panel();
			this.panel2 = new System.Windows.Forms.Panel();
			this.lblQuestionNo = new System.Windows.Forms.Label();
			this.lblQuestion = new System.Windows.Forms.Label();
			this.pnlSisan = new System.Windows.Forms.Panel();
			this.lblSisan = new System.Windows.Forms.Label();
			this.pnlFusai = new System.Windows.Forms.Panel();
			this.lblFusai = new System.Windows.Forms.Label();
			this.pnlSihon = new System.Windows.Forms.Panel();
			this.lblSihon = new System.Windows.Forms.Label();
			this.pnlHiyou = new System.Windows.Forms.Panel();
			this.lblHiyou = new System.Windows.Forms.Label();
			this.pnlSyueki = new System.Windows.Forms.Panel();
			this.lblSyueki = new System.Windows.Forms.Label();
			this.pnlSonota = new System.Windows.Forms.Panel();
			this.lblSonota2 = new System.Windows.Forms.Label();
			this.lblSonota1 = new System.Windows.Forms.Label();
			this.lstKari = new System.Windows.Forms.ListBox();
			this.lstKasi = new System.Windows.Forms.ListBox();
			this.panel9 = new System.Windows.Forms.Panel();
			this.btnEnd = new System.Windows.Forms.Button();
			this.btnNext = new System.Windows.Forms.Button();
			this.panel10 = new System.Windows.Forms.Panel();
			this.lblTrue = new System.Windows.Forms.Label();
			this.lblComment = new System.Windows.Forms.Label();
			this.lblMemo = new System.Windows.Forms.Label();
			this.panel8 = new System.Windows.Forms.Panel();
			this.label5 = new System.Windows.Forms.Label();
			this.panel7 = new System.Windows.Forms.Panel();
			this.label1 = new System.Windows.Forms.Label();
			this.panel1.SuspendLayout();
			this.panel2.SuspendLayout();
			this.pnlSisan.SuspendLayout();
			this.pnlFusai.SuspendLayout();
			this.pnlSihon.SuspendLayout();
			this.pnlHiyou.SuspendLayout();
			this.pnlSyueki.SuspendLayout();
			this.pnlSonota.SuspendLayout();
			this.panel9.SuspendLayout();
			this.panel10.SuspendLayout();
			this.panel8.SuspendLayout();
			this.panel7.SuspendLayout();
			this.SuspendLayout();
			// 
			// panel1
			// 
			this.panel1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
			| System.Windows.Forms.AnchorStyles.Right)));
			this.panel1.BackColor = System.Drawing.Color.Navy;
			this.panel1.Controls.Add(this.panel2);
			this.panel1.Location = new System.Drawing.Point(0, 0);
			this.panel1.Name = "panel1";
			this.panel1.Size = new System.Drawing.Size(469, 168);
			this.panel1.TabIndex = 1;
			// 
			// panel2
			// 
			this.panel2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
			| System.Windows.Forms.AnchorStyles.Right)));
			this.panel2.BackColor = System.Drawing.Color.White;
			this.panel2.Controls.Add(this.lblQuestionNo);
			this.panel2.Controls.Add(this.lblQuestion);
			this.panel2.Location = new System.Drawing.Point(6, 8);
			this.panel2.Name = "panel2";
			this.panel2.Size = new System.Drawing.Size(457, 152);
			this.panel2.TabIndex = 2;
			// 
			// lblQuestionNo
			// 
			this.lblQuestionNo.AutoSize = true;
			this.lblQuestionNo.BackColor = System.Drawing.Color.RoyalBlue;
			this.lblQuestionNo.Font = new System.Drawing.Font("MS UI Gothic", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblQuestionNo.Location = new System.Drawing.Point(376, 14);
			this.lblQuestionNo.Name = "lblQuestionNo";
			this.lblQuestionNo.Size = new System.Drawing.Size(16, 15);
			this.lblQuestionNo.TabIndex = 1;
			this.lblQuestionNo.Text = "1";
			this.lblQuestionNo.Visible = false;
			// 
			// lblQuestion
			// 
			this.lblQuestion.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblQuestion.Location = new System.Drawing.Point(6, 1);
			this.lblQuestion.Name = "lblQuestion";
			this.lblQuestion.Size = new System.Drawing.Size(448, 151);
			this.lblQuestion.TabIndex = 0;
			this.lblQuestion.Text = "一級にうかるために頑張るぞ\r\nおう\r\nでは、帰る";
			// 
			// pnlSisan
			// 
			this.pnlSisan.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
			| System.Windows.Forms.AnchorStyles.Right)));
			this.pnlSisan.BackColor = System.Drawing.SystemColors.Desktop;
			this.pnlSisan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlSisan.Controls.Add(this.lblSisan);
			this.pnlSisan.Location = new System.Drawing.Point(7, 174);
			this.pnlSisan.Name = "pnlSisan";
			this.pnlSisan.Size = new System.Drawing.Size(192, 112);
			this.pnlSisan.TabIndex = 2;
			this.pnlSisan.Tag = "100000";
			this.pnlSisan.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.pnlSisan.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.pnlSisan.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// lblSisan
			// 
			this.lblSisan.BackColor = System.Drawing.Color.Transparent;
			this.lblSisan.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblSisan.ForeColor = System.Drawing.Color.White;
			this.lblSisan.Location = new System.Drawing.Point(71, 45);
			this.lblSisan.Name = "lblSisan";
			this.lblSisan.Size = new System.Drawing.Size(51, 20);
			this.lblSisan.TabIndex = 11;
			this.lblSisan.Tag = "100000";
			this.lblSisan.Text = "資産";
			this.lblSisan.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.lblSisan.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.lblSisan.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// pnlFusai
			// 
			this.pnlFusai.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
			| System.Windows.Forms.AnchorStyles.Right)));
			this.pnlFusai.BackColor = System.Drawing.Color.FromArgb(((int)(((byte)(64)))), ((int)(((byte)(64)))), ((int)(((byte)(64)))));
			this.pnlFusai.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlFusai.Controls.Add(this.lblFusai);
			this.pnlFusai.Location = new System.Drawing.Point(206, 174);
			this.pnlFusai.Name = "pnlFusai";
			this.pnlFusai.Size = new System.Drawing.Size(192, 53);
			this.pnlFusai.TabIndex = 3;
			this.pnlFusai.Tag = "10000";
			this.pnlFusai.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.pnlFusai.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.pnlFusai.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// lblFusai
			// 
			this.lblFusai.BackColor = System.Drawing.Color.Transparent;
			this.lblFusai.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblFusai.ForeColor = System.Drawing.Color.White;
			this.lblFusai.Location = new System.Drawing.Point(71, 16);
			this.lblFusai.Name = "lblFusai";
			this.lblFusai.Size = new System.Drawing.Size(51, 20);
			this.lblFusai.TabIndex = 12;
			this.lblFusai.Tag = "10000";
			this.lblFusai.Text = "負債";
			this.lblFusai.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.lblFusai.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.lblFusai.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// pnlSihon
			// 
			this.pnlSihon.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
			| System.Windows.Forms.AnchorStyles.Right)));
			this.pnlSihon.BackColor = System.Drawing.Color.DarkGreen;
			this.pnlSihon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlSihon.Controls.Add(this.lblSihon);
			this.pnlSihon.Location = new System.Drawing.Point(206, 233);
			this.pnlSihon.Name = "pnlSihon";
			this.pnlSihon.Size = new System.Drawing.Size(192, 53);
			this.pnlSihon.TabIndex = 4;
			this.pnlSihon.Tag = "1000";
			this.pnlSihon.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.pnlSihon.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.pnlSihon.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// lblSihon
			// 
			this.lblSihon.BackColor = System.Drawing.Color.Transparent;
			this.lblSihon.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblSihon.ForeColor = System.Drawing.Color.White;
			this.lblSihon.Location = new System.Drawing.Point(60, 17);
			this.lblSihon.Name = "lblSihon";
			this.lblSihon.Size = new System.Drawing.Size(78, 20);
			this.lblSihon.TabIndex = 12;
			this.lblSihon.Tag = "1000";
			this.lblSihon.Text = "純資産";
			this.lblSihon.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.lblSihon.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.lblSihon.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// pnlHiyou
			// 
			this.pnlHiyou.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
			| System.Windows.Forms.AnchorStyles.Right)));
			this.pnlHiyou.BackColor = System.Drawing.Color.Maroon;
			this.pnlHiyou.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlHiyou.Controls.Add(this.lblHiyou);
			this.pnlHiyou.Location = new System.Drawing.Point(7, 382);
			this.pnlHiyou.Name = "pnlHiyou";
			this.pnlHiyou.Size = new System.Drawing.Size(192, 53);
			this.pnlHiyou.TabIndex = 5;
			this.pnlHiyou.Tag = "100";
			this.pnlHiyou.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.pnlHiyou.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.pnlHiyou.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// lblHiyou
			// 
			this.lblHiyou.BackColor = System.Drawing.Color.Transparent;
			this.lblHiyou.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblHiyou.ForeColor = System.Drawing.Color.White;
			this.lblHiyou.Location = new System.Drawing.Point(71, 16);
			this.lblHiyou.Name = "lblHiyou";
			this.lblHiyou.Size = new System.Drawing.Size(51, 20);
			this.lblHiyou.TabIndex = 12;
			this.lblHiyou.Tag = "100";
			this.lblHiyou.Text = "費用";
			this.lblHiyou.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.lblHiyou.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.lblHiyou.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// pnlSyueki
			// 
			this.pnlSyueki.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
			| System.Windows.Forms.AnchorStyles.Right)));
			this.pnlSyueki.BackColor = System.Drawing.Color.Chocolate;
			this.pnlSyueki.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlSyueki.Controls.Add(this.lblSyueki);
			this.pnlSyueki.Location = new System.Drawing.Point(206, 382);
			this.pnlSyueki.Name = "pnlSyueki";
			this.pnlSyueki.Size = new System.Drawing.Size(192, 53);
			this.pnlSyueki.TabIndex = 6;
			this.pnlSyueki.Tag = "10";
			this.pnlSyueki.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.pnlSyueki.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.pnlSyueki.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// lblSyueki
			// 
			this.lblSyueki.BackColor = System.Drawing.Color.Transparent;
			this.lblSyueki.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblSyueki.ForeColor = System.Drawing.Color.White;
			this.lblSyueki.Location = new System.Drawing.Point(71, 16);
			this.lblSyueki.Name = "lblSyueki";
			this.lblSyueki.Size = new System.Drawing.Size(51, 20);
			this.lblSyueki.TabIndex = 12;
			this.lblSyueki.Tag = "10";
			this.lblSyueki.Text = "収益";
			this.lblSyueki.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.lblSyueki.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.lblSyueki.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// pnlSonota
			// 
			this.pnlSonota.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
			| System.Windows.Forms.AnchorStyles.Right)));
			this.pnlSonota.BackColor = System.Drawing.Color.SteelBlue;
			this.pnlSonota.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
			this.pnlSonota.Controls.Add(this.lblSonota2);
			this.pnlSonota.Controls.Add(this.lblSonota1);
			this.pnlSonota.Location = new System.Drawing.Point(404, 174);
			this.pnlSonota.Name = "pnlSonota";
			this.pnlSonota.Size = new System.Drawing.Size(61, 261);
			this.pnlSonota.TabIndex = 7;
			this.pnlSonota.Tag = "1";
			this.pnlSonota.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.pnlSonota.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.pnlSonota.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// lblSonota2
			// 
			this.lblSonota2.BackColor = System.Drawing.Color.Transparent;
			this.lblSonota2.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblSonota2.ForeColor = System.Drawing.Color.White;
			this.lblSonota2.Location = new System.Drawing.Point(17, 132);
			this.lblSonota2.Name = "lblSonota2";
			this.lblSonota2.Size = new System.Drawing.Size(22, 28);
			this.lblSonota2.TabIndex = 13;
			this.lblSonota2.Tag = "1";
			this.lblSonota2.Text = "他";
			this.lblSonota2.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.lblSonota2.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.lblSonota2.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// lblSonota1
			// 
			this.lblSonota1.BackColor = System.Drawing.Color.Transparent;
			this.lblSonota1.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblSonota1.ForeColor = System.Drawing.Color.White;
			this.lblSonota1.Location = new System.Drawing.Point(20, 92);
			this.lblSonota1.Name = "lblSonota1";
			this.lblSonota1.Size = new System.Drawing.Size(22, 40);
			this.lblSonota1.TabIndex = 12;
			this.lblSonota1.Tag = "1";
			this.lblSonota1.Text = "その";
			this.lblSonota1.MouseLeave += new System.EventHandler(this.Kamoku_MouseLeave);
			this.lblSonota1.MouseDown += new System.Windows.Forms.MouseEventHandler(this.Kamoku_MouseDown);
			this.lblSonota1.MouseEnter += new System.EventHandler(this.Kamoku_MouseEnter);
			// 
			// lstKari
			// 
			this.lstKari.AllowDrop = true;
			this.lstKari.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lstKari.FormattingEnabled = true;
			this.lstKari.ItemHeight = 16;
			this.lstKari.Location = new System.Drawing.Point(8, 308);
			this.lstKari.Name = "lstKari";
			this.lstKari.Size = new System.Drawing.Size(192, 68);
			this.lstKari.TabIndex = 8;
			this.lstKari.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.lstKari_MouseDoubleClick);
			this.lstKari.DragOver += new System.Windows.Forms.DragEventHandler(this.lstKari_DragOver);
			this.lstKari.DragDrop += new System.Windows.Forms.DragEventHandler(this.lstKari_DragDrop);
			this.lstKari.DragEnter += new System.Windows.Forms.DragEventHandler(this.lstKari_DragEnter);
			this.lstKari.MouseLeave += new System.EventHandler(this.lstKasiKari_MouseLeave);
			this.lstKari.SelectedValueChanged += new System.EventHandler(this.lstKari_SelectedValueChanged);
			// 
			// lstKasi
			// 
			this.lstKasi.AllowDrop = true;
			this.lstKasi.Font = new System.Drawing.Font("ＭＳ ゴシック", 12F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lstKasi.FormattingEnabled = true;
			this.lstKasi.ItemHeight = 16;
			this.lstKasi.Location = new System.Drawing.Point(206, 308);
			this.lstKasi.Name = "lstKasi";
			this.lstKasi.Size = new System.Drawing.Size(192, 68);
			this.lstKasi.TabIndex = 9;
			this.lstKasi.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.lstKasi_MouseDoubleClick);
			this.lstKasi.DragOver += new System.Windows.Forms.DragEventHandler(this.lstKasi_DragOver);
			this.lstKasi.DragDrop += new System.Windows.Forms.DragEventHandler(this.lstKasi_DragDrop);
			this.lstKasi.DragEnter += new System.Windows.Forms.DragEventHandler(this.lstKasi_DragEnter);
			this.lstKasi.MouseLeave += new System.EventHandler(this.lstKasiKari_MouseLeave);
			this.lstKasi.SelectedValueChanged += new System.EventHandler(this.lstKasi_SelectedValueChanged);
			// 
			// panel9
			// 
			this.panel9.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
			| System.Windows.Forms.AnchorStyles.Right)));
			this.panel9.BackColor = System.Drawing.Color.Navy;
			this.panel9.Controls.Add(this.btnEnd);
			this.panel9.Controls.Add(this.btnNext);
			this.panel9.Controls.Add(this.panel10);
			this.panel9.Location = new System.Drawing.Point(0, 453);
			this.panel9.Name = "panel9";
			this.panel9.Size = new System.Drawing.Size(469, 96);
			this.panel9.TabIndex = 10;
			// 
			// btnEnd
			// 
			this.btnEnd.BackColor = System.Drawing.SystemColors.Control;
			this.btnEnd.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.btnEnd.Location = new System.Drawing.Point(334, 49);
			this.btnEnd.Name = "btnEnd";
			this.btnEnd.Size = new System.Drawing.Size(129, 35);
			this.btnEnd.TabIndex = 4;
			this.btnEnd.Text = "終了";
			this.btnEnd.UseVisualStyleBackColor = false;
			this.btnEnd.Click += new System.EventHandler(this.btnEnd_Click);
			// 
			// btnNext
			// 
			this.btnNext.BackColor = System.Drawing.SystemColors.Control;
			this.btnNext.Font = new System.Drawing.Font("MS UI Gothic", 15.75F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.btnNext.Location = new System.Drawing.Point(334, 8);
			this.btnNext.Name = "btnNext";
			this.btnNext.Size = new System.Drawing.Size(129, 35);
			this.btnNext.TabIndex = 3;
			this.btnNext.Text = "ギブアップ";
			this.btnNext.UseVisualStyleBackColor = false;
			this.btnNext.Click += new System.EventHandler(this.btnNext_Click);
			// 
			// panel10
			// 
			this.panel10.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
			| System.Windows.Forms.AnchorStyles.Right)));
			this.panel10.BackColor = System.Drawing.Color.White;
			this.panel10.Controls.Add(this.lblTrue);
			this.panel10.Controls.Add(this.lblComment);
			this.panel10.Location = new System.Drawing.Point(6, 8);
			this.panel10.Name = "panel10";
			this.panel10.Size = new System.Drawing.Size(322, 79);
			this.panel10.TabIndex = 2;
			// 
			// lblTrue
			// 
			this.lblTrue.Font = new System.Drawing.Font("MS UI Gothic", 48F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblTrue.ForeColor = System.Drawing.Color.Red;
			this.lblTrue.Location = new System.Drawing.Point(78, 2);
			this.lblTrue.Name = "lblTrue";
			this.lblTrue.Size = new System.Drawing.Size(225, 74);
			this.lblTrue.TabIndex = 5;
			this.lblTrue.Text = "正解！";
			// 
			// lblComment
			// 
			this.lblComment.Font = new System.Drawing.Font("MS UI Gothic", 14.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(128)));
			this.lblComment.Location = new System.Drawing.Point(-3, 2);
			this.lblComment.Name = "lblComment";
			this.lblComment.Size = new System.Drawing.Size(316, 74);
			this.lblComment.TabIndex = 1;
			this.lblComment.Text = "一級にうかるために頑張るぞ\r\nおう\r\nでは、帰る";
			// 
			// lblMemo
			// 
			this.lblMemo.AutoSize = true;
			this.lblMemo.Location = new System.Drawing.Point(12, 439);
			this.lblMemo.Name = "lblMemo";
			this.lblMemo.Size = new System.Drawing.Size(35, 12);
			this.lblMemo.TabIndex = 11;
			this.lblMemo.Text = "label1";
			// 
			// panel8
			// 
			this.panel8.BackColor = System.Drawing.Color.Gainsboro;
			this.panel8.Controls.Add(this.label5);
			this.panel8.Location = new System.Drawing.Point(206, 291);
			this.panel8.Name = "panel8";
			this.panel8.Size = new System.Drawing.Size(192, 17);
			this.panel8.TabIndex = 56;
			// 
			// label5
			// 
			this.label5.AutoSize = true;
			this.label5.ForeColor = System.Drawing.Color.Gray;
			this.label5.Location = new System.Drawing.Point(82, 2);
			this.label5.Name = "label5";
			this.label5.Size = new System.Drawing.Size(29, 12);
			this.label5.TabIndex = 1;
			this.label5.Text = "貸方";
			// 
			// panel7
			// 
			this.panel7.BackColor = System.Drawing.Color.Gainsboro;
			this.panel7.Controls.Add(this.label1);
			this.panel7.Location = new System.Drawing.Point(8, 291);
			this.panel7.Name = "panel7";
			this.panel7.Size = new System.Drawing.Size(192, 17);
			this.panel7.TabIndex = 55;
			// 
			// label1
			// 
			this.label1.AutoSize = true;
			this.label1.ForeColor = System.Drawing.Color.Gray;
			this.label1.Location = new System.Drawing.Point(80, 3);
			this.label1.Name = "label1";
			this.label1.Size = new System.Drawing.Size(29, 12);
			this.label1.TabIndex = 0;
			this.label1.Text = "借方";
			// 
			// frmQuestion
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.BackColor = System.Drawing.Color.White;
			this.ClientSize = new System.Drawing.Size(469, 548);
			this.Controls.Add(this.panel8);
			this.Controls.Add(this.panel7);
			this.Controls.Add(this.lblMemo);
			this.Controls.Add(this.panel9);
			this.Controls.Add(this.lstKasi);
			this.Controls.Add(this.lstKari);
			this.Controls.Add(this.pnlSonota);
			this.Controls.Add(this.pnlSyueki);
			this.Controls.Add(this.pnlHiyou);
			this.Controls.Add(this.pnlSihon);
			this.Controls.Add(this.pnlFusai);
			this.Controls.Add(this.pnlSisan);
			this.Controls.Add(this.panel1);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.MaximizeBox = false;
			this.Name = "frmQuestion";
			this.Text = "学習";
			this.Load += new System.EventHandler(this.frmQuestion_Load);
			this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmQuestion_FormClosed);
			this.panel1.ResumeLayout(false);
			this.panel2.ResumeLayout(false);
			this.panel2.PerformLayout();
			this.pnlSisan.ResumeLayout(false);
			this.pnlFusai.ResumeLayout(false);
			this.pnlSihon.ResumeLayout(false);
			this.pnlHiyou.ResumeLayout(false);
			this.pnlSyueki.ResumeLayout(false);
			this.pnlSonota.ResumeLayout(false);
			this.panel9.ResumeLayout(false);
			this.panel10.ResumeLayout(false);
			this.panel8.ResumeLayout(false);
			this.panel8.PerformLayout();
			this.panel7.ResumeLayout(false);
			this.panel7.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();

		}

		#endregion

		private System.Windows.Forms.Panel panel1;
		private System.Windows.Forms.Panel panel2;
		private System.Windows.Forms.Panel pnlSisan;
		private System.Windows.Forms.Panel pnlFusai;
		private System.Windows.Forms.Panel pnlSihon;
		private System.Windows.Forms.Panel pnlHiyou;
		private System.Windows.Forms.Panel pnlSyueki;
		private System.Windows.Forms.Panel pnlSonota;
		private System.Windows.Forms.ListBox lstKari;
		private System.Windows.Forms.ListBox lstKasi;
		private System.Windows.Forms.Panel panel9;
		private System.Windows.Forms.Button btnEnd;
		private System.Windows.Forms.Button btnNext;
		private System.Windows.Forms.Panel panel10;
		private System.Windows.Forms.Label lblQuestion;
		private System.Windows.Forms.Label lblSisan;
		private System.Windows.Forms.Label lblFusai;
		private System.Windows.Forms.Label lblSihon;
		private System.Windows.Forms.Label lblHiyou;
		private System.Windows.Forms.Label lblSyueki;
		private System.Windows.Forms.Label lblSonota2;
		private System.Windows.Forms.Label lblSonota1;
		private System.Windows.Forms.Label lblComment;
		private System.Windows.Forms.Label lblQuestionNo;
		private System.Windows.Forms.Label lblTrue;
		private System.Windows.Forms.Label lblMemo;
		private System.Windows.Forms.Panel panel8;
		private System.Windows.Forms.Label label5;
		private System.Windows.Forms.Panel panel7;
		private System.Windows.Forms.Label label1;
	}
}
