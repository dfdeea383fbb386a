Imports System.Data.OracleClient
Imports SK0301.modSK0301

Namespace Global.clsHACY

    ''' <summary>発注伝票 (発注) の読込</summary>
    Public Class ClsHACY

        ''' <summary>発注キー</summary>
        Public Structure Data_Key
            ''' <summary>
            ''' This is the key of one order slip. FncHACYU_Check matches all six fields, while
            ''' FncHACYU_DATA_Get treats a zero S_DATE, TENPO or SIIRE as "any".
            ''' </summary>
            Public intKAISYA As Integer
            Public intS_DATE As Integer
            Public intTENPO As Integer
            Public intKUBN As Integer
            Public intSIIRE As Integer
            Public intDENP As Integer
        End Structure

        ''' <summary>発注明細行 (画面の明細 gudtMeisai と同じ型)</summary>
        Public Structure Data_M
            ''' <summary>
            ''' subSetLines does not fill intLine, strNAME, intchkDelete, intHINBAN_Flag,
            ''' intTAG_Flag or decTAGKOSU, so they stay at their defaults after a read.
            ''' </summary>
            Public intLine As Integer
            Public intMGYO As Integer
            Public intGYO As Integer
            Public intNDATE As Integer
            Public intNDATE1 As Integer
            Public lngTANTO As Long
            Public intITAK As Integer
            Public intMAKER As Integer
            Public intBUMON As Integer
            Public lngJAN As Long
            Public intTOKUBAI As Integer
            Public intHAKUBN As Integer
            Public intHAHOU As Integer
            Public intTAXKUBN As Integer
            Public intSIRTAX As Integer
            Public decKOSU As Decimal
            Public intIRISUU As Integer
            Public decUKIN As Decimal
            Public decUKINS As Decimal
            Public decDKIN As Decimal
            Public decDKINS As Decimal
            Public intSIDATE As Integer
            Public decSIKOSU As Decimal
            Public intSIDENP As Integer
            Public intSENDDATE As Integer
            Public strMEMO1 As String
            Public strMEMO2 As String
            Public intSIENDDATE As Integer
            Public strHINBAN As String
            Public intCOLONO As Integer
            Public intSIZENO As Integer
            Public intKISETU As Integer
            Public intKIKAKCD1 As Integer
            Public intKIKAKCD2 As Integer
            Public intKIKAKCD3 As Integer
            Public intKIKAKCD4 As Integer
            Public intKIKAKCD5 As Integer
            Public intKIKAKCD6 As Integer
            Public intLABELNO As Integer
            Public intHINKUBN1 As Integer
            Public intHINKUBN2 As Integer
            Public intGENKA As Integer
            Public intPRES As Integer
            Public strNAME As String
            Public intchkDelete As Integer
            Public intHINBAN_Flag As Integer
            Public intTAG_Flag As Integer
            Public decTAGKOSU As Decimal
        End Structure

        Public mintKaisya As Integer
        ''' <summary>
        ''' The caller sets this search key, and FncHACYU_DATA_Get may overwrite its S_DATE, TENPO
        ''' and SIIRE.
        ''' </summary>
        Public mudtKey As Data_Key
        ''' <summary>
        ''' Runs parallel to mudtM: mudtK(i) is the slip key of detail row mudtM(i). Both are
        ''' 1-based, with element 0 unused.
        ''' </summary>
        Public mudtK() As Data_Key
        Public mudtM() As Data_M
        ''' <summary>
        ''' Row count of the last successful read, which is also the highest filled index of mudtK
        ''' and mudtM.
        ''' </summary>
        Public mintM_Raed_Max As Integer

        '***********************************************************************
        '* 発注伝票の読込
        '* 引  数  intGYO  :0 = 伝票の全行, 0 < 発注行 = その行だけ
        '* 戻り値  Boolean :読込めた時 True (0件も True。件数は mintM_Raed_Max)
        '* 備  考  mudtKey の S_DATE, TENPO, SIIRE が 0 の時は条件にしない
        '***********************************************************************
        Public Function FncHACYU_DATA_Get(ByVal intGYO As Integer) As Boolean
            Dim strSQL As String
            Dim dtb As New DataTable

            ' KAISYA, KUBN and DENP are always conditions, so these three key fields must be set
            ' before the call.
            strSQL = "SELECT * FROM HACYU WHERE KAISYA = :KAISYA AND KUBN = :KUBN AND DENP = :DENP"
            ' A zero key field adds no condition; for example, S_DATE 0 searches for the slip
            ' number across all dates.
            If mudtKey.intS_DATE <> 0 Then strSQL = strSQL & " AND S_DATE = :S_DATE"
            If mudtKey.intTENPO <> 0 Then strSQL = strSQL & " AND TENPO = :TENPO"
            If mudtKey.intSIIRE <> 0 Then strSQL = strSQL & " AND SIIRE = :SIIRE"
            ' An intGYO of 0 or less reads every line of the slip.
            If intGYO > 0 Then strSQL = strSQL & " AND GYO = :GYO"
            ' Sorting by S_DATE first puts the earliest slip in row 1 when several slips share the
            ' number.
            strSQL = strSQL & " ORDER BY S_DATE, TENPO, SIIRE, DENP, MGYO, GYO"

            Try
                ' The optional parameters mirror the optional conditions above, one for one.
                Using cmd As New OracleCommand(strSQL, gobjCommDB.mcnnMate)
                    cmd.Parameters.AddWithValue(":KAISYA", mudtKey.intKAISYA)
                    cmd.Parameters.AddWithValue(":KUBN", mudtKey.intKUBN)
                    cmd.Parameters.AddWithValue(":DENP", mudtKey.intDENP)
                    If mudtKey.intS_DATE <> 0 Then cmd.Parameters.AddWithValue(":S_DATE", mudtKey.intS_DATE)
                    If mudtKey.intTENPO <> 0 Then cmd.Parameters.AddWithValue(":TENPO", mudtKey.intTENPO)
                    If mudtKey.intSIIRE <> 0 Then cmd.Parameters.AddWithValue(":SIIRE", mudtKey.intSIIRE)
                    If intGYO > 0 Then cmd.Parameters.AddWithValue(":GYO", intGYO)
                    Dim adp As New OracleDataAdapter(cmd)
                    adp.Fill(dtb)
                End Using
            Catch ex As Exception
                ' On error the previous mudtK, mudtM and mintM_Raed_Max are left unchanged,
                ' because subSetLines is never reached.
                Return False
            End Try

            Call subSetLines(dtb)

            ' 伝票番号だけで読んだ時は、最初の行の伝票のキーにする
            If mintM_Raed_Max > 0 Then
                ' Only these three fields are copied, since KAISYA, KUBN and DENP already equal
                ' the WHERE values. Rows of other slips with the same number stay in mudtM, and
                ' mudtK(i) tells them apart. With 0 rows the key is unchanged and the function
                ' still returns True.
                mudtKey.intS_DATE = mudtK(1).intS_DATE
                mudtKey.intTENPO = mudtK(1).intTENPO
                mudtKey.intSIIRE = mudtK(1).intSIIRE
            End If

            Return True
        End Function

        '***********************************************************************
        '* 発注伝票の行数 (mudtKey のすべての項目で数える)
        '* 戻り値  Integer :行数 (エラーは -1)
        '***********************************************************************
        Public Function FncHACYU_Check(ByVal blnFlag As Boolean) As Integer
            Dim strSQL As String

            ' Every key field is an exact condition, so a zero field matches only rows stored with
            ' zero. mudtKey must be complete first, for example after FncHACYU_DATA_Get has filled
            ' it.
            strSQL = "SELECT COUNT(*) FROM HACYU WHERE KAISYA = :KAISYA AND S_DATE = :S_DATE AND TENPO = :TENPO" & _
                     " AND KUBN = :KUBN AND SIIRE = :SIIRE AND DENP = :DENP"
            Try
                Using cmd As New OracleCommand(strSQL, gobjCommDB.mcnnMate)
                    cmd.Parameters.AddWithValue(":KAISYA", mudtKey.intKAISYA)
                    cmd.Parameters.AddWithValue(":S_DATE", mudtKey.intS_DATE)
                    cmd.Parameters.AddWithValue(":TENPO", mudtKey.intTENPO)
                    cmd.Parameters.AddWithValue(":KUBN", mudtKey.intKUBN)
                    cmd.Parameters.AddWithValue(":SIIRE", mudtKey.intSIIRE)
                    cmd.Parameters.AddWithValue(":DENP", mudtKey.intDENP)
                    ' COUNT(*) comes back as an Oracle number, and CInt turns it into the row
                    ' count.
                    Return CInt(cmd.ExecuteScalar())
                End Using
            Catch ex As Exception
                ' Returning -1 separates a failed query from a slip with 0 rows.
                Return -1
            End Try
        End Function

        '***********************************************************************
        '* 品番の未完了発注行を探す (店舗・区分・仕入先の全伝票から)
        '* 戻り値  Boolean :読込めた時 True (件数は mintM_Raed_Max)
        '* 備  考  行は伝票 (発注日, 伝票番号) ごとにまとまって並ぶ
        '***********************************************************************
        Public Function FncFindHinban(ByVal strHINBAN As String) As Boolean
            Dim strSQL As String
            Dim dtb As New DataTable

            ' The S_DATE and DENP of mudtKey are ignored, so matches can come from several slips,
            ' and only rows with SIENDDATE = 0 are returned.
            strSQL = "SELECT * FROM HACYU WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND KUBN = :KUBN" & _
                     " AND SIIRE = :SIIRE AND HINBAN = :HINBAN AND SIENDDATE = 0" & _
                     " ORDER BY S_DATE, DENP, MGYO, GYO"
            Try
                Using cmd As New OracleCommand(strSQL, gobjCommDB.mcnnMate)
                    cmd.Parameters.AddWithValue(":KAISYA", mudtKey.intKAISYA)
                    cmd.Parameters.AddWithValue(":TENPO", mudtKey.intTENPO)
                    cmd.Parameters.AddWithValue(":KUBN", mudtKey.intKUBN)
                    cmd.Parameters.AddWithValue(":SIIRE", mudtKey.intSIIRE)
                    cmd.Parameters.AddWithValue(":HINBAN", strHINBAN)
                    Dim adp As New OracleDataAdapter(cmd)
                    adp.Fill(dtb)
                End Using
            Catch ex As Exception
                ' On error nothing is loaded, and the results of the previous read remain.
                Return False
            End Try

            ' Unlike FncHACYU_DATA_Get, this method leaves mudtKey unchanged; each row's own slip
            ' key is in mudtK(i).
            Call subSetLines(dtb)

            ' True with mintM_Raed_Max 0 means the item number has no open order lines under this
            ' key.
            Return True
        End Function

        '----- 読んだ発注行を mudtK, mudtM (1 から) にセット
        Private Sub subSetLines(ByVal dtb As DataTable)
            Dim i As Integer

            ' The arrays are sized Count + 1 so that rows can be stored from index 1. For example,
            ' 3 rows give ReDim (3), with indexes 1 to 3 filled and 0 left at its defaults.
            mintM_Raed_Max = dtb.Rows.Count
            ' ReDim without Preserve drops the rows of the previous read.
            ReDim mudtK(mintM_Raed_Max)
            ReDim mudtM(mintM_Raed_Max)

            For i = 1 To mintM_Raed_Max
                ' Table row i - 1 goes into array slot i because the DataTable is 0-based.
                With dtb.Rows(i - 1)
                    mudtK(i).intKAISYA = CInt(.Item("KAISYA"))
                    mudtK(i).intS_DATE = CInt(.Item("S_DATE"))
                    mudtK(i).intTENPO = CInt(.Item("TENPO"))
                    mudtK(i).intKUBN = CInt(.Item("KUBN"))
                    mudtK(i).intSIIRE = CInt(.Item("SIIRE"))
                    mudtK(i).intDENP = CInt(.Item("DENP"))

                    ' Each column is converted with CInt, CLng or CDec to match the type of its
                    ' field.
                    mudtM(i).intMGYO = CInt(.Item("MGYO"))
                    mudtM(i).intGYO = CInt(.Item("GYO"))
                    mudtM(i).intNDATE = CInt(.Item("NDATE"))
                    mudtM(i).intNDATE1 = CInt(.Item("NDATE1"))
                    ' TANTO and JAN are read as Long to match lngTANTO and lngJAN.
                    mudtM(i).lngTANTO = CLng(.Item("TANTO"))
                    mudtM(i).intITAK = CInt(.Item("ITAK"))
                    mudtM(i).intMAKER = CInt(.Item("MAKER"))
                    mudtM(i).intBUMON = CInt(.Item("BUMON"))
                    mudtM(i).lngJAN = CLng(.Item("JAN"))
                    mudtM(i).intTOKUBAI = CInt(.Item("TOKUBAI"))
                    mudtM(i).intHAKUBN = CInt(.Item("HAKUBN"))
                    mudtM(i).intHAHOU = CInt(.Item("HAHOU"))
                    mudtM(i).intTAXKUBN = CInt(.Item("TAXKUBN"))
                    mudtM(i).intSIRTAX = CInt(.Item("SIRTAX"))
                    ' Quantities and amounts are read as Decimal, so fractional values are kept.
                    mudtM(i).decKOSU = CDec(.Item("KOSU"))
                    mudtM(i).intIRISUU = CInt(.Item("IRISUU"))
                    mudtM(i).decUKIN = CDec(.Item("UKIN"))
                    mudtM(i).decUKINS = CDec(.Item("UKINS"))
                    mudtM(i).decDKIN = CDec(.Item("DKIN"))
                    mudtM(i).decDKINS = CDec(.Item("DKINS"))
                    mudtM(i).intSIDATE = CInt(.Item("SIDATE"))
                    mudtM(i).decSIKOSU = CDec(.Item("SIKOSU"))
                    mudtM(i).intSIDENP = CInt(.Item("SIDENP"))
                    mudtM(i).intSENDDATE = CInt(.Item("SENDDATE"))
                    ' ToString turns a null MEMO or HINBAN column into an empty string.
                    mudtM(i).strMEMO1 = .Item("MEMO1").ToString
                    mudtM(i).strMEMO2 = .Item("MEMO2").ToString
                    mudtM(i).intSIENDDATE = CInt(.Item("SIENDDATE"))
                    mudtM(i).strHINBAN = .Item("HINBAN").ToString
                    mudtM(i).intCOLONO = CInt(.Item("COLONO"))
                    mudtM(i).intSIZENO = CInt(.Item("SIZENO"))
                    mudtM(i).intKISETU = CInt(.Item("KISETU"))
                    mudtM(i).intKIKAKCD1 = CInt(.Item("KIKAKCD1"))
                    mudtM(i).intKIKAKCD2 = CInt(.Item("KIKAKCD2"))
                    mudtM(i).intKIKAKCD3 = CInt(.Item("KIKAKCD3"))
                    mudtM(i).intKIKAKCD4 = CInt(.Item("KIKAKCD4"))
                    mudtM(i).intKIKAKCD5 = CInt(.Item("KIKAKCD5"))
                    mudtM(i).intKIKAKCD6 = CInt(.Item("KIKAKCD6"))
                    mudtM(i).intLABELNO = CInt(.Item("LABELNO"))
                    mudtM(i).intHINKUBN1 = CInt(.Item("HINKUBN1"))
                    mudtM(i).intHINKUBN2 = CInt(.Item("HINKUBN2"))
                    mudtM(i).intGENKA = CInt(.Item("GENKA"))
                    mudtM(i).intPRES = CInt(.Item("PRES"))
                End With
            Next
        End Sub

    End Class

End Namespace
