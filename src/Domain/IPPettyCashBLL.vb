Imports System.Data.Common

Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' Reads the in-patient petty cash table IPPETTYCASH through the connection named CAS in
    ''' web.config.
    ''' </summary>
    Public Class IPPettyCashBLL

        ''' <summary>
        ''' Returns the rows that the filter (the WHERE clause that the page builds) selects, with
        ''' the columns that the search grid binds.
        ''' </summary>
        Public Function SearchPettyCash(ByVal filter As String) As DataTable
            Dim setting As ConnectionStringSettings = ConfigurationManager.ConnectionStrings("CAS")
            Using connection As DbConnection = DbProviderFactories.GetFactory(setting.ProviderName).CreateConnection()
                connection.ConnectionString = setting.ConnectionString
                connection.Open()
                Using command As DbCommand = connection.CreateCommand()
                    command.CommandText = "SELECT PC_NO, PCD_DATE, PCC_TYPE, PCC_DESC, PCN_AMOUNT, PCC_SLNO, PCCANCEL FROM IPPETTYCASH WHERE " & filter & " ORDER BY PCD_DATE, PC_NO"
                    Dim results As New DataTable
                    Using reader As DbDataReader = command.ExecuteReader()
                        results.Load(reader)
                    End Using
                    Return results
                End Using
            End Using
        End Function

    End Class

End Namespace
