Imports System.Configuration
Imports Npgsql
Imports Cylaza.Sysatro.CAS.Core

Namespace Cylaza.Sysatro.CAS.Domain
    ''' <summary>
    ''' The Discharge Summary's department-wise HTML report file names, kept in PostgreSQL
    ''' (App_Data/DischargeSummary.sql) and reached through the CAS connection string.
    ''' </summary>
    Public Class IPDischargeBLL
        Private ReadOnly _connectionString As String = ConfigurationManager.ConnectionStrings("CAS").ConnectionString
        Private _genFun As New GenFunction

        ''' <summary>
        ''' Every speciality with its department and the file names saved for the pair (empty where
        ''' none is saved). A code that is not empty narrows the rows to it.
        ''' </summary>
        Public Function GetDepHtmlfilename(ByVal dpCode As String, ByVal spCode As String) As DataTable
            Dim table As New DataTable
            Using connection As New NpgsqlConnection(_connectionString)
                Using command As New NpgsqlCommand(
                    "SELECT s.dp_code, d.dpc_desc, s.sp_code, s.spc_desc, c.ddc_htmlfilename, c.ddc_rptfilename" &
                    " FROM speciality s JOIN department d ON d.dp_code = s.dp_code" &
                    " LEFT JOIN ds_dep_config c ON c.dp_code = s.dp_code AND c.sp_code = s.sp_code" &
                    " WHERE (@dpcode = '' OR s.dp_code = @dpcode) AND (@spcode = '' OR s.sp_code = @spcode)" &
                    " ORDER BY d.dpc_desc, s.spc_desc", connection)
                    command.Parameters.AddWithValue("dpcode", dpCode)
                    command.Parameters.AddWithValue("spcode", spCode)
                    Using adapter As New NpgsqlDataAdapter(command)
                        adapter.Fill(table)
                    End Using
                End Using
            End Using
            Return table
        End Function

        ''' <summary>
        ''' Stores each row's file names for its department and speciality, replacing what is saved
        ''' for the pair, all in one transaction. Where the database refuses, nothing is stored, the
        ''' failure is logged and the answer is False.
        ''' </summary>
        Public Function SaveDepHtmlfile(ByVal rows As List(Of DepWiseRptSettingsDto)) As Boolean
            Try
                Using connection As New NpgsqlConnection(_connectionString)
                    connection.Open()
                    Using transaction As NpgsqlTransaction = connection.BeginTransaction()
                        For Each row As DepWiseRptSettingsDto In rows
                            Using command As New NpgsqlCommand(
                                "INSERT INTO ds_dep_config (dp_code, sp_code, ddc_htmlfilename, ddc_rptfilename)" &
                                " VALUES (@dpcode, @spcode, @htmlfilename, @rptfilename)" &
                                " ON CONFLICT (dp_code, sp_code) DO UPDATE" &
                                " SET ddc_htmlfilename = EXCLUDED.ddc_htmlfilename, ddc_rptfilename = EXCLUDED.ddc_rptfilename", connection, transaction)
                                command.Parameters.AddWithValue("dpcode", row.Dpcode)
                                command.Parameters.AddWithValue("spcode", row.SpCode)
                                command.Parameters.AddWithValue("htmlfilename", row.HtmlRptName)
                                command.Parameters.AddWithValue("rptfilename", row.CrstlRptname)
                                command.ExecuteNonQuery()
                            End Using
                        Next
                        transaction.Commit()
                    End Using
                End Using
                Return True
            Catch ex As Exception
                _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message, ex, "", "")
                Return False
            End Try
        End Function
    End Class
End Namespace
