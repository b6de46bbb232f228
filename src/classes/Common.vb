Imports System.Data.Common
Imports System.Web
Imports System.Web.Configuration

Namespace Passwordstate
    Public Class Common

        ' Puts this node's PassiveNode setting into the session, where the page reads it.
        Public Shared Sub QuerySessionStatus(PagePath As String)
            HttpContext.Current.Session("PassiveNode") = WebConfigurationManager.AppSettings("PassiveNode")
        End Sub

        ''' <summary>
        ''' The page puts a newline before this style block and writes it into litHead; the disabled
        ''' class greys the link and turns off pointer events, matching the CssClass the page gives
        ''' SaveButton on a passive node.
        ''' </summary>
        Public Shared Function ReturnCSSStyling() As String
            Return "<style>.stLink2 { color: #06c; } .stLink2_Disabled { color: #999; pointer-events: none; }</style>"
        End Function

        ' Runs SQL on the database that web.config names, with Values as the parameters @p0, @p1, ...
        Friend Shared Function QueryDatabase(SQL As String, ParamArray Values As Object()) As DataTable
            ' The connection string named Database also supplies the provider name, which picks
            ' the ADO.NET factory; if that entry is absent, Setting is Nothing and the next line
            ' throws.
            Dim Setting = WebConfigurationManager.ConnectionStrings("Database")
            Dim Factory = DbProviderFactories.GetFactory(Setting.ProviderName)
            Using Connection = Factory.CreateConnection()
                Connection.ConnectionString = Setting.ConnectionString
                Connection.Open()
                Using Command = Connection.CreateCommand()
                    Command.CommandText = SQL
                    For i = 0 To Values.Length - 1
                        Dim Parameter = Command.CreateParameter()
                        ' Names follow position in Values, so the first value binds to @p0;
                        ' callers must write their SQL with these names in that order.
                        Parameter.ParameterName = "@p" & i
                        Parameter.Value = If(Values(i), DBNull.Value)
                        Command.Parameters.Add(Parameter)
                    Next
                    Dim Table As New DataTable
                    ' Load reads every row while the connection is still open, so the returned
                    ' table stays usable after both Using blocks close; an UPDATE returns an empty
                    ' table.
                    Table.Load(Command.ExecuteReader())
                    Return Table
                End Using
            End Using
        End Function

    End Class
End Namespace
