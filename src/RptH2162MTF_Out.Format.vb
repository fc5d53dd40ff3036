' Formats a report of per-store, per-register figures. The page header can show the weather for
' the start date. Each detail section adds a two-level bookmark of store and register. Two private
' routines copy configured heading names and the entered print-range conditions into labels.
' Everything is driven by shared globals rather than report fields: gintRbnFlag2 picks the
' aggregation unit (1 to 6), gudt帳票ヘッダー項目Data supplies heading text and gFrmプリント範囲 supplies the
' entered ranges, so these must hold values before the report formats.
Option Strict Off
Option Explicit On

Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Extensibility.Document

Partial Public Class RptH2162MTF_Out
    Inherits GrapeCity.ActiveReports.SectionReport

#Region "フィールド"
#End Region
    Private Sub Detail_Format(ByVal sender As Object, ByVal e As System.EventArgs) Handles Detail.Format
        ' The backslash splits the bookmark into a store level with the register level nested
        ' under it in the ActiveReports bookmark tree; the header labels are read here, so they
        ' must already hold the current store and register when the detail formats.
        Detail.AddBookmark("(店舗：" & Me.lblH_TENPO_CD.Text & ")" & Me.lblH_TENPO_NM.Text _
        & "\(レジ：" & Me.lblH_REGNO_CD.Text & ")" & Me.lblH_REGNO_NM.Text)
        ' Resets the background so each detail renders with the default colour.
        Detail.BackColor = System.Drawing.Color.Empty
    End Sub

    Private Sub PageHeader_Format(ByVal sender As Object, ByVal e As EventArgs) Handles PageHeader.Format
        ' Weather is looked up only for unit 1 (per-day); for other units the label keeps its
        ' designed visibility and text.
        If gintRbnFlag2 = 1 Then
            lblTENKI.Visible = True ''天気
            ' Cleared first so a blank store code or a failed lookup leaves no weather text from
            ' an earlier page.
            lblTENKI.Text = ""
            ' In VB a string compared with Nothing is compared with the empty string, so a code
            ' that is blank or only spaces skips the lookup; a non-numeric code makes CInt throw.
            If lblH_TENPO_CD.Text.Trim <> Nothing Then
                '地区名称を取得する
                With gobjEigyo
                    .mintKAISYA = gintIni会社
                    .mintTENPO = CInt(lblH_TENPO_CD.Text)
                    ' Start date text in yyyy/mm/dd form becomes the integer yyyymmdd by dropping
                    ' the slashes; the To date plays no part.
                    .mintYMD = CInt(Replace(gFrmプリント範囲.txt日付From.Text, "/", ""))
                    ' The weather name in mstrTENKINM1 is shown only when the lookup returns True.
                    If .Fnc日付_３天気名称() = True Then
                        lblTENKI.Text = "天候 : " & .mstrTENKINM1
                    End If
                End With
            End If
        End If

    End Sub

#Region "サブルーチン"
    ''' <summary>
    ''' Blank names get fixed default captions in some groups below and print as they are in others.
    ''' </summary>
    Private Sub subヘッダー項目設定処理()
        ' Names 1 to 30 map one-to-one onto lblH1 to lblH30 with no defaults.
        With gudt帳票ヘッダー項目Data(C_ヘッダー1) ''取引基本
            lblH1.Text = .mstrHeaderNm1 ''ヘッダー１
            lblH2.Text = .mstrHeaderNm2 ''ヘッダー２
            lblH3.Text = .mstrHeaderNm3 ''ヘッダー３
            lblH4.Text = .mstrHeaderNm4 ''ヘッダー４
            lblH5.Text = .mstrHeaderNm5 ''ヘッダー５
            lblH6.Text = .mstrHeaderNm6 ''ヘッダー６
            lblH7.Text = .mstrHeaderNm7 ''ヘッダー７
            lblH8.Text = .mstrHeaderNm8 ''ヘッダー８
            lblH9.Text = .mstrHeaderNm9 ''ヘッダー９
            lblH10.Text = .mstrHeaderNm10 ''ヘッダー１０
            lblH11.Text = .mstrHeaderNm11 ''ヘッダー１１
            lblH12.Text = .mstrHeaderNm12 ''ヘッダー１２
            lblH13.Text = .mstrHeaderNm13 ''ヘッダー１３
            lblH14.Text = .mstrHeaderNm14 ''ヘッダー１４
            lblH15.Text = .mstrHeaderNm15 ''ヘッダー１５
            lblH16.Text = .mstrHeaderNm16 ''ヘッダー１６
            lblH17.Text = .mstrHeaderNm17 ''ヘッダー１７
            lblH18.Text = .mstrHeaderNm18 ''ヘッダー１８
            lblH19.Text = .mstrHeaderNm19 ''ヘッダー１９
            lblH20.Text = .mstrHeaderNm20 ''ヘッダー２０
            lblH21.Text = .mstrHeaderNm21 ''ヘッダー２１
            lblH22.Text = .mstrHeaderNm22 ''ヘッダー２２
            lblH23.Text = .mstrHeaderNm23 ''ヘッダー２３
            lblH24.Text = .mstrHeaderNm24 ''ヘッダー２４
            lblH25.Text = .mstrHeaderNm25 ''ヘッダー２５
            lblH26.Text = .mstrHeaderNm26 ''ヘッダー２６
            lblH27.Text = .mstrHeaderNm27 ''ヘッダー２７
            lblH28.Text = .mstrHeaderNm28 ''ヘッダー２８
            lblH29.Text = .mstrHeaderNm29 ''ヘッダー２９
            lblH30.Text = .mstrHeaderNm30 ''ヘッダー３０
        End With

        ' Names 1 to 10 go to lblH31 to lblH40 and name 14 to lblH44; names 11 to 13 are not
        ' placed by this block.
        With gudt帳票ヘッダー項目Data(C_ヘッダー2) ''取引合計
            lblH31.Text = .mstrHeaderNm1 ''ヘッダー１
            lblH32.Text = .mstrHeaderNm2 ''ヘッダー２
            lblH33.Text = .mstrHeaderNm3 ''ヘッダー３
            lblH34.Text = .mstrHeaderNm4 ''ヘッダー４
            lblH35.Text = .mstrHeaderNm5 ''ヘッダー５
            lblH36.Text = .mstrHeaderNm6 ''ヘッダー６
            lblH37.Text = .mstrHeaderNm7 ''ヘッダー７
            lblH38.Text = .mstrHeaderNm8 ''ヘッダー８
            lblH39.Text = .mstrHeaderNm9 ''ヘッダー９
            lblH40.Text = .mstrHeaderNm10 ''ヘッダー１０
            lblH44.Text = .mstrHeaderNm14 ''ヘッダー１４

            Select Case gintRbnFlag2
                Case 1 : lblH45.Text = "　日" & .mstrHeaderNm15 'ヘッダー１５
                Case 2 : lblH45.Text = "　週" & .mstrHeaderNm15 'ヘッダー１５
                Case 3 : lblH45.Text = "　月" & .mstrHeaderNm15 'ヘッダー１５
                Case 4 : lblH45.Text = "４半" & .mstrHeaderNm15 'ヘッダー１５
                Case 5 : lblH45.Text = "　年" & .mstrHeaderNm15 'ヘッダー１５
                Case 6 : lblH45.Text = "期間" & .mstrHeaderNm15 'ヘッダー１５
            End Select

            ' Name 19 is shown twice, here and in lblH49.
            lblZTKIN.Text = .mstrHeaderNm19 ''ヘッダー１９

            ' Nothing also matches an empty string, so an empty name takes the default; a name of
            ' only spaces is not equal to Nothing and is trimmed to empty on display.
            If .mstrHeaderNm16 = Nothing Then
                lblH60.Text = "上様"
            Else
                lblH60.Text = Trim(.mstrHeaderNm16) ''ヘッダー１６
            End If
            If .mstrHeaderNm17 = Nothing Then
                lblH61.Text = "顧客"
            Else
                lblH61.Text = Trim(.mstrHeaderNm17) ''ヘッダー１７
            End If
            If .mstrHeaderNm18 = Nothing Then
                lblH62.Text = "合計"
            Else
                lblH62.Text = Trim(.mstrHeaderNm18) ''ヘッダー１８
            End If

            lblH49.Text = .mstrHeaderNm19 ''ヘッダー１９
            lblH50.Text = .mstrHeaderNm20 ''ヘッダー２０
            lblH51.Text = .mstrHeaderNm21 ''ヘッダー２１
        End With

        With gudt帳票ヘッダー項目Data(C_ヘッダー2)
            ' Unlike the block above, blankness is tested after trimming, and a non-blank name is
            ' shown untrimmed.
            If Trim(.mstrHeaderNm22) = Nothing Then
                lblMenzei.Text = "───　免 税  項 目　───"
            Else
                lblMenzei.Text = .mstrHeaderNm22
            End If

            If Trim(.mstrHeaderNm26) = Nothing Then
                ' Falls back to the global tender name rather than a fixed caption.
                lblMenzeiTender1.Text = gstrTen_1_Nm
            Else
                lblMenzeiTender1.Text = .mstrHeaderNm26
            End If

            If Trim(.mstrHeaderNm27) = Nothing Then
                lblMenzeiTenderX.Text = gstrTen_X_Nm
            Else
                lblMenzeiTenderX.Text = .mstrHeaderNm27
            End If

            If Trim(.mstrHeaderNm23) = Nothing Then
                lblMen_Kai.Text = "免税取引回数"
            Else
                lblMen_Kai.Text = .mstrHeaderNm23
            End If

            ' The per-tender labels copy the resolved shared caption, so they must be assigned
            ' after it; the two blocks below follow the same order.
            lblMen_Kai_Tender1.Text = lblMen_Kai.Text
            lblMen_Kai_TenderX.Text = lblMen_Kai.Text

            If Trim(.mstrHeaderNm24) = Nothing Then
                lblMen_Tai.Text = "免税対象金額"
            Else
                lblMen_Tai.Text = .mstrHeaderNm24
            End If

            lblMen_Tai_Tender1.Text = lblMen_Tai.Text
            lblMen_Tai_TenderX.Text = lblMen_Tai.Text

            If Trim(.mstrHeaderNm25) = Nothing Then
                lblMen_kin.Text = "免税金額"
            Else
                lblMen_kin.Text = .mstrHeaderNm25
            End If

            lblMen_kin_Tender1.Text = lblMen_kin.Text
            lblMen_kin_TenderX.Text = lblMen_kin.Text
        End With

        With gudt帳票ヘッダー項目Data(C_ヘッダー2) ''取引合計
            ' Both enabled puts lost points in the first slot and valid points in the second; only
            ' one enabled fills just the first slot and leaves lblPopint_Ht2 untouched; neither
            ' enabled blanks both.
            If (gintPrint_Point_Lose <> 0) And (gintPrint_Point_Valid <> 0) Then
                '20100112　有効ポイントは-1で格納してくるので失効ﾎﾟｲﾝﾄと有効ﾎﾟｲﾝﾄの両方をチェックする必要あり
                If Trim(.mstrHeaderNm28) = Nothing Then
                    lblPopint_Ht1.Text = "失効ポイント"
                Else
                    lblPopint_Ht1.Text = .mstrHeaderNm28
                End If
                If Trim(.mstrHeaderNm29) = Nothing Then
                    lblPopint_Ht2.Text = "有効ポイント"
                Else
                    lblPopint_Ht2.Text = .mstrHeaderNm29
                End If
            ElseIf (gintPrint_Point_Lose <> 0) And (gintPrint_Point_Valid = 0) Then
                If Trim(.mstrHeaderNm28) = Nothing Then
                    lblPopint_Ht1.Text = "失効ポイント"
                Else
                    lblPopint_Ht1.Text = .mstrHeaderNm28
                End If
            ElseIf (gintPrint_Point_Lose = 0) And (gintPrint_Point_Valid <> 0) Then
                ' With only valid points enabled, their heading goes into the first slot rather
                ' than the second.
                If Trim(.mstrHeaderNm29) = Nothing Then
                    lblPopint_Ht1.Text = "有効ポイント"
                Else
                    lblPopint_Ht1.Text = .mstrHeaderNm29
                End If
            Else
                lblPopint_Ht1.Text = ""
                lblPopint_Ht2.Text = ""
            End If
        End With

        With gudt帳票ヘッダー項目Data(C_ヘッダー4)
            ' These captions default only when the name is Nothing or exactly empty; a name made
            ' of spaces is printed as it is.
            If .mstrHeaderNm1 = "" Then
                lbl91.Text = "中止(売上)："
            Else
                lbl91.Text = .mstrHeaderNm1
            End If
            If .mstrHeaderNm2 = "" Then
                lbl92.Text = "中止(返品)："
            Else
                lbl92.Text = .mstrHeaderNm2
            End If
            If .mstrHeaderNm3 = "" Then
                lbl93.Text = "取消(売上)："
            Else
                lbl93.Text = .mstrHeaderNm3
            End If
            If .mstrHeaderNm4 = "" Then
                lbl94.Text = "取消(返品)："
            Else
                lbl94.Text = .mstrHeaderNm4
            End If
            ' Names 5 to 12 go straight to the lblH40_ labels with no defaults.
            lblH40_1.Text = .mstrHeaderNm5 ''ﾍｯﾀﾞｰ５
            lblH40_2.Text = .mstrHeaderNm6 ''ﾍｯﾀﾞｰ６
            lblH40_10.Text = .mstrHeaderNm7 ''ﾍｯﾀﾞｰ７
            lblH40_11.Text = .mstrHeaderNm8 ''ﾍｯﾀﾞｰ８
            lblH40_12.Text = .mstrHeaderNm9 ''ﾍｯﾀﾞｰ９
            lblH40_13.Text = .mstrHeaderNm10 ''ﾍｯﾀﾞｰ１０
            lblH40_14.Text = .mstrHeaderNm11 ''ﾍｯﾀﾞｰ１１
            lblH40_15.Text = .mstrHeaderNm12 ''ﾍｯﾀﾞｰ１２
        End With
    End Sub

    ''' <summary>
    ''' Handles store, date and register in turn. For each item whose flag is 1, it shows the
    ''' caption with "*" removed and the From value. The To value and its separator appear only when
    ''' that item's To flag is 1.
    ''' </summary>
    Private Sub sub検索条件設定処理()
        Dim i As Integer
        With gFrmプリント範囲.gudt項目Data(C_店舗) ''店舗
            '店舗の場合 
            If .mintFlag = 1 Then
                If .mintToTxtFlag = 1 Then
                    lbl1Kara.Visible = True
                    lbl1To.Visible = True '店舗         
                    lbl1To.Text = gFrmプリント範囲.txt店舗To.Text '店舗
                End If
                lbl1.Visible = True
                lbl1From.Visible = True '店舗
                lbl1.Text = Replace(.mstrName, "*", "") '店舗
                lbl1From.Text = gFrmプリント範囲.txt店舗From.Text '店舗
                ' With a processing-store setting of 99999, a store range of 0 to 0 prints as 0 to
                ' 99999; CDbl throws if either box is blank or non-numeric.
                If (gintIni処理店舗 = 99999) Then
                    If CDbl(gFrmプリント範囲.txt店舗From.Text) = 0 And CDbl(gFrmプリント範囲.txt店舗To.Text) = 0 Then
                        lbl1From.Text = "0"
                        lbl1To.Text = "99999"
                    End If
                End If
            End If
        End With

        With gFrmプリント範囲.gudt項目Data(C_日付) ''日付
            '日付
            If .mintFlag = 1 Then
                If .mintToTxtFlag = 1 Then
                    lbl2Kara.Visible = True '日付
                    lbl2To.Visible = True '日付 
                    lbl2To.Text = gFrmプリント範囲.txt日付To.Text '日付
                End If
                lbl2.Visible = True '日付
                lbl2From.Visible = True '日付
                lbl2.Text = Replace(.mstrName, "*", "") '日付
                lbl2From.Text = gFrmプリント範囲.txt日付From.Text '日付
                ' Unit 6 (period) always prints the To date, even when the date item's To flag is
                ' off.
                If gintRbnFlag2 = 6 Then
                    lbl2Kara.Visible = True '日付
                    lbl2To.Visible = True '日付
                    lbl2To.Text = gFrmプリント範囲.txt日付To.Text '日付
                End If
            End If
        End With

        With gFrmプリント範囲.gudt項目Data(C_レジ) ''ﾚｼﾞ
            If .mintFlag = 1 Then
                If .mintToTxtFlag = 1 Then
                    lbl3Kara.Visible = True
                    lbl3To.Visible = True
                    lbl3To.Text = gFrmプリント範囲.txtレジTo.Text
                End If
                lbl3.Visible = True
                lbl3From.Visible = True
                lbl3.Text = Replace(.mstrName, "*", "")
                lbl3From.Text = gFrmプリント範囲.txtレジFrom.Text

                ' A register range of 0 to 0 prints as 0 to 9999 whatever the store setting; blank
                ' or non-numeric boxes make CDbl throw.
                If CDbl(gFrmプリント範囲.txtレジFrom.Text) = 0 And CDbl(gFrmプリント範囲.txtレジTo.Text) = 0 Then
                    lbl3From.Text = "0"
                    lbl3To.Text = "9999"
                End If
            End If
        End With

        ' Only the C_ラジオ2 entry sets anything. When its flag is 1, lbl12 shows the group name, two
        ' spaces and the option name for the current unit, e.g. unit 4 uses mstrchkNm4. A unit
        ' outside 1 to 6 leaves the text unchanged.
        For i = C_ラジオ1 To C_ラジオ2
            With gudtラジオボックス項目Data(i)
                Select Case i
                    Case C_ラジオ1
                    Case C_ラジオ2
                        If .mintFlag = 1 Then
                            lbl12.Visible = True
                            If gintRbnFlag2 = 1 Then      '日単位
                                lbl12.Text = .mstrGbxNm & Space(2) & .mstrchkNm1
                            ElseIf gintRbnFlag2 = 2 Then  '週単位
                                lbl12.Text = .mstrGbxNm & Space(2) & .mstrchkNm2
                            ElseIf gintRbnFlag2 = 3 Then  '月単位
                                lbl12.Text = .mstrGbxNm & Space(2) & .mstrchkNm3
                            ElseIf gintRbnFlag2 = 4 Then  '四半期単位
                                lbl12.Text = .mstrGbxNm & Space(2) & .mstrchkNm4
                            ElseIf gintRbnFlag2 = 5 Then  '年単位
                                lbl12.Text = .mstrGbxNm & Space(2) & .mstrchkNm5
                            ElseIf gintRbnFlag2 = 6 Then  '期間
                                lbl12.Text = .mstrGbxNm & Space(2) & .mstrchkNm6
                            End If
                        End If
                End Select
            End With
        Next
    End Sub

#End Region

End Class
