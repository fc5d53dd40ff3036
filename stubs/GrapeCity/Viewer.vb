' Stand-in for the commercial report engine's viewer control (GrapeCity.ActiveReports.Viewer.Win.Viewer): the
' bookmark tree on the left (a click shows that page), the current page painted with Page.Draw in a scrolling
' panel, and previous/next page buttons with a page label.
Imports GrapeCity.ActiveReports.Document

Namespace GrapeCity.ActiveReports.Viewer.Win

    Public Class Viewer
        Inherits UserControl

        ''' <summary>
        ''' Every page is rendered at this fixed 96 dpi, while the public viewer lets the user zoom,
        ''' which this stub does not offer.
        ''' </summary>
        Private Const 表示解像度 As Single = 96.0F

        Private ReadOnly m栞 As New TreeView With {.Dock = DockStyle.Left, .Width = 240, .HideSelection = False}
        Private ReadOnly m表示 As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.DimGray}
        Private ReadOnly m頁画像 As New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize, .Location = New Point(12, 12)}
        Private ReadOnly m操作 As New ToolStrip With {.Dock = DockStyle.Top, .GripStyle = ToolStripGripStyle.Hidden}
        Private ReadOnly m前頁 As New ToolStripButton("◀ 前頁")
        Private ReadOnly m次頁 As New ToolStripButton("次頁 ▶")
        Private ReadOnly m頁表示 As New ToolStripLabel("0 / 0")
        Private m文書 As SectionDocument
        Private m頁番号 As Integer        ' 表示中の頁（0 から）

        Public Sub New()
            m表示.Controls.Add(m頁画像)
            m操作.Items.AddRange(New ToolStripItem() {m前頁, m頁表示, m次頁})
            ' Dock は後から加えたものが先に場所を取る
            Controls.Add(m表示)
            Controls.Add(m栞)
            Controls.Add(m操作)
            AddHandler m前頁.Click, Sub() 頁表示(m頁番号 - 1)
            AddHandler m次頁.Click, Sub() 頁表示(m頁番号 + 1)
            AddHandler m栞.NodeMouseClick, Sub(s, e) 頁表示(CInt(e.Node.Tag) - 1)
        End Sub

        ''' <summary>表示する文書。入れるとしおりの木を作り、最初の頁を表示する</summary>
        Public Property Document As SectionDocument
            Get
                Return m文書
            End Get
            Set(value As SectionDocument)
                m文書 = value
                m栞.Nodes.Clear()
                If value IsNot Nothing Then 節を加える(m栞.Nodes, value.Bookmarks)
                m栞.ExpandAll()
                頁表示(0)
            End Set
        End Property

        Private Sub 節を加える(節一覧 As TreeNodeCollection, 栞一覧 As List(Of BookmarkItem))
            For Each 栞 In 栞一覧
                Dim 節 = 節一覧.Add(栞.Label)
                節.Tag = 栞.PageNumber
                節を加える(節.Nodes, 栞.Children)
            Next
        End Sub

        Private Sub 頁表示(番号 As Integer)
            Dim 頁数 = If(m文書 Is Nothing, 0, m文書.Pages.Count)
            m頁番号 = Math.Max(0, Math.Min(番号, 頁数 - 1))
            Dim 古い画像 = m頁画像.Image
            m頁画像.Image = Nothing
            If 頁数 > 0 Then
                m頁画像.Image = m文書.Pages(m頁番号).画像(表示解像度)
            End If
            If 古い画像 IsNot Nothing Then 古い画像.Dispose()
            m頁表示.Text = If(頁数 = 0, 0, m頁番号 + 1) & " / " & 頁数
            m前頁.Enabled = m頁番号 > 0
            m次頁.Enabled = m頁番号 < 頁数 - 1
            m表示.AutoScrollPosition = Point.Empty
        End Sub
    End Class

End Namespace
