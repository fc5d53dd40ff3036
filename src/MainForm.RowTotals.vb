' Folds rows from several work tables into the summary table gdtbMain, keyed by store and
' register, at up to three roll-up levels. Most sources have a loop that hands each work row to a
' per-row routine. That routine copies the row's store and register into the shared gItemData,
' then, for each of gblnItemRegno, gblnItemTenpo and gblnAllTenpo that is set, finds or creates
' the matching gdtbMain row and passes it to a source-specific update routine. Register rows use
' the row's own key, store rows use register 9999, and the all-store row uses store 99999 with
' register 9999. The update routines pick target columns from a type or category value and mostly
' add into them, so several source rows reaching one key accumulate.
Partial Public Class MainForm
    Inherits Form

    '-----------------------------------
    '   ÉÅÉìÉoÅ[ïœêî
    '-----------------------------------

    '-------------------------------------------------------------------------------
    '   ògån ref:dtbDataN To dtbMain
    '-------------------------------------------------------------------------------
    Private Sub subRowMainN_Syori(ByVal dROW As DataRow)
        ' Reused for every lookup. Its two entries must follow the column order of gdtbMain's
        ' two-column primary key, because Rows.Find matches key values by position and throws when
        ' the table has no primary key.
        Dim key(1) As Object
        Dim RowM As DataRow                             'dtbMain¢ï™

        gItemData.intTENPO = dROW("GTENPO")
        gItemData.intRegno = dROW("GREGNO")
        ' intNkubn is read later by subMainN_Update and is not changed by the roll-up steps below,
        ' so every level files this row under the same category.
        gItemData.intNkubn = dROW("GNKUBN")

        ' Register 8888 never gets its own register-level row, but its values still reach the
        ' store and all-store totals below.
        If gblnItemRegno = True AndAlso gItemData.intRegno <> 8888 Then
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                ' The update runs on the detached new row before Rows.Add. The summed columns must
                ' therefore start with a non-null default value, since CDec cannot convert DBNull.
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno
                subMainN_Update(dROW, RowM)             'è„èëÇ´
                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainN_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

        If gblnItemTenpo = True Then
            ' Only the register is replaced; intTENPO still holds the row's own store here, which
            ' is why this block has to run before the all-store block.
            gItemData.intRegno = 9999
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno
                subMainN_Update(dROW, RowM)             'è„èëÇ´
                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainN_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

        If gblnAllTenpo = True Then
            ' From here on, gItemData holds the all-store key, and it stays that way after the
            ' call returns.
            gItemData.intTENPO = 99999
            gItemData.intRegno = 9999
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno
                subMainN_Update(dROW, RowM)             'è„èëÇ´
                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainN_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds the row's NEBIK amount and KAISU count to the column pair chosen by gItemData.intNkubn:
    ''' categories 1 to 4 go to their numbered columns and 5 goes to the S pair. Any other category
    ''' leaves RowM unchanged. Example: category 2 with NEBIK 150 and KAISU 1, on a row already
    ''' holding 300 and 2, gives 450 and 3.
    ''' </summary>
    Private Sub subMainN_Update(ByVal dROW As DataRow, ByRef RowM As DataRow)
        Dim decNebik As Decimal
        Dim intKAISU As Integer

        decNebik = dROW.Item("NEBIK")
        ' KAISU is narrowed to Integer on assignment, so a fractional count would be rounded
        ' before it is added.
        intKAISU = dROW.Item("KAISU")

        Select Case gItemData.intNkubn
            Case 1

                RowM("URI_NEBIK_1_KIN") = CDec(RowM("URI_NEBIK_1_KIN")) + decNebik
                RowM("URI_NEBIK_1_KAI") = CDec(RowM("URI_NEBIK_1_KAI")) + intKAISU
            Case 2

                RowM("URI_NEBIK_2_KIN") = CDec(RowM("URI_NEBIK_2_KIN")) + decNebik
                RowM("URI_NEBIK_2_KAI") = CDec(RowM("URI_NEBIK_2_KAI")) + intKAISU
            Case 3

                RowM("URI_NEBIK_3_KIN") = CDec(RowM("URI_NEBIK_3_KIN")) + decNebik
                RowM("URI_NEBIK_3_KAI") = CDec(RowM("URI_NEBIK_3_KAI")) + intKAISU
            Case 4

                RowM("URI_NEBIK_4_KIN") = CDec(RowM("URI_NEBIK_4_KIN")) + decNebik
                RowM("URI_NEBIK_4_KAI") = CDec(RowM("URI_NEBIK_4_KAI")) + intKAISU
            Case 5

                RowM("URI_NEBIK_S_KIN") = CDec(RowM("URI_NEBIK_S_KIN")) + decNebik
                RowM("URI_NEBIK_S_KAI") = CDec(RowM("URI_NEBIK_S_KAI")) + intKAISU
        End Select

    End Sub


    '-------------------------------------------------------------------------------
    '   ògån ref:dtbDataPH To dtbMain
    '-------------------------------------------------------------------------------
    Private Sub subdtbDataPH_To_dtbMain_Syori()
        ' Passes every work row on in table order; an empty work table leaves gdtbMain untouched.
        ' New rows go into gdtbMain, not the table being looped over, so the count stays fixed
        ' during the loop.
        Dim i As Integer

        For i = 0 To gdtbWorkPH.Rows.Count - 1
            Call subRowMainPH_Syori(gdtbWorkPH.Rows(i))
        Next
    End Sub

    ''' <summary>
    ''' Only the all-store row (99999, 9999) is fed from this source, so gblnItemRegno and
    ''' gblnItemTenpo have no effect on these point values.
    ''' </summary>
    Private Sub subRowMainPH_Syori(ByVal dROW As DataRow)
        Dim key(1) As Object
        Dim RowM As DataRow                             'dtbMain¢ï™

        gItemData.intTENPO = dROW("GTENPO")
        gItemData.intRegno = dROW("GREGNO")
        ' intType selects the column in subMainPH_Update and is not touched by the key changes
        ' below.
        gItemData.intType = dROW("TYPE")

        If gblnAllTenpo = True Then
            gItemData.intTENPO = 99999
            gItemData.intRegno = 9999
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno

                subMainPH_Update(dROW, RowM)            'è„èëÇ´

                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainPH_Update(dROW, RowM)            'è„èëÇ´
            End If

        End If

    End Sub

    ''' <summary>
    ''' Unlike the other update routines, this one assigns instead of adding. When several rows
    ''' reach the same key, the last one processed decides the value. Types other than 600 and 601
    ''' change nothing, so a newly created row keeps its defaults.
    ''' </summary>
    Private Sub subMainPH_Update(ByVal dROW As DataRow, ByRef RowM As DataRow)

        Select Case gItemData.intType
            Case 600
                RowM("POINT_LOSE") = CDec(dROW.Item("POINT_LOSE"))      'ï€óØïsê®€Øì_(ñΩ)
            Case 601
                RowM("POINT_VALID") = CDec(dROW.Item("POINT_VALID"))    'ñ≥å¯€Øì_(ñΩ)
        End Select

    End Sub


    '-------------------------------------------------------------------------------
    '   ògån ref:dtbDataP To dtbMain
    '-------------------------------------------------------------------------------
    Private Sub subdtbDataP_To_dtbMain_Syori()
        Dim i As Integer

        ' Same per-row hand-off as the other loops, here over gdtbWorkP.
        For i = 0 To gdtbWorkP.Rows.Count - 1
            Call subRowMainP_Syori(gdtbWorkP.Rows(i))
        Next
    End Sub

    ''' <summary>
    ''' Follows the same three-level pattern as subRowMainN_Syori, so one point row can add to up to
    ''' three gdtbMain rows. intType is copied once and stays the same for all of them.
    ''' </summary>
    Private Sub subRowMainP_Syori(ByVal dROW As DataRow)
        Dim key(1) As Object
        Dim RowM As DataRow                             'dtbMain¢ï™

        gItemData.intTENPO = dROW("GTENPO")
        gItemData.intRegno = dROW("GREGNO")
        gItemData.intType = dROW("TYPE")

        ' As in the other sources, register 8888 is left out only at this level.
        If gblnItemRegno = True AndAlso gItemData.intRegno <> 8888 Then
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno

                subMainP_Update(dROW, RowM)             'è„èëÇ´

                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainP_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

        If gblnItemTenpo = True Then
            gItemData.intRegno = 9999
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno

                subMainP_Update(dROW, RowM)             'è„èëÇ´

                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainP_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

        If gblnAllTenpo = True Then
            gItemData.intTENPO = 99999
            gItemData.intRegno = 9999
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno
                subMainP_Update(dROW, RowM)             'è„èëÇ´
                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainP_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

    End Sub

    ''' <summary>
    ''' Type 521 adds DATA11 and DATA12 to the KURI pair, and type 522 adds them to the ZAN pair;
    ''' other types leave the row as it is. Example: type 522 with DATA11 40, on a PNT_ZAN of 100,
    ''' gives 140.
    ''' </summary>
    Private Sub subMainP_Update(ByVal dROW As DataRow, ByRef RowM As DataRow)

        Select Case gItemData.intType
            Case 521
                RowM("PNT_KURI") = CDec(RowM("PNT_KURI")) + CDec(dROW.Item("DATA11"))
                RowM("PNK_KURI") = CDec(RowM("PNK_KURI")) + CDec(dROW.Item("DATA12"))
            Case 522
                RowM("PNT_ZAN") = CDec(RowM("PNT_ZAN")) + CDec(dROW.Item("DATA11"))
                RowM("PNK_ZAN") = CDec(RowM("PNK_ZAN")) + CDec(dROW.Item("DATA12"))
        End Select

    End Sub


    '-------------------------------------------------------------------------------
    '   ògån ref:dtbDataTN To dtbMain
    '-------------------------------------------------------------------------------
    Private Sub subdtbDataTN_To_dtbMain_Syori()
        Dim i As Integer

        ' Same per-row hand-off, here over gdtbWorkTN.
        For i = 0 To gdtbWorkTN.Rows.Count - 1
            Call subRowMainTN_Syori(gdtbWorkTN.Rows(i))
        Next
    End Sub

    ''' <summary>
    ''' No type is copied into gItemData here. The category that subMainTN_Update uses comes
    ''' straight from the row's GDATA5, so the roll-up key changes below cannot affect it.
    ''' </summary>
    Private Sub subRowMainTN_Syori(ByVal dROW As DataRow)
        Dim key(1) As Object
        Dim RowM As DataRow                             'dtbMain¢ï™

        gItemData.intTENPO = dROW("GTENPO")
        gItemData.intRegno = dROW("GREGNO")

        If gblnItemRegno = True AndAlso gItemData.intRegno <> 8888 Then
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno
                subMainTN_Update(dROW, RowM)            'è„èëÇ´
                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainTN_Update(dROW, RowM)            'è„èëÇ´
            End If
        End If

        If gblnItemTenpo = True Then
            ' Store-level total for the row's own store, using register 9999.
            gItemData.intRegno = 9999
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno
                subMainTN_Update(dROW, RowM)            'è„èëÇ´
                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainTN_Update(dROW, RowM)            'è„èëÇ´
            End If
        End If

        If gblnAllTenpo = True Then
            ' All-store total; this block has to stay last because it overwrites the store number.
            gItemData.intTENPO = 99999
            gItemData.intRegno = 9999
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno
                subMainTN_Update(dROW, RowM)            'è„èëÇ´
                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainTN_Update(dROW, RowM)            'è„èëÇ´
            End If
        End If

    End Sub

    ''' <summary>
    ''' Picks the column pair from GDATA5, with 1 to 4 going to the numbered SNEBIK columns and 5 to
    ''' the S pair. It adds DATA6 as the amount and COUNT as the count; any other GDATA5 value
    ''' changes nothing.
    ''' </summary>
    Private Sub subMainTN_Update(ByVal dROW As DataRow, ByRef RowM As DataRow)
        Dim intKBN As Integer                   'óàìXãÊï™
        Dim intKIN As Integer                   '′õ›¿(òaàÍ)
        Dim intCNT As Integer                   'åèêî(íŒâÒêî)

        intKBN = dROW("GDATA5")
        ' DATA6 is narrowed to Integer on assignment, so a fractional amount is rounded before it
        ' is added to the Decimal column.
        intKIN = dROW("DATA6")
        intCNT = dROW.Item("COUNT")

        Select Case intKBN
            Case 1                                      'íÜïaó◊Å®[åüç∏Ç»Çµ]
                RowM("URI_SNEBIK_1_KIN") = CDec(RowM("URI_SNEBIK_1_KIN")) + intKIN
                RowM("URI_SNEBIK_1_KAI") = CDec(RowM("URI_SNEBIK_1_KAI")) + intCNT
            Case 2
                RowM("URI_SNEBIK_2_KIN") = CDec(RowM("URI_SNEBIK_2_KIN")) + intKIN
                RowM("URI_SNEBIK_2_KAI") = CDec(RowM("URI_SNEBIK_2_KAI")) + intCNT
            Case 3
                RowM("URI_SNEBIK_3_KIN") = CDec(RowM("URI_SNEBIK_3_KIN")) + intKIN
                RowM("URI_SNEBIK_3_KAI") = CDec(RowM("URI_SNEBIK_3_KAI")) + intCNT
            Case 4
                RowM("URI_SNEBIK_4_KIN") = CDec(RowM("URI_SNEBIK_4_KIN")) + intKIN
                RowM("URI_SNEBIK_4_KAI") = CDec(RowM("URI_SNEBIK_4_KAI")) + intCNT
            Case 5
                RowM("URI_SNEBIK_S_KIN") = CDec(RowM("URI_SNEBIK_S_KIN")) + intKIN
                RowM("URI_SNEBIK_S_KAI") = CDec(RowM("URI_SNEBIK_S_KAI")) + intCNT
        End Select
    End Sub


    '-------------------------------------------------------------------------------
    '   ògån ref:dtbDataT To dtbMain
    '-------------------------------------------------------------------------------
    Private Sub subdtbDataT_To_dtbMain_Syori()
        Dim i As Integer

        ' Same per-row hand-off, here over gdtbWorkT.
        For i = 0 To gdtbWorkT.Rows.Count - 1
            Call subRowMainT_Syori(gdtbWorkT.Rows(i))
        Next
    End Sub

    ''' <summary>
    ''' Same three-level pattern. intType is fixed for the row and selects the column triple in
    ''' subMainT_Update at every level.
    ''' </summary>
    Private Sub subRowMainT_Syori(ByVal dROW As DataRow)
        Dim key(1) As Object
        Dim RowM As DataRow                             'dtbMain¢ï™

        gItemData.intTENPO = dROW("GTENPO")
        gItemData.intRegno = dROW("GREGNO")
        gItemData.intType = dROW("TYPE")

        If gblnItemRegno = True AndAlso gItemData.intRegno <> 8888 Then
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno

                subMainT_Update(dROW, RowM)             'è„èëÇ´

                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainT_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

        If gblnItemTenpo = True Then
            ' Store-level key: same store, register 9999.
            gItemData.intRegno = 9999
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno

                subMainT_Update(dROW, RowM)             'è„èëÇ´

                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainT_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

        If gblnAllTenpo = True Then
            ' All-store key: store 99999 and register 9999, shared by every store.
            gItemData.intTENPO = 99999
            gItemData.intRegno = 9999
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno
                subMainT_Update(dROW, RowM)             'è„èëÇ´
                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainT_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

    End Sub

    ''' <summary>
    ''' Types 95, 96 and 97 each feed their own triple of columns, with DATA1 going into KAI, DATA9
    ''' into TAI and DATA3 into KIN in every case; other types change nothing. Example: type 96 with
    ''' DATA1 2, DATA9 5 and DATA3 800 adds those amounts to MEN_KAI_TEN1, MEN_TAI_TEN1 and
    ''' MEN_KIN_TEN1.
    ''' </summary>
    Private Sub subMainT_Update(ByVal dROW As DataRow, ByRef RowM As DataRow)

        Select Case gItemData.intType
            Case 95 '-nomal-
                RowM("MEN_KAI") = CDec(RowM("MEN_KAI")) + CDec(dROW.Item("DATA1"))
                RowM("MEN_TAI") = CDec(RowM("MEN_TAI")) + CDec(dROW.Item("DATA9"))
                RowM("MEN_KIN") = CDec(RowM("MEN_KIN")) + CDec(dROW.Item("DATA3"))
            Case 96 '-TEN1-
                RowM("MEN_KAI_TEN1") = CDec(RowM("MEN_KAI_TEN1")) + CDec(dROW.Item("DATA1"))
                RowM("MEN_TAI_TEN1") = CDec(RowM("MEN_TAI_TEN1")) + CDec(dROW.Item("DATA9"))
                RowM("MEN_KIN_TEN1") = CDec(RowM("MEN_KIN_TEN1")) + CDec(dROW.Item("DATA3"))
            Case 97 '-TENX-
                RowM("MEN_KAI_TENX") = CDec(RowM("MEN_KAI_TENX")) + CDec(dROW.Item("DATA1"))
                RowM("MEN_TAI_TENX") = CDec(RowM("MEN_TAI_TENX")) + CDec(dROW.Item("DATA9"))
                RowM("MEN_KIN_TENX") = CDec(RowM("MEN_KIN_TENX")) + CDec(dROW.Item("DATA3"))
        End Select

    End Sub

    '-------------------------------------------------------------------------------
    '   ògån ref:dtbDataU To dtbMain
    '-------------------------------------------------------------------------------
    '**************************************************
    '***   í«â¡20121203 START
    '***   ñ{ìXÇÃÇ›ä˘èoÇÊÇÒÇ’
    '**************************************************
    Private Sub subdtbDataU_To_dtbMain_Syori()
        Dim i As Integer

        For i = 0 To gdtbWorkU.Rows.Count - 1
            ' Both flags are cleared before each work row. Whatever state they carry therefore
            ' starts from zero for every row and lasts only across that row's roll-up updates.
            mintInitFlag = 0
            mintInitFlag_Sub = 0
            Call subRowMainU_Syori(gdtbWorkU.Rows(i))
        Next
    End Sub

    ''' <summary>
    ''' Same three-level pattern, with subMainU_Update doing the column work. It receives the work
    ''' row and the target row, and it can also see the extra fields loaded into gItemData here.
    ''' </summary>
    Private Sub subRowMainU_Syori(ByVal dROW As DataRow)
        Dim key(1) As Object
        Dim RowM As DataRow                             'dtbMain¢ï™

        gItemData.intTENPO = dROW("GTENPO")
        gItemData.intRegno = dROW("GREGNO")
        ' GKUBN, GDKUBN, KYAKU and GDELDATE are set once per row and, unlike TENPO and REGNO, are
        ' not changed by the roll-up steps below. Each of the up to three updates therefore sees
        ' the same values.
        gItemData.intKubn = dROW("GKUBN")
        gItemData.intDkubn = dROW("GDKUBN")
        gItemData.intKyaku = dROW("KYAKU")
        gItemData.intDeldate = dROW("GDELDATE")


        ' Register 8888 is skipped at the register level only; it still counts in the store and
        ' all-store totals.
        If gblnItemRegno = True AndAlso gItemData.intRegno <> 8888 Then
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno

                subMainU_Update(dROW, RowM)             'è„èëÇ´

                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainU_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

        If gblnItemTenpo = True Then
            ' Only the register changes here, so this store-level block must run before the
            ' all-store block replaces intTENPO.
            gItemData.intRegno = 9999
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno

                subMainU_Update(dROW, RowM)             'è„èëÇ´

                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainU_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

        If gblnAllTenpo = True Then
            ' After this, gItemData keeps the all-store key until the next row overwrites it.
            gItemData.intTENPO = 99999
            gItemData.intRegno = 9999
            key(0) = gItemData.intTENPO
            key(1) = gItemData.intRegno
            RowM = gdtbMain.Rows.Find(key)
            If RowM Is Nothing Then
                RowM = gdtbMain.NewRow()
                RowM("TENPO") = gItemData.intTENPO
                RowM("REGNO") = gItemData.intRegno
                subMainU_Update(dROW, RowM)             'è„èëÇ´
                gdtbMain.Rows.Add(RowM)                 'í«â¡
            Else                                        'dtbMain¢ï™Ç»ÇÁ
                subMainU_Update(dROW, RowM)             'è„èëÇ´
            End If
        End If

    End Sub

End Class
