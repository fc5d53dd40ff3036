' Stand-in for the maker's common database library (clsCommDB.mclsCommDB): the settings file,
' the database connection and clock, messages, the error log, and the save dialog and writer
' that CSV and PDF output use.
Imports System.IO
Imports System.Text
Imports System.Xml.Serialization
Imports Oracle.DataAccess.Client

Namespace clsCommDB

    ''' <summary>The settings file INI\Init.xml, every value as text.</summary>
    Public Class Xml初期設定Data
        Public Xml会社 As String
        Public Xml店舗 As String
        Public Xml名称 As String
        Public Xml端末 As String
        Public Xml端末名称 As String
        Public Xml担当者 As String
        Public Xml複数起動 As String
        Public Xmlオラクル As String
        Public XmlCSV_READ_PATH As String
        Public XmlCSV_READ_PATHLast As String
        Public XmlCSV_READ_Last As String
        Public XmlCSV_WRITE_PATH As String
        Public XmlCSV_WRITE_PATHLast As String
        Public XmlCSV_WRITE_Last As String
        Public XmlEXCEL_PATH As String
        Public XmlPDF_PATH As String
        Public XmlLOG_PATH As String
        Public XmlLOG As String
        Public Xml端末Level As String
        Public Xml担当Level As String
        Public XmlメンテMode As String
        Public Xml実行チェック As String
        Public XmlSuperPassWord As String
        Public XmlPrintNo As String
        Public Xml検索 As String
        Public Xml処理店舗 As String
        Public Xmlプリンター As String
        Public Xml週開始曜日 As String
        Public XmlTotalPage As String
    End Class

    Public Class mclsCommDB
        Public mstrPATH As String
        Public mstrSYSTEM_DIR As String
        Public gintSYS_TYPE As Integer
        Public Xml初期設定 As New Xml初期設定Data
        Public mcnnMate As New OracleConnection

        Public mintSYSDATE As Integer              'yyyyMMdd
        Public mintSYSDATE_Time As Integer         'HHmmss
        Public mstrMsg_1 As String
        Public mintPrintSEQ_999 As Integer

        Public mstrCSV_Write_Title As String
        Public mstrCSV_Write_Path As String
        Public mstrCSV_Write_Name As String
        Public mstrCSV_Write_Filter As String
        Public mstrCSV_Write_Filter_Chk As String
        Public mstrCSV_Write_File_Name As String
        Public mintCSV_Write_Status As Integer     '0 chosen, 1 cancelled, 2 error

        Private ReadOnly mSerializer As New XmlSerializer(GetType(Xml初期設定Data))
        Private ReadOnly Shift_JIS As Encoding = Encoding.GetEncoding("Shift_JIS")

        Private ReadOnly Property pstrIniFile As String
            Get
                Return Path.Combine(mstrPATH, "INI", "Init.xml")
            End Get
        End Property

        ''' <summary>Reads the settings file from mstrPATH\INI.</summary>
        Public Function pfc共通開始(ByVal obj As Object) As Boolean
            Try
                Using fs As New FileStream(pstrIniFile, FileMode.Open, FileAccess.Read)
                    Xml初期設定 = CType(mSerializer.Deserialize(fs), Xml初期設定Data)
                End Using
            Catch ex As Exception
                psbログ出力ERR("pfc共通開始", pstrIniFile, ex)
                Return False
            End Try
            gintSYS_TYPE = 0
            mstrSYSTEM_DIR = mstrPATH
            mintPrintSEQ_999 = CInt(Val(Xml初期設定.XmlPrintNo))
            Return True
        End Function

        ''' <summary>Writes the settings back to the file they were read from.</summary>
        Public Sub psb共通終了()
            Using sw As New StreamWriter(pstrIniFile, False, New UTF8Encoding(False))
                mSerializer.Serialize(sw, Xml初期設定)
            End Using
        End Sub

        Public Function pfcDBOpen() As Boolean
            Try
                mcnnMate.ConnectionString = Xml初期設定.Xmlオラクル
                mcnnMate.Open()
                Return True
            Catch ex As Exception
                psbログ出力ERR("pfcDBOpen", "", ex)
                Return False
            End Try
        End Function

        ''' <summary>The database's date and time.</summary>
        Public Function pfcGetSysdate() As Boolean
            Dim tbl As DataTable = fncSQL_Table(mcnnMate, "SELECT TO_CHAR(LOCALTIMESTAMP, 'YYYYMMDDHH24MISS') AS NOW")
            Dim strNow As String = CStr(tbl.Rows(0)("NOW"))
            mintSYSDATE = CInt(strNow.Substring(0, 8))
            mintSYSDATE_Time = CInt(strNow.Substring(8))
            Return True
        End Function

        ''' <summary>The text of the first message from intFrom to intTo into mstrMsg_1.</summary>
        Public Function FncGET_MSG(ByVal intFrom As Integer, ByVal intTo As Integer) As Boolean
            mstrMsg_1 = ""
            Try
                Dim tbl As DataTable = fncSQL_Table(mcnnMate, "SELECT MSG FROM MSGMF WHERE CD BETWEEN :P0 AND :P1 ORDER BY CD", intFrom, intTo)
                If tbl.Rows.Count = 0 Then Return False
                mstrMsg_1 = CStr(tbl.Rows(0)("MSG"))
                Return True
            Catch ex As Exception
                psbログ出力ERR("FncGET_MSG", "", ex)
                Return False
            End Try
        End Function

        ''' <summary>Appends a dated line to LOG\ERR_yyyyMMdd.log (under XmlLOG_PATH when set).</summary>
        Public Sub psbログ出力ERR(ByVal strPGM As String, ByVal strSQL As String, ByVal ex As Exception)
            Dim strDir As String = Xml初期設定.XmlLOG_PATH
            If String.IsNullOrEmpty(strDir) Then strDir = Path.Combine(mstrPATH, "LOG")
            Directory.CreateDirectory(strDir)
            Dim strLine As String = Now.ToString("yyyy/MM/dd HH:mm:ss") & "," & strPGM & "," & strSQL & "," &
                If(ex Is Nothing, "", ex.Message.Replace(vbCrLf, " ").Replace(vbLf, " ")) & vbCrLf
            File.AppendAllText(Path.Combine(strDir, "ERR_" & Now.ToString("yyyyMMdd") & ".log"), strLine, Shift_JIS)
        End Sub

        ''' <summary>Asks for the output file with a save dialog.</summary>
        Public Function pfcCSV_Write_Main() As Boolean
            Try
                Using dlg As New SaveFileDialog With {.Title = mstrCSV_Write_Title, .InitialDirectory = mstrCSV_Write_Path,
                                                      .FileName = mstrCSV_Write_Name, .Filter = mstrCSV_Write_Filter}
                    If dlg.ShowDialog() <> DialogResult.OK Then
                        mintCSV_Write_Status = 1
                        Return False
                    End If
                    mstrCSV_Write_File_Name = dlg.FileName
                End Using
                If Not mstrCSV_Write_File_Name.EndsWith(mstrCSV_Write_Filter_Chk, StringComparison.OrdinalIgnoreCase) Then
                    mstrCSV_Write_File_Name &= mstrCSV_Write_Filter_Chk
                End If
                mstrCSV_Write_Path = Path.GetDirectoryName(mstrCSV_Write_File_Name)
                mintCSV_Write_Status = 0
                Return True
            Catch ex As Exception
                psbログ出力ERR("pfcCSV_Write_Main", "", ex)
                mintCSV_Write_Status = 2
                Return False
            End Try
        End Function

        ''' <summary>Writes (blnAppend False) or appends strText to the chosen file as one line.</summary>
        Public Function pfcCSV_Write_Item(ByVal strPGM As String, ByVal blnAppend As Boolean, ByVal strText As String) As Boolean
            Try
                Using sw As New StreamWriter(mstrCSV_Write_File_Name, blnAppend, Shift_JIS)
                    sw.Write(strText)
                    If Not strText.EndsWith(vbLf) Then sw.Write(vbCrLf)
                End Using
                Return True
            Catch ex As Exception
                psbログ出力ERR(strPGM, mstrCSV_Write_File_Name, ex)
                Return False
            End Try
        End Function
    End Class

    ''' <summary>Queries of the stand-ins: values are passed as :P0, :P1, …</summary>
    Friend Module modCommSQL
        Friend Function fncSQL_Table(ByVal cnn As OracleConnection, ByVal strSQL As String, ByVal ParamArray objPrm() As Object) As DataTable
            Dim cmd As New OracleCommand With {.CommandText = strSQL, .Connection = cnn}
            For k As Integer = 0 To UBound(objPrm)
                cmd.Parameters.Add(New OracleParameter("P" & k, objPrm(k)))
            Next
            Dim tbl As New DataTable
            Using rdr = cmd.ExecuteReader()
                tbl.Load(rdr)
            End Using
            Return tbl
        End Function

        ''' <summary>Adds the rows of tblSrc to tblDst, each value converted to the type of its column.</summary>
        Friend Sub subTable_Fill(ByVal tblSrc As DataTable, ByVal tblDst As DataTable)
            For Each rowSrc As DataRow In tblSrc.Rows
                Dim rowDst As DataRow = tblDst.NewRow()
                For Each col As DataColumn In tblDst.Columns
                    If tblSrc.Columns.Contains(col.ColumnName) AndAlso Not IsDBNull(rowSrc(col.ColumnName)) Then
                        rowDst(col) = Convert.ChangeType(rowSrc(col.ColumnName), col.DataType)
                    End If
                Next
                tblDst.Rows.Add(rowDst)
            Next
        End Sub
    End Module

End Namespace
