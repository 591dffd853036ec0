/*
 * Runs the question form through its own code by reaching into private members with reflection.
 * Start opens the form with an owner, as the start window does. Get reads a private field by name.
 * Drop feeds a tag string to a list box's drag-and-drop handler.
 */
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Siwake;
using Xunit;

namespace Quiz.Tests
{
	/// <summary>
	/// frmQuestion を自身のコードで動かす (mono + Xvfb)
	/// </summary>
	public class QuizTests
	{
		private const BindingFlags NonPublicInstance = BindingFlags.NonPublic | BindingFlags.Instance;

		/// <summary>
		/// frmMain と同じく、オーナー付きで問題フォームを開く
		/// </summary>
		private static frmQuestion Start(Form owner, int iLv)
		{
			frmQuestion frm = new frmQuestion();
			frm.iSetLvNo = iLv;
			frm.Show(owner);
			return frm;
		}

		private static T Get<T>(frmQuestion frm, string strName)
		{
			// GetField returns null for an unknown name, so a renamed field fails the test with a
			// NullReferenceException.
			return (T)typeof(frmQuestion).GetField(strName, NonPublicInstance).GetValue(frm);
		}

		/// <summary>
		/// 勘定科目のタグをリストボックスへドロップする
		/// </summary>
		private static void Drop(frmQuestion frm, string strList, string strTag)
		{
			DragEventArgs e = new DragEventArgs(new DataObject(DataFormats.Text, strTag), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy);
			// Calling the protected OnDragDrop raises the list box's DragDrop handlers without a
			// real mouse drag.
			typeof(Control).GetMethod("OnDragDrop", NonPublicInstance).Invoke(Get<ListBox>(frm, strList), new object[] { e });
		}

		[Fact]
		public void RightSidesGiveSeikaiAndAnswerLines()
		{
			frmQuestion frm = Start(new Form(), 2);
			Assert.Equal("出張する社員に旅費の概算額30,000円を現金で渡した。", Get<Label>(frm, "lblQuestion").Text);
			bool bSeikai = false;
			// The OR records that the label became visible at any point, even if it is hidden
			// again later.
			Get<Label>(frm, "lblTrue").VisibleChanged += (s, e) => bSeikai |= ((Label)s).Visible;

			Drop(frm, "lstKari", "1");
			Assert.False(bSeikai);
			Drop(frm, "lstKasi", "100000");

			Assert.True(bSeikai);
			Assert.StartsWith("仮払金", (string)Get<ListBox>(frm, "lstKari").Items[0]);
			Assert.StartsWith("現金", (string)Get<ListBox>(frm, "lstKasi").Items[0]);
			Assert.Equal("次へ", Get<Button>(frm, "btnNext").Text);
		}

		[Fact]
		public void SumsComeFromKamokuCd()
		{
			frmQuestion frm = Start(new Form(), 1);
			// GetKariKasiNoSum is expected to take the question number from this label's text.
			Get<Label>(frm, "lblQuestionNo").Text = "2";
			MethodInfo sum = typeof(frmQuestion).GetMethod("GetKariKasiNoSum", NonPublicInstance);

			Assert.Equal(100, sum.Invoke(frm, new object[] { 1 }));
			Assert.Equal(110000, sum.Invoke(frm, new object[] { 2 }));
		}

		[Fact]
		public void WrongSidesGiveNoSeikai()
		{
			frmQuestion frm = Start(new Form(), 2);
			bool bSeikai = false;
			Get<Label>(frm, "lblTrue").VisibleChanged += (s, e) => bSeikai |= ((Label)s).Visible;

			Drop(frm, "lstKari", "100000");
			Drop(frm, "lstKasi", "1");

			Assert.False(bSeikai);
			Assert.Equal(new object[] { "資産" }, Get<ListBox>(frm, "lstKari").Items.Cast<object>());
			Assert.Equal("ギブアップ", Get<Button>(frm, "btnNext").Text);
		}

		[Fact]
		public void LevelWithoutQuestionsSaysSoAndGivesOwnerBack()
		{
			Form owner = new Form();
			string strShown = null;
			// The timer is started before Start because the modal message box blocks Show; Tick
			// then fires inside the box's message loop.
			Timer timer = new Timer { Interval = 100 };
			timer.Tick += (s, e) =>
			{
				// mono の MessageBox はフォームなので、文言を読んで閉じる
				Form box = Application.OpenForms[Application.OpenForms.Count - 1];
				// msgbox_text is a private field of mono's message box form.
				strShown = (string)box.GetType().GetField("msgbox_text", NonPublicInstance).GetValue(box);
				timer.Stop();
				box.Close();
			};
			timer.Start();

			frmQuestion frm = Start(owner, 3);

			Assert.Equal("問題が存在しません", strShown);
			// With no questions, the question form must end up hidden and its owner shown again.
			Assert.False(frm.Visible);
			Assert.True(owner.Visible);
		}
	}
}
