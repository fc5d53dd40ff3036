Imports GrapeCity.ActiveReports.Document

''' <summary>F5 preview, F6 print, F7 PDF and the report's own rules.</summary>
Public Class ReportTests
    ''' <summary>
    ''' Each test starts from four 12/15 sales: store 1's registers 1 and 2 with 1000 and 2000, and
    ''' store 2's with 3000 and 4000.
    ''' </summary>
    Public Sub New()
        Harness.Fresh()
        Db.Masters()
        Db.Sale(20261215, 1, 1, 1, 0, 0, 1000)
        Db.Sale(20261215, 1, 2, 1, 0, 0, 2000)
        Db.Sale(20261215, 2, 1, 1, 0, 0, 3000)
        Db.Sale(20261215, 2, 2, 1, 0, 0, 4000)
    End Sub

    Private Shared Function Texts(ByVal pg As Page) As String()
        Return pg.Items.OfType(Of PageText)().Select(Function(t) t.Text).ToArray()
    End Function

    ''' <summary>Chooses the period option, types the date and presses the key.</summary>
    Private Shared Sub Out(ByVal s As Session, ByVal rbn As RadioButton, ByVal intKey As Integer)
        rbn.Checked = True
        s.Type(s.Dialog.txt日付From, "2026/12/15")
        s.Press(intKey)
    End Sub

    <Fact>
    Public Sub F7_WritesThePagesAsPdf()
        ' A fresh name, so the file read below can only come from this press.
        Dim strFile = Path.Combine(OutDir, Guid.NewGuid().ToString("N") & ".PDF")
        Dim strMsg As String = Nothing
        Harness.Run(Sub(s)
                        s.SaveAs = strFile
                        Out(s, s.Dialog.rbn2_1, 7)
                        strMsg = s.Dialog.CntFP.mcntFPstrMsg
                    End Sub)
        Dim strPdf = File.ReadAllText(strFile, Text.Encoding.ASCII)
        Assert.StartsWith("%PDF", strPdf)
        ' The \b keeps the /Pages tree node out of the count; the 7 pages are four registers, two
        ' store totals and the all-store total, as in the F5 test.
        Assert.Equal(7, Text.RegularExpressions.Regex.Matches(strPdf, "/Type\s*/Page\b").Count)
        Assert.Equal(Msg(29), strMsg)
    End Sub

    <Fact>
    Public Sub F5_PreviewsAPagePerRegisterStoreAndAllStores()
        Dim sess = Harness.Run(Sub(s) Out(s, s.Dialog.rbn2_1, 5))
        Dim doc = sess.Document
        ' The pages run 本店レジ1, 本店レジ2, the 本店 total (3000), 駅前レジ1, 駅前レジ2 (4000), the 駅前 total, and
        ' all stores (10000).
        Assert.Equal(7, doc.Pages.Count)
        Assert.Contains("会計売上詳細表（日次）", Texts(doc.Pages(0)))
        Assert.Superset(New HashSet(Of String) From {"本店", "本店レジ1", "1,000"}, New HashSet(Of String)(Texts(doc.Pages(0))))
        Assert.Superset(New HashSet(Of String) From {"本店", "店舗合計", "3,000"}, New HashSet(Of String)(Texts(doc.Pages(2))))
        Assert.Superset(New HashSet(Of String) From {"駅前店", "駅前レジ2", "4,000"}, New HashSet(Of String)(Texts(doc.Pages(4))))
        Assert.Superset(New HashSet(Of String) From {"店舗合計", "10,000"}, New HashSet(Of String)(Texts(doc.Pages(6))))
        Assert.Equal({"(店舗：1)本店", "(店舗：2)駅前店"}, doc.Bookmarks.Take(2).Select(Function(b) b.Label))
        ' Each store's bookmark has three children, as many as its pages.
        Assert.Equal({3, 3}, doc.Bookmarks.Take(2).Select(Function(b) b.Children.Count))
    End Sub

    Private Shared Function CompletedJobs() As Integer
        ' lpstat lists the completed jobs of the PDF queue one per line, so the line count counts
        ' jobs.
        Dim psi As New ProcessStartInfo("lpstat", "-W completed -o PDF") With {.UseShellExecute = False, .RedirectStandardOutput = True}
        Using p = Process.Start(psi)
            Dim strOut = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return strOut.Split({ControlChars.Lf}, StringSplitOptions.RemoveEmptyEntries).Length
        End Using
    End Function

    <Fact>
    Public Sub F6_PrintsToTheQueue()
        Dim intBefore = CompletedJobs()
        Dim strMsg As String = Nothing
        Harness.Run(Sub(s)
                        Out(s, s.Dialog.rbn2_1, 6)
                        strMsg = s.Dialog.CntFP.mcntFPstrMsg
                    End Sub)
        Dim swWait = Stopwatch.StartNew()
        ' The queue finishes the job on its own time, so the count is polled for up to 60 s before
        ' exactly one new job is expected.
        While CompletedJobs() = intBefore AndAlso swWait.Elapsed.TotalSeconds < 60
            Threading.Thread.Sleep(500)
        End While
        Assert.Equal(intBefore + 1, CompletedJobs())
        Assert.Equal(Msg(25), strMsg)
    End Sub

    <Fact>
    Public Sub Rules_PeriodTitleRangesTotalsAndOptionalBlocks()
        ' A store 0, register 0 sale on 12/14, inside the week 12/13–12/19 and the 0～0 ranges; the
        ' three pages show that only it passes: its register page, its store total and the
        ' all-store total.
        Db.Sale(20261214, 0, 0, 1, 0, 0, 500)
        ' Multi-tax with the rates 8 and 10 is expected to give the 消費税 8% and 消費税 10% columns.
        Db.Exec("UPDATE SYSTM SET MULTI_TAX = 1")
        Db.Exec("INSERT INTO TAXMF (KAISYA, CD, RITU2) VALUES (1, 1, 8), (1, 2, 10)")
        ' SNAME 47 and 319 are expected to add the 中止(売上)/取消(返品) and 免税取引回数 blocks.
        Db.Exec("INSERT INTO SNAME (KAISYA, MAIN, SUB, NM, VALUE1, VALUE2) VALUES (1, 999, 47, '取消中止', 1, 0), (1, 999, 319, '免税', 1, 0)")
        Dim sess = Harness.Run(Sub(s)
                                   s.Type(s.Dialog.txt店舗To, "0")
                                   s.Type(s.Dialog.txtレジTo, "0")
                                   Out(s, s.Dialog.rbn2_2, 5)
                               End Sub)
        Dim doc = sess.Document
        Assert.Equal(3, doc.Pages.Count)
        Dim strFirst = Texts(doc.Pages(0))
        Assert.Contains("会計売上詳細表（週）", strFirst)
        ' Spaces are stripped before the comparison, so the spacing of the period text does not
        ' matter.
        Assert.Contains("期間指定週", strFirst.Select(Function(t) t.Replace(" ", "")))
        ' the conditions 店舗 0～0 and レジ 0～0 print as the whole ranges
        Dim strJoined = String.Join("|", strFirst)
        Assert.Contains("|0|～|99999|", strJoined)
        Assert.Contains("|0|～|9999|", strJoined)
        Assert.Contains("店舗合計", Texts(doc.Pages(1)))
        Assert.Contains("店舗合計", Texts(doc.Pages(2)))
        Assert.Superset(New HashSet(Of String) From {"中止(売上)", "取消(返品)", "免税取引回数", "消費税 8%", "消費税 10%"}, New HashSet(Of String)(strFirst))
    End Sub

    <Fact>
    Public Sub ValidPoints_AreThoseOfTheConfiguredCompany()
        ' All of company 1's data moves to company 2, and the settings make the program read
        ' company 2.
        For Each strTable In {"SYSTM", "TENPO", "REGMF", "URTZT"}
            Db.Exec("UPDATE " & strTable & " SET KAISYA = 2")
        Next
        SetSetting("Xml会社", "2")
        Db.Exec("INSERT INTO SNAME (KAISYA, MAIN, SUB, NM, VALUE1, VALUE2) VALUES (2, 999, 6, '有効ポイント', 1, 0)")
        ' 5555 belongs to company 1 and 77 to company 2; the last page, the all-store page, must
        ' show 77.
        Db.Exec("INSERT INTO KMF_POINT_HIST (KAISYA, S_DATE, KUBN, DELDATE, POINT_LOSE, POINT_VALID) VALUES (1, 20261214, 2, 0, 0, 5555), (2, 20261213, 2, 0, 0, 77)")
        Dim sess = Harness.Run(Sub(s) Out(s, s.Dialog.rbn2_1, 5))
        Assert.Contains("77", Texts(sess.Document.Pages.Last()))
    End Sub
End Class
