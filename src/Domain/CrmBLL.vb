Imports System.Configuration
Imports Cylaza.Mediware.CAS.Core
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Reads and stores business-hours calendars in PostgreSQL (App_Data/schema.sql), through the
    ''' "CRM" connection string.
    ''' </summary>
    Public Class CrmBLL

        ''' <summary>
        ''' Read from the "CRM" connection string on every use; each method below opens its own
        ''' connection with it.
        ''' </summary>
        Private ReadOnly Property ConnectionString As String
            Get
                Return ConfigurationManager.ConnectionStrings("CRM").ConnectionString
            End Get
        End Property

        ''' <summary>
        ''' Runs a query into a new table. The connection is never opened here: the data adapter
        ''' opens a closed connection for the fill and closes it again, and the Using block disposes
        ''' it. The command passed in is bound to this new connection.
        ''' </summary>
        Private Function Fill(ByVal command As NpgsqlCommand) As DataTable
            Dim table As New DataTable
            Using connection As New NpgsqlConnection(ConnectionString)
                command.Connection = connection
                Using adapter As New NpgsqlDataAdapter(command)
                    adapter.Fill(table)
                End Using
            End Using
            Return table
        End Function

        ''' <summary>
        ''' Every calendar, in the order they were stored.
        ''' </summary>
        Public Function GetBusinessHoursList() As DataTable
            Return Fill(New NpgsqlCommand("SELECT bh_slno, bhc_name, bhc_desc, bhc_type, bhc_active FROM crm_businesshours ORDER BY bh_slno"))
        End Function

        ''' <summary>
        ''' The calendar's header on every row, with one row a stored day (its start and end as
        ''' "dd/MM/yyyy HH:mm" text), or one row with a blank day when it has none.
        ''' </summary>
        Public Function GetBusinessHoursBySlNo(ByVal slno As Integer) As DataTable
            ' The left join keeps the header row when the calendar has no days; the day code then
            ' comes back as '' through COALESCE and both times as null. The times use the same
            ' 'DD/MM/YYYY HH24:MI' pattern that the save parses with to_timestamp, so a day stored
            ' from "01/02/2026 08:00" reads back as that same text. Ordering by the day's key
            ' returns the days in the order they were inserted.
            Dim command As New NpgsqlCommand("SELECT h.bh_slno, h.bhc_name, h.bhc_desc, h.bhc_type, h.bhc_active, COALESCE(d.bdc_day, '') AS bdc_day, " &
                "to_char(d.bdd_startinghour, 'DD/MM/YYYY HH24:MI') AS bdd_startinghour, to_char(d.bdd_endinghour, 'DD/MM/YYYY HH24:MI') AS bdd_endinghour " &
                "FROM crm_businesshours h LEFT JOIN crm_businesshours_days d ON d.bh_slno = h.bh_slno WHERE h.bh_slno = @slno ORDER BY d.bd_slno")
            ' Npgsql matches the name without its '@' to @slno in the SQL text.
            command.Parameters.AddWithValue("slno", slno)
            Return Fill(command)
        End Function

        ''' <summary>
        ''' Inserts the calendar when BH_SLNO is 0, else updates it and replaces its days, in one
        ''' transaction. Returns False, with the error logged, when the save fails.
        ''' </summary>
        Public Function SaveBusinessHours(ByVal dto As CrmBusinessHoursDto) As Boolean
            ' Opened explicitly because the transaction, and every command in it, must share this
            ' one connection.
            Using connection As New NpgsqlConnection(ConnectionString)
                connection.Open()
                Using transaction As NpgsqlTransaction = connection.BeginTransaction()
                    Try
                        ' One command serves either branch; the parameters are bound once, and
                        ' each branch's SQL uses only those it names.
                        Dim command As New NpgsqlCommand("", connection, transaction)
                        With command.Parameters
                            .AddWithValue("slno", dto.BH_SLNO)
                            .AddWithValue("name", dto.BHC_NAME)
                            ' A Nothing description is stored as NULL, and so is a Nothing user
                            ' code below.
                            .AddWithValue("desc", If(dto.BHC_DESC, CObj(DBNull.Value)))
                            .AddWithValue("type", dto.BHC_TYPE)
                            .AddWithValue("active", dto.BHC_ACTIVE)
                            .AddWithValue("user", If(dto.UserCode, CObj(DBNull.Value)))
                        End With
                        If dto.BH_SLNO = 0 Then
                            command.CommandText = "INSERT INTO crm_businesshours (bhc_name, bhc_desc, bhc_type, bhc_active, bhc_usercode) " &
                                "VALUES (@name, @desc, @type, @active, @user) RETURNING bh_slno"
                            ' RETURNING hands back the generated key, which is written into the
                            ' dto so the day rows below attach to it and the caller's dto carries
                            ' it afterwards.
                            dto.BH_SLNO = command.ExecuteScalar()
                        Else
                            ' Both statements run in one batch. All the calendar's days are
                            ' deleted here and the list below inserts them afresh, so a day left
                            ' out of the list is gone after the save, and a calendar saved with no
                            ' list keeps no days.
                            command.CommandText = "UPDATE crm_businesshours SET bhc_name = @name, bhc_desc = @desc, bhc_type = @type, bhc_active = @active, " &
                                "bhc_usercode = @user WHERE bh_slno = @slno; DELETE FROM crm_businesshours_days WHERE bh_slno = @slno"
                            command.ExecuteNonQuery()
                        End If
                        If dto.ListDetailDTO IsNot Nothing Then
                            For Each day As CrmBusinessHoursDetailDto In dto.ListDetailDTO
                                ' A fresh command for each day, on the same connection and
                                ' transaction, so a failing day undoes the header change too.
                                Dim dayCommand As New NpgsqlCommand("INSERT INTO crm_businesshours_days (bh_slno, bdc_day, bdd_startinghour, bdd_endinghour, bdn_durationhrs, bdn_durationmins) " &
                                    "VALUES (@slno, @day, to_timestamp(@start, 'DD/MM/YYYY HH24:MI'), to_timestamp(@end, 'DD/MM/YYYY HH24:MI'), @hours, @minutes)", connection, transaction)
                                With dayCommand.Parameters
                                    .AddWithValue("slno", dto.BH_SLNO)
                                    .AddWithValue("day", day.BDC_DAY)
                                    .AddWithValue("start", day.BDD_STARTINGHOUR)
                                    .AddWithValue("end", day.BDD_ENDINGHOUR)
                                    .AddWithValue("hours", day.BDN_DURATIONHRS)
                                    .AddWithValue("minutes", day.BDN_DURATIONMINS)
                                End With
                                dayCommand.ExecuteNonQuery()
                            Next
                        End If
                        ' Nothing is visible to other connections until here, after the header and
                        ' every day have been written.
                        transaction.Commit()
                        Return True
                    Catch ex As Exception
                        ' Any failure in the header or a day undoes the whole save; the error goes
                        ' to the log under the dto's user code with an empty module name, and the
                        ' caller sees only False.
                        transaction.Rollback()
                        Dim generalFunction As New GenFunction
                        generalFunction.AddToLogFile("Method : SaveBusinessHours , Exception: " & ex.Message, ex, "", dto.UserCode)
                        Return False
                    End Try
                End Using
            End Using
        End Function

    End Class

End Namespace
