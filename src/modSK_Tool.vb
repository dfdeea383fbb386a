Imports System.Data.OracleClient

''' <summary>JAN の発行と登録確認</summary>
Public Module modSK_Tool

    ''' <summary>
    ''' 新しいインストアJAN: 会社の JANNO を1進めて、"2" + 11桁の番号 + チェックデジットの13桁。
    ''' </summary>
    Public Function fncGetNewJAN() As Long
        ' Issues new in-store JAN codes from the company's JANNO counter and checks whether a JAN
        ' is registered for a shop, both over the shared connection.
        Dim lngNO As Long
        Dim strJAN As String
        Dim intSum As Integer = 0
        Dim i As Integer

        ' Incrementing and reading in one transaction means the UPDATE's row lock keeps other
        ' terminals from reading the same number before the commit; any error rolls back and
        ' rethrows.
        Dim trn As OracleTransaction = gobjCommDB.mcnnMate.BeginTransaction()
        Try
            Dim cmdUpd As New OracleCommand("UPDATE KAISYA SET JANNO = JANNO + 1 WHERE KAISYA = :KAISYA", gobjCommDB.mcnnMate, trn)
            cmdUpd.Parameters.AddWithValue(":KAISYA", gintIni会社)
            cmdUpd.ExecuteNonQuery()

            Dim cmdSel As New OracleCommand("SELECT JANNO FROM KAISYA WHERE KAISYA = :KAISYA", gobjCommDB.mcnnMate, trn)
            cmdSel.Parameters.AddWithValue(":KAISYA", gintIni会社)
            lngNO = CLng(cmdSel.ExecuteScalar())

            trn.Commit()
        Catch
            trn.Rollback()
            Throw
        End Try

        'チェックデジット (左から奇数桁 ×1、偶数桁 ×3)
        strJAN = "2" & lngNO.ToString("00000000000")
        ' For number 1 the text is 200000000001: 2×1 plus 1×3 (the last digit, index 11) is 5, so
        ' the check digit is 5 and the JAN is 2000000000015.
        For i = 0 To 11
            intSum += CInt(strJAN.Substring(i, 1)) * If(i Mod 2 = 0, 1, 3)
        Next
        strJAN = strJAN & ((10 - intSum Mod 10) Mod 10).ToString

        Return CLng(strJAN)
    End Function

    ''' <summary>その店舗に登録済みの JAN なら 1、未登録なら 0</summary>
    Public Function fncGetJAN_Flag(ByVal intTENPO As Integer, ByVal lngJAN As Long) As Integer
        Dim cmd As New OracleCommand("SELECT COUNT(*) FROM JAN WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND JAN = :JAN", gobjCommDB.mcnnMate)
        cmd.Parameters.AddWithValue(":KAISYA", gintIni会社)
        cmd.Parameters.AddWithValue(":TENPO", intTENPO)
        cmd.Parameters.AddWithValue(":JAN", lngJAN)
        If CLng(cmd.ExecuteScalar()) > 0 Then Return 1
        Return 0
    End Function

End Module
