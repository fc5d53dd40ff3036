''' <summary>F17 設定: the printer chosen is shown, stored in the definition file and read back at the next start.</summary>
Public Class SettingsTests
    ''' <summary>
    ''' TestMain creates a new instance for every test, so each test starts from Harness.Fresh.
    ''' </summary>
    Public Sub New()
        Harness.Fresh()
    End Sub

    Private Shared Function PrinterSlot(ByVal s As Session) As String
        ' Single fails the test if CntHP holds no control named lblHP11, or more than one.
        Return AllControls(s.Dialog.CntHP).Single(Function(c) c.Name = "lblHP11").Text
    End Function

    <Fact>
    Public Sub F17_StoresThePrinterForTheNextStart()
        Dim strNow As String = Nothing, strNext As String = Nothing, strPrinterNm As String = Nothing
        Harness.Run(Sub(s)
                        s.Printer = "PDF"
                        s.Press(17)
                        strNow = PrinterSlot(s)
                    End Sub)
        Assert.Contains("<Xmlプリンター>PDF</Xmlプリンター>", File.ReadAllText(DefinitionFile, ShiftJis))
        ' This second run sets no printer itself, so its values show what was read back at the
        ' start.
        Harness.Run(Sub(s)
                        strNext = PrinterSlot(s)
                        strPrinterNm = gstrPrinterNm
                    End Sub)
        Assert.Equal({"PDF", "PDF", "PDF"}, {strNow, strNext, strPrinterNm})
    End Sub
End Class
