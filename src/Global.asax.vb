Imports System.Web.Configuration

Public Class Global_asax
    Inherits System.Web.HttpApplication

    ''' <summary>
    ''' The province, its database and the two chart queries come from web.config's appSettings.
    ''' The connection string is built the way InfoSchool builds its own.
    ''' </summary>
    Sub Application_Start(ByVal sender As Object, ByVal e As EventArgs)
        Dim Settings = WebConfigurationManager.AppSettings
        Application("PVCode4") = Settings("PVCode4")
        Application("PVCode") = Settings("PVCode")
        Application("RDProvider") = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & Server.MapPath(Settings("RDDatabase")) & ";Persist Security Info=False"
        Application("RDSQL1") = Settings("RDSQL1")
        Application("RDSQL2") = Settings("RDSQL2")
        Application("UserStatus") = Settings("UserStatus")
    End Sub

    Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)
        Session("PVProvider") = Application("RDProvider")
        Session("PVName") = WebConfigurationManager.AppSettings("PVName")
        Session("RDSQL1") = Application("RDSQL1")
        Session("RDSQL2") = Application("RDSQL2")
    End Sub
End Class
