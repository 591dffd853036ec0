/*
 * Runs a journal-entry quiz: it loads the questions of level iSetLvNo in random order, shows one
 * at a time, and lets the user drag account-category tiles onto the debit list lstKari and the
 * credit list lstKasi. Each tile carries a decimal weight in its Tag, so a side's running total in
 * iKari or iKasi counts the dropped categories, one digit per category. The expected totals are
 * built the same way from the answer table, and CheckAnswer succeeds once both sides match. The
 * hidden lblQuestionNo holds the current question number that every query reads, and btnNext's
 * caption serves as the finished flag checked by the drag and delete handlers.
 */
using System;
using System.Drawing;
using System.Data;
using System.Threading;
using System.Windows.Forms;

namespace Siwake
{
	/// <summary>
	/// メインフォーム
	/// </summary>
	public partial class frmQuestion : Form
	{

		#region 変数
		/// <summary>
		/// 借方金額
		/// </summary>
		private int iKari;
		/// <summary>
		/// 貸方金額
		/// </summary>
		private int iKasi;

		/// <summary>
		/// 借方正解金額
		/// </summary>
		private int iKariSum;
		/// <summary>
		/// 貸方正解金額
		/// </summary>
		private int iKasiSum;
		/// <summary>
		/// 出題レベル
		/// </summary>
		public int iSetLvNo;
		/// <summary>
		/// 問題数
		/// </summary>
		private int iCountLv;
		/// <summary>
		/// 問題番号
		/// </summary>
		private string[] lstQuestionNo;
		/// <summary>
		/// 問題位置
		/// </summary>
		private int iQPosition;
		#endregion

		#region デフォルトメソッド

		public frmQuestion()
		{
			InitializeComponent();
		}

		#endregion

		#region フォームイベント
		/// <summary>
		/// フォームが表示された時
		/// </summary>
		private void frmQuestion_Load(object sender, EventArgs e)
		{


			
			//①レベルを問題数を取得する
			iCountLv = GetCountLv();
			//②フォームを初期化
			FormInitialize();

			// Lets the cleared form paint before the database work and the possible message box
			// below.
			System.Windows.Forms.Application.DoEvents();

			//問題が存在しない場合は終了
			if (iCountLv == 0)
			{
				// GetCountLv also returns 0 when the count cannot be parsed, so that case ends
				// here as well.
				MessageBox.Show("問題が存在しません");
				Close();
				return;
			}

			// The array length must equal the row count of the level, because SetlstQuestionNo
			// reads exactly one row per slot.
			lstQuestionNo = new String[iCountLv];
			SetlstQuestionNo();
			iQPosition = 0;



			//④その他の項目のツールチップを作成する
			ToolTipSet();


			//問題番号の表示
			lblQuestionNo.Text = SetQuestionNo();
			//問題表示
			QuestionShow();

			//借方正解金額を取得
			iKariSum = GetKariKasiNoSum(1);
			//貸方正解金額を取得
			iKasiSum = GetKariKasiNoSum(2);

			//メモ欄
			lblMemo.Visible = true;
			// The memo hint stays visible until CheckAnswer or a give-up hides it.
			lblMemo.Text = "項目を選択しドラッグを行い、借方貸方へドロップしてください";

		}
		/// <summary>
		/// 終了ボタンクリック
		/// </summary>
		private void btnEnd_Click(object sender, EventArgs e)
		{
			Close();
		}
		#endregion


		#region フォーム初期化
		/// <summary>
		/// フォームを初期化する
		/// </summary>
		private void FormInitialize()
		{
			// Clearing both lists and totals here keeps the displayed items in step with iKari and
			// iKasi, which SiwakeShow rebuilds from scratch.
			iKari = 0;
			iKasi = 0;
			iKariSum = 0;
			iKasiSum = 0;
			lblQuestionNo.Text = "";
			lblQuestion.Text = "";

			lstKari.Items.Clear();
			lstKasi.Items.Clear();
			lblTrue.Visible = false;
			lblComment.Text = "";
			// Restoring this caption marks the new question as unfinished, which re-enables
			// dragging and deleting.
			btnNext.Text = "ギブアップ";
		}
		#endregion

		#region ツールチップ
		/// <summary>
		/// その他欄に勘定科目を表示
		/// </summary>
		private void ToolTipSet()
		{
			SQLData sqlReader = new SQLData();

			sqlReader.Set("SELECT KamokuCd,KamokuName FROM MKMK");
			sqlReader.Open();
			string strName = "";
			while (sqlReader.Read())
			{
				// Only account codes whose first six characters are "000001" are listed; parsed as
				// a number that prefix is 1, the same weight the その他 tiles carry in their Tag.
				if (sqlReader.reader[0].ToString().Substring(0, 6) == "000001")
				{
					strName += sqlReader.reader[1].ToString() + "\r\n";
				}
			}
			// The list always ends with the ellipsis, even when no code matched.
			strName = strName + "…";
			//STEP5ツールチップをつける
			System.Windows.Forms.ToolTip toolTip1 =
	new System.Windows.Forms.ToolTip();

			//STEP6 表示時間等の設定① 表示されている時間(ミリ秒)
			toolTip1.AutoPopDelay = 5000;
			//STEP7表示時間等の設定②　ポインタが停止してから表示されるまでの時間(ミリ秒)
			toolTip1.InitialDelay = 1000;
			//STEP8　連続ヒント表示の間隔(ミリ秒)
			toolTip1.ReshowDelay = 500;
			//STEP9　吹き出し型にする
			toolTip1.IsBalloon = true;
			//STEP10 ヒントを常時表示する
			toolTip1.ShowAlways = true;

			// The same text goes on both labels and on their panel so the tip appears wherever the
			// pointer rests on the その他 tile.
			toolTip1.SetToolTip(this.lblSonota1, strName);
			toolTip1.SetToolTip(this.lblSonota2, strName);
			toolTip1.SetToolTip(this.pnlSonota, strName);

			sqlReader.Close();
			sqlReader = null;


		}
		#endregion

		#region 問題一覧の取得
		/// <summary>
		/// 問題テーブルから問題数を取得する
		/// 出題レベルから抽出する
		/// </summary>
		private int GetCountLv()
		{
			SQLData sqlReader = new SQLData();
	
			// iSetLvNo is public and must be set by the caller before the form loads, since Load
			// runs this query first.
			sqlReader.Set("SELECT Count(*) FROM TQST WHERE QuestionLv = " + iSetLvNo);
			sqlReader.Open();
			sqlReader.Read();

			int iRetCount;
			// A failed parse leaves iRetCount at 0.
			int.TryParse(sqlReader.reader[0].ToString(), out iRetCount);

			sqlReader.Close();
			sqlReader = null;

			return iRetCount;
		}
		/// <summary>
		/// 表示する配列に問題番号を設定する
		/// </summary>
		private void SetlstQuestionNo()
		{

			// An empty string marks a free slot for the placement loop below.
			int i = 0;
			while (i < lstQuestionNo.Length)
			{
				lstQuestionNo[i] = "";
				i += 1;
			}


			Random rd1 = new Random();

			//取得した問題ＩＤをランダムに格納
			SQLData sqlReader = new SQLData();

			string sqlCommand = " SELECT QuestionNo " +
							"       FROM TQST " +
							"        WHERE QuestionLv = " + iSetLvNo;
			sqlReader.Set(sqlCommand);
			sqlReader.Open();

			//行ごとに処理
			i = 0;
			while (i < lstQuestionNo.Length)
			{
				//データ取得
				sqlReader.Read();

				// k is drawn from 0 to (count − i − 1) and then moved forward to the first free
				// slot. From k to the end there are count − k positions, more than the i already
				// filled, so a free slot is always found. Example with 3 questions: on the second
				// row (i = 1) k is 0 or 1, and if slot 1 is taken the scan moves on to slot 2.
				int k = rd1.Next(iCountLv - i);
				//ランダムの値の位置の値が空白でなければ空白の箇所を選択
				while (k < lstQuestionNo.Length)
				{
					if (lstQuestionNo[k] == "")
					{
						// The result of Read is not checked, so the query must return at least as
						// many rows as GetCountLv counted.
						lstQuestionNo[k] = sqlReader.reader[0].ToString();
						break;
					}
					k += 1;
				}
				i += 1;

			}

			sqlReader.Close();
			sqlReader = null;

		}

		#endregion





		/// <summary>
		/// 問題番号を表示する
		/// 問題位置を設定する
		/// </summary>
		private string SetQuestionNo()
		{
			//最大要素を超えた場合リセットする
			//次に処理する要素を処理
			if (iQPosition == lstQuestionNo.Length)
			{
				// Once every question has been shown, the whole set is shuffled again, so the
				// order of questions changes on each pass.
				SetlstQuestionNo();
				iQPosition = 0;
			}
			// Returns the slot at the current position and advances it, so the caller receives a
			// new number on every call.
			string sQno = lstQuestionNo[iQPosition];
			iQPosition += 1;
			return sQno;
		}

		/// <summary>
		/// 借方正解金額もしくは貸方正解金額を取得する
		/// </summary>
		/// <param name="iFlg">1 =借方　2 = 貸方</param>
		private int GetKariKasiNoSum(int iFlg)
		{
			SQLData sqlReader = new SQLData();

			//正解を取得
			string sqlCommand = " SELECT KamokuCd " +
						"       FROM TANS " +
						"        WHERE QuestionNo = " +
						lblQuestionNo.Text +
						" AND KariKasiFlg = " +
						iFlg +
						" ";
			sqlReader.Set(sqlCommand);
			sqlReader.Open();


			int iRetSum = 0;
			while (sqlReader.Read())
			{
				// The first six characters of each code are parsed as a weight and added up. Two
				// answer rows with prefixes "100000" and "000010" give 100010, the same total as
				// dropping one 資産 tile and one 収益 tile.
				iRetSum += int.Parse(sqlReader.reader[0].ToString().Substring(0, 6));
			}
			sqlReader.Close();
			sqlReader = null;
			return iRetSum;
		}

		/// <summary>
		/// 借方もしくは貸方の数をリストボックスに表示する
		/// </summary>
		/// <param name="iFlg">1=借方　2=貸方</param>
		/// <param name="iPoint">金額</param>
		private void SiwakeShow(int iFlg, int iPoint)
		{
			//借方フラグの場合
			//借方リストボックスをクリア
			if (iFlg == 1)
			{
				// The list is rebuilt from the total alone, so what it shows always matches iKari
				// or iKasi.
				lstKari.Items.Clear();
			}
			else
			{
				lstKasi.Items.Clear();
			}

			//テキスト作成
			while (iPoint >= 100000)
			{
				// Greedy decomposition by place value: a total of 100021 yields one 資産, two 収益 and
				// one その他. A count above nine on one side carries into the next place, so ten 収益
				// tiles, totalling 100, are shown as one 費用.
				SiwakeShowListBox(iFlg, "資産");
				iPoint = iPoint - 100000;
			}
			while (iPoint >= 10000)
			{
				SiwakeShowListBox(iFlg, "負債");
				iPoint = iPoint - 10000;
			}
			while (iPoint >= 1000)
			{
				SiwakeShowListBox(iFlg, "純資産");
				iPoint = iPoint - 1000;
			}
			while (iPoint >= 100)
			{
				SiwakeShowListBox(iFlg, "費用");
				iPoint = iPoint - 100;
			}
			while (iPoint >= 10)
			{
				SiwakeShowListBox(iFlg, "収益");
				iPoint = iPoint - 10;
			}
			while (iPoint >= 1)
			{
				SiwakeShowListBox(iFlg, "その他");
				iPoint = iPoint - 1;
			}

		}

		/// <summary>
		/// 借方もしくは貸方のリストボックスに項目を追加する
		/// </summary>
		/// <param name="iFlg">1=借方　2=貸方</param>
		/// <param name="strItem">追加する項目</param>
		private void SiwakeShowListBox(int iFlg, string strItem)
		{
			if (iFlg == 1)
			{
				lstKari.Items.Add(strItem);
			}
			else
			{
				lstKasi.Items.Add(strItem);
			}
		}

		/// <summary>
		/// フォームが閉じられた場合は親フォームを表示する
		/// </summary>
		private void frmQuestion_FormClosed(object sender, FormClosedEventArgs e)
		{
			// Owner is used without a null check, so whoever opens this form must give it an
			// owner.
			Owner.Show();
		}
		/// <summary>
		/// 問題文を表示する
		/// </summary>
		private void QuestionShow()
		{
			SQLData sqlReader = new SQLData();

			string sqlCommand = "SELECT Question " +
										"FROM TQST " +
										"WHERE Questionno = " + lblQuestionNo.Text;

			sqlReader.Set(sqlCommand);
			sqlReader.Open();
			// Assumes the question exists; the first column of the first row is read directly.
			sqlReader.Read();
			lblQuestion.Text = sqlReader.reader[0].ToString();
			sqlReader.Close();
			sqlReader = null;
		}
		/// <summary>
		/// コメントを表示する
		/// </summary>
		private void CommentShow()
		{
			SQLData sqlReader = new SQLData();

			string sqlCommand = "SELECT Comment " +
										"FROM TQST " +
										"WHERE Questionno = " + lblQuestionNo.Text;

			sqlReader.Set(sqlCommand);
			sqlReader.Open();
			sqlReader.Read();
			lblComment.Text = sqlReader.reader[0].ToString();
			sqlReader.Close();
			sqlReader = null;
		}

		//ドラッグ・ドロップイベント用

		/// <summary>
		/// 借方リストボックスにドラッグした場合想定したアクションを行う
		/// </summary>
		private void lstKari_DragEnter(object sender, DragEventArgs e)
		{
			// Without a text payload the effect stays at its default and the drop is refused.
			if (e.Data.GetDataPresent(DataFormats.Text)) e.Effect = DragDropEffects.Copy;
		}

		/// <summary>
		/// 借方リストボックスにドラッグした場合想定したアクションを行う
		/// </summary>
		private void lstKari_DragOver(object sender, DragEventArgs e)
		{
			if (e.Data.GetDataPresent(DataFormats.Text)) e.Effect = DragDropEffects.Copy;
		}

		/// <summary>
		/// 借方リストボックスにドロップした場合想定したアクションを行う
		/// </summary>
		private void lstKari_DragDrop(object sender, DragEventArgs e)
		{
			int iPoint;
			// The payload is the Tag string sent by Kamoku_MouseDown; text that does not parse as
			// an integer is ignored.
			if (e.Data.GetDataPresent(DataFormats.Text) && int.TryParse((string)(e.Data.GetData(DataFormats.Text)), out iPoint))
			{
				// Adds the tile's weight to the debit total, then re-renders the list and checks
				// for a solution.
				iKari += iPoint;
				SiwakeShow(1, iKari);
				CheckAnswer();
			}
		}

		/// <summary>
		/// 貸方リストボックスにドラッグした場合想定したアクションを行う
		/// </summary>
		private void lstKasi_DragEnter(object sender, DragEventArgs e)
		{
			if (e.Data.GetDataPresent(DataFormats.Text)) e.Effect = DragDropEffects.Copy;
		}

		/// <summary>
		/// 貸方リストボックスにドラッグした場合想定したアクションを行う
		/// </summary>
		private void lstKasi_DragOver(object sender, DragEventArgs e)
		{
			if (e.Data.GetDataPresent(DataFormats.Text)) e.Effect = DragDropEffects.Copy;
		}

		/// <summary>
		/// 貸方リストボックスにドロップした場合想定したアクションを行う
		/// </summary>
		private void lstKasi_DragDrop(object sender, DragEventArgs e)
		{
			int iPoint;
			if (e.Data.GetDataPresent(DataFormats.Text) && int.TryParse((string)(e.Data.GetData(DataFormats.Text)), out iPoint))
			{
				iKasi += iPoint;
				SiwakeShow(2, iKasi);
				CheckAnswer();
			}
		}

		/// <summary>
		/// 勘定科目ラベルでマウスダウンした場合、ドラッグ・ドロップを可能にして
		/// ラベルのTAGを受け渡す
		/// </summary>
		private void Kamoku_MouseDown(object sender, MouseEventArgs e)
		{
			//問題が終了していない事が条件
			if (btnNext.Text == "次へ")
			{
				return;
			}

			string strTag = "";
			// GetType is compared exactly, so only plain Label and Panel senders supply a Tag; any
			// other sender drags an empty string, which the drop handlers reject.
			if (sender.GetType() == typeof(Label))
			{
				strTag = ((Label)sender).Tag.ToString();
			}
			if (sender.GetType() == typeof(Panel))
			{
				strTag = ((Panel)sender).Tag.ToString();
			}
			// Copy matches the effect that the list boxes' DragEnter and DragOver handlers allow.
			this.DoDragDrop(strTag, DragDropEffects.Copy);
		}

		/// <summary>
		/// 借方リストボックスにてダブルクリック
		/// 選択項目を削除する
		/// </summary>
		private void lstKari_MouseDoubleClick(object sender, MouseEventArgs e)
		{
			//問題が終了していない事が条件
			if (btnNext.Text == "次へ")
			{
				return;
			}

			//選択項目が存在しない場合終了
			if (lstKari.SelectedItem == null)
			{
				return;
			}

			//選択されたアイテムから選択金額を取得
			string strPoint;
			strPoint = lstKari.SelectedItem.ToString();
			// Subtracts the weight matching the item's text. Any other text, such as the formatted
			// answer lines, matches no case and leaves the total unchanged.
			switch (strPoint)
			{
				case "資産":
					iKari = iKari - 100000;
					break;
				case "負債":
					iKari = iKari - 10000;
					break;
				case "純資産":
					iKari = iKari - 1000;
					break;
				case "費用":
					iKari = iKari - 100;
					break;
				case "収益":
					iKari = iKari - 10;
					break;
				case "その他":
					iKari = iKari - 1;
					break;
				default:
					break;
			}

			// Re-rendering after the subtraction removes one item of that category, not
			// necessarily the one that was clicked.
			SiwakeShow(1, iKari);
			CheckAnswer();


		}

		/// <summary>
		/// 貸方リストボックスにてダブルクリック
		/// 選択項目を削除する
		/// </summary>
		private void lstKasi_MouseDoubleClick(object sender, MouseEventArgs e)
		{
			//問題が終了していない事が条件
			if (btnNext.Text == "次へ")
			{
				return;
			}
			//選択項目が存在しない場合終了
			if (lstKasi.SelectedItem == null)
			{
				return;
			}
			//選択されたアイテムから選択金額を取得
			string strPoint;
			strPoint = lstKasi.SelectedItem.ToString();
			switch (strPoint)
			{
				case "資産":
					iKasi = iKasi - 100000;
					break;
				case "負債":
					iKasi = iKasi - 10000;
					break;
				case "純資産":
					iKasi = iKasi - 1000;
					break;
				case "費用":
					iKasi = iKasi - 100;
					break;
				case "収益":
					iKasi = iKasi - 10;
					break;
				case "その他":
					iKasi = iKasi - 1;
					break;
				default:
					break;
			}

			SiwakeShow(2, iKasi);
			CheckAnswer();


		}

		/// <summary>
		/// 問題正解チェック
		/// </summary>
		private void CheckAnswer()
		{
			// Only the totals are compared, so the order in which tiles were dropped does not
			// matter.
			if (iKari != iKariSum)
			{
				return;
			}

			if (iKasi != iKasiSum)
			{
				return;
			}

			lblTrue.Visible = true;

			// Painting first lets the banner appear before Sleep blocks the UI thread for one
			// second.
			System.Windows.Forms.Application.DoEvents();
			Thread.Sleep(1000);
			lblTrue.Visible = false;

			CommentShow();
			//正解取得
			lstKasiKariShow(1);
			lstKasiKariShow(2);

			// Sets the finished flag that blocks further drags and deletions and switches btnNext
			// to moving on.
			btnNext.Text = "次へ";
			lblMemo.Visible = false;
		}
		/// <summary>
		/// 借方リストボックスと貸方リストボックスのどちらかを表示する
		/// </summary>
		/// <param name="iFlg">1 = 借方リストボックスを表示 2 = 貸方リストボックスを表示</param>
		private void lstKasiKariShow(int iFlg)
		{
			SQLData sqlReader = new SQLData();

			string sqlCommand = "";

			//取得
			sqlCommand = " SELECT MKMK.KamokuName,TANS.MoneyGK,TANS.KamokuCd" +
						"  FROM TANS,MKMK " +
						"  WHERE TANS.KamokuCD = MKMK.KamokuCD " +
						" AND QuestionNo = " + lblQuestionNo.Text +
						" AND KariKasiFlg = " +
						iFlg
			+ " ";

			sqlReader.Set(sqlCommand);
			sqlReader.Open();

			//借方フラグの場合
			if (iFlg == 1)
			{
				lstKari.Items.Clear();
			}
			else
			{
				lstKasi.Items.Clear();
			}

			//テキスト作成
			while (sqlReader.Read())
			{
				string strItem = "";
				// The account name is padded with full-width spaces and the amount, formatted as
				// currency in the current culture, is padded on the left to line the columns up.
				strItem = sqlReader.reader[0].ToString().PadRight(7, '　') +
						  int.Parse(sqlReader.reader[1].ToString()).ToString("C").PadLeft(7, ' ');
				if (iFlg == 1)
				{
					lstKari.Items.Add(strItem);
				}
				else
				{
					lstKasi.Items.Add(strItem);
				}
			}
			sqlReader.Close();
			sqlReader = null;
		}

		/// <summary>
		/// 次へボタン
		/// </summary>
		private void btnNext_Click(object sender, EventArgs e)
		{
			//ギブアップの場合は確認後に答えを表示する
			if (btnNext.Text == "ギブアップ")
			{
				// Confirming reveals the answer the same way CheckAnswer does, only without the
				// success banner.
				if (DialogResult.Yes == MessageBox.Show("答えを表示します。よろしいですか？", "",
							MessageBoxButtons.YesNo))
				{
					CommentShow();
					//正解取得
					lstKasiKariShow(1);
					lstKasiKariShow(2);

					btnNext.Text = "次へ";
					lblMemo.Visible = false;
				}
				// In give-up mode the method stops here whether or not the user confirmed.
				return;
			}
			//フォームを初期化
			FormInitialize();


			//問題番号の表示
			lblQuestionNo.Text = SetQuestionNo();
			//問題テキスト表示
			QuestionShow();

			//借方正解金額を取得
			iKariSum = GetKariKasiNoSum(1);
			//貸方正解金額を取得
			iKasiSum = GetKariKasiNoSum(2);

			//メモ欄
			lblMemo.Visible = true;
		}

		/// <summary>
		/// 借方リストボックスアイテム選択
		/// </summary>
		private void lstKari_SelectedValueChanged(object sender, EventArgs e)
		{
			if (lstKari.SelectedItem == null)
			{
				return;
			}
			// The hint changes only while an item is selected; leaving the list restores the drag
			// instruction.
			lblMemo.Text = "ダブルクリックで項目の削除ができます";
		}

		/// <summary>
		/// 貸方リストボックスアイテム選択
		/// </summary>
		private void lstKasi_SelectedValueChanged(object sender, EventArgs e)
		{
			if (lstKasi.SelectedItem == null)
			{
				return;
			}
			lblMemo.Text = "ダブルクリックで項目の削除ができます";
		}

		/// <summary>
		/// 借方貸方リストボックスからマウスカーソルが離れた際の文言設定
		/// </summary>
		private void lstKasiKari_MouseLeave(object sender, EventArgs e)
		{
			lblMemo.Text = "項目を選択しドラッグを行い、借方貸方へドロップしてください";
		}

		/// <summary>
		/// ラベルにマウスカーソルが来た際に勘定科目の色を変更する
		/// </summary>
		private void Kamoku_MouseEnter(object sender, EventArgs e)
		{
			string strTag = "";
			if (sender.GetType() == typeof(Label))
			{
				strTag = ((Label)sender).Tag.ToString();
			}
			if (sender.GetType() == typeof(Panel))
			{
				strTag = ((Panel)sender).Tag.ToString();
			}

			Color cTextColor = Color.Yellow;
			// The panel and its label share a Tag, so hovering either one colours the same label;
			// その他 has two labels and both are coloured.
			switch (strTag)
			{
				case "100000":
					lblSisan.ForeColor = cTextColor;
					break;
				case "10000":
					lblFusai.ForeColor = cTextColor;
					break;
				case "1000":
					lblSihon.ForeColor = cTextColor;
					break;
				case "100":
					lblHiyou.ForeColor = cTextColor;
					break;
				case "10":
					lblSyueki.ForeColor = cTextColor;
					break;
				case "1":
					lblSonota1.ForeColor = cTextColor;
					lblSonota2.ForeColor = cTextColor;
					break;
				default:
					break;
			}
		}

		/// <summary>
		/// ラベルにマウスカーソルが離れた際に勘定科目の色を変更する
		/// </summary>
		private void Kamoku_MouseLeave(object sender, EventArgs e)
		{
			string strTag = "";
			if (sender.GetType() == typeof(Label))
			{
				strTag = ((Label)sender).Tag.ToString();
			}
			if (sender.GetType() == typeof(Panel))
			{
				strTag = ((Panel)sender).Tag.ToString();
			}

			// Mirrors Kamoku_MouseEnter and resets the label to the white it has in the designer.
			Color cTextColor = Color.White;
			switch (strTag)
			{
				case "100000":
					lblSisan.ForeColor = cTextColor;
					break;
				case "10000":
					lblFusai.ForeColor = cTextColor;
					break;
				case "1000":
					lblSihon.ForeColor = cTextColor;
					break;
				case "100":
					lblHiyou.ForeColor = cTextColor;
					break;
				case "10":
					lblSyueki.ForeColor = cTextColor;
					break;
				case "1":
					lblSonota1.ForeColor = cTextColor;
					lblSonota2.ForeColor = cTextColor;
					break;
				default:
					break;
			}
		}


	}
}
