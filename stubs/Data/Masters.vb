' Stand-in for the maker's master access libraries (clsSYSTM, clsTAXMF, clsSNAME, clsBUMON, clsREGMF,
' clsEIGYO, and the classes that only hold the connection): lookups on the PostgreSQL tables
' of src/schema.sql through the Oracle.DataAccess.Client stand-in.
Imports Oracle.DataAccess.Client
Imports clsCommDB

Namespace clsCommDB
    ''' <summary>What every master holds: the shared connection and the common DB object.</summary>
    Public MustInherit Class mclsマスタ
        Public mcnnMate As OracleConnection
        Public mobjcommDB As mclsCommDB
    End Class
End Namespace

Namespace clsSYSTM
    Public Class mclsSYSTM
        Inherits mclsマスタ

        Public Structure Data
            Public mintKAISYA As Integer
            Public mintMULTI_TAX As Integer
            Public mintHAJIME As Integer      '期首月
            Public mintSIME As Integer        '締日
        End Structure
        Public mudtSYSTM() As Data

        Public Sub subシステム_Clear_All()
            mudtSYSTM = New Data(0) {}
        End Sub

        ''' <summary>The system row of mudtSYSTM(0).mintKAISYA.</summary>
        Public Function fncシステム_get() As Boolean
            Dim tbl As DataTable = fncSQL_Table(mcnnMate, "SELECT MULTI_TAX, HAJIME, SIME FROM SYSTM WHERE KAISYA = :P0", mudtSYSTM(0).mintKAISYA)
            If tbl.Rows.Count = 0 Then Return False
            With tbl.Rows(0)
                mudtSYSTM(0).mintMULTI_TAX = CInt(.Item("MULTI_TAX"))
                mudtSYSTM(0).mintHAJIME = CInt(.Item("HAJIME"))
                mudtSYSTM(0).mintSIME = CInt(.Item("SIME"))
            End With
            Return True
        End Function
    End Class
End Namespace

Namespace clsTAXMF
    Public Class mclsTAXMF
        Inherits mclsマスタ

        Public Structure Data
            Public mintKAISYA As Integer
            Public mintCD As Integer
            Public mdecRITU2 As Decimal
        End Structure
        Public mudtTAXMF() As Data

        Public Sub sub税_Clear_All()
            mudtTAXMF = New Data(0) {}
        End Sub

        ''' <summary>The tax rate of mudtTAXMF(0)'s company and code.</summary>
        Public Function fnc税_get() As Boolean
            Dim tbl As DataTable = fncSQL_Table(mcnnMate, "SELECT RITU2 FROM TAXMF WHERE KAISYA = :P0 AND CD = :P1",
                                                mudtTAXMF(0).mintKAISYA, mudtTAXMF(0).mintCD)
            If tbl.Rows.Count = 0 Then Return False
            mudtTAXMF(0).mdecRITU2 = CDec(tbl.Rows(0)("RITU2"))
            Return True
        End Function
    End Class
End Namespace

Namespace clsSNAME
    Public Class mclsSNAME
        Inherits mclsマスタ
        Public mintKaisya As Integer

        Public Structure Data
            Public mintKAISYA As Integer
            Public mintMAIN As Integer
            Public mlngSUB As Long
            Public mdecVALUE1 As Decimal
            Public mdecVALUE2 As Decimal
        End Structure
        Public mudtSNAME() As Data

        Public Sub subその他名_Clear_All()
            mudtSNAME = New Data(0) {}
        End Sub

        ''' <summary>The values of mudtSNAME(0)'s company, MAIN and SUB.</summary>
        Public Function fncその他名_get() As Boolean
            With mudtSNAME(0)
                Dim tbl As DataTable = fncSQL_Table(mcnnMate, "SELECT VALUE1, VALUE2 FROM SNAME WHERE KAISYA = :P0 AND MAIN = :P1 AND SUB = :P2",
                                                    .mintKAISYA, .mintMAIN, .mlngSUB)
                If tbl.Rows.Count = 0 Then Return False
                .mdecVALUE1 = If(IsDBNull(tbl.Rows(0)("VALUE1")), 0D, CDec(tbl.Rows(0)("VALUE1")))
                .mdecVALUE2 = If(IsDBNull(tbl.Rows(0)("VALUE2")), 0D, CDec(tbl.Rows(0)("VALUE2")))
            End With
            Return True
        End Function

        ''' <summary>MAIN, SUB and NM of company mintKaisya into the caller's table.</summary>
        Public Function fncSQL_DataTable_Index_Get(ByVal tbl As DataTable) As Boolean
            subTable_Fill(fncSQL_Table(mcnnMate, "SELECT MAIN, SUB, NM FROM SNAME WHERE KAISYA = :P0 ORDER BY MAIN, SUB", mintKaisya), tbl)
            Return True
        End Function
    End Class
End Namespace

Namespace clsBUMON
    Public Class mclsBUMON
        Inherits mclsマスタ
        Public mDBTable As DataTable

        ''' <summary>Fills mDBTable (with its own column types) from the rows of strSQL.</summary>
        Public Function fncSQL_DataTable_EXEC(ByVal strSQL As String) As Boolean
            Try
                mDBTable.Clear()
                subTable_Fill(fncSQL_Table(mcnnMate, strSQL), mDBTable)
                Return True
            Catch ex As Exception
                mobjcommDB.psbログ出力ERR("fncSQL_DataTable_EXEC", strSQL, ex)
                Return False
            End Try
        End Function
    End Class
End Namespace

Namespace clsREGMF
    Public Class mclsREGMF
        Inherits mclsマスタ
        Public mintKaisya As Integer

        Public Structure Data
            Public mintKAISYA As Integer
            Public mintTENPO As Integer
            Public mintCD As Integer
            Public mstrNM As String
        End Structure
        Public mudtREGMF() As Data

        ''' <summary>The name of mudtREGMF(0)'s register.</summary>
        Public Function fncレジ集配信_get() As Boolean
            With mudtREGMF(0)
                Dim tbl As DataTable = fncSQL_Table(mcnnMate, "SELECT NM FROM REGMF WHERE KAISYA = :P0 AND TENPO = :P1 AND CD = :P2",
                                                    .mintKAISYA, .mintTENPO, .mintCD)
                If tbl.Rows.Count = 0 Then Return False
                .mstrNM = If(IsDBNull(tbl.Rows(0)("NM")), "", Trim(CStr(tbl.Rows(0)("NM"))))
            End With
            Return True
        End Function

        ''' <summary>
        ''' Adds to tbl (keyed TENPO, REGNO) a row per register of company mintKaisya in the ranges (blnRegno),
        ''' a row per store of those registers with REGNO 9999 (blnTenpo), and when any register is found, the
        ''' all-store row TENPO 99999 / REGNO 9999 (blnAll). Keys already in tbl are left as they are.
        ''' </summary>
        Public Function FncREGMF_DataTable_Get_1(ByVal tbl As DataTable, ByVal blnRegno As Boolean, ByVal blnTenpo As Boolean, ByVal blnAll As Boolean,
                                                 ByVal intTenpoFrom As Integer, ByVal intTenpoTo As Integer,
                                                 ByVal intRegFrom As Integer, ByVal intRegTo As Integer) As Boolean
            Dim tblReg As DataTable = fncSQL_Table(mcnnMate,
                "SELECT TENPO, CD FROM REGMF WHERE KAISYA = :P0 AND TENPO BETWEEN :P1 AND :P2 AND CD BETWEEN :P3 AND :P4 ORDER BY TENPO, CD",
                mintKaisya, intTenpoFrom, intTenpoTo, intRegFrom, intRegTo)
            For Each row As DataRow In tblReg.Rows
                If blnRegno Then subRow_Add(tbl, CInt(row("TENPO")), CInt(row("CD")))
                If blnTenpo Then subRow_Add(tbl, CInt(row("TENPO")), 9999)
            Next
            If blnAll AndAlso tblReg.Rows.Count > 0 Then subRow_Add(tbl, 99999, 9999)
            Return True
        End Function

        Private Sub subRow_Add(ByVal tbl As DataTable, ByVal intTenpo As Integer, ByVal intRegno As Integer)
            If tbl.Rows.Find(New Object() {intTenpo, intRegno}) IsNot Nothing Then Exit Sub
            Dim row As DataRow = tbl.NewRow()
            row("TENPO") = intTenpo
            row("REGNO") = intRegno
            tbl.Rows.Add(row)
        End Sub
    End Class
End Namespace

Namespace clsEIGYO
    Public Class mclsEIGYO
        Inherits mclsマスタ
        Public mintKAISYA As Integer
        Public mintTENPO As Integer
        Public mintYMD As Integer
        Public mstrTENKINM1 As String

        ''' <summary>The weather of store mintTENPO on mintYMD into mstrTENKINM1.</summary>
        Public Function Fnc日付_３天気名称() As Boolean
            mstrTENKINM1 = ""
            Dim tbl As DataTable = fncSQL_Table(mcnnMate, "SELECT TENKI1 FROM EIGYO WHERE KAISYA = :P0 AND TENPO = :P1 AND YMD = :P2",
                                                mintKAISYA, mintTENPO, mintYMD)
            If tbl.Rows.Count = 0 Then Return False
            If Not IsDBNull(tbl.Rows(0)("TENKI1")) Then mstrTENKINM1 = Trim(CStr(tbl.Rows(0)("TENKI1")))
            Return True
        End Function
    End Class
End Namespace

' The masters the program only hands the connection to.
Namespace clsTENPO
    Public Class mclsTENPO
        Inherits mclsマスタ
    End Class
End Namespace
Namespace clsDBNRI
    Public Class mclsDBNRI
        Inherits mclsマスタ
    End Class
End Namespace
Namespace clsBUNRI
    Public Class mclsBUNRI
        Inherits mclsマスタ
    End Class
End Namespace
Namespace clsTANTO
    Public Class mclsTANTO
        Inherits mclsマスタ
    End Class
End Namespace
Namespace clsSIIRE
    Public Class mclsSIIRE
        Inherits mclsマスタ
    End Class
End Namespace
Namespace clsMAKER
    Public Class mclsMAKER
        Inherits mclsマスタ
    End Class
End Namespace
Namespace clsSYOHN
    Public Class mclsSYOHN
        Inherits mclsマスタ
    End Class
End Namespace
Namespace clsKMF
    Public Class mclsKMF
        Inherits mclsマスタ
    End Class
End Namespace
Namespace clsCLASS
    Public Class mclsCLASS
        Inherits mclsマスタ
    End Class
End Namespace
