Namespace siwake
''' <summary>
''' Typed data sets in their plainest form: each holds its table with the columns the code reads,
''' amounts as Decimal and dates as DateTime.
''' </summary>
Public Class DataSet総勘定元帳
    Inherits DataSet
    ''' <summary>
    ''' Each instance adds its own new table, named by the nested class's constructor, so two data
    ''' sets never share one 総勘定元帳 table.
    ''' </summary>
    Public Sub New()
        Tables.Add(New 総勘定元帳DataTable)
    End Sub
    Public Class 総勘定元帳DataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("総勘定元帳")
            ' 仕訳明細NO becomes an Integer column, 日付 a DateTime, the two amounts Decimal, and the
            ' six unmarked names String.
            AddColumns(Me, "仕訳ID", "仕訳明細NO:I", "日付:D", "科目ID", "補助科目ID", "科目区分", "科目名", "借方金額:M", "貸方金額:M", "備考")
        End Sub
    End Class
End Class

Public Class Dataset合計残高試算表
    Inherits DataSet
    Public Sub New()
        Tables.Add(New 合計残高試算表DataTable)
    End Sub
    Public Class 合計残高試算表DataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("合計残高試算表")
            ' The four amount columns are Decimal. The ID, category and name columns are String.
            AddColumns(Me, "科目ID", "補助科目ID", "科目区分", "科目名", "借方金額:M", "貸方金額:M", "借方残高:M", "貸方残高:M")
        End Sub
    End Class
End Class

Public Class Dataset清算表
    Inherits DataSet
    Public Sub New()
        Tables.Add(New 清算表DataTable)
    End Sub
    Public Class 清算表DataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("清算表")
            ' The first five names are String. The eight amount columns, trial, closing,
            ' profit-and-loss and balance-sheet pairs, are Decimal.
            AddColumns(Me, "決算区分", "科目ID", "補助科目ID", "科目区分", "科目名", "試算借方金額:M", "試算貸方金額:M", "決算借方金額:M", "決算貸方金額:M", _
                       "損益借方金額:M", "損益貸方金額:M", "貸借借方金額:M", "貸借貸方金額:M")
        End Sub
    End Class
End Class

Public Class Dataset損益計算書
    Inherits DataSet
    Public Sub New()
        Tables.Add(New 損益計算書DataTable)
    End Sub
    Public Class 損益計算書DataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("損益計算書")
            ' This layout matches 貸借対照表DataTable column for column. It has 科目区分名 where the other
            ' tables have 科目区分.
            AddColumns(Me, "科目ID", "補助科目ID", "科目区分名", "科目名", "借方金額:M", "貸方金額:M")
        End Sub
    End Class
End Class

Public Class Dataset貸借対照表
    Inherits DataSet
    Public Sub New()
        Tables.Add(New 貸借対照表DataTable)
    End Sub
    Public Class 貸借対照表DataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("貸借対照表")
            AddColumns(Me, "科目ID", "補助科目ID", "科目区分名", "科目名", "借方金額:M", "貸方金額:M")
        End Sub
    End Class
End Class

Public Class Dataset事業情報
    Inherits DataSet
    Public Sub New()
        ' 事業情報 is a plain DataTable built in place, not a nested typed class. NO is Decimal, so a
        ' filter such as "NO=105" compares it as a number.
        Dim t As New DataTable("事業情報")
        AddColumns(t, "NO:M", "会社名", "会社フリガナ", "郵便番号", "都道府県", "市区郡", "町村番地", "建物", "電話", "FAX", "連絡先電話", "MAIL", "HP", _
                   "創業年度:I", "創立年月日:D", "決算月:I", "資本金:L", "代表者名", "代表者フリガナ", "営業分野", "備考", "記入年月日:D", "RecordID")
        Tables.Add(t)
    End Sub
End Class

''' <summary>
''' 勘定科目表 keeps its CREATE TABLE column order, because grids read it by position.
''' </summary>
Public Class Dataset勘定科目表
    Inherits DataSet
    Public Sub New()
        ' Uses the table class nested in DataSetKamoku, so this data set gets the same columns and
        ' the same two-column primary key.
        Tables.Add(New DataSetKamoku.勘定科目表DataTable)
    End Sub
End Class

Public Class DataSetKamoku
    Inherits DataSet
    Public Sub New()
        Tables.Add(New 勘定科目表DataTable)
    End Sub
    Public ReadOnly Property 勘定科目表() As 勘定科目表DataTable
        Get
            ' Looks the table up by name and casts it. The cast holds only while the table added
            ' in the constructor keeps the name 勘定科目表.
            Return CType(Tables("勘定科目表"), 勘定科目表DataTable)
        End Get
    End Property
    Public Class 勘定科目表DataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("勘定科目表")
            AddColumns(Me, "科目ID", "補助科目ID", "科目区分", "科目名", "科目名English", "RecordID", "科目内容")
            ' Rows must be unique on the pair 科目ID and 補助科目ID, and a duplicate pair throws a
            ' ConstraintException. Rows.Find needs both values, and key columns no longer accept
            ' DBNull.
            PrimaryKey = New DataColumn() {Columns("科目ID"), Columns("補助科目ID")}
        End Sub
    End Class
End Class

Public Class Dataset入力用仕訳伝票
    Inherits DataSet
    Public Sub New()
        Tables.Add(New 入力用仕訳伝票DataTable)
    End Sub
    Public Class 入力用仕訳伝票DataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("入力用仕訳伝票")
            ' Three debit slots and three credit slots, each an account ID, a sub-account ID and a
            ' Decimal amount. NO is Long, and 日付 and 記入日 are DateTime.
            AddColumns(Me, "NO:L", "日付:D", "仕訳ID", "社員ID", "所属ID", "業務ID", _
                       "借方勘定科目ID1", "借方勘定科目補助ID1", "借方金額1:M", "借方勘定科目ID2", "借方勘定科目補助ID2", "借方金額2:M", _
                       "借方勘定科目ID3", "借方勘定科目補助ID3", "借方金額3:M", "貸方勘定科目ID1", "貸方勘定科目補助ID1", "貸方金額1:M", _
                       "貸方勘定科目ID2", "貸方勘定科目補助ID2", "貸方金額2:M", "貸方勘定科目ID3", "貸方勘定科目補助ID3", "貸方金額3:M", _
                       "備考", "記入日:D", "RecordID")
        End Sub
    End Class
End Class

Public Class Dataset社員表
    Inherits DataSet
    Public Sub New()
        Tables.Add(New 社員表DataTable)
    End Sub
    Public Class 社員表DataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("社員表")
            ' ID is Decimal and 氏名 is String.
            AddColumns(Me, "ID:M", "氏名")
        End Sub
    End Class
End Class

Public Class Dataset業務表
    Inherits DataSet
    Public Sub New()
        Tables.Add(New 業務表DataTable)
    End Sub
    Public Class 業務表DataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("業務表")
            AddColumns(Me, "業務ID", "業務名", "業務内容")
        End Sub
    End Class
End Class

Public Class Dataset所属表
    Inherits DataSet
    Public Sub New()
        Tables.Add(New 所属表DataTable)
    End Sub
    Public Class 所属表DataTable
        Inherits DataTable
        Public Sub New()
            MyBase.New("所属表")
            ' The start and end dates are DateTime. The other three columns are String.
            AddColumns(Me, "所属ID", "所属名", "始動日:D", "終了日:D", "内容")
        End Sub
    End Class
End Class

Module ModuleDataset
    ''' <summary>
    ''' Adds String columns; a name ending in :M is Decimal, :D DateTime, :I Integer and :L Long.
    ''' </summary>
    Sub AddColumns(ByVal t As DataTable, ByVal ParamArray names() As String)
        For Each n As String In names
            ' "借方金額:M" splits into "借方金額" and "M". A name with no colon gives one part and stays a
            ' String column.
            Dim p() As String = n.Split(":"c)
            Dim typ As Type = GetType(String)
            If p.Length > 1 Then
                ' Only the second part is read. An unknown suffix such as ":X" leaves the column
                ' String, and text after a second colon is ignored.
                Select Case p(1)
                    Case "M" : typ = GetType(Decimal)
                    Case "D" : typ = GetType(DateTime)
                    Case "I" : typ = GetType(Integer)
                    Case "L" : typ = GetType(Long)
                End Select
            End If
            ' The column is named without its suffix. Adding the same name twice to one table
            ' throws a DuplicateNameException.
            t.Columns.Add(p(0), typ)
        Next
    End Sub
End Module
End Namespace
