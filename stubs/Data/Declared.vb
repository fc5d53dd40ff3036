' Stand-in for the maker's form libraries that the program only declares (cls共通.mFrmPassWord,
' cls画面.mcls画面, frmMASTER_GET, Frm集計明細, Frm集計合計): the members MainForm and
' ModH2162MTF_Main touch, nothing more.
Imports Oracle.DataAccess.Client

Namespace cls共通
    Public Class mFrmPassWord
    End Class
End Namespace

Namespace cls画面
    Public Class mcls画面
    End Class
End Namespace

Namespace frmMASTER_GET
    Public Class mfrmMASTER_GET
        Public mcnnMate As OracleConnection
    End Class
End Namespace

Namespace Frm集計明細
    Public Class mFrm集計明細
        Public gcnnMate As OracleConnection
        Public Structure 基本項目
            Public mstr名称 As String
        End Structure
        Public Structure 明細項目
            Public mstr名称 As String
        End Structure
        Public Structure 取得項目
            Public mstr名称 As String
        End Structure
        Public Structure ソート項目
            Public mstr名称 As String
        End Structure
    End Class
End Namespace

Namespace Frm集計合計
    Public Class mFrm集計合計
        Public Structure 基本項目
            Public mstr名称 As String
        End Structure
        Public Structure 明細項目
            Public mstr名称 As String
        End Structure
        Public Structure 取得項目
            Public mstr名称 As String
        End Structure
        Public Structure ソート項目
            Public mstr名称 As String
        End Structure
    End Class
End Namespace
