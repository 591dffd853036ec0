Imports System.IO

Public Class StartTests

    <Fact>
    Public Sub FirstStartCreatesDatabaseKeepsSampleEditionAndShowsMenu()
        NewProgramFolder()
        UseNewDatabase()
        ' A settings file points at a database that does not exist yet, so FormCONN appears.
        writini仕訳()
        Dim connShown As Integer = 0
        Dim menu As FormMENUE
        Using d As New Dialogs(Function(f)
                                   If TypeOf f Is FormCONN Then
                                       connShown += 1
                                       CType(f, FormCONN).Button進む.PerformClick()
                                       Return True
                                   End If
                                   Return False
                               End Function)
            menu = New FormMENUE
            Assert.Contains(d.Texts, Function(t) t.Contains("サンプル版"))
        End Using
        Assert.Equal(1, connShown)
        Assert.True(samplesw)
        Assert.False(menu.PanelPROJECT.Visible)
        Assert.Equal(Cmitouroku, menu.Labelkaisyaname.Text)
        Assert.Contains(TestDB, File.ReadAllText(CDir & "XML\siwake.xml"))
        ' The new chart is loaded at once, so typed account IDs find their names.
        Assert.Equal(9, jdskamoku.Tables("勘定科目表").Rows.Count)
        Assert.Equal(9, CInt(Scalar("SELECT COUNT(*) FROM 勘定科目表")))
        menu.Dispose()
        ' The server and user boxes take typed text.
        Dim c As New FormCONN
        c.Show()
        For Each box In {c.PCname, c.USname}
            For Each ch As Char In "srv1"
                Dim m = Message.Create(box.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)
                box.GetType().GetMethod("WndProc", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, {m})
            Next
        Next
        Assert.Equal({"srv1", "srv1"}, {c.DataSourceString, c.UserIDString})
        c.Dispose()
    End Sub

End Class
