' Stand-in for the maker's input text box library (NnsTextBox): the text box the print-range
' dialog builds its From/To boxes from. Nothing beyond a TextBox is used by the program.
Namespace NnsTextBox
    Public Class NnsTextBox
        Inherits TextBox
    End Class
End Namespace
