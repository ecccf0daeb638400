Option Explicit On 

Module ConnStrings
    Public BiblioConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=E:\Program Files\Microsoft Visual Studio\VB98\BIBLIO.MDB;"
    ' The pubs account and password are set in web.config's connectionStrings, not here
    Public SqlPubsConnString As String = ConfigurationManager.ConnectionStrings("SqlPubsConnString").ConnectionString
    Public OledbPubsConnString As String = ConfigurationManager.ConnectionStrings("OledbPubsConnString").ConnectionString
End Module
