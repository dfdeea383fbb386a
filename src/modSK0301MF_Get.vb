Imports System.Data.OracleClient

''' <summary>マスターの一覧取得と名称検索</summary>
Public Module modSK0301MF_Get

    ''' <summary>(CD, NM) の表からコードの名称。無ければ "未登録"</summary>
    Public Function fncGetNM_MyTable(ByVal dtb As DataTable, ByVal objCD As Object) As String
        ' Loads the company's master lists and looks up single names over the shared connection.
        ' Each subMF_Index_Get_ loader fetches CD and NM in code order into its global table and
        ' lists the same rows in a combo, so a combo index equals the table's row index;
        ' fncGetNM_MyTable later searches those tables. The single-name lookups go through
        ' fncGetString and return "" when nothing is found, while the table search returns "未登録".
        Dim lngCD As Long = fncCheck_CLng(CStr(objCD))

        '一覧の読込前 (画面表示の初期化) は未登録
        If dtb Is Nothing Then Return "未登録"
        ' A linear scan where the first row with the code wins; a NULL CD makes CLng throw.
        For Each DR As DataRow In dtb.Rows
            If CLng(DR("CD")) = lngCD Then Return DR("NM").ToString
        Next
        Return "未登録"
    End Function

    Public Sub subMF_Index_Get_Tenpo(ByVal cbo As ComboBox)
        gdtbTENPO = fncGetCD_NM("TENPO")
        subSetCombo(gdtbTENPO, cbo)
    End Sub

    Public Sub subMF_Index_Get_Siire(ByVal cbo As ComboBox)
        gdtbSIIRE = fncGetCD_NM("SIIRE")
        subSetCombo(gdtbSIIRE, cbo)
    End Sub

    Public Sub subMF_Index_Get_Tanto(ByVal cbo As ComboBox)
        gdtbTANTO = fncGetCD_NM("TANTO")
        subSetCombo(gdtbTANTO, cbo)
    End Sub

    Public Sub subMF_Index_Get_Bumon(ByVal cbo As ComboBox)
        gdtbBUMON = fncGetCD_NM("BUMON")
        subSetCombo(gdtbBUMON, cbo)
    End Sub

    Public Sub subMF_Index_Get_Label(ByVal cbo As ComboBox)
        gdtbLABEL = fncGetCD_NM("LABEL")
        subSetCombo(gdtbLABEL, cbo)
    End Sub

    Public Sub subMF_Index_Get_事業部(ByVal cbo As ComboBox)
        gdtb事業部 = fncGetCD_NM("JIGYOBU")
        subSetCombo(gdtb事業部, cbo)
    End Sub

    ''' <summary>その他名称 (種類 intKUBN: 3 季節, 8 カラー, 部門のサイズ区分)</summary>
    Public Sub subMF_Index_Get_その他名(ByRef dtb As DataTable, ByVal intKUBN As Integer, ByVal cbo As ComboBox)
        Dim cmd As New OracleCommand("SELECT CD, NM FROM SONOTA WHERE KAISYA = :KAISYA AND KUBN = :KUBN ORDER BY CD", gobjCommDB.mcnnMate)
        cmd.Parameters.AddWithValue(":KAISYA", gintIni会社)
        cmd.Parameters.AddWithValue(":KUBN", intKUBN)
        Dim adp As New OracleDataAdapter(cmd)
        ' The ByRef table is replaced, not refilled, so the caller's variable such as gdtbCOLOR
        ' ends up pointing to the new rows.
        dtb = New DataTable
        adp.Fill(dtb)
        subSetCombo(dtb, cbo)
    End Sub

    ''' <summary>品番区分の名称 (無ければ "")</summary>
    Public Function fncGet品番区分名称(ByVal intHINKUBN1 As Integer, ByVal intHINKUBN2 As Integer) As String
        Dim cmd As New OracleCommand("SELECT NM FROM HINKUBN WHERE KAISYA = :KAISYA AND KUBN1 = :KUBN1 AND KUBN2 = :KUBN2", gobjCommDB.mcnnMate)
        cmd.Parameters.AddWithValue(":KAISYA", gintIni会社)
        cmd.Parameters.AddWithValue(":KUBN1", intHINKUBN1)
        cmd.Parameters.AddWithValue(":KUBN2", intHINKUBN2)
        Return fncGetString(cmd)
    End Function

    ''' <summary>タグ用の部門名 (無ければ "")。規格コード1の名称表は無いので部門名だけ</summary>
    Public Function fncGetBumonNMForTag(ByVal intBUMON As Integer, ByVal intKIKAKCD1 As Integer) As String
        Dim cmd As New OracleCommand("SELECT NM FROM BUMON WHERE KAISYA = :KAISYA AND CD = :CD", gobjCommDB.mcnnMate)
        cmd.Parameters.AddWithValue(":KAISYA", gintIni会社)
        cmd.Parameters.AddWithValue(":CD", intBUMON)
        Return fncGetString(cmd)
    End Function

    ''' <summary>部門のサイズ区分でのサイズ名 (無ければ "")</summary>
    Public Function fncGetSIZE_NM(ByVal intMode As Integer, ByVal intSIZENO As Integer, ByVal intBUMON As Integer) As String
        ' The department's SIZEKUBN names the SONOTA kind holding its sizes: a department whose
        ' SIZEKUBN is 5, with SIZENO 2, gives the NM of SONOTA KUBN 5, CD 2.
        Dim cmd As New OracleCommand("SELECT S.NM FROM BUMON B, SONOTA S" & _
                                     " WHERE B.KAISYA = :KAISYA AND B.CD = :BUMON" & _
                                     " AND S.KAISYA = B.KAISYA AND S.KUBN = B.SIZEKUBN AND S.CD = :SIZENO", gobjCommDB.mcnnMate)
        cmd.Parameters.AddWithValue(":KAISYA", gintIni会社)
        cmd.Parameters.AddWithValue(":BUMON", intBUMON)
        cmd.Parameters.AddWithValue(":SIZENO", intSIZENO)
        Return fncGetString(cmd)
    End Function

    ''' <summary>会社のマスター strTable の (CD, NM) をコード順に</summary>
    Private Function fncGetCD_NM(ByVal strTable As String) As DataTable
        Dim dtb As New DataTable
        ' A table name cannot be a bind parameter, so it is joined into the SQL text; the loaders
        ' above pass fixed names.
        Dim cmd As New OracleCommand("SELECT CD, NM FROM " & strTable & " WHERE KAISYA = :KAISYA ORDER BY CD", gobjCommDB.mcnnMate)
        cmd.Parameters.AddWithValue(":KAISYA", gintIni会社)
        Dim adp As New OracleDataAdapter(cmd)
        adp.Fill(dtb)
        Return dtb
    End Function

    ''' <summary>コンボに表と同じ順で "CD : NM" (コードは4桁右寄せ)</summary>
    Private Sub subSetCombo(ByVal dtb As DataTable, ByVal cbo As ComboBox)
        ' A Nothing combo still leaves the table loaded by the caller. Items are cleared first so
        ' a reload does not duplicate them; CD 7 with NM X shows as "   7 : X", and a code longer
        ' than four digits is not cut.
        If cbo Is Nothing Then Exit Sub
        cbo.Items.Clear()
        For Each DR As DataRow In dtb.Rows
            cbo.Items.Add(DR("CD").ToString.PadLeft(4) & " : " & DR("NM").ToString)
        Next
    End Sub

    Private Function fncGetString(ByVal cmd As OracleCommand) As String
        Dim objNM As Object = cmd.ExecuteScalar()
        ' ExecuteScalar gives Nothing when no row matches and DBNull for a NULL name; both become
        ' "". With several rows only the first is used.
        If objNM Is Nothing OrElse IsDBNull(objNM) Then Return ""
        Return objNM.ToString
    End Function

End Module
