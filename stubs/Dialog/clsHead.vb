' Stand-in for the maker's screen header panel library (cntHaedPanel86.clsHead): twelve text
' slots (0 title, 1 program id, 2 version, 3/4 store caption and number, 5/6 terminal,
' 7/8 operator, 9/10 free, 11 printer) shown by labels lblHP0..lblHP11.
Namespace cntHaedPanel86
    Public Class clsHead
        Inherits UserControl

        Public mcntHP_NAME(11) As String
        Private mlblHP(11) As Label

        Public Sub New()
            Height = 64
            BackColor = Color.LightSteelBlue
            ' x, y, width of each slot; the title is larger than the rest.
            Dim pos(,) As Integer = {{10, 6, 440}, {12, 40, 100}, {112, 40, 200},
                                     {470, 4, 80}, {550, 4, 80}, {470, 22, 80}, {550, 22, 80},
                                     {470, 40, 80}, {550, 40, 80}, {650, 4, 120}, {770, 4, 120},
                                     {650, 40, 340}}
            For i As Integer = 0 To 11
                mlblHP(i) = New Label With {.Name = "lblHP" & i, .AutoSize = False,
                    .Location = New Point(pos(i, 0), pos(i, 1)), .Size = New Size(pos(i, 2), If(i = 0, 30, 18))}
                If i = 0 Then mlblHP(i).Font = New Font(Font.FontFamily, 16, FontStyle.Bold)
                Controls.Add(mlblHP(i))
            Next
            mcntHP_Init()
        End Sub

        Public Sub mcntHP_Init()
            For i As Integer = 0 To 11
                mcntHP_NAME(i) = ""
            Next
        End Sub

        Public Sub mcntHP_Disp()
            For i As Integer = 0 To 11
                mlblHP(i).Text = mcntHP_NAME(i)
            Next
        End Sub
    End Class
End Namespace
