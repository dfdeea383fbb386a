Imports System.Data.OracleClient

Namespace Global.ShareLibrary.CommonLibrary

    ''' <summary>伝票検索 (33: 発注伝票, 37: 仕入伝票)</summary>
    Public Class FrmDENP_Get
        Inherits frm一覧検索
        ''' <summary>
        ''' The search runs on this connection, and the caller assigns it before showing the form.
        ''' </summary>
        Public mcnnMate As OracleConnection
        Public gintInMode As Integer
        Public gintInDenpNo As Integer
        Public gintInIKaisya As Integer
        Public gintIn区分 As Integer
        Public gintIn処理日付 As Integer
        Public gintIn伝票日付 As Integer
        Public gintIn店舗 As Integer
        Public glngIn担当者 As Long
        Public gintIn伝票番号 As Integer
        Public gintIn仕入先 As Integer
        ''' <summary>
        ''' True only after a row was chosen in subSelect. The gintOut fields mean something only
        ''' while this is True.
        ''' </summary>
        Public gblnOutFlag As Boolean
        Public gintOut店舗 As Integer
        Public gintOut仕入先 As Integer
        Public gintOut伝票番号 As Integer
        Public gintOut処理日付 As Integer
        Public gintOut伝票日付 As Integer
        Public gintOut区分 As Integer
        Public gintOut連番 As Integer

        Sub New()
            MyBase.New("伝票検索", New Size(640, 378), "↑↓キーで選択し Enterキーを押すか　ダブルクリックで選択確定します")

            With dgv一覧
                .Columns.Add("S_DATE", "処理日付")
                .Columns.Add("DDATE", "伝票日付")
                .Columns.Add("DENP", "伝票番号")
                .Columns.Add("TENPO", "店舗")
                .Columns.Add("SIIRE", "仕入先")
                .Columns("S_DATE").Width = 100
                .Columns("DDATE").Width = 100
                .Columns("DENP").Width = 90
                .Columns("DENP").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("TENPO").Width = 160
                .Columns("SIIRE").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
        End Sub

        ''' <summary>表示のたびに結果を初期化し、伝票の一覧を作る (新しい順)</summary>
        Private Sub FrmDENP_Get_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
            Dim strSQL As String
            Dim dtb As New DataTable

            ' The outputs are reset on every Shown, so a reused instance never hands back an
            ' earlier selection when the user closes without choosing.
            gblnOutFlag = False
            gintOut店舗 = 0
            gintOut仕入先 = 0
            gintOut伝票番号 = 0
            gintOut処理日付 = 0
            gintOut伝票日付 = 0
            gintOut区分 = 0
            gintOut連番 = 0

            ' A gintInDenpNo of 33 reads order slips from HACYU, and any other value reads
            ' purchase slips from SITZH.
            If gintInDenpNo = 33 Then
                '発注伝票: 未完了の明細がある伝票を1行ずつ
                Me.Text = "発注伝票検索"
                dgv一覧.Columns("S_DATE").HeaderText = "発注日"
                dgv一覧.Columns("DDATE").Visible = False
                ' DISTINCT collapses the detail rows of one order slip into a single line. DDATE
                ' repeats S_DATE and SEQ is fixed at 0, so both queries return the same columns
                ' for the loop below.
                strSQL = "SELECT DISTINCT H.S_DATE AS S_DATE, H.TENPO AS TENPO, H.KUBN AS KUBN, H.SIIRE AS SIIRE," &
                         " H.DENP AS DENP, H.S_DATE AS DDATE, 0 AS SEQ, J.NM AS TENPO_NM, S.NM AS SIIRE_NM FROM HACYU H"
            Else
                '仕入伝票
                Me.Text = "仕入伝票検索"
                dgv一覧.Columns("S_DATE").HeaderText = "処理日付"
                dgv一覧.Columns("DDATE").Visible = True
                strSQL = "SELECT H.S_DATE AS S_DATE, H.TENPO AS TENPO, H.KUBN AS KUBN, H.SIIRE AS SIIRE," &
                         " H.DENP AS DENP, H.DDATE AS DDATE, H.SEQ AS SEQ, J.NM AS TENPO_NM, S.NM AS SIIRE_NM FROM SITZH H"
            End If
            ' LEFT JOIN keeps slips whose store or supplier has no master row, and the missing
            ' name then shows as empty after the code.
            strSQL &= " LEFT JOIN JIGYOBU J ON J.KAISYA = H.KAISYA AND J.CD = H.TENPO" &
                      " LEFT JOIN SIIRE S ON S.KAISYA = H.KAISYA AND S.CD = H.SIIRE" &
                      " WHERE H.KAISYA = :KAISYA AND H.KUBN = :KUBN"
            If gintInDenpNo = 33 Then strSQL &= " AND H.SIENDDATE = 0"
            ' Store and supplier are filtered only when they are non-zero, so 0 means all.
            If gintIn店舗 <> 0 Then strSQL &= " AND H.TENPO = :TENPO"
            If gintIn仕入先 <> 0 Then strSQL &= " AND H.SIIRE = :SIIRE"
            ' SEQ varies only for purchase rows; for order slips it is always 0.
            strSQL &= " ORDER BY S_DATE DESC, DENP DESC, SEQ DESC"

            ' Each optional parameter is added under the same condition as its placeholder, so
            ' every placeholder in the SQL gets exactly one value.
            Using cmd As New OracleCommand(strSQL, mcnnMate)
                cmd.Parameters.AddWithValue(":KAISYA", gintInIKaisya)
                cmd.Parameters.AddWithValue(":KUBN", gintIn区分)
                If gintIn店舗 <> 0 Then cmd.Parameters.AddWithValue(":TENPO", gintIn店舗)
                If gintIn仕入先 <> 0 Then cmd.Parameters.AddWithValue(":SIIRE", gintIn仕入先)
                Dim adp As New OracleDataAdapter(cmd)
                adp.Fill(dtb)
            End Using

            dgv一覧.Rows.Clear()
            For Each dr As DataRow In dtb.Rows
                ' Dates are stored as 8-digit integers, and the "0000/00/00" format puts slashes
                ' after the fourth and sixth digits, so 12345678 shows as 1234/56/78.
                Dim intRow As Integer = dgv一覧.Rows.Add(Format(CInt(dr("S_DATE")), "0000/00/00"),
                                                         Format(CInt(dr("DDATE")), "0000/00/00"),
                                                         dr("DENP"),
                                                         dr("TENPO").ToString.PadLeft(4) & " : " & dr("TENPO_NM").ToString,
                                                         dr("SIIRE").ToString.PadLeft(6) & " : " & dr("SIIRE_NM").ToString)
                ' The source DataRow is kept in Tag so that subSelect can read KUBN and SEQ, which
                ' have no grid column.
                dgv一覧.Rows(intRow).Tag = dr
            Next
            dgv一覧.Focus()
        End Sub

        ''' <summary>選択した伝票のキーを返して閉じる</summary>
        Protected Overrides Sub subSelect()
            ' Every value is taken from the Tag row rather than from the formatted cells, so dates
            ' come back as plain integers.
            Dim dr As DataRow = CType(dgv一覧.CurrentRow.Tag, DataRow)
            gintOut店舗 = CInt(dr("TENPO"))
            gintOut仕入先 = CInt(dr("SIIRE"))
            gintOut伝票番号 = CInt(dr("DENP"))
            gintOut処理日付 = CInt(dr("S_DATE"))
            gintOut伝票日付 = CInt(dr("DDATE"))
            gintOut区分 = CInt(dr("KUBN"))
            gintOut連番 = CInt(dr("SEQ"))
            ' This flag is set last, after all outputs are filled, so the caller can test it
            ' alone.
            gblnOutFlag = True
            Me.Close()
        End Sub

    End Class

End Namespace
