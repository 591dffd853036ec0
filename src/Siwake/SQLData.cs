/*
 * Runs SQL against an Access file through one OLE DB connection and one reusable command. Callers
 * pass SQL to Set, then either call Open to run it as a query and step through rows with Read and
 * Count, or call Execute for statements that return no rows, and finish with Close. Open and
 * Execute each open the connection, so Close must run before either is called again.
 */
using System.Data.OleDb;

namespace Siwake
{
    /// <summary>
    /// Microsoft.Jet.OLEDB.4.0を使いAccessファイルにアクセスするためのクラス
    /// </summary>
    public class SQLData
    {
        // Accessファイルにアクセスするための接続オブジェクト
        private OleDbConnection cn;

        // SQL文を保持するOleDbCommandオブジェクト
        public OleDbCommand cmd;

        // データを保持するためのオブジェクト
        public OleDbDataReader reader;

        /// <summary>
        /// 初期化処理  
        /// </summary>
        public SQLData()
        {
            cn = new OleDbConnection();
            // The file path is read once, when the object is built.
            cn.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + frmMain.mstrFile;

            cmd = new OleDbCommand();
            cmd.Connection = cn;
        }

        /// <summary>
        /// 接続を開く   
        /// </summary>
        public void Open()
        {
            cn.Open();
            // Set must already hold the SQL. Each call replaces the previous reader.
            reader = cmd.ExecuteReader();
        }

        /// <summary>
        /// 接続を開きExecuteNonQueryを実行する   
        /// </summary>
        public void Execute()
        {
            cn.Open();
            cmd.ExecuteNonQuery();
        }

        /// <summary>
        /// 接続を閉じる   
        /// </summary>
        public void Close()
        {
            cn.Close();
        }

        /// <summary>
        /// commandの内容をセットする
        /// </summary>
        /// <param name="strSQL">SQL文</param>
        public void Set(string strSQL)
        {
            cmd.CommandText = strSQL;
        }
        /// <summary>
        /// commandの内容を読み込む
        /// </summary>
        /// <returns>true:読み込み成功、false:読み込み失敗</returns>
        public bool Read()
        {
            // Open must run first, because reader is null before that. Returns false once no rows
            // remain.
            if (reader.Read())
            {
                return true;
            }
            else
            {
                return false;
            }
        }
        /// <summary>
        /// Fieldの数を数える
        /// </summary>
        /// <returns>Fieldの数</returns>
        public int Count()
        {
            // Gives the number of columns, not rows.
            return reader.FieldCount;
        }
    }
}
