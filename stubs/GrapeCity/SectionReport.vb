' Stand-in for the commercial report engine's section report (GrapeCity.ActiveReports.SectionReport): a small
' working engine. Run raises ReportStart and DataInitialize, then FetchData until EOF; each record binds the
' controls' DataField to Fields, breaks groups on the group header's DataField, starts pages (page header on
' top, page footer at the bottom), raises each section's Format and lays its visible controls on the page.
Imports GrapeCity.ActiveReports.Document
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace GrapeCity.ActiveReports

    Public Class SectionReport
        Inherits System.ComponentModel.Component

        Public ReadOnly Property Sections As New List(Of SectionReportModel.Section)
        Public ReadOnly Property Fields As New FieldCollection
        Public ReadOnly Property PageSettings As New PageSettings
        Public ReadOnly Property Document As New SectionDocument

        Public Event ReportStart(sender As Object, e As EventArgs)
        Public Event DataInitialize(sender As Object, e As EventArgs)
        Public Event FetchData(sender As Object, e As FetchEventArgs)

        Public Class FetchEventArgs
            Inherits EventArgs
            Public Property EOF As Boolean
        End Class

        ' ***** 組版中の状態 *****
        Private m頁 As Page                 ' 組版中の頁（Nothing = 開いていない）
        Private mY As Single                ' 次のセクションを置く位置（インチ）
        Private m本文あり As Boolean         ' 頁ヘッダー以外が置かれたか
        Private mグループ番号 As Integer
        Private ReadOnly m頁グループ As New List(Of Integer)   ' 頁ごとのグループ番号
        Private ReadOnly m頁番号箱 As New List(Of Tuple(Of PageText, SummaryRunning, Integer))

        ''' <summary>帳票を組む</summary>
        Public Sub Run()
            Document.Pages.Clear()
            Document.Bookmarks.Clear()
            m頁グループ.Clear()
            m頁番号箱.Clear()
            m頁 = Nothing
            mグループ番号 = 0

            ' Only the first group header, group footer and detail are used, so this stub breaks
            ' on one grouping level, unlike ActiveReports, which nests every group header and
            ' footer pair.
            Dim gh = Sections.OfType(Of GroupHeader)().FirstOrDefault()
            Dim gf = Sections.OfType(Of GroupFooter)().FirstOrDefault()
            Dim dt = Sections.OfType(Of Detail)().FirstOrDefault()

            RaiseEvent ReportStart(Me, EventArgs.Empty)
            RaiseEvent DataInitialize(Me, EventArgs.Empty)

            Dim 件数 = 0
            Dim 前キー As String = Nothing
            Do
                Dim e As New FetchEventArgs
                RaiseEvent FetchData(Me, e)
                If e.EOF Then Exit Do
                件数 += 1

                Dim キー = If(gh Is Nothing, Nothing, Fields.文字列(gh.DataField))
                If gh IsNot Nothing AndAlso (件数 = 1 OrElse キー <> 前キー) Then
                    ' 前のグループを閉じる（フッターは前のレコードの値のまま）
                    If 件数 > 1 AndAlso gf IsNot Nothing Then 配置(gf)
                    ' Any NewPage other than None starts the new page before the header here, so
                    ' After and BeforeAfter act as Before, unlike ActiveReports.
                    If gh.NewPage <> NewPage.None AndAlso m頁 IsNot Nothing AndAlso m本文あり Then 頁を閉じる()
                    前キー = キー
                    mグループ番号 += 1
                    結合()
                    配置(gh)
                Else
                    結合()
                End If
                If dt IsNot Nothing Then 配置(dt)
            Loop

            If 件数 > 0 AndAlso gh IsNot Nothing AndAlso gf IsNot Nothing Then 配置(gf)
            If m頁 IsNot Nothing Then 頁を閉じる()

            ' 頁番号の箱は総数が決まってから埋める
            For Each 箱 In m頁番号箱
                Dim 頁 = 箱.Item3
                Select Case 箱.Item2
                    Case SummaryRunning.None
                        箱.Item1.Text = 頁.ToString()
                    Case SummaryRunning.Group
                        Dim g = m頁グループ(頁 - 1)
                        箱.Item1.Text = m頁グループ.Where(Function(x) x = g).Count().ToString()
                    Case SummaryRunning.All
                        箱.Item1.Text = Document.Pages.Count.ToString()
                End Select
            Next
        End Sub

        ''' <summary>DataField を持つ全部品の Text に項目の値を入れる</summary>
        Private Sub 結合()
            For Each s In Sections
                For Each c In s.Controls.OfType(Of 文字コントロール)()
                    If Not String.IsNullOrEmpty(c.DataField) Then c.Text = Fields.文字列(c.DataField)
                Next
            Next
        End Sub

        ''' <summary>セクションの Format を起こし、収まらなければ改頁して今の位置に置く</summary>
        Private Sub 配置(s As SectionReportModel.Section)
            If m頁 Is Nothing Then 頁を開く()
            s.書式設定()
            If s.Visible Then
                If m本文あり AndAlso mY + s.Height > 本文下端() Then
                    頁を閉じる()
                    頁を開く()
                End If
                セクションを置く(s, mY)
                mY += s.Height
                m本文あり = True
            End If
            Dim dt = TryCast(s, Detail)
            If dt IsNot Nothing Then
                For Each 栞 In dt.m栞
                    Document.栞追加(栞, Document.Pages.Count)
                Next
                dt.m栞.Clear()
            End If
        End Sub

        Private Sub 頁を開く()
            Dim 大きさ = PageSettings.用紙サイズ()
            m頁 = New Page With {.Width = 大きさ.Width, .Height = 大きさ.Height}
            Document.Pages.Add(m頁)
            m頁グループ.Add(mグループ番号)
            mY = PageSettings.Margins.Top
            m本文あり = False
            Dim ph = Sections.OfType(Of PageHeader)().FirstOrDefault()
            If ph IsNot Nothing Then
                ph.書式設定()
                If ph.Visible Then
                    セクションを置く(ph, mY)
                    mY += ph.Height
                End If
            End If
        End Sub

        Private Sub 頁を閉じる()
            Dim pf = Sections.OfType(Of PageFooter)().FirstOrDefault()
            If pf IsNot Nothing Then
                pf.書式設定()
                If pf.Visible Then セクションを置く(pf, m頁.Height - PageSettings.Margins.Bottom - pf.Height)
            End If
            m頁 = Nothing
        End Sub

        ''' <summary>頁フッターの上端（本文を置ける下限）</summary>
        Private Function 本文下端() As Single
            Dim pf = Sections.OfType(Of PageFooter)().FirstOrDefault()
            Dim 下端 = m頁.Height - PageSettings.Margins.Bottom
            If pf IsNot Nothing AndAlso pf.Visible Then 下端 -= pf.Height
            Return 下端
        End Function

        ''' <summary>見えている部品を今の Text・Visible のまま頁に描く</summary>
        Private Sub セクションを置く(s As SectionReportModel.Section, y As Single)
            For Each c In s.Controls
                If Not c.Visible Then Continue For
                Dim 項目 = c.頁項目(PageSettings.Margins.Left, y)
                m頁.Items.Add(項目)
                Dim tb = TryCast(c, SectionReportModel.TextBox)
                If tb IsNot Nothing AndAlso tb.SummaryType = SummaryType.PageCount Then
                    m頁番号箱.Add(Tuple.Create(DirectCast(項目, PageText), tb.SummaryRunning, Document.Pages.Count))
                End If
            Next
        End Sub
    End Class

    ''' <summary>帳票の項目の一覧（名前の大文字小文字は区別しない）</summary>
    Public Class FieldCollection
        Private ReadOnly m項目 As New Dictionary(Of String, Field)(StringComparer.OrdinalIgnoreCase)

        Public Sub Add(name As String)
            If Not m項目.ContainsKey(name) Then m項目.Add(name, New Field)
        End Sub

        Default Public ReadOnly Property Item(name As String) As Field
            Get
                Return m項目(name)
            End Get
        End Property

        ''' <summary>表示用の値（無い項目・Nothing・DBNull は ""）</summary>
        Friend Function 文字列(name As String) As String
            Dim f As Field = Nothing
            If Not m項目.TryGetValue(name, f) OrElse f.Value Is Nothing OrElse IsDBNull(f.Value) Then Return ""
            Return f.Value.ToString()
        End Function
    End Class

    Public Class Field
        Public Property Value As Object
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Document.Section

    ''' <summary>用紙の設定（余白はインチ）</summary>
    Public Class PageSettings
        Public Property PaperKind As System.Drawing.Printing.PaperKind = System.Drawing.Printing.PaperKind.A4
        Public ReadOnly Property Margins As New Margins

        ''' <summary>向きを反映した用紙の幅と高さ（インチ）</summary>
        Friend Function 用紙サイズ() As SizeF
            Dim 大きさ As SizeF
            ' Sizes are always portrait, and any other PaperKind, such as Legal, is laid out as A4
            ' in this stub, whereas ActiveReports swaps width and height for landscape and uses
            ' the size of the kind given.
            Select Case PaperKind
                Case System.Drawing.Printing.PaperKind.A3 : 大きさ = New SizeF(11.69F, 16.54F)
                Case System.Drawing.Printing.PaperKind.B4 : 大きさ = New SizeF(10.12F, 14.33F)
                Case System.Drawing.Printing.PaperKind.B5 : 大きさ = New SizeF(7.17F, 10.12F)
                Case System.Drawing.Printing.PaperKind.Letter : 大きさ = New SizeF(8.5F, 11.0F)
                Case Else : 大きさ = New SizeF(8.27F, 11.69F)  ' A4
            End Select
            Return 大きさ
        End Function
    End Class

    Public Class Margins
        Public Property Left As Single = 0.4F
        Public Property Right As Single = 0.4F
        Public Property Top As Single = 0.4F
        Public Property Bottom As Single = 0.4F
    End Class

End Namespace
