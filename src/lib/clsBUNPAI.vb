Imports System.Data.OracleClient
Imports SK0301.modSK0301

Namespace Global.clsBUNPAI

    ''' <summary>分配 (店舗への分配) の読込</summary>
    Public Class mclsBUNPAI

        ''' <summary>
        ''' Holds the GYO, OUTTENPO and KOSU columns of one BUNPAI row.
        ''' </summary>
        Public Structure Data
            Public mintGYO As Integer
            Public mintOUTTENPO As Integer
            Public mintKOSU As Integer
        End Structure

        ''' <summary>
        ''' All four key fields must be set before calling Fnc分配_Read, because each one is bound as
        ''' a query parameter.
        ''' </summary>
        Public mintKAISYA As Integer
        Public mintBFLAG As Integer
        Public mintSDATE As Integer
        Public mintDENP As Integer
        Public mudtBUNPAI() As Data = New Data() {}

        '***********************************************************************
        '* 分配の読込 (KAISYA, BFLAG, SDATE, DENP)
        '* 引  数  strOrderBy :" ORDER BY ..." (SQL の末尾に付ける)
        '* 戻り値  Boolean    :読込めた時 True
        '* 備  考  mudtBUNPAI は 0 から読んだ行だけ (0件は空の配列)
        '***********************************************************************
        Public Function Fnc分配_Read(ByVal strOrderBy As String) As Boolean
            Dim strSQL As String
            Dim dtb As New DataTable
            Dim i As Integer

            ' The array is cleared first, so a failed read leaves it empty rather than holding the
            ' previous slip's rows.
            mudtBUNPAI = New Data() {}

            ' strOrderBy is appended as it is, so it must begin with a space. An empty string
            ' returns the rows in no guaranteed order.
            strSQL = "SELECT GYO, OUTTENPO, KOSU FROM BUNPAI" & _
                     " WHERE KAISYA = :KAISYA AND BFLAG = :BFLAG AND SDATE = :SDATE AND DENP = :DENP" & strOrderBy
            Try
                Using cmd As New OracleCommand(strSQL, gobjCommDB.mcnnMate)
                    cmd.Parameters.AddWithValue(":KAISYA", mintKAISYA)
                    cmd.Parameters.AddWithValue(":BFLAG", mintBFLAG)
                    cmd.Parameters.AddWithValue(":SDATE", mintSDATE)
                    cmd.Parameters.AddWithValue(":DENP", mintDENP)
                    Dim adp As New OracleDataAdapter(cmd)
                    adp.Fill(dtb)
                End Using
            Catch ex As Exception
                ' Any exception returns False, and mudtBUNPAI stays empty from the reset above.
                Return False
            End Try

            ' ReDim to Count - 1 gives a 0-based array with one element per row; with 0 rows it
            ' becomes ReDim(-1), an empty array.
            ReDim mudtBUNPAI(dtb.Rows.Count - 1)
            For i = 0 To dtb.Rows.Count - 1
                mudtBUNPAI(i).mintGYO = CInt(dtb.Rows(i)("GYO"))
                mudtBUNPAI(i).mintOUTTENPO = CInt(dtb.Rows(i)("OUTTENPO"))
                mudtBUNPAI(i).mintKOSU = CInt(dtb.Rows(i)("KOSU"))
            Next

            Return True
        End Function

    End Class

End Namespace
