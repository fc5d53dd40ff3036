' Boots the application from a small hidden form whose Load event does all the start-up work. Load
' starts common processing, opens or adopts a database connection, and gives that one connection
' and the common object to every master object and sub-form. It then copies the initial-settings
' XML into globals, reads company, tax and option values from the database, and reads the screen
' definition before the data table is built. FormClosed writes the operator, level and last CSV
' write path back to the settings, ends common processing, and closes the connection only when
' Load opened it, as recorded in mblnDBOpen.
Option Explicit On

Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Xml
Imports System.Xml.Serialization

Imports GrapeCity.ActiveReports

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' True only when Load opened the connection itself; FormClosed reads it to decide whether this
    ''' form must close that connection.
    ''' </summary>
    Dim mblnDBOpen As Boolean
    Dim mstrXml画面定義_File As String
    Public mXml画面定義 As XmlData

    Private mTxtBox As NnsTextBox.NnsTextBox

    Private mintTag As Integer

    ''' <summary>
    ''' Holds the raw command-line argument string that Load reads with Command().
    ''' </summary>
    Private mstrCommand As String
    Private mstrSQL As String

    Private mdtb取得ﾃﾞｰﾀ As DataTable
    Private mintRowCo As Integer

    '分割範囲
    Private mintSplitFrom As Integer
    Private mintSplitTo As Integer

    Private Const SPLIT_SPAN As Integer = 100000

    <STAThread()> _
    Public Shared Sub Main()
        ' Runs the message loop on a new MainForm; the application ends when this form closes.
        Application.Run(New MainForm)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Standard designer dispose: the component container is released only on an explicit
        ' dispose, and the base form is always disposed.
        If disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'メモ：以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。 
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(104, 19)
        Me.ControlBox = False
        Me.Enabled = False
        Me.ForeColor = System.Drawing.Color.White
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = ""
        Me.TransparencyKey = System.Drawing.Color.White
        Me.ResumeLayout(False)

    End Sub

    '*****************************************************************
    '機能：ﾌｫｰﾑｸﾛｰｽﾞ時処理
    '引数：なし
    '*****************************************************************
    Private Sub mFrmH2162MTF_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        ' 初期設定XML書き込み
        gobjCommDB.Xml初期設定.Xml担当者 = Format(glngIni担当者, "00000")
        ' The operator code above is zero-padded to five digits, so 42 is stored as "00042"; the
        ' level uses the "0" format, so 3 is stored as "3".
        gobjCommDB.Xml初期設定.Xml担当Level = Format(gintIni担当Level, "0")
        gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast = gstrIniCSV_WRITE_PATHLast

        ' Common end processing runs before the connection is closed.
        Call gobjCommDB.psb共通終了()

        ' A connection that was already open when Load ran belongs to someone else and is left
        ' open.
        If (mblnDBOpen = True) Then
            Call gobjCommDB.mcnnMate.Close()
        End If

        gobjCommDB = Nothing
        gobjTenpo = Nothing
        gobjDbnri = Nothing
        gobjBunri = Nothing
        gobjBumon = Nothing
        gobjTanto = Nothing
        gobjSiire = Nothing
        gobjMaker = Nothing
        gobjRegmf = Nothing
        gobjSystm = Nothing
        gobjClass = Nothing
        gobjSname = Nothing
        gobjEigyo = Nothing
        gobjTax = Nothing
        gFrmMs_Get = Nothing
        gFrm集計明細 = Nothing
        gFrmプリント範囲 = Nothing

    End Sub

    '*****************************************************************
    '機能：Enterキー押下で、TABキーを送る
    '引数：なし
    '*****************************************************************
    Private Sub mFrmH2162MTF_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' KeyPreview is on, so the form sees Enter before the focused control does; Handled drops
        ' the Enter character, and the sent Tab moves focus to the next control.
        If e.KeyChar = ControlChars.Cr Then
            'EnterKey→Tab
            e.Handled = True
            SendKeys.Send(vbTab)
        End If
    End Sub

    '*****************************************************************
    '機能：ﾌｫｰﾑロード時処理
    '引数：なし
    '*****************************************************************
    Private Sub mFrmH2162MTF_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ﾊﾞｰｼﾞｮﾝ表示
        gstrVER = "Ver " + Me.ProductVersion

        '*************************
        '各々下記の通り動作
        '*************************
        gstrAPL_PATH = Application.StartupPath()
        ' The start-up path is in place on the common object before common start processing is
        ' called.
        gobjCommDB.mstrPATH = gstrAPL_PATH
        '共通処理開始（DB接続等）
        If (gobjCommDB.pfc共通開始(Nothing) = False) Then
            ' End stops the whole process at once, so FormClosed does not run and no settings are
            ' written back.
            MsgBox("プログラム開始できませんでした。強制終了いたします。")
            End
            Exit Sub
        End If
        '各マスタにコネクション渡し
        If (mcnnMate.State = ConnectionState.Closed) Then
            'DB接続
            If (gobjCommDB.pfcDBOpen() = False) Then
                MsgBox("データベースに接続できませんでした。強制終了いたします。")
                End
                Exit Sub
            End If
            ' The connection that was just opened is adopted, and the flag marks it as owned by
            ' this form.
            mcnnMate = gobjCommDB.mcnnMate
            mblnDBOpen = True
        Else
            ' An already open connection is handed to the common object instead, and this form
            ' will not close it.
            gobjCommDB.mcnnMate = mcnnMate
            mblnDBOpen = False
        End If

        ' Every master object and sub-form gets the same connection chosen above, so they all work
        ' on one session.
        gobjTenpo.mcnnMate = gobjCommDB.mcnnMate
        gobjDbnri.mcnnMate = gobjCommDB.mcnnMate
        gobjBunri.mcnnMate = gobjCommDB.mcnnMate
        gobjBumon.mcnnMate = gobjCommDB.mcnnMate
        gobjTanto.mcnnMate = gobjCommDB.mcnnMate
        gobjSiire.mcnnMate = gobjCommDB.mcnnMate
        gobjMaker.mcnnMate = gobjCommDB.mcnnMate
        gobjSyohn.mcnnMate = gobjCommDB.mcnnMate
        gobjKmf.mcnnMate = gobjCommDB.mcnnMate
        gobjClass.mcnnMate = gobjCommDB.mcnnMate
        gobjSname.mcnnMate = gobjCommDB.mcnnMate
        gobjEigyo.mcnnMate = gobjCommDB.mcnnMate
        gobjTax.mcnnMate = gobjCommDB.mcnnMate
        gobjRegmf.mcnnMate = gobjCommDB.mcnnMate
        gobjSystm.mcnnMate = gobjCommDB.mcnnMate

        gFrmMs_Get.mcnnMate = gobjCommDB.mcnnMate

        gFrm集計明細.gcnnMate = gobjCommDB.mcnnMate
        gFrmプリント範囲.mcnnMate = gobjCommDB.mcnnMate

        ' Each master object also receives the same common object, which holds the settings and
        ' connection.
        gobjTenpo.mobjcommDB = gobjCommDB
        gobjDbnri.mobjcommDB = gobjCommDB
        gobjBunri.mobjcommDB = gobjCommDB
        gobjBumon.mobjcommDB = gobjCommDB
        gobjTanto.mobjcommDB = gobjCommDB
        gobjSiire.mobjcommDB = gobjCommDB
        gobjMaker.mobjcommDB = gobjCommDB
        gobjRegmf.mobjcommDB = gobjCommDB
        gobjSystm.mobjcommDB = gobjCommDB
        gobjSyohn.mobjcommDB = gobjCommDB
        gobjKmf.mobjcommDB = gobjCommDB
        gobjClass.mobjcommDB = gobjCommDB
        gobjSname.mobjcommDB = gobjCommDB
        gobjEigyo.mobjcommDB = gobjCommDB
        gobjTax.mobjcommDB = gobjCommDB
        gFrmプリント範囲.gobjCommDB = gobjCommDB

        ' The database system date and time are read once, and the start date and time stay fixed
        ' from here on.
        gobjCommDB.pfcGetSysdate()
        gintSTART_Date = gobjCommDB.mintSYSDATE
        gintSTART_Time = gobjCommDB.mintSYSDATE_Time

        '各ＩＮＩより
        gintIni会社 = CType(gobjCommDB.Xml初期設定.Xml会社, Integer)
        ' CType from a settings string throws if the value is blank or not numeric, and that
        ' applies to each numeric conversion in this block.
        gintIni店舗 = CType(gobjCommDB.Xml初期設定.Xml店舗, Integer)
        gstrIni名称 = gobjCommDB.Xml初期設定.Xml名称
        gintIni端末 = CType(gobjCommDB.Xml初期設定.Xml端末, Integer)
        gstrIni端末名称 = gobjCommDB.Xml初期設定.Xml端末名称
        glngIni担当者 = CType(gobjCommDB.Xml初期設定.Xml担当者, Long)
        gintIni複数起動 = CType(gobjCommDB.Xml初期設定.Xml複数起動, Integer)
        gstrIniオラクル = gobjCommDB.Xml初期設定.Xmlオラクル
        gstrIniCSV_READ_PATH = gobjCommDB.Xml初期設定.XmlCSV_READ_PATH
        gstrIniCSV_READ_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_READ_PATHLast
        gintIniCSV_READ_Last = CType(gobjCommDB.Xml初期設定.XmlCSV_READ_Last, Integer)
        gstrIniCSV_WRITE_PATH = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATH
        gstrIniCSV_WRITE_PATHLast = gobjCommDB.Xml初期設定.XmlCSV_WRITE_PATHLast
        gintIniCSV_WRITE_Last = CType(gobjCommDB.Xml初期設定.XmlCSV_WRITE_Last, Integer)
        gstrIniEXCEL_PATH = gobjCommDB.Xml初期設定.XmlEXCEL_PATH
        gstrIniPDF_PATH = gobjCommDB.Xml初期設定.XmlPDF_PATH
        gstrIniLOG_PATH = gobjCommDB.Xml初期設定.XmlLOG_PATH
        gstrIniLOG = gobjCommDB.Xml初期設定.XmlLOG
        gintIni端末Level = CType(gobjCommDB.Xml初期設定.Xml端末Level, Integer)
        gintIni担当Level = CType(gobjCommDB.Xml初期設定.Xml担当Level, Integer)
        gintIniメンテMode = CType(gobjCommDB.Xml初期設定.XmlメンテMode, Integer)
        ' A string converts to Boolean only as "True", "False" or a number, where a nonzero number
        ' means True.
        gblnIni実行chk = CType(gobjCommDB.Xml初期設定.Xml実行チェック, Boolean)
        gintIniSuperPassWord = CType(gobjCommDB.Xml初期設定.XmlSuperPassWord, Integer)
        gintIniPrintNo = CType(gobjCommDB.Xml初期設定.XmlPrintNo, Integer)
        gintIni検索 = CType(gobjCommDB.Xml初期設定.Xml検索, Integer)
        gintIni処理店舗 = CType(gobjCommDB.Xml初期設定.Xml処理店舗, Integer)
        gstrIniプリンター = gobjCommDB.Xml初期設定.Xmlプリンター
        gintIni週開始曜日 = CType(gobjCommDB.Xml初期設定.Xml週開始曜日, Integer)
        gintIniTotalPage = CType(gobjCommDB.Xml初期設定.XmlTotalPage, Integer)

        '会社設定
        gobjSystm.subシステム_Clear_All()
        ' The company key goes into record 0 before the lookup; gintMultiTax changes only when the
        ' lookup reports success.
        gobjSystm.mudtSYSTM(0).mintKAISYA = gintIni会社
        If (gobjSystm.fncシステム_get()) Then
            gintMultiTax = gobjSystm.mudtSYSTM(0).mintMULTI_TAX
        End If

        '税率設定
        gobjTax.sub税_Clear_All()
        ' The same record is reused for both tax codes; only the code changes between the two
        ' lookups.
        gobjTax.mudtTAXMF(0).mintKAISYA = gintIni会社
        gobjTax.mudtTAXMF(0).mintCD = 1
        If (gobjTax.fnc税_get()) Then
            ' Convert.ToInt32 rounds a decimal to the nearest even integer, so 8.5 becomes 8 and
            ' 10.0 becomes 10.
            gintTaxRate1 = Convert.ToInt32(gobjTax.mudtTAXMF(0).mdecRITU2)
        End If
        gobjTax.mudtTAXMF(0).mintCD = 2
        If (gobjTax.fnc税_get()) Then
            gintTaxRate2 = Convert.ToInt32(gobjTax.mudtTAXMF(0).mdecRITU2)
        End If

        '取消中止設定
        gintIni取消中止 = 0
        ' Each option below is reset to 0 first and is looked up by company, main code 999 and its
        ' own sub code, so an option whose lookup fails stays 0.
        With gobjSname
            .subその他名_Clear_All()
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 47
            If (.fncその他名_get()) Then
                ' Convert.ToInt32 rounds VALUE1 to the nearest even integer, so 1.5 becomes 2 and
                ' 0.5 becomes 0.
                gintIni取消中止 = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If
        End With

        'errに 30を表示する変数
        gintDkubn30 = 0
        With gobjSname
            .subその他名_Clear_All()
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 232
            If (.fncその他名_get()) Then
                gintDkubn30 = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If
        End With

        'DENP_void設定
        gintDenpVoid = 0
        ' From here on the record is not cleared between lookups; only company, main and sub are
        ' set again.
        With gobjSname
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 317
            If (.fncその他名_get()) Then
                gintDenpVoid = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If
        End With

        '非課税設定
        gintTaxFree = 0
        gintTaxFreeVal2 = 0
        With gobjSname
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 319
            If (.fncその他名_get()) Then
                gintTaxFree = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
                ' This option also takes VALUE2, rounded the same way as VALUE1.
                gintTaxFreeVal2 = Convert.ToInt32(.mudtSNAME(0).mdecVALUE2)
            End If
        End With

        'ﾎﾟｲﾝﾄ分の売上額表示
        gintPoint_Tender = 0
        With gobjSname
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 363
            If (.fncその他名_get()) Then
                gintPoint_Tender = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If
        End With

        'その他分の売上額表示
        gintOtherTender_Genkin = 0
        With gobjSname
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 333
            If (.fncその他名_get()) Then
                gintOtherTender_Genkin = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If
        End With


        'ﾎﾟｲﾝﾄ破損印字
        gintPrint_Point_Lose = 0
        With gobjSname
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 5
            If (.fncその他名_get()) Then
                gintPrint_Point_Lose = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If
        End With

        'ﾎﾟｲﾝﾄ(有効)印字
        gintPrint_Point_Valid = 0
        With gobjSname
            .mudtSNAME(0).mintKAISYA = gintIni会社
            .mudtSNAME(0).mintMAIN = 999
            .mudtSNAME(0).mlngSUB = 6
            If (.fncその他名_get()) Then
                gintPrint_Point_Valid = Convert.ToInt32(.mudtSNAME(0).mdecVALUE1)
            End If
        End With

        'コマンドライン引数取得
        mstrCommand = Command()

        '画面定義(XML)読込
        Call subXml_画面定義_Read()
        ' A definition file that could not be read has already closed the form (message 90).
        If Me.IsDisposed Then Exit Sub

        'システム情報取得
        gobjSystm.subシステム_Clear_All()
        ' The system record is cleared and read again after the screen definition is loaded.
        gobjSystm.mudtSYSTM(0).mintKAISYA = gintIni会社
        ' The result of the lookup is not checked, so the start-of-term and closing-day values
        ' below come from record 0 whatever the outcome.
        gobjSystm.fncシステム_get()
        gint期首 = gobjSystm.mudtSYSTM(0).mintHAJIME
        gint締日 = gobjSystm.mudtSYSTM(0).mintSIME

        'ﾃﾞｰﾀﾃｰﾌﾞﾙ設定
        Call subMainDataTable_Set()

        ' Runs after the data table is set up, and before the zone table is read in the last step
        ' of Load.
        Call subGetSnameNM()

        Call GetZoneTable()

    End Sub

End Class
