Option Explicit On 

Module ConnStrings
    Public BiblioConnString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=E:\Program Files\Microsoft Visual Studio\VB98\BIBLIO.MDB;"
    Public SqlPubsConnString As String = "Data Source=.;User ID=sa;Password=;Initial Catalog=pubs"
    Public OledbPubsConnString As String = "Provider=SQLOLEDB.1;Data Source=.;User ID=sa;Password=;Initial Catalog=pubs"
End Module
