Option Strict Off
Option Explicit On

Module UPDMDL

    ''' <summary>
    ''' Returns True while the stored expiry date is today or later, or after writing a new one, and
    ''' False once it has passed. Any database failure is rethrown, not returned as False.
    ''' </summary>
    Function LOCKUPD(ByVal strPath As String) As Boolean

        Dim cnn As System.Data.OleDb.OleDbConnection
        Dim objReader As System.Data.OleDb.OleDbDataReader
        Dim objCmd As System.Data.OleDb.OleDbCommand

        Dim strCnn As String = Nothing
        Dim sql As String = Nothing
        Dim strDate As String = Nothing

        Try

            cnn = New System.Data.OleDb.OleDbConnection
            strCnn = "Provider=""Microsoft.Jet.OLEDB.4.0"";"
            strCnn = strCnn & "Data Source=""" & strPath & """;"
            strCnn = strCnn & "Jet OLEDB:Database Password=" & DBPASSWORD
            cnn.ConnectionString = strCnn
            cnn.Open()

            sql = "select LIMIT_Z from MDBLOCK"

            objCmd = cnn.CreateCommand
            With objCmd
                .CommandText = sql
                objReader = .ExecuteReader
            End With

            If objReader.HasRows Then
                While objReader.Read

                    ' With several rows, the last one read wins. With no rows, strDate stays
                    ' Nothing and the update branch runs.
                    strDate = objReader.Item("LIMIT_Z")

                End While

            End If
            cnn.Close()
            'If the record has no date, then update it with a date (in this case 2 months from today)
            If IsDate(strDate) = False Then
                cnn.Open()

                sql = Nothing

                sql = "update MDBLOCK set LIMIT_Z = ?"
                sql = sql & " where ID = '1'"

                With objCmd
                    .CommandText = sql
                    .Parameters.Clear()
                    ' DateAdd clamps to month end, so the 31st of December gives the last day of
                    ' February.
                    .Parameters.AddWithValue("?", CStr(DateAdd("m", 2, Today)))
                    .ExecuteNonQuery()
                End With
                cnn.Close()

            Else
                'If the record contains a valid date, check if the date is less than todays date.  If it is, then 
                'return a false value so the module will know to exit the program.
                If CDate(strDate) < Today Then

                    ' The comparison is strict, so the program still runs on the expiry day
                    ' itself.
                    LOCKUPD = False
                    Exit Function

                    'If there are no problems, and the date has not expired then return true and the program will run normally.
                Else

                    LOCKUPD = True
                    Exit Function

                End If
            End If

            cnn = Nothing

            'return true and the program will run normally.
            LOCKUPD = True

        Catch oexpExp As Exception
            Throw
        End Try

    End Function


End Module
