' Copies string fields into shared definition arrays (command buttons, report headers, checkbox
' groups, radio groups and general items) and runs the CSV export for the print-range dialog
' gFrmプリント範囲. Each per-record conversion routine takes a string array plus a target index and
' ignores element 0. ExportCsv fills default title, folder, file name and filter on gobjCommDB,
' then calls pfcCSV_Write_Main. On success it writes the header line and the item names, in that
' order, through fncCSV_Write_Head and fncCSV_Write_Item. Every outcome ends with a status message
' shown through the dialog's CntFP control.
Option Strict Off
Option Explicit On

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "処理群"
    '項目設定
    Private Sub ApplyCommandDefinitions(ByVal strData() As String)
        ' Array indices 0 to 4 fill command slots 1 to 5, so each slot number is one higher than
        ' its index, e.g. strData(2) goes to gudtCommandData(3). Elements past index 4 are
        ' ignored. A shorter array leaves the remaining slots unchanged.
        For intI = 0 To strData.GetUpperBound(0)
            Select Case intI
                Case 0
                    'Command ﾎﾞﾀﾝ
                    gudtCommandData(1).mstrConnand = strData(0)
                Case 1
                    'Command ﾎﾞﾀﾝ
                    gudtCommandData(2).mstrConnand = strData(1)
                Case 2
                    'Command ﾎﾞﾀﾝ
                    gudtCommandData(3).mstrConnand = strData(2)
                Case 3
                    'Command ﾎﾞﾀﾝ
                    gudtCommandData(4).mstrConnand = strData(3)
                Case 4
                    'Command ﾎﾞﾀﾝ
                    gudtCommandData(5).mstrConnand = strData(4)
            End Select
        Next
    End Sub

    '見出し設定
    Private Sub sub帳票ヘッダー項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        ' Fills record intI from fields 1 to 30 in order. The array needs at least 31 elements, or
        ' the indexing raises an exception.
        With gudt帳票ヘッダー項目Data(intI)

            .mstrHeaderNm1 = strData(1)
            .mstrHeaderNm2 = strData(2)
            .mstrHeaderNm3 = strData(3)
            .mstrHeaderNm4 = strData(4)
            .mstrHeaderNm5 = strData(5)
            .mstrHeaderNm6 = strData(6)
            .mstrHeaderNm7 = strData(7)
            .mstrHeaderNm8 = strData(8)
            .mstrHeaderNm9 = strData(9)
            .mstrHeaderNm10 = strData(10)
            .mstrHeaderNm11 = strData(11)
            .mstrHeaderNm12 = strData(12)
            .mstrHeaderNm13 = strData(13)
            .mstrHeaderNm14 = strData(14)
            .mstrHeaderNm15 = strData(15)
            .mstrHeaderNm16 = strData(16)
            .mstrHeaderNm17 = strData(17)
            .mstrHeaderNm18 = strData(18)
            .mstrHeaderNm19 = strData(19)
            .mstrHeaderNm20 = strData(20)
            .mstrHeaderNm21 = strData(21)
            .mstrHeaderNm22 = strData(22)
            .mstrHeaderNm23 = strData(23)
            .mstrHeaderNm24 = strData(24)
            .mstrHeaderNm25 = strData(25)
            .mstrHeaderNm26 = strData(26)
            .mstrHeaderNm27 = strData(27)
            .mstrHeaderNm28 = strData(28)
            .mstrHeaderNm29 = strData(29)
            .mstrHeaderNm30 = strData(30)

        End With
    End Sub

    'チェックボックス設定
    Private Sub subチェックボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        ' Field 1 is the flag, 2 the group box name and 3 to 6 its position and size. Six blocks
        ' of four fields follow (flag, X, Y, name), so checkbox n uses fields 7+4(n-1) to
        ' 10+4(n-1), e.g. checkbox 3 uses 15 to 18. CInt and CBool throw on non-numeric text.
        With gudtチェックボックス項目Data(intI)

            .mintFlag = CInt(strData(1))
            .mstrGbxNm = strData(2)
            .mintLocationX = CInt(strData(3))
            .mintLocationY = CInt(strData(4))
            .mintSizeWidth = CInt(strData(5))
            .mintSizeHeight = CInt(strData(6))
            .mblnchkNm1Flag = CBool(strData(7))
            .mintchkNm1_X = CInt(strData(8))
            .mintchkNm1_Y = CInt(strData(9))
            .mstrchkNm1 = strData(10)
            .mblnchkNm2Flag = CBool(strData(11))
            .mintchkNm2_X = CInt(strData(12))
            .mintchkNm2_Y = CInt(strData(13))
            .mstrchkNm2 = strData(14)
            .mblnchkNm3Flag = CBool(strData(15))
            .mintchkNm3_X = CInt(strData(16))
            .mintchkNm3_Y = CInt(strData(17))
            .mstrchkNm3 = strData(18)
            .mblnchkNm4Flag = CBool(strData(19))
            .mintchkNm4_X = CInt(strData(20))
            .mintchkNm4_Y = CInt(strData(21))
            .mstrchkNm4 = strData(22)
            .mblnchkNm5Flag = CBool(strData(23))
            .mintchkNm5_X = CInt(strData(24))
            .mintchkNm5_Y = CInt(strData(25))
            .mstrchkNm5 = strData(26)
            .mblnchkNm6Flag = CBool(strData(27))
            .mintchkNm6_X = CInt(strData(28))
            .mintchkNm6_Y = CInt(strData(29))
            .mstrchkNm6 = strData(30)

            ' Each flag field is read twice. CBool makes any nonzero value True, and only the
            ' value 2 also marks the box as checked. For example, "2" gives Flag True and _Chk
            ' True, while "1" gives Flag True only. Every box is tested on its own, so several can
            ' be checked. _Chk values are only set here, never cleared.
            If CInt(strData(7)) = 2 Then
                .mblnchkNm1_Chk = True
            End If
            If CInt(strData(11)) = 2 Then
                .mblnchkNm2_Chk = True
            End If
            If CInt(strData(15)) = 2 Then
                .mblnchkNm3_Chk = True
            End If
            If CInt(strData(19)) = 2 Then
                .mblnchkNm4_Chk = True
            End If
            If CInt(strData(23)) = 2 Then
                .mblnchkNm5_Chk = True
            End If
            If CInt(strData(27)) = 2 Then
                .mblnchkNm6_Chk = True
            End If

        End With
    End Sub

    '②ラジオボタン設定
    Private Sub subラジオボックス定義変換処理(ByVal strData() As String, ByVal intI As Integer)
        ' Uses the same 31-field layout as the checkbox routine, written into the radio group
        ' records.
        With gudtラジオボックス項目Data(intI)

            .mintFlag = CInt(strData(1))
            .mstrGbxNm = strData(2)
            .mintLocationX = CInt(strData(3))
            .mintLocationY = CInt(strData(4))
            .mintSizeWidth = CInt(strData(5))
            .mintSizeHeight = CInt(strData(6))
            .mblnchkNm1Flag = CBool(strData(7))
            .mintchkNm1_X = CInt(strData(8))
            .mintchkNm1_Y = CInt(strData(9))
            .mstrchkNm1 = strData(10)
            .mblnchkNm2Flag = CBool(strData(11))
            .mintchkNm2_X = CInt(strData(12))
            .mintchkNm2_Y = CInt(strData(13))
            .mstrchkNm2 = strData(14)
            .mblnchkNm3Flag = CBool(strData(15))
            .mintchkNm3_X = CInt(strData(16))
            .mintchkNm3_Y = CInt(strData(17))
            .mstrchkNm3 = strData(18)
            .mblnchkNm4Flag = CBool(strData(19))
            .mintchkNm4_X = CInt(strData(20))
            .mintchkNm4_Y = CInt(strData(21))
            .mstrchkNm4 = strData(22)
            .mblnchkNm5Flag = CBool(strData(23))
            .mintchkNm5_X = CInt(strData(24))
            .mintchkNm5_Y = CInt(strData(25))
            .mstrchkNm5 = strData(26)
            .mblnchkNm6Flag = CBool(strData(27))
            .mintchkNm6_X = CInt(strData(28))
            .mintchkNm6_Y = CInt(strData(29))
            .mstrchkNm6 = strData(30)

            ' The ElseIf chain marks only the first option whose flag is 2. If fields 11 and 23
            ' are both 2, only option 2 is marked, so this routine checks at most one option per
            ' group.
            If CInt(strData(7)) = 2 Then
                .mblnchkNm1_Chk = True
            ElseIf CInt(strData(11)) = 2 Then
                .mblnchkNm2_Chk = True
            ElseIf CInt(strData(15)) = 2 Then
                .mblnchkNm3_Chk = True
            ElseIf CInt(strData(19)) = 2 Then
                .mblnchkNm4_Chk = True
            ElseIf CInt(strData(23)) = 2 Then
                .mblnchkNm5_Chk = True
            ElseIf CInt(strData(27)) = 2 Then
                .mblnchkNm6_Chk = True
            End If

        End With
    End Sub

    '汎用項目定義
    Private Sub sub各項目定義変換処理(ByVal strData() As String, ByVal intI As Integer)

        ' Fields 1 to 18 map in order. Fields 13 and 14 are parsed with CLng and the other numeric
        ' fields with CInt, so non-numeric text in any of them throws.
        With gudt項目Data(intI)

            .mstrName = strData(1)
            .mintFlag = CInt(strData(2))
            .mintKey = CInt(strData(3))
            .mintPosX = CInt(strData(4))
            .mintPosY = CInt(strData(5))
            .mintIndex = CInt(strData(6))
            .mintTabStop = CInt(strData(7))
            .mintHome = CInt(strData(8))
            .mintOrder = CInt(strData(9))
            .mintNoteFlag = CInt(strData(10))
            .mstrNoteContents = strData(11)
            .mintToTxtFlag = CInt(strData(12))
            .mlngInitFrom = CLng(strData(13))
            .mlngInitTo = CLng(strData(14))
            .mintNnsMaxByte = CInt(strData(15))
            .mintCopyFlag = CInt(strData(16))
            .mstrMemo1 = strData(17)
            .mstrMemo2 = strData(18)

        End With
    End Sub

    Sub gFrmプリント範囲_TxtIn(ByVal e As Integer)
    End Sub

    Private Sub gFrmプリント範囲_ShownGo()

        ' With any value other than 99999, this clears the store item's to-text flag and selects
        ' the whole From year-month text. With 99999, both are left as they are.
        If gintIni処理店舗 <> 99999 Then
            gFrmプリント範囲.gudt項目Data(C_店舗).mintToTxtFlag = 0
            gFrmプリント範囲.txt年月From.SelectAll()                '値選択
        End If

    End Sub

    Sub gFrmプリント範囲_Disp_New_Go()
    End Sub

    Sub gFrmプリント範囲_TxtChg(ByVal e As Integer)
        With gFrmプリント範囲
        End With
    End Sub

    ''' <summary>
    ''' Returns at once when the dialog object does not exist.
    ''' </summary>
    Sub gFrmプリント範囲_Lost(ByVal e As Integer)
        If gFrmプリント範囲 Is Nothing Then
            Exit Sub
        End If

        With gFrmプリント範囲
            If .mblnChk_Cancel = True Then

            Else
            End If

            ' Clears the cancel flag at the end of every call, whatever its earlier value, so a
            ' set flag lasts for only one call.
            .mblnChk_Cancel = False
        End With
    End Sub

    Sub gFrmプリント範囲_Rbn1Chg(ByVal e As Integer)
        Select Case e
            Case 1
                '(変更後の値)()
            Case 2
                '(変更後の値)()
            Case 3
                '(変更後の値)()
            Case 4
                '(変更後の値)()
            Case 5
                '(変更後の値)()
            Case Else
                'ないはず
        End Select
    End Sub

    Sub gFrmプリント範囲_Rbn2Chg(ByVal e As Integer)
        Select Case e
            Case 1
                '(変更後の値)()
            Case 2
                '(変更後の値)()
            Case 3
                '(変更後の値)()
            Case 4
                '(変更後の値)()
            Case 5
                '(変更後の値)()
            Case Else
                'ないはず
        End Select
    End Sub

    Sub gFrmプリント範囲_Rbn3Chg(ByVal e As Integer)
        Select Case e
            Case 1
                '(変更後の値)()
            Case 2
                '(変更後の値)()
            Case 3
                '(変更後の値)()
            Case 4
                '(変更後の値)()
            Case 5
                '(変更後の値)()
            Case Else
                'ないはず
        End Select
    End Sub

    Sub gFrmプリント範囲_Chk1Chg(ByVal e As Integer)
        Select Case e
            Case 1
                '(変更後の値)()
            Case 2
                '(変更後の値)()
            Case 3
                '(変更後の値)()
            Case 4
                '(変更後の値)()
            Case 5
                '(変更後の値)()
            Case Else
                'ないはず
        End Select
    End Sub

    Sub gFrmプリント範囲_Chk2Chg(ByVal e As Integer)
        Select Case e
            Case 1
                '(変更後の値)()
            Case 2
                '(変更後の値)()
            Case 3
                '(変更後の値)()
            Case 4
                '(変更後の値)()
            Case 5
                '(変更後の値)()
            Case Else
                'ないはず
        End Select
    End Sub

    Sub gFrmプリント範囲_Got(ByVal e As Integer)
    End Sub
#End Region

    ''' <summary>
    ''' Loads message 26 into the dialog's status area and shows it before the save step starts. The
    ''' completion, cancel and error branches below overwrite it later.
    ''' </summary>
    Private Sub ExportCsv()
        'ｆｏｒｍのキャプション初期設定
        If gobjCommDB.FncGET_MSG(26, 26) = True Then
            gFrmプリント範囲.CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
        End If

        gFrmプリント範囲.CntFP.cntsubFP_Disp(5)

        'ｔｉｔｌｅ
        gobjCommDB.mstrCSV_Write_Title = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "ＣＳＶ書出し" ' デフォルト値
        ' When gintIniCSV_WRITE_Last is 1, the last used folder is offered; any other value falls
        ' back to the configured default folder.
        If gintIniCSV_WRITE_Last = 1 Then
            'ｆｉｌｅ
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATHLast          ' デフォルト値
        Else
            'ｆｉｌｅ
            gobjCommDB.mstrCSV_Write_Path = gstrIniCSV_WRITE_PATH         ' デフォルト値
        End If

        ' Uses the same space-stripped title plus the program ID, e.g. "売上 集計" and "P01" give
        ' "売上集計_P01.csv".
        gobjCommDB.mstrCSV_Write_Name = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "_" & gstrPGMID & ".csv" ' デフォルト値
        gobjCommDB.mstrCSV_Write_Filter = "CSVファイル(*.csv)|*.CSV"
        gobjCommDB.mstrCSV_Write_Filter_Chk = ".CSV"

        'csv書出し処理 実行
        gobjCommDB.pfcCSV_Write_Main()

        ' Status 0 is success, 1 cancel, 2 error, and anything else falls to the last branch. Each
        ' branch loads a different message number (27, 21, 22 or 20) and shows it with
        ' cntsubFP_Disp(5). On success, the message and path update happen only if both the header
        ' write and the item write return True.
        Select Case gobjCommDB.mintCSV_Write_Status
            Case Is = 0     '正常終了

                '抽出開始内容を出力する。
                If fncCSV_Write_Head() = True Then

                    '項目名称を設定する。
                    If fncCSV_Write_Item() = True Then
                        If gobjCommDB.FncGET_MSG(27, 27) = True Then
                            gFrmプリント範囲.CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                        End If

                        gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
                        'Ini 
                        gstrIniCSV_WRITE_PATHLast = gobjCommDB.mstrCSV_Write_Path
                    End If
                End If
            Case Is = 1     'キャンセル
                If gobjCommDB.FncGET_MSG(21, 21) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If
                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            Case Is = 2     'エラー
                If gobjCommDB.FncGET_MSG(22, 22) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If

                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
            Case Else
                If gobjCommDB.FncGET_MSG(20, 20) = True Then
                    gFrmプリント範囲.CntFP.mcntFPstrMsg = gobjCommDB.mstrMsg_1
                End If

                gFrmプリント範囲.CntFP.cntsubFP_Disp(5)
        End Select
    End Sub

    '抽出開始文章設定
    Private Function fncCSV_Write_Head() As Boolean

        ' Builds the first CSV line: the space-stripped title, a period label chosen by
        ' gintRbnFlag2 (1 daily through 6 range), the program ID in parentheses, and CRLF. Any
        ' other value leaves strHead empty, and the empty text is still passed to the write call.
        Dim strHead As String = ""
        Select Case gintRbnFlag2

            Case 1      '日次
                strHead = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(日次)(" & gstrPGMID & ")" & vbCrLf
            Case 2      '週
                strHead = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(週)(" & gstrPGMID & ")" & vbCrLf
            Case 3      '月次
                strHead = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(月次)(" & gstrPGMID & ")" & vbCrLf
            Case 4      '4半期
                strHead = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(4半期)(" & gstrPGMID & ")" & vbCrLf
            Case 5      '年次
                strHead = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(年次)(" & gstrPGMID & ")" & vbCrLf
            Case 6      '期間
                strHead = Replace(Replace(gHeaderTitle, "　", ""), " ", "") & "(期間)(" & gstrPGMID & ")" & vbCrLf
        End Select


        ' The header write must succeed before fncCSV_Write_Title runs, and the function returns
        ' that call's result. Returning False here makes ExportCsv skip the item names and the
        ' completion message.
        If gobjCommDB.pfcCSV_Write_Item(gstrPGMID, False, strHead) = True Then

            If fncCSV_Write_Title() = True Then

                Return True
            Else

                Return False
            End If
        Else

            ' A failed header write shows message 20 in a message box rather than in the dialog's
            ' status area.
            If gobjCommDB.FncGET_MSG(20, 20) = True Then
                MsgBox(gobjCommDB.mstrMsg_1)
            End If

            Return False
        End If

    End Function
End Class
