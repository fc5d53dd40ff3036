Imports Npgsql

''' <summary>The test data: rows put into the PostgreSQL database that stands in for the Oracle server.</summary>
Public Module Db
    Public Const ConnectionString As String = "Host=localhost;Username=h2162mtf;Password=h2162mtf;Database=h2162mtf"

    ''' <summary>Runs one statement; the values are passed as parameters @p0, @p1, …</summary>
    Public Sub Exec(ByVal strSql As String, ByVal ParamArray values As Object())
        Using cnn As New NpgsqlConnection(ConnectionString)
            cnn.Open()
            Using cmd As New NpgsqlCommand(strSql, cnn)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Empties every table but the messages.</summary>
    Public Sub Clear()
        Exec("TRUNCATE URTZT, TRTZT, URTZM, KMF_POINT_HIST, BUMON, SYSTM, TAXMF, SNAME, REGMF, TENPO, EIGYO")
    End Sub

    ''' <summary>One sales slip line: KUBN 1 sale, 2 return; DKUBN 0 the sales line, 1.. the tender.</summary>
    Public Sub Sale(ByVal intDate As Integer, ByVal intTenpo As Integer, ByVal intRegno As Integer, ByVal intKubn As Integer,
                    ByVal intDkubn As Integer, ByVal decData1 As Decimal, ByVal decData3 As Decimal, Optional ByVal intDenp As Integer = 1)
        Exec("INSERT INTO URTZT (KAISYA, S_DATE, TENPO, REGNO, KUBN, DKUBN, DENP, DELDATE, KYAKU, DATA1, DATA3) " &
             "VALUES (1, @p0, @p1, @p2, @p3, @p4, @p5, 0, 0, @p6, @p7)", intDate, intTenpo, intRegno, intKubn, intDkubn, intDenp, decData1, decData3)
    End Sub

    ''' <summary>Two stores with two registers each, their names, and the system row (week from Sunday is in the settings).</summary>
    Public Sub Masters(Optional ByVal intHajime As Integer = 4, Optional ByVal intSime As Integer = 0)
        Exec("INSERT INTO SYSTM (KAISYA, MULTI_TAX, HAJIME, SIME) VALUES (1, 0, @p0, @p1)", intHajime, intSime)
        Exec("INSERT INTO TENPO (KAISYA, CD, NM) VALUES (1, 1, '本店'), (1, 2, '駅前店')")
        Exec("INSERT INTO REGMF (KAISYA, TENPO, CD, NM) VALUES (1, 1, 1, '本店レジ1'), (1, 1, 2, '本店レジ2'), (1, 2, 1, '駅前レジ1'), (1, 2, 2, '駅前レジ2')")
    End Sub
End Module
