Imports System.Data.OracleClient
Imports System.IO
Imports System.Xml.Serialization
Imports ShareLibrary.CommonLibrary

Partial Public Module modSK0301

    ''' <summary>設定ファイル (gstrAPL_PATH の下)</summary>
    Public Const C_FILE_INI As String = "\INI\SK0301.xml"

    ''' <summary>開始処理: 設定を読み、DBに接続し、グローバルのオブジェクトを作る。</summary>
    Public Function fncStartMain() As Boolean
        ' Starts the order and purchase entry program: fncStartMain reads the XML settings beside
        ' the program into gobjCommDB, copies them into the module's globals, opens the shared
        ' Oracle connection and creates the dialogs. fncInitDB must follow, since it reads the
        ' company's rounding, tax rate and lock date over that connection. subShowCalendar and
        ' subGetKOSU are separate helpers for the screens.
        Dim strDB As String

        ' Set first: C_FILE_INI starts with a backslash and is appended straight to this folder,
        ' and a relative DB path is resolved against it.
        gstrAPL_PATH = Path.GetDirectoryName(GetType(modSK0301).Assembly.Location)

        Try
            '設定ファイル
            Dim cXml As New XmlSerializer(GetType(XmlIni))
            Using sr As New StreamReader(gstrAPL_PATH & C_FILE_INI, Text.Encoding.Default)
                gobjCommDB.Xml初期設定 = CType(cXml.Deserialize(sr), XmlIni)
            End Using

            With gobjCommDB.Xml初期設定
                gintIni会社 = fncCheck_CInt(.Xml会社)
                gintIni店舗 = fncCheck_CInt(.Xml店舗)
                gintIni端末 = fncCheck_CInt(.Xml端末)
                gstrName = .Xml名称
                glngIni担当者 = fncCheck_CLng(.Xml担当者)
                gintIni担当Level = fncCheck_CInt(.Xml担当Level)
                gstrIniCSV_WRITE_PATHLast = .XmlCSV_WRITE_PATHLast
                gintIni処理店舗 = fncCheck_CInt(.Xml処理店舗)
                gintIni伝票変更Pass = fncCheck_CInt(.Xml伝票変更Pass)
                gintIni伝票削除Pass = fncCheck_CInt(.Xml伝票削除Pass)
                gintIniSuperPassWord = fncCheck_CInt(.XmlSuperPassWord)
                gintIni合計検証 = fncCheck_CInt(.Xml合計検証)
                gblnIni実行chk = (fncCheck_CInt(.Xml実行chk) <> 0)
                gintIni発仕分配 = fncCheck_CInt(.Xml発仕分配)
                strDB = .XmlDB
            End With

            'DB接続 (相対パスはプログラムのフォルダーの下)
            If gobjCommDB.mcnnMate.State <> ConnectionState.Open Then
                ' A relative name such as "mate" becomes this folder & "\mate"; an already open
                ' connection is kept as it is.
                If Not Path.IsPathRooted(strDB) Then strDB = gstrAPL_PATH & "\" & strDB
                gobjCommDB.mcnnMate.ConnectionString = "Data Source=" & strDB
                gobjCommDB.mcnnMate.Open()
            End If

        Catch ex As Exception
            ' Any failure returns False before the dialogs below are created, so they stay
            ' Nothing.
            MessageBox.Show("開始処理に失敗しました。プログラムを終了します。" & vbCrLf & ex.Message, "確認", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return False
        End Try

        'ダイアログ
        gobjPassWord = New FrmPassWard.frmPassW
        gFrmMs_Get = New FrmMs_Get
        mobjDENP_Get = New FrmDENP_Get

        Return True
    End Function

    ''' <summary>会社の値をDBから読む。正常は ""、異常はエラー文言。</summary>
    Public Function fncInitDB() As String
        Try
            ' A NULL in any of the three columns makes a conversion throw, which the Catch returns
            ' as a message.
            Dim cmd As New OracleCommand("SELECT HASU, TAXRITU, LOCKDATE FROM KAISYA WHERE KAISYA = :KAISYA", gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue(":KAISYA", gintIni会社)
            Using rdr As OracleDataReader = cmd.ExecuteReader()
                If Not rdr.Read() Then
                    Return "会社 " & gintIni会社.ToString & " が会社マスターに登録されていません。"
                End If
                gint端数処理 = CInt(rdr("HASU"))
                gdec消費税率 = CDec(rdr("TAXRITU"))
                gintLockDate = CInt(rdr("LOCKDATE"))
            End Using
        Catch ex As Exception
            Return "会社情報の取得に失敗しました。" & vbCrLf & ex.Message
        End Try
        Return ""
    End Function

    ''' <summary>カレンダー (既定のインスタンス mFrmMCalender) で日付を選び、yyyy/MM/dd で入れる</summary>
    Public Sub subShowCalendar(ByVal objCtrl As Object)
        ' objCtrl is late bound; a non-empty fcCheckDate result must be in yyyy/MM/dd for
        ' ParseExact below.
        Dim strDate As String = fcCheckDate(objCtrl.Text)

        With mFrmMCalender
            If strDate = "" Then
                .mclMCalender1.SetDate(Today)
            Else
                .mclMCalender1.SetDate(Date.ParseExact(strDate, "yyyy/MM/dd", Globalization.CultureInfo.InvariantCulture))
            End If
            ' Reset each time because the calendar form is a shared instance; the text changes
            ' only when the flag is True after the dialog closes.
            .mblnOutFlag = False
            .ShowDialog()
            If .mblnOutFlag Then
                objCtrl.Text = Format(.mdtmOutDate, "yyyy/MM/dd")
            End If
        End With
    End Sub

    ''' <summary>カラー・サイズ行の発注数と仕入数の合計 (Nothing は 0)</summary>
    Public Sub subGetKOSU(ByVal lstMrsSub As List(Of MrsSub), ByRef decKOSU As Decimal, ByRef decInSIIRE As Decimal)
        ' Rows with KOSU 3 and 5 and InSIIRE 2 and 0 give 8 and 2; a Nothing list gives 0 and 0.
        decKOSU = 0
        decInSIIRE = 0
        If lstMrsSub Is Nothing Then Exit Sub

        For Each udtSub As MrsSub In lstMrsSub
            decKOSU += udtSub.decKOSU
            decInSIIRE += udtSub.decInSIIRE
        Next
    End Sub

End Module
