' Public string fields for a data source, catalog, user ID, password and ID, with no logic.
Imports Microsoft.VisualBasic

Namespace siwake
Public Class ClassDBinfo

    '----------クラスモジュール内参照変数---------

    Public iDataSourceString As String
    Public iInitialCatalogString As String
    Public iUserIDString As String
    Public iPasswordString As String
    Public iID As String

End Class
End Namespace
