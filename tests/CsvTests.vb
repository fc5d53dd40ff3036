''' <summary>F8, the period options, the aggregation branches and the checks.</summary>
Public Class CsvTests
    ''' <summary>
    ''' xUnit makes a new instance for each Fact, so each test starts from the shipped settings, no
    ''' definition file and an empty database.
    ''' </summary>
    Public Sub New()
        Harness.Fresh()
    End Sub

    ''' <summary>Chooses the period option, types the date, presses F8 and reads the file written.</summary>
    Private Function F8(ByVal s As Session, ByVal rbn As RadioButton, ByVal strDate As String) As String()
        ' A fresh name per call means File.Exists below is true only if this press wrote the file.
        Dim strFile = Path.Combine(OutDir, Guid.NewGuid().ToString("N") & ".csv")
        rbn.Checked = True
        s.Type(s.Dialog.txt日付From, strDate)
        s.SaveAs = strFile
        s.Press(8)
        Return If(File.Exists(strFile), File.ReadAllLines(strFile, ShiftJis), Nothing)
    End Function

    ''' <summary>The store code, register number and total sales amount of each line after the title.</summary>
    Private Shared Function Totals(ByVal strLines As String()) As String()
        ' Skips the title and header lines; fields 0, 2 and 5 are store, register and 純売上＿総売上＿金額,
        ' so "1,本店,1,本店レジ1,1,1000," gives "1/1=1000".
        Return strLines.Skip(2).Select(Function(l) l.Split(","c)).Select(Function(f) f(0) & "/" & f(2) & "=" & f(5)).ToArray()
    End Function

    <Fact>
    Public Sub F8_WritesRegisterStoreAndAllStoreTotals()
        Db.Masters()
        Db.Sale(20261215, 1, 1, 1, 0, 0, 1000)
        Db.Sale(20261215, 1, 2, 1, 0, 0, 2000)
        Db.Sale(20261215, 2, 1, 1, 0, 0, 3000)
        Db.Sale(20261215, 2, 2, 1, 0, 0, 4000)
        ' Dated the day before, so the daily option must leave this 99999 out of every total.
        Db.Sale(20261214, 2, 2, 1, 0, 0, 99999)
        Dim strLines As String() = Nothing, strMsg As String = Nothing
        Dim strCancel As String = Nothing
        Harness.Run(Sub(s)
                        ' SaveAs is still Nothing, so Respond cancels the save dialog and the
                        ' message left behind is expected to be Msg(21).
                        s.Press(8)
                        strCancel = s.Dialog.CntFP.mcntFPstrMsg
                        strLines = F8(s, s.Dialog.rbn2_1, "2026/12/15")
                        strMsg = s.Dialog.CntFP.mcntFPstrMsg
                    End Sub)
        Assert.Equal(Msg(21), strCancel)
        Assert.Equal("会計売上詳細表(日次)(H2162MTF)", strLines(0))
        Assert.StartsWith("店舗,店舗名称,ﾚｼﾞ番号,ﾚｼﾞ名称,純売上＿総売上＿回数,純売上＿総売上＿金額,", strLines(1))
        Assert.DoesNotContain("免税", strLines(1))
        ' Register 9999 is a store's total, and an empty store with 9999 is the all-store total:
        ' 1000+2000=3000, 3000+4000=7000, 3000+7000=10000.
        Assert.Equal({"1/1=1000", "1/2=2000", "1/9999=3000", "2/1=3000", "2/2=4000", "2/9999=7000", "/9999=10000"}, Totals(strLines))
        Assert.StartsWith("1,本店,1,本店レジ1,1,1000,", strLines(2))
        Assert.StartsWith("2,駅前店,9999,店舗合計,2,7000,", strLines(7))
        Assert.StartsWith(",店舗合計,9999,全店合計,4,10000,", strLines(8))
        Assert.Equal(Msg(27), strMsg)
    End Sub

    ''' <summary>One sale a date, amounts 1, 2, 4, … so that a total tells which dates were picked.</summary>
    Private Shared Sub SalesOn(ByVal ParamArray intDates As Integer())
        ' Fiscal year from April (4) and closing day 20, the values the period options below are
        ' checked against.
        Db.Masters(4, 20)
        For i = 0 To intDates.Length - 1
            ' Amount 2^i gives each date its own bit, so a total like 128+256 names exactly the
            ' dates at indices 7 and 8.
            Db.Sale(intDates(i), 1, 1, 1, 0, 0, CDec(2 ^ i))
        Next
    End Sub

    Private Shared Function AllStores(ByVal strLines As String()) As Integer
        Return CInt(strLines.Last().Split(","c)(5))
    End Function

    <Fact>
    Public Sub PeriodOptions_PickTheWeekClosingMonthQuarterAndYear()
        ' The dates sit on both sides of each boundary; the year 2026/3/21–2027/3/20 takes indices
        ' 1 to 11, 2+4+…+2048 = 4094, leaving out 3/20 (1) and 2027/3/21 (4096).
        SalesOn(20260320, 20260321, 20260920, 20260921, 20261120, 20261121, 20261212, 20261213, 20261219, 20261220, 20261221, 20270320, 20270321)
        Dim intTotals As New List(Of Integer), strHeads As New List(Of String)
        Harness.Run(Sub(s)
                        For Each rbn In {s.Dialog.rbn2_2, s.Dialog.rbn2_3, s.Dialog.rbn2_4, s.Dialog.rbn2_5}
                            Dim strLines = F8(s, rbn, "2026/12/15")
                            strHeads.Add(strLines(0))
                            intTotals.Add(AllStores(strLines))
                        Next
                    End Sub)
        ' week Sun 12/13–Sat 12/19; closing day 20: 11/21–12/20; fiscal year from April: quarter 9/21–12/20, year 3/21–3/20
        Assert.Equal({128 + 256, 32 + 64 + 128 + 256 + 512, 8 + 16 + 32 + 64 + 128 + 256 + 512, 4094}, intTotals)
        Assert.Equal({"会計売上詳細表(週)(H2162MTF)", "会計売上詳細表(月次)(H2162MTF)", "会計売上詳細表(4半期)(H2162MTF)", "会計売上詳細表(年次)(H2162MTF)"}, strHeads)
    End Sub

    <Fact>
    Public Sub Week_StartsOnTheConfiguredDay()
        ' With 2, the week holding Tuesday 12/15 runs from Monday 12/14 to Sunday 12/20, so of the
        ' amounts 1, 2, 4 and 8 only 2 and 4 count.
        SetSetting("Xml週開始曜日", "2")
        SalesOn(20261213, 20261214, 20261220, 20261221)
        Dim intTotal As Integer
        Harness.Run(Sub(s) intTotal = AllStores(F8(s, s.Dialog.rbn2_2, "2026/12/15")))
        Assert.Equal(2 + 4, intTotal)
    End Sub

    <Fact>
    Public Sub FiscalYear_StartsBeforeTheYearEnd()
        ' The amounts are 1, 2, 4, 8, 16 and 32 by date; a February date belongs to the fiscal
        ' year that began the April before.
        SalesOn(20260331, 20260401, 20261231, 20270101, 20270331, 20270401)
        ' With closing day 0 the periods follow calendar months: for 2027/02/10 the quarter is
        ' 1/1–3/31 (8+16) and the year is 2026/4/1–2027/3/31 (2+4+8+16).
        Db.Exec("UPDATE SYSTM SET SIME = 0")
        Dim intTotals As New List(Of Integer)
        Harness.Run(Sub(s)
                        intTotals.Add(AllStores(F8(s, s.Dialog.rbn2_4, "2027/02/10")))
                        intTotals.Add(AllStores(F8(s, s.Dialog.rbn2_5, "2027/02/10")))
                    End Sub)
        Assert.Equal({8 + 16, 2 + 4 + 8 + 16}, intTotals)
    End Sub

    <Fact>
    Public Sub Aggregation_Register8888ReturnsTaxFreeAndZones()
        Db.Masters()
        Db.Exec("INSERT INTO SNAME (KAISYA, MAIN, SUB, NM, VALUE1, VALUE2) VALUES (1, 999, 319, '免税', 1, 0)")
        Db.Exec("INSERT INTO BUMON (KAISYA, CD, NM, ZONE) VALUES (1, 10, '食品', 1)")
        Db.Sale(20261215, 1, 1, 1, 0, 0, 1000)
        ' Register 8888 gets no line of its own, but its 500 joins store 1's total: 1000+500 =
        ' 1500.
        Db.Sale(20261215, 1, 8888, 1, 0, 0, 500)
        ' A return of -300 on register 2; the two fields after the gross-sales amount are expected
        ' to hold -1 and -300.
        Db.Sale(20261215, 1, 2, 2, 0, 0, -300)
        ' The values 1, 2 and 800 of this row are expected in the three columns starting at 免税取引回数
        ' of register 1.
        Db.Exec("INSERT INTO URTZT (KAISYA, S_DATE, TENPO, REGNO, KUBN, DKUBN, DENP, DELDATE, KYAKU, DATA1, DATA3, DATA9) VALUES (1, 20261215, 1, 1, 1, 82, 2, 0, 0, 1, 800, 2)")
        ' Three items worth 900 in department 10 (zone 1): register 1 shows them under 食品, and the
        ' all-store line shows them under 売上対象外.
        Db.Exec("INSERT INTO URTZM (KAISYA, S_DATE, TENPO, REGNO, DENP, KUBN, MKUBN, NKUBN, DELDATE, BUMON, KOSU, URKEI) VALUES (1, 20261215, 1, 1, 1, 1, 0, 0, 0, 10, 3, 900)")
        Dim strLines As String() = Nothing
        Harness.Run(Sub(s) strLines = F8(s, s.Dialog.rbn2_1, "2026/12/15"))
        Dim strTitle = strLines(1).Split(","c).ToList()
        ' Keys are store/register; ToDictionary throws on a repeated key, so a duplicated line
        ' fails the test too.
        Dim dicLine = strLines.Skip(2).ToDictionary(Function(l) l.Split(","c)(0) & "/" & l.Split(","c)(2), Function(l) l.Split(","c))
        Assert.Equal({"1/1", "1/2", "1/9999", "/9999"}, dicLine.Keys)
        Assert.Equal("1500", dicLine("1/9999")(5))
        Assert.Equal({"-1", "-300"}, dicLine("1/2").Skip(6).Take(2))
        Dim intMen = strTitle.IndexOf("免税取引回数")
        Assert.Equal({"1", "2", "800"}, dicLine("1/1").Skip(intMen).Take(3))
        Dim intZone = strTitle.IndexOf("食品_個数")
        Assert.Equal({"3", "900"}, dicLine("1/1").Skip(intZone).Take(2))
        Assert.Equal({"3", "900"}, dicLine("/9999").Skip(strTitle.IndexOf("売上対象外_個数")).Take(2))
    End Sub

    <Fact>
    Public Sub Checks_NothingTickedOrInputErrorGive17_NoDataGives15()
        Dim strMsgs As New List(Of String), blnFiles As New List(Of Boolean)
        Dim sess = Harness.Run(Sub(s)
                                   Dim d = s.Dialog
                                   d.chk1_1.Checked = False : d.chk1_2.Checked = False : d.chk1_3.Checked = False
                                   blnFiles.Add(F8(s, d.rbn2_1, "2026/12/15") IsNot Nothing)
                                   strMsgs.Add(d.CntFP.mcntFPstrMsg)
                                   d.chk1_3.Checked = True
                                   ' Only the store code is wrong now, so the second Msg(17) comes
                                   ' from the input check.
                                   s.Type(d.txt店舗From, "123456")
                                   blnFiles.Add(F8(s, d.rbn2_1, "2026/12/15") IsNot Nothing)
                                   strMsgs.Add(d.CntFP.mcntFPstrMsg)
                                   ' A valid code but an empty database: the no-data case shows
                                   ' Msg(15) as a message box, not in mcntFPstrMsg, so it is read
                                   ' from sess.Messages.
                                   s.Type(d.txt店舗From, "0")
                                   blnFiles.Add(F8(s, d.rbn2_1, "2026/12/15") IsNot Nothing)
                               End Sub)
        Assert.Equal({False, False, False}, blnFiles)
        Assert.Equal({Msg(17), Msg(17)}, strMsgs)
        Assert.Equal({Msg(15)}, sess.Messages)
    End Sub
End Class
