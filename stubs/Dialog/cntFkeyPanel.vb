' Stand-in for the maker's function-key panel library (cntFkeyPanel): 24 key buttons
' (F1-F12 in the first row, Shift+F1-F12 as 13-24 in the second), a message line and a
' progress bar. It works with or without a parent form or window handle.
Namespace cntFkeyPanel
    Public Class cntFkeyPanel
        Inherits UserControl

        Public mcntFPintF_FUNC(24) As Boolean       'キーの有効
        Public mcntFPstrL_NAME(24) As String        'キー名 ("F1")
        Public mcntFPstrB_NAME(24) As String        '表示名 ("終了")
        Public mcntFPcolBColor(24) As Color         '背景色
        Public mcntFPcolFColor(24) As Color         '文字色
        Public mcntFPstrMsg As String = ""          'メッセージ
        Public mcntFPintPbar(1) As Integer          '(0) 最大値, (1) 現在値

        ''' <summary>A click on an enabled key, with its number 1..24.</summary>
        Public Event FkeyClick(ByVal intKey As Integer)

        Private mbtnKey(24) As Button
        Private mlblMsg As New Label With {.Name = "lblMsg", .AutoSize = False, .ForeColor = Color.Red}
        Private mpbrFP As New ProgressBar With {.Name = "pbrFP", .Visible = False}

        Public Sub New()
            Controls.Add(mlblMsg)
            Controls.Add(mpbrFP)
            For i As Integer = 1 To 24
                mbtnKey(i) = New Button With {.Name = "btnF" & i, .Tag = i, .TabStop = False, .Visible = False}
                AddHandler mbtnKey(i).Click, AddressOf btnKey_Click
                Controls.Add(mbtnKey(i))
            Next
            Height = 118
            mcntFP_Init()
        End Sub

        Public Sub mcntFP_Init()
            For i As Integer = 0 To 24
                mcntFPintF_FUNC(i) = False
                mcntFPstrL_NAME(i) = ""
                mcntFPstrB_NAME(i) = ""
                mcntFPcolBColor(i) = SystemColors.Control
                mcntFPcolFColor(i) = SystemColors.ControlText
            Next
            mcntFPstrMsg = ""
            mcntFPintPbar(0) = 0
            mcntFPintPbar(1) = 0
        End Sub

        ''' <summary>1 redraws the keys, 5 shows the message, 6 shows the progress.</summary>
        Public Sub cntsubFP_Disp(ByVal intMode As Integer)
            Select Case intMode
                Case 1
                    For i As Integer = 1 To 24
                        With mbtnKey(i)
                            .Text = mcntFPstrL_NAME(i) & vbCrLf & mcntFPstrB_NAME(i)
                            .BackColor = mcntFPcolBColor(i)
                            .ForeColor = mcntFPcolFColor(i)
                            .Enabled = mcntFPintF_FUNC(i)
                            .Visible = Len(Trim(mcntFPstrB_NAME(i))) > 0
                        End With
                    Next
                    sub配置()
                Case 5
                    mlblMsg.Text = mcntFPstrMsg
                    mlblMsg.Update()
                Case 6
                    If mcntFPintPbar(0) <= 0 Then
                        mpbrFP.Visible = False
                    Else
                        mpbrFP.Maximum = mcntFPintPbar(0)
                        mpbrFP.Value = Math.Max(0, Math.Min(mcntFPintPbar(1), mcntFPintPbar(0)))
                        mpbrFP.Visible = True
                        mpbrFP.Update()
                    End If
            End Select
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            sub配置()
        End Sub

        ' Message line and progress bar on top, then two rows of twelve keys.
        Private Sub sub配置()
            Dim w As Integer = Math.Max(40, (ClientSize.Width - 8) \ 12)
            mlblMsg.SetBounds(4, 4, ClientSize.Width * 2 \ 3, 20)
            mpbrFP.SetBounds(ClientSize.Width * 2 \ 3 + 8, 4, ClientSize.Width \ 3 - 12, 18)
            For i As Integer = 1 To 24
                mbtnKey(i).SetBounds(4 + ((i - 1) Mod 12) * w, 28 + ((i - 1) \ 12) * 44, w - 2, 42)
            Next
        End Sub

        Private Sub btnKey_Click(sender As Object, e As EventArgs)
            Dim intKey As Integer = CInt(DirectCast(sender, Button).Tag)
            If mcntFPintF_FUNC(intKey) Then RaiseEvent FkeyClick(intKey)
        End Sub
    End Class
End Namespace
