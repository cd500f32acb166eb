Imports System.Configuration
Imports Cylaza.Mediware.CAS.Domain
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' The finance interface's data: procedure categories, the account master and each hospital's
    ''' account mapping, in PostgreSQL (db/ipmarking.sql), through web.config's "FAInterface" connection.
    ''' </summary>
    Public Class FAInterfaceBLL

        Private Shared ReadOnly Property ConnectionString As String
            Get
                Return ConfigurationManager.ConnectionStrings("FAInterface").ConnectionString
            End Get
        End Property

        Private Shared Function Fill(sql As String, ParamArray parameters As NpgsqlParameter()) As DataTable
            Dim dt As New DataTable
            Using con As New NpgsqlConnection(ConnectionString)
                Using cmd As New NpgsqlCommand(sql, con)
                    cmd.Parameters.AddRange(parameters)
                    Using adapter As New NpgsqlDataAdapter(cmd)
                        adapter.Fill(dt)
                    End Using
                End Using
            End Using
            Return dt
        End Function

        ''' <summary>
        ''' One row per procedure category with the hospital's four accounts (empty where none).
        ''' all = "ALL" lists every category; otherwise pending True lists the unmapped ones and False
        ''' the mapped ones. A keyword keeps the categories whose name contains it, case ignored.
        ''' The page always passes strOption1 and strOption2 empty.
        ''' </summary>
        Public Function GetIPMapping(hoCode As String, pending As Boolean, strOption1 As String, strOption2 As String, all As String, keyword As String) As DataTable
            Return Fill("SELECT c.pc_code AS ""PC_CODE"", c.pcc_desc AS ""PCC_DESC"", " &
                        "COALESCE(m.ip_acc::text, '') AS ""ipcode"", COALESCE(a1.cacc_desc, '') AS ""ipdesc"", " &
                        "COALESCE(m.ip_disc_acc::text, '') AS ""NACC_CODE_DISCip"", COALESCE(a2.cacc_desc, '') AS ""CACC_DESC_DISCip"", " &
                        "COALESCE(m.op_acc::text, '') AS ""opcode"", COALESCE(a3.cacc_desc, '') AS ""opdesc"", " &
                        "COALESCE(m.op_disc_acc::text, '') AS ""opdisccode"", COALESCE(a4.cacc_desc, '') AS ""opdiscdesc"" " &
                        "FROM procedure_category c " &
                        "LEFT JOIN fa_account_map m ON m.pc_code = c.pc_code AND m.ho_code = @hoCode " &
                        "LEFT JOIN fa_account_master a1 ON a1.nacc_code = m.ip_acc " &
                        "LEFT JOIN fa_account_master a2 ON a2.nacc_code = m.ip_disc_acc " &
                        "LEFT JOIN fa_account_master a3 ON a3.nacc_code = m.op_acc " &
                        "LEFT JOIN fa_account_master a4 ON a4.nacc_code = m.op_disc_acc " &
                        "WHERE (@all = 'ALL' OR (m.pc_code IS NULL) = @pending) " &
                        "AND strpos(lower(c.pcc_desc), lower(@keyword)) > 0 " &
                        "ORDER BY c.pcc_desc",
                        New NpgsqlParameter("hoCode", If(CObj(hoCode), DBNull.Value)),
                        New NpgsqlParameter("all", If(all, "")),
                        New NpgsqlParameter("pending", pending),
                        New NpgsqlParameter("keyword", If(keyword, "")))
        End Function

        ''' <summary>
        ''' Adds or replaces each item's mapping (AccountCode1..4: IP, IP discount, OP, OP discount;
        ''' empty is none) in one transaction. True when saved; False, logged, on a database error.
        ''' </summary>
        Public Function SaveIPMapping(list As List(Of FAAccountMapDto)) As Object
            Try
                Using con As New NpgsqlConnection(ConnectionString)
                    con.Open()
                    Using tran As NpgsqlTransaction = con.BeginTransaction()
                        For Each item As FAAccountMapDto In list
                            Using cmd As New NpgsqlCommand("INSERT INTO fa_account_map (ho_code, pc_code, ip_acc, ip_disc_acc, op_acc, op_disc_acc) " &
                                                           "VALUES (@hoCode, @pcCode, NULLIF(@ip, '')::integer, NULLIF(@ipDisc, '')::integer, NULLIF(@op, '')::integer, NULLIF(@opDisc, '')::integer) " &
                                                           "ON CONFLICT (ho_code, pc_code) DO UPDATE SET ip_acc = EXCLUDED.ip_acc, ip_disc_acc = EXCLUDED.ip_disc_acc, " &
                                                           "op_acc = EXCLUDED.op_acc, op_disc_acc = EXCLUDED.op_disc_acc", con, tran)
                                cmd.Parameters.AddWithValue("hoCode", If(CObj(item.HospitalCode), DBNull.Value))
                                cmd.Parameters.AddWithValue("pcCode", If(CObj(item.MainCode), DBNull.Value))
                                cmd.Parameters.AddWithValue("ip", If(item.AccountCode1, ""))
                                cmd.Parameters.AddWithValue("ipDisc", If(item.AccountCode2, ""))
                                cmd.Parameters.AddWithValue("op", If(item.AccountCode3, ""))
                                cmd.Parameters.AddWithValue("opDisc", If(item.AccountCode4, ""))
                                cmd.ExecuteNonQuery()
                            End Using
                        Next
                        tran.Commit()
                    End Using
                End Using
                Return True
            Catch ex As NpgsqlException
                Dim _genFun As New GenFunction()
                _genFun.AddToLogFile("FAInterfaceBLL: SaveIPMapping:" & ex.Message, ex, "", "")
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Accounts whose name contains the filter, case ignored: CACC_DESC (name), NACC_CODE (number).
        ''' </summary>
        Public Function GetAccountMaster(filter As String) As DataTable
            Return Fill("SELECT cacc_desc AS ""CACC_DESC"", nacc_code AS ""NACC_CODE"" FROM fa_account_master " &
                        "WHERE strpos(lower(cacc_desc), lower(@filter)) > 0 ORDER BY cacc_desc",
                        New NpgsqlParameter("filter", If(filter, "")))
        End Function

    End Class

End Namespace
