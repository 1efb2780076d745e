' Stand-in glue for MariaDB in place of SQL Server: the EF6 configuration of Connector/NET 6.9.5,
' which does not know MariaDB's charset name utf8mb3; it is added as another name of utf8.
' Web.config names it as EF's codeConfigurationType.
Imports System.Reflection

Public Class ConfiguracaoMariaDb
    Inherits MySql.Data.Entity.MySqlEFConfiguration

    Shared Sub New()
        Dim mapeamento = GetType(MySql.Data.MySqlClient.MySqlConnection).Assembly _
            .GetType("MySql.Data.MySqlClient.CharSetMap") _
            .GetField("mapping", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        mapeamento("utf8mb3") = mapeamento("utf8")
    End Sub

End Class
