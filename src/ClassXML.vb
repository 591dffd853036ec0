' The same five public string fields as ClassDBinfo, with no members that act on them.
Imports Microsoft.VisualBasic

Namespace siwake
Public Class ClassXML

    '----------クラスモジュール内参照変数---------

    Public iDataSourceString As String
    Public iInitialCatalogString As String
    Public iUserIDString As String
    Public iPasswordString As String
    Public iID As String

End Class
End Namespace
