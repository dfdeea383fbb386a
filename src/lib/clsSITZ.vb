Imports System.Data.OracleClient
Imports SK0301.modSK0301

Namespace Global.clsSITZ

    ''' <summary>仕入伝票 (仕入) の読込と登録・変更・削除</summary>
    Public Class ClsSITZ

        ''' <summary>仕入伝票キー</summary>
        Public Structure Data_Key
            ''' <summary>
            ''' Data_Key holds the lookup key used by fncKeyCommand, plus intSEQ. intSEQ is the
            ''' single number that FncSITZ_DATA_Get and every write use to address SITZH, SITZM,
            ''' BUNPAI and TAG rows.
            ''' </summary>
            Public intKAISYA As Integer
            Public intS_DATE As Integer
            Public intTENPO As Integer
            Public intKUBN As Integer
            Public intSIIRE As Integer
            Public intDDATE As Integer
            Public intDENP As Integer
            ''' <summary>
            ''' Set by FncSITZ_SEQ_Get, FncSITZ_DATA_Get or FncSITZ_Insert_Syori. Update and delete
            ''' use whatever value it holds at call time.
            ''' </summary>
            Public intSEQ As Integer
        End Structure

        ''' <summary>伝票合計・ヘッダー</summary>
        Public Structure Data_T
            ''' <summary>
            ''' Data_T is the header data that subWrite伝票 writes into one SITZH row. The caller is
            ''' expected to have computed the totals from the detail rows, because nothing here
            ''' recalculates them.
            ''' </summary>
            Public intGYO As Integer
            Public lngTANTO As Long
            Public decTKOSU As Decimal
            Public decTDKEI As Decimal
            Public decTDKEIS As Decimal
            Public decTDKEIN As Decimal
            Public decTUKEI As Decimal
            Public decTUKEIS As Decimal
            Public decTUKEIN As Decimal
            Public decSZEI_TAISYO_D As Decimal
            Public decSZEI_TAISYO_U As Decimal
            Public decSZEI_TAISYO_K As Decimal
            Public decUZEI_TAISYO_D As Decimal
            Public decUZEI_TAISYO_U As Decimal
            Public decHZEI_TAISYO_D As Decimal
            Public decHZEI_TAISYO_U As Decimal
            Public decNEBIKI As Decimal
            Public decSORYO As Decimal
            Public decTAXKIN As Decimal
            Public intITAK As Integer
            Public decSKEI As Decimal
            Public lngTEGATA As Long
            Public intTEDATE As Integer
            Public decTESURYO As Decimal
            Public lngZAN As Long
            Public strMEMO As String
            Public intDENPR As Integer
            Public decTKKEI As Decimal
            Public decTKKEIS As Decimal
            Public decTKKEIN As Decimal
            Public decTPKEIN As Decimal
            Public decTAXKKIN As Decimal
        End Structure

        ''' <summary>仕入明細行 (カラー・サイズ単位)</summary>
        Public Structure Data_M
            ''' <summary>
            ''' One element of mudtM. The array is 1-based and element 0 is never used. intGYO,
            ''' intchkDelete and the four flag fields below decide what the write methods do with
            ''' the row.
            ''' </summary>
            Public intLine As Integer
            Public intMKUBN As Integer
            ''' <summary>
            ''' The stored SITZM row number. 0 marks a row not yet stored, which subWrite伝票 numbers
            ''' after the current maximum.
            ''' </summary>
            Public intGYO As Integer
            Public intBGYO As Integer
            Public intMGyo As Integer
            Public lngTANTO As Long
            Public intMAKER As Integer
            Public intBUMON As Integer
            Public lngJAN As Long
            Public lngJan_Old As Long
            ''' <summary>
            ''' Any value other than 1 makes subWrite関連 insert a JAN row for this line.
            ''' </summary>
            Public intJAN_Flag As Integer
            Public intTOKUBAI As Integer
            Public intHAHOU As Integer
            Public intITAK As Integer
            Public intTAXKUBN As Integer
            Public intSIRTAX As Integer
            Public decKOSU As Decimal
            Public decDKIN As Decimal
            Public decDKINS As Decimal
            Public decDKINN As Decimal
            Public decUKIN As Decimal
            Public decUKINS As Decimal
            Public decUKINN As Decimal
            Public decDKEI As Decimal
            Public decDKEIS As Decimal
            Public decDKEIN As Decimal
            Public decUKEI As Decimal
            Public decUKEIS As Decimal
            Public decUKEIN As Decimal
            Public decKKEI As Decimal
            Public decKKEIS As Decimal
            Public decKKEIN As Decimal
            Public decPKEIN As Decimal
            Public intGENKA As Integer
            Public intPRES As Integer
            ''' <summary>
            ''' 1 marks the line for deletion. Its SITZM row is removed, and only the HACYU update
            ''' in subWrite関連 still runs for it.
            ''' </summary>
            Public intchkDelete As Integer
            Public intHSDate As Integer
            Public intHTenpo As Integer
            Public intHSiire As Integer
            Public intHDenp As Integer
            Public intHGyo As Integer
            ''' <summary>
            ''' When above 0, the HACYU update also writes SIDATE and SIDENP. Otherwise only SIKOSU
            ''' and SIENDDATE change.
            ''' </summary>
            Public intHSIDate As Integer
            Public intHSIDenp As Integer
            Public intHSIKosu As Integer
            Public intHSIENDDate As Integer
            Public strHINBAN As String
            Public strNAME As String
            Public intCOLONO As Integer
            Public intSIZENO As Integer
            Public intKISETU As Integer
            Public intNDATE As Integer
            Public intNDATE1 As Integer
            Public intKIKAKCD1 As Integer
            Public intKIKAKCD2 As Integer
            Public intKIKAKCD3 As Integer
            Public intKIKAKCD4 As Integer
            Public intKIKAKCD5 As Integer
            Public intKIKAKCD6 As Integer
            Public intHINKUBN1 As Integer
            Public intHINKUBN2 As Integer
            Public intLABELNO As Integer
            ''' <summary>
            ''' Only the value 2 makes subWrite関連 insert a HINBAN row, and only if none exists yet
            ''' for MAKER and HINBAN.
            ''' </summary>
            Public intHINBAN_Flag As Integer
            ''' <summary>
            ''' Only the value 2 makes subWrite関連 create a TAG row, and only when no TAG row remains
            ''' for this line's number.
            ''' </summary>
            Public intTAG_Flag As Integer
            ''' <summary>
            ''' The quantity written into a new TAG row, kept apart from decKOSU, which goes into
            ''' SITZM.
            ''' </summary>
            Public decTAGKOSU As Decimal
            Public intZKOSIN As Integer
            Public decZKOSU_Old As Decimal
            Public decZDKEI_Old As Decimal
            Public decZUKEI_Old As Decimal
            ''' <summary>
            ''' 1 makes subWrite関連 overwrite GENKA, PRES and UKIN on the HINBAN row with this line's
            ''' values.
            ''' </summary>
            Public intALL_DKIN_Chg As Integer
            Public strSIZENAME As String
            Public strCOLONAME As String
            Public strHINKUBNNM As String
            Public strKISETUNM As String
            Public strBUMONNM As String
        End Structure

        ''' <summary>店舗分配行</summary>
        Public Structure Data_MD
            ''' <summary>
            ''' intLine is an index into mudtM. The BUNPAI row takes MGYO from that line and GYO
            ''' from the row number assigned during the same write.
            ''' </summary>
            Public intLine As Integer
            Public strHinban As String
            Public intColono As Integer
            Public intSizeno As Integer
            Public lngJAN As Long
            Public intOutTenpo As Integer
            Public intKosu As Integer
        End Structure

        ''' <summary>
        ''' mintKaisya is used by the read of SITZH and SITZM and by every write, while
        ''' fncKeyCommand filters on mudtKey.intKAISYA. The two must hold the same value for lookups
        ''' and writes to address the same data.
        ''' </summary>
        Public mintKaisya As Integer
        Public mintTNMTNO As Integer
        Public mlngTANTO As Long
        Public mstrPGMID As String
        ''' <summary>
        ''' mintM_Raed_Max is set only by FncSITZ_DATA_Get. mintM_udt_Max and mintMD_udt_Max are set
        ''' by the caller as the last index of mudtM and mudtMD that the writes process.
        ''' </summary>
        Public mintMB_udt_Max As Integer
        Public mintM_Raed_Max As Integer
        Public mintM_udt_Max As Integer
        Public mintMD_udt_Max As Integer
        Public mudtKey As Data_Key
        Public mudtT As Data_T
        ''' <summary>
        ''' Sized by FncSITZ_DATA_Get as mintM_Raed_Max + 1 elements, or by the caller. Writes touch
        ''' indexes 1 to mintM_udt_Max, which must all exist.
        ''' </summary>
        Public mudtM() As Data_M
        Public mudtMD() As Data_MD

        '***********************************************************************
        '* 仕入伝票の件数
        '* 備  考  mudtKey: KAISYA, S_DATE (0 = 問わない), TENPO, KUBN, SIIRE, DDATE, DENP
        '* 戻り値  Integer :件数 (エラーは -1)
        '***********************************************************************
        Public Function FncSITZ_Check_SEQ() As Integer
            ' The command and its parameters come from fncKeyCommand, so an intS_DATE of 0 counts
            ' slips on any processing date.
            Try
                Using cmd As OracleCommand = fncKeyCommand("SELECT COUNT(*)")
                    Return CInt(cmd.ExecuteScalar())
                End Using
            Catch ex As Exception
                ' Any exception, including a closed connection, becomes -1, so callers can tell a
                ' failure apart from a real count of 0.
                Return -1
            End Try
        End Function

        '***********************************************************************
        '* mudtKey の伝票を探し、mudtKey.intSEQ と処理日付 intS_DATE をセット
        '* 戻り値  Boolean :見つかった時 True
        '***********************************************************************
        Public Function FncSITZ_SEQ_Get() As Boolean
            Try
                ' Only the first returned row is used when several match. Writing S_DATE back
                ' means a lookup started with intS_DATE 0 leaves the actual stored date in
                ' mudtKey.
                Using cmd As OracleCommand = fncKeyCommand("SELECT SEQ, S_DATE")
                    Using rdr As OracleDataReader = cmd.ExecuteReader()
                        If rdr.Read() Then
                            mudtKey.intSEQ = CInt(rdr("SEQ"))
                            mudtKey.intS_DATE = CInt(rdr("S_DATE"))
                            Return True
                        End If
                    End Using
                End Using
            Catch ex As Exception
            End Try
            ' Reached on no match or on any exception. In both cases mudtKey keeps the values it
            ' had before the call.
            Return False
        End Function

        '***********************************************************************
        '* 仕入伝票の読込 (KAISYA + mudtKey.intSEQ)
        '* 備  考  ヘッダーのキーを mudtKey へ、合計・備考・印刷を mudtT へ、
        '*         明細を mudtM(1..mintM_Raed_Max) へ (MGYO, GYO 順)
        '* 戻り値  Boolean :読込めた時 True
        '***********************************************************************
        Public Function FncSITZ_DATA_Get() As Boolean
            ' Both result sets are buffered in DataTables before any field is copied, so a query
            ' error returns False before mudtKey, mudtT or mudtM are changed.
            Dim dtbH As New DataTable
            Dim dtbM As New DataTable
            Dim i As Integer

            Try
                Using cmd As OracleCommand = fncCommand("SELECT * FROM SITZH WHERE KAISYA = :KAISYA AND SEQ = :SEQ", Nothing, _
                                                        ":KAISYA", mintKaisya, ":SEQ", mudtKey.intSEQ)
                    Dim adp As New OracleDataAdapter(cmd)
                    adp.Fill(dtbH)
                End Using
                ' The ORDER BY fixes the order of mudtM: by MGYO, then GYO. Index i in mudtM
                ' therefore does not have to equal the stored GYO.
                Using cmd As OracleCommand = fncCommand("SELECT * FROM SITZM WHERE KAISYA = :KAISYA AND SEQ = :SEQ ORDER BY MGYO, GYO", Nothing, _
                                                        ":KAISYA", mintKaisya, ":SEQ", mudtKey.intSEQ)
                    Dim adp As New OracleDataAdapter(cmd)
                    adp.Fill(dtbM)
                End Using
            Catch ex As Exception
                Return False
            End Try

            ' A missing header returns False even if detail rows exist, and leaves every in-memory
            ' structure untouched.
            If dtbH.Rows.Count = 0 Then Return False

            With dtbH.Rows(0)
                ' The key is reloaded from the row, including KAISYA, so after this call
                ' fncKeyCommand sees the stored values rather than what the caller typed.
                mudtKey.intKAISYA = CInt(.Item("KAISYA"))
                mudtKey.intS_DATE = CInt(.Item("S_DATE"))
                mudtKey.intTENPO = CInt(.Item("TENPO"))
                mudtKey.intKUBN = CInt(.Item("KUBN"))
                mudtKey.intSIIRE = CInt(.Item("SIIRE"))
                mudtKey.intDDATE = CInt(.Item("DDATE"))
                mudtKey.intDENP = CInt(.Item("DENP"))

                ' Starting from a new Data_T zeroes any field not loaded below, such as intGYO,
                ' instead of keeping values from an earlier slip.
                mudtT = New Data_T
                ' The stored TANTO goes into mudtT.lngTANTO, but subWrite伝票 writes mlngTANTO into
                ' SITZH. A rewrite therefore records the current mlngTANTO, not this loaded value.
                mudtT.lngTANTO = CLng(.Item("TANTO"))
                mudtT.intITAK = CInt(.Item("ITAK"))
                mudtT.intDENPR = CInt(.Item("DENPR"))
                mudtT.strMEMO = .Item("MEMO").ToString
                mudtT.decTKOSU = CDec(.Item("TKOSU"))
                mudtT.decTDKEI = CDec(.Item("TDKEI"))
                mudtT.decTDKEIS = CDec(.Item("TDKEIS"))
                mudtT.decTDKEIN = CDec(.Item("TDKEIN"))
                mudtT.decTUKEI = CDec(.Item("TUKEI"))
                mudtT.decTUKEIS = CDec(.Item("TUKEIS"))
                mudtT.decTUKEIN = CDec(.Item("TUKEIN"))
                mudtT.decSZEI_TAISYO_D = CDec(.Item("SZEI_TAISYO_D"))
                mudtT.decSZEI_TAISYO_U = CDec(.Item("SZEI_TAISYO_U"))
                mudtT.decSZEI_TAISYO_K = CDec(.Item("SZEI_TAISYO_K"))
                mudtT.decUZEI_TAISYO_D = CDec(.Item("UZEI_TAISYO_D"))
                mudtT.decUZEI_TAISYO_U = CDec(.Item("UZEI_TAISYO_U"))
                mudtT.decHZEI_TAISYO_D = CDec(.Item("HZEI_TAISYO_D"))
                mudtT.decHZEI_TAISYO_U = CDec(.Item("HZEI_TAISYO_U"))
                mudtT.decNEBIKI = CDec(.Item("NEBIKI"))
                mudtT.decSORYO = CDec(.Item("SORYO"))
                mudtT.decTAXKIN = CDec(.Item("TAXKIN"))
                mudtT.decSKEI = CDec(.Item("SKEI"))
                mudtT.lngTEGATA = CLng(.Item("TEGATA"))
                mudtT.intTEDATE = CInt(.Item("TEDATE"))
                mudtT.decTESURYO = CDec(.Item("TESURYO"))
                mudtT.lngZAN = CLng(.Item("ZAN"))
                mudtT.decTKKEI = CDec(.Item("TKKEI"))
                mudtT.decTKKEIS = CDec(.Item("TKKEIS"))
                mudtT.decTKKEIN = CDec(.Item("TKKEIN"))
                mudtT.decTPKEIN = CDec(.Item("TPKEIN"))
                mudtT.decTAXKKIN = CDec(.Item("TAXKKIN"))
            End With

            ' The count drives the array size. Zero detail rows give mudtM with only the unused
            ' element 0, and mintM_Raed_Max of 0.
            mintM_Raed_Max = dtbM.Rows.Count
            ReDim mudtM(mintM_Raed_Max)
            ' Only the stored SITZM columns are copied. Flags, display names, tag quantity and
            ' intchkDelete start at 0 in every element, so the caller must set them before passing
            ' the rows to a write. mintM_udt_Max is not set here.
            For i = 1 To mintM_Raed_Max
                With dtbM.Rows(i - 1)
                    mudtM(i).intGYO = CInt(.Item("GYO"))
                    mudtM(i).intMGyo = CInt(.Item("MGYO"))
                    mudtM(i).lngTANTO = CLng(.Item("TANTO"))
                    mudtM(i).intMAKER = CInt(.Item("MAKER"))
                    mudtM(i).intBUMON = CInt(.Item("BUMON"))
                    mudtM(i).lngJAN = CLng(.Item("JAN"))
                    mudtM(i).intTOKUBAI = CInt(.Item("TOKUBAI"))
                    mudtM(i).intHAHOU = CInt(.Item("HAHOU"))
                    mudtM(i).intITAK = CInt(.Item("ITAK"))
                    mudtM(i).intTAXKUBN = CInt(.Item("TAXKUBN"))
                    mudtM(i).decKOSU = CDec(.Item("KOSU"))
                    mudtM(i).decUKIN = CDec(.Item("UKIN"))
                    mudtM(i).decUKINS = CDec(.Item("UKINS"))
                    mudtM(i).decUKINN = CDec(.Item("UKINN"))
                    mudtM(i).decDKIN = CDec(.Item("DKIN"))
                    mudtM(i).decDKINS = CDec(.Item("DKINS"))
                    mudtM(i).decDKINN = CDec(.Item("DKINN"))
                    mudtM(i).decUKEI = CDec(.Item("UKEI"))
                    mudtM(i).decUKEIS = CDec(.Item("UKEIS"))
                    mudtM(i).decUKEIN = CDec(.Item("UKEIN"))
                    mudtM(i).decDKEI = CDec(.Item("DKEI"))
                    mudtM(i).decDKEIS = CDec(.Item("DKEIS"))
                    mudtM(i).decDKEIN = CDec(.Item("DKEIN"))
                    mudtM(i).decKKEI = CDec(.Item("KKEI"))
                    mudtM(i).decKKEIS = CDec(.Item("KKEIS"))
                    mudtM(i).decKKEIN = CDec(.Item("KKEIN"))
                    mudtM(i).decPKEIN = CDec(.Item("PKEIN"))
                    mudtM(i).strHINBAN = .Item("HINBAN").ToString
                    mudtM(i).strNAME = .Item("NAME").ToString
                    mudtM(i).intCOLONO = CInt(.Item("COLONO"))
                    mudtM(i).intSIZENO = CInt(.Item("SIZENO"))
                    mudtM(i).intKISETU = CInt(.Item("KISETU"))
                    mudtM(i).intNDATE = CInt(.Item("NDATE"))
                    mudtM(i).intNDATE1 = CInt(.Item("NDATE1"))
                    mudtM(i).intHSDate = CInt(.Item("HSDATE"))
                    mudtM(i).intHTenpo = CInt(.Item("HTENPO"))
                    mudtM(i).intHSiire = CInt(.Item("HSIIRE"))
                    mudtM(i).intHDenp = CInt(.Item("HDENP"))
                    mudtM(i).intHGyo = CInt(.Item("HGYO"))
                End With
            Next

            Return True
        End Function

        '***********************************************************************
        '* 新規登録 (新しい SEQ = MAX + 1)
        '* 戻り値  Boolean :成功 True (失敗はすべて取消)
        '***********************************************************************
        Public Function FncSITZ_Insert_Syori() As Boolean
            ' The new SEQ is taken inside the same transaction as the write. For example, if the
            ' largest SEQ for this KAISYA is 41, the slip gets 42. With no slips yet, COALESCE
            ' gives 0 + 1 = 1.
            Return fncTransaction(Sub(trn)
                                      Using cmd As OracleCommand = fncCommand("SELECT COALESCE(MAX(SEQ), 0) + 1 FROM SITZH WHERE KAISYA = :KAISYA", trn, _
                                                                              ":KAISYA", mintKaisya)
                                          ' mudtKey.intSEQ keeps the new number even if the rest
                                          ' of the write fails and is rolled back.
                                          mudtKey.intSEQ = CInt(cmd.ExecuteScalar())
                                      End Using
                                      ' Because the SEQ is new, subWrite伝票 finds no existing SITZM
                                      ' rows. Lines with intGYO 0 are numbered from 1.
                                      Call subWrite伝票(trn)
                                  End Sub)
        End Function

        '***********************************************************************
        '* 変更登録 (同じ SEQ)
        '* 戻り値  Boolean :成功 True (失敗はすべて取消)
        '***********************************************************************
        Public Function FncSITZ_Update_Syori() As Boolean
            ' The header, detail rows, BUNPAI rows and unissued tags are all rewritten under the
            ' current mudtKey.intSEQ, which must already identify the slip.
            Return fncTransaction(AddressOf subWrite伝票)
        End Function

        '***********************************************************************
        '* 削除 (ヘッダー・明細・分配・タグ)
        '* 戻り値  Boolean :成功 True (失敗はすべて取消)
        '***********************************************************************
        Public Function FncSITZ_Delete_Syori() As Boolean
            ' Unlike a rewrite, this removes every TAG row of the slip, including those with HDATE
            ' above 0.
            Return fncTransaction(Sub(trn)
                                      subExec("DELETE FROM SITZH WHERE KAISYA = :KAISYA AND SEQ = :SEQ", trn, _
                                              ":KAISYA", mintKaisya, ":SEQ", mudtKey.intSEQ)
                                      subExec("DELETE FROM SITZM WHERE KAISYA = :KAISYA AND SEQ = :SEQ", trn, _
                                              ":KAISYA", mintKaisya, ":SEQ", mudtKey.intSEQ)
                                      subExec("DELETE FROM BUNPAI WHERE KAISYA = :KAISYA AND BFLAG = :BFLAG AND DENP = :DENP", trn, _
                                              ":KAISYA", mintKaisya, ":BFLAG", 2, ":DENP", mudtKey.intSEQ)
                                      subExec("DELETE FROM TAG WHERE KAISYA = :KAISYA AND DENPNO = :DENPNO AND SEQ = :SEQ", trn, _
                                              ":KAISYA", mintKaisya, ":DENPNO", 36, ":SEQ", mudtKey.intSEQ)
                                      ' subWrite関連 still runs for each line with its stored
                                      ' intGYO, so the caller's values in mudtM decide the HACYU
                                      ' update. Lines whose intchkDelete is not 1 also pass
                                      ' through the tag, JAN and HINBAN steps.
                                      For i As Integer = 1 To mintM_udt_Max
                                          Call subWrite関連(trn, i, mudtM(i).intGYO)
                                      Next
                                  End Sub)
        End Function

        '***********************************************************************
        '* subWrite を1つのトランザクションで行う
        '* 戻り値  Boolean :成功 True (失敗はすべて取消)
        '***********************************************************************
        Private Function fncTransaction(ByVal subWrite As Action(Of OracleTransaction)) As Boolean
            ' Every statement inside subWrite receives this transaction through fncCommand. Either
            ' all of them are committed together or all are rolled back.
            Dim trn As OracleTransaction = Nothing

            Try
                ' The transaction is opened on the shared connection. If this call fails, trn
                ' stays Nothing and the Catch returns False without a rollback.
                trn = gobjCommDB.mcnnMate.BeginTransaction()
                subWrite(trn)
                trn.Commit()
                Return True
            Catch ex As Exception
                ' The exception is swallowed after the rollback, so the only failure signal to
                ' callers is the False return.
                If trn IsNot Nothing Then trn.Rollback()
                Return False
            End Try
        End Function

        '***********************************************************************
        '* 伝票の書込 (新規・変更 共通)
        '* 備  考  ヘッダーは書き直し。明細は intGYO > 0 を書き直し (削除行は消す)、
        '*         intGYO = 0 を次の行番号で追加。分配と未発行のタグは書き直し。
        '***********************************************************************
        Private Sub subWrite伝票(ByVal trn As OracleTransaction)
            ' intGYO(i) is the row number that mudtM(i) ends up stored under. It is 0 for lines
            ' that are deleted or never stored, and the BUNPAI loop below reads it.
            Dim intGYO() As Integer     'mudtM(i) を書いた行番号 (書かない行は 0)
            Dim intLastGYO As Integer
            Dim i As Integer
            Dim L As Integer

            ' The maximum is read before any delete, so new numbers go above every existing row.
            ' For example, with rows 1 to 3 stored, row 3 marked for deletion and one new line,
            ' the new line gets 4, not 3.
            Using cmd As OracleCommand = fncCommand("SELECT COALESCE(MAX(GYO), 0) FROM SITZM WHERE KAISYA = :KAISYA AND SEQ = :SEQ", trn, _
                                                    ":KAISYA", mintKaisya, ":SEQ", mudtKey.intSEQ)
                intLastGYO = CInt(cmd.ExecuteScalar())
            End Using

            '----- ヘッダー
            subExec("DELETE FROM SITZH WHERE KAISYA = :KAISYA AND SEQ = :SEQ", trn, _
                    ":KAISYA", mintKaisya, ":SEQ", mudtKey.intSEQ)
            ' The header is deleted and inserted rather than updated, so it must carry every
            ' column. TANTO, TNMTNO and PGMID come from the class fields, not from mudtT.
            subExec("INSERT INTO SITZH (KAISYA, SEQ, S_DATE, TENPO, KUBN, SIIRE, DDATE, DENP, TANTO, TNMTNO, PGMID," & _
                    " ITAK, DENPR, MEMO, TKOSU, TDKEI, TDKEIS, TDKEIN, TUKEI, TUKEIS, TUKEIN," & _
                    " SZEI_TAISYO_D, SZEI_TAISYO_U, SZEI_TAISYO_K, UZEI_TAISYO_D, UZEI_TAISYO_U, HZEI_TAISYO_D, HZEI_TAISYO_U," & _
                    " NEBIKI, SORYO, TAXKIN, SKEI, TEGATA, TEDATE, TESURYO, ZAN, TKKEI, TKKEIS, TKKEIN, TPKEIN, TAXKKIN)" & _
                    " VALUES (:KAISYA, :SEQ, :S_DATE, :TENPO, :KUBN, :SIIRE, :DDATE, :DENP, :TANTO, :TNMTNO, :PGMID," & _
                    " :ITAK, :DENPR, :MEMO, :TKOSU, :TDKEI, :TDKEIS, :TDKEIN, :TUKEI, :TUKEIS, :TUKEIN," & _
                    " :SZEI_TAISYO_D, :SZEI_TAISYO_U, :SZEI_TAISYO_K, :UZEI_TAISYO_D, :UZEI_TAISYO_U, :HZEI_TAISYO_D, :HZEI_TAISYO_U," & _
                    " :NEBIKI, :SORYO, :TAXKIN, :SKEI, :TEGATA, :TEDATE, :TESURYO, :ZAN, :TKKEI, :TKKEIS, :TKKEIN, :TPKEIN, :TAXKKIN)", trn, _
                    ":KAISYA", mintKaisya, ":SEQ", mudtKey.intSEQ, ":S_DATE", mudtKey.intS_DATE, ":TENPO", mudtKey.intTENPO, _
                    ":KUBN", mudtKey.intKUBN, ":SIIRE", mudtKey.intSIIRE, ":DDATE", mudtKey.intDDATE, ":DENP", mudtKey.intDENP, _
                    ":TANTO", mlngTANTO, ":TNMTNO", mintTNMTNO, ":PGMID", mstrPGMID, _
                    ":ITAK", mudtT.intITAK, ":DENPR", mudtT.intDENPR, ":MEMO", mudtT.strMEMO, _
                    ":TKOSU", mudtT.decTKOSU, ":TDKEI", mudtT.decTDKEI, ":TDKEIS", mudtT.decTDKEIS, ":TDKEIN", mudtT.decTDKEIN, _
                    ":TUKEI", mudtT.decTUKEI, ":TUKEIS", mudtT.decTUKEIS, ":TUKEIN", mudtT.decTUKEIN, _
                    ":SZEI_TAISYO_D", mudtT.decSZEI_TAISYO_D, ":SZEI_TAISYO_U", mudtT.decSZEI_TAISYO_U, _
                    ":SZEI_TAISYO_K", mudtT.decSZEI_TAISYO_K, ":UZEI_TAISYO_D", mudtT.decUZEI_TAISYO_D, _
                    ":UZEI_TAISYO_U", mudtT.decUZEI_TAISYO_U, ":HZEI_TAISYO_D", mudtT.decHZEI_TAISYO_D, _
                    ":HZEI_TAISYO_U", mudtT.decHZEI_TAISYO_U, _
                    ":NEBIKI", mudtT.decNEBIKI, ":SORYO", mudtT.decSORYO, ":TAXKIN", mudtT.decTAXKIN, ":SKEI", mudtT.decSKEI, _
                    ":TEGATA", mudtT.lngTEGATA, ":TEDATE", mudtT.intTEDATE, ":TESURYO", mudtT.decTESURYO, ":ZAN", mudtT.lngZAN, _
                    ":TKKEI", mudtT.decTKKEI, ":TKKEIS", mudtT.decTKKEIS, ":TKKEIN", mudtT.decTKKEIN, _
                    ":TPKEIN", mudtT.decTPKEIN, ":TAXKKIN", mudtT.decTAXKKIN)

            '----- 未発行のタグは書き直す (発行済 HDATE > 0 は残す)
            subExec("DELETE FROM TAG WHERE KAISYA = :KAISYA AND DENPNO = :DENPNO AND SEQ = :SEQ AND HDATE = 0", trn, _
                    ":KAISYA", mintKaisya, ":DENPNO", 36, ":SEQ", mudtKey.intSEQ)

            '----- 明細
            ReDim intGYO(mintM_udt_Max)
            ' There are four cases. A stored line is deleted and reinserted under the same number.
            ' A stored line marked for deletion is only deleted. A new line gets the next number.
            ' A new line marked for deletion writes nothing.
            For i = 1 To mintM_udt_Max
                If mudtM(i).intGYO > 0 Then
                    subExec("DELETE FROM SITZM WHERE KAISYA = :KAISYA AND SEQ = :SEQ AND GYO = :GYO", trn, _
                            ":KAISYA", mintKaisya, ":SEQ", mudtKey.intSEQ, ":GYO", mudtM(i).intGYO)
                    If mudtM(i).intchkDelete <> 1 Then intGYO(i) = mudtM(i).intGYO
                ElseIf mudtM(i).intchkDelete <> 1 Then
                    intLastGYO = intLastGYO + 1
                    intGYO(i) = intLastGYO
                End If

                ' Reinserting under the old number keeps existing TAG rows, which are keyed by
                ' GYO, linked to this line across rewrites.
                If intGYO(i) > 0 Then
                    Call subInsert明細(trn, i, intGYO(i))
                End If

                ' This runs for every line, including deleted ones, whose intGYO(i) is 0. It must
                ' follow the insert so that tag creation uses the number just assigned.
                Call subWrite関連(trn, i, intGYO(i))
            Next

            '----- 分配 (BFLAG 2: SDATE = 処理日付, DENP = SEQ)
            subExec("DELETE FROM BUNPAI WHERE KAISYA = :KAISYA AND BFLAG = :BFLAG AND DENP = :DENP", trn, _
                    ":KAISYA", mintKaisya, ":BFLAG", 2, ":DENP", mudtKey.intSEQ)
            ' BUNPAI is rebuilt after the detail loop because GYO is taken from intGYO(L), which
            ' only exists once the lines are numbered. A line that pointed at a deleted row is
            ' written with GYO 0.
            For i = 1 To mintMD_udt_Max
                ' L must lie between 1 and mintM_udt_Max. A larger index raises an exception that
                ' rolls back the whole write.
                L = mudtMD(i).intLine
                subExec("INSERT INTO BUNPAI (KAISYA, BFLAG, SDATE, DENP, TENPO, OUTTENPO, MGYO, GYO, KOSU)" & _
                        " VALUES (:KAISYA, :BFLAG, :SDATE, :DENP, :TENPO, :OUTTENPO, :MGYO, :GYO, :KOSU)", trn, _
                        ":KAISYA", mintKaisya, ":BFLAG", 2, ":SDATE", mudtKey.intS_DATE, ":DENP", mudtKey.intSEQ, _
                        ":TENPO", mudtKey.intTENPO, ":OUTTENPO", mudtMD(i).intOutTenpo, _
                        ":MGYO", mudtM(L).intMGyo, ":GYO", intGYO(L), ":KOSU", mudtMD(i).intKosu)
            Next
        End Sub

        '----- 明細 1 行の追加
        Private Sub subInsert明細(ByVal trn As OracleTransaction, ByVal i As Integer, ByVal intGYO As Integer)
            ' The row is stored under the intGYO passed in, not under mudtM(i).intGYO. New lines
            ' therefore still carry 0 in memory after the write, and only a reload with
            ' FncSITZ_DATA_Get picks up their stored numbers.
            With mudtM(i)
                subExec("INSERT INTO SITZM (KAISYA, SEQ, GYO, MGYO, TANTO, MAKER, BUMON, JAN, TOKUBAI, HAHOU, ITAK, TAXKUBN, KOSU," & _
                        " UKIN, UKINS, UKINN, DKIN, DKINS, DKINN, UKEI, UKEIS, UKEIN, DKEI, DKEIS, DKEIN, KKEI, KKEIS, KKEIN, PKEIN," & _
                        " HINBAN, NAME, COLONO, SIZENO, KISETU, NDATE, NDATE1, HSDATE, HTENPO, HSIIRE, HDENP, HGYO)" & _
                        " VALUES (:KAISYA, :SEQ, :GYO, :MGYO, :TANTO, :MAKER, :BUMON, :JAN, :TOKUBAI, :HAHOU, :ITAK, :TAXKUBN, :KOSU," & _
                        " :UKIN, :UKINS, :UKINN, :DKIN, :DKINS, :DKINN, :UKEI, :UKEIS, :UKEIN, :DKEI, :DKEIS, :DKEIN, :KKEI, :KKEIS, :KKEIN, :PKEIN," & _
                        " :HINBAN, :NAME, :COLONO, :SIZENO, :KISETU, :NDATE, :NDATE1, :HSDATE, :HTENPO, :HSIIRE, :HDENP, :HGYO)", trn, _
                        ":KAISYA", mintKaisya, ":SEQ", mudtKey.intSEQ, ":GYO", intGYO, ":MGYO", .intMGyo, _
                        ":TANTO", .lngTANTO, ":MAKER", .intMAKER, ":BUMON", .intBUMON, ":JAN", .lngJAN, _
                        ":TOKUBAI", .intTOKUBAI, ":HAHOU", .intHAHOU, ":ITAK", .intITAK, ":TAXKUBN", .intTAXKUBN, ":KOSU", .decKOSU, _
                        ":UKIN", .decUKIN, ":UKINS", .decUKINS, ":UKINN", .decUKINN, _
                        ":DKIN", .decDKIN, ":DKINS", .decDKINS, ":DKINN", .decDKINN, _
                        ":UKEI", .decUKEI, ":UKEIS", .decUKEIS, ":UKEIN", .decUKEIN, _
                        ":DKEI", .decDKEI, ":DKEIS", .decDKEIS, ":DKEIN", .decDKEIN, _
                        ":KKEI", .decKKEI, ":KKEIS", .decKKEIS, ":KKEIN", .decKKEIN, ":PKEIN", .decPKEIN, _
                        ":HINBAN", .strHINBAN, ":NAME", .strNAME, ":COLONO", .intCOLONO, ":SIZENO", .intSIZENO, _
                        ":KISETU", .intKISETU, ":NDATE", .intNDATE, ":NDATE1", .intNDATE1, _
                        ":HSDATE", .intHSDate, ":HTENPO", .intHTenpo, ":HSIIRE", .intHSiire, ":HDENP", .intHDenp, ":HGYO", .intHGyo)
            End With
        End Sub

        '***********************************************************************
        '* 明細 1 行に関わる書込 (新規・変更・削除 共通)
        '* 引  数  intGYO :この行の伝票行番号 (タグのキー)
        '* 備  考  発注行の仕入数・完了日 (仕入日・仕入伝票)、残る行のタグ・JAN・品番・原価
        '***********************************************************************
        Private Sub subWrite関連(ByVal trn As OracleTransaction, ByVal i As Integer, ByVal intGYO As Integer)
            Dim intCount As Integer

            ' The HACYU values intHSIKosu, intHSIENDDate, intHSIDate and intHSIDenp are written as
            ' given by the caller. Nothing here adds to or subtracts from the existing order
            ' quantity.
            With mudtM(i)
                '----- 発注行 (新規行の削除は仕入していないので触らない)
                If 0 < .intHDenp And 0 < .intHGyo And Not (.intGYO = 0 And .intchkDelete = 1) Then
                    ' The HACYU key always uses KUBN 1, whatever mudtKey.intKUBN holds.
                    If 0 < .intHSIDate Then
                        subExec("UPDATE HACYU SET SIKOSU = :SIKOSU, SIENDDATE = :SIENDDATE, SIDATE = :SIDATE, SIDENP = :SIDENP" & _
                                " WHERE KAISYA = :KAISYA AND S_DATE = :S_DATE AND TENPO = :TENPO AND KUBN = :KUBN" & _
                                " AND SIIRE = :SIIRE AND DENP = :DENP AND GYO = :GYO", trn, _
                                ":SIKOSU", .intHSIKosu, ":SIENDDATE", .intHSIENDDate, ":SIDATE", .intHSIDate, ":SIDENP", .intHSIDenp, _
                                ":KAISYA", mintKaisya, ":S_DATE", .intHSDate, ":TENPO", .intHTenpo, ":KUBN", 1, _
                                ":SIIRE", .intHSiire, ":DENP", .intHDenp, ":GYO", .intHGyo)
                    Else
                        subExec("UPDATE HACYU SET SIKOSU = :SIKOSU, SIENDDATE = :SIENDDATE" & _
                                " WHERE KAISYA = :KAISYA AND S_DATE = :S_DATE AND TENPO = :TENPO AND KUBN = :KUBN" & _
                                " AND SIIRE = :SIIRE AND DENP = :DENP AND GYO = :GYO", trn, _
                                ":SIKOSU", .intHSIKosu, ":SIENDDATE", .intHSIENDDate, _
                                ":KAISYA", mintKaisya, ":S_DATE", .intHSDate, ":TENPO", .intHTenpo, ":KUBN", 1, _
                                ":SIIRE", .intHSiire, ":DENP", .intHDenp, ":GYO", .intHGyo)
                    End If
                End If

                ' Deleted lines stop here, so no tag, JAN, HINBAN or price change is written for
                ' them.
                If .intchkDelete = 1 Then Exit Sub

                '----- タグ (発行済のタグが残っている行には作らない)
                If .intTAG_Flag = 2 Then
                    Using cmd As OracleCommand = fncCommand("SELECT COUNT(*) FROM TAG WHERE KAISYA = :KAISYA AND DENPNO = :DENPNO" & _
                                                            " AND SEQ = :SEQ AND GYO = :GYO", trn, _
                                                            ":KAISYA", mintKaisya, ":DENPNO", 36, ":SEQ", mudtKey.intSEQ, ":GYO", intGYO)
                        intCount = CInt(cmd.ExecuteScalar())
                    End Using
                    ' The new tag is written with HDATE 0, so the next rewrite deletes and
                    ' recreates it until it gets an issue date.
                    If intCount = 0 Then
                        subExec("INSERT INTO TAG (KAISYA, S_DATE, TENPO, DENPNO, KUBN, SIIRE, DENP, SEQ, GYO, MGYO, JAN, HINBAN, NAME," & _
                                " COLONAME, SIZENAME, HINKUBNNM, KISETUNM, BUMONNM, UKIN, KOSU, LABELNO, HDATE)" & _
                                " VALUES (:KAISYA, :S_DATE, :TENPO, :DENPNO, :KUBN, :SIIRE, :DENP, :SEQ, :GYO, :MGYO, :JAN, :HINBAN, :NAME," & _
                                " :COLONAME, :SIZENAME, :HINKUBNNM, :KISETUNM, :BUMONNM, :UKIN, :KOSU, :LABELNO, :HDATE)", trn, _
                                ":KAISYA", mintKaisya, ":S_DATE", mudtKey.intS_DATE, ":TENPO", mudtKey.intTENPO, ":DENPNO", 36, _
                                ":KUBN", mudtKey.intKUBN, ":SIIRE", mudtKey.intSIIRE, ":DENP", mudtKey.intDENP, _
                                ":SEQ", mudtKey.intSEQ, ":GYO", intGYO, ":MGYO", .intMGyo, ":JAN", .lngJAN, _
                                ":HINBAN", .strHINBAN, ":NAME", .strNAME, ":COLONAME", .strCOLONAME, ":SIZENAME", .strSIZENAME, _
                                ":HINKUBNNM", .strHINKUBNNM, ":KISETUNM", .strKISETUNM, ":BUMONNM", .strBUMONNM, _
                                ":UKIN", .decUKIN, ":KOSU", .decTAGKOSU, ":LABELNO", .intLABELNO, ":HDATE", 0)
                    End If
                End If

                '----- JAN 登録 (0 = 未登録, 2 = 再発行)
                If .intJAN_Flag <> 1 Then
                    subExec("INSERT INTO JAN (KAISYA, TENPO, JAN, MAKER, HINBAN, COLONO, SIZENO)" & _
                            " VALUES (:KAISYA, :TENPO, :JAN, :MAKER, :HINBAN, :COLONO, :SIZENO)", trn, _
                            ":KAISYA", mintKaisya, ":TENPO", mudtKey.intTENPO, ":JAN", .lngJAN, ":MAKER", .intMAKER, _
                            ":HINBAN", .strHINBAN, ":COLONO", .intCOLONO, ":SIZENO", .intSIZENO)
                End If

                '----- 品番 未登録 (2) は登録
                If .intHINBAN_Flag = 2 Then
                    Using cmd As OracleCommand = fncCommand("SELECT COUNT(*) FROM HINBAN WHERE KAISYA = :KAISYA AND MAKER = :MAKER AND HINBAN = :HINBAN", trn, _
                                                            ":KAISYA", mintKaisya, ":MAKER", .intMAKER, ":HINBAN", .strHINBAN)
                        intCount = CInt(cmd.ExecuteScalar())
                    End Using
                    If intCount = 0 Then
                        subExec("INSERT INTO HINBAN (KAISYA, MAKER, HINBAN, NM, KISETU, ITEM, KIKAKCD1, KIKAKCD2, KIKAKCD3," & _
                                " KIKAKCD4, KIKAKCD5, KIKAKCD6, HINKUBN1, HINKUBN2, LABELNO, ITAK, UKIN, GENKA, PRES)" & _
                                " VALUES (:KAISYA, :MAKER, :HINBAN, :NM, :KISETU, :ITEM, :KIKAKCD1, :KIKAKCD2, :KIKAKCD3," & _
                                " :KIKAKCD4, :KIKAKCD5, :KIKAKCD6, :HINKUBN1, :HINKUBN2, :LABELNO, :ITAK, :UKIN, :GENKA, :PRES)", trn, _
                                ":KAISYA", mintKaisya, ":MAKER", .intMAKER, ":HINBAN", .strHINBAN, ":NM", .strNAME, _
                                ":KISETU", .intKISETU, ":ITEM", .intBUMON, _
                                ":KIKAKCD1", .intKIKAKCD1, ":KIKAKCD2", .intKIKAKCD2, ":KIKAKCD3", .intKIKAKCD3, _
                                ":KIKAKCD4", .intKIKAKCD4, ":KIKAKCD5", .intKIKAKCD5, ":KIKAKCD6", .intKIKAKCD6, _
                                ":HINKUBN1", .intHINKUBN1, ":HINKUBN2", .intHINKUBN2, ":LABELNO", .intLABELNO, ":ITAK", .intITAK, _
                                ":UKIN", .decUKIN, ":GENKA", .intGENKA, ":PRES", .intPRES)
                    End If
                End If

                '----- 原価変更: 品番の原価・プレス・上代をこの行の値に
                If .intALL_DKIN_Chg = 1 Then
                    subExec("UPDATE HINBAN SET GENKA = :GENKA, PRES = :PRES, UKIN = :UKIN" & _
                            " WHERE KAISYA = :KAISYA AND MAKER = :MAKER AND HINBAN = :HINBAN", trn, _
                            ":GENKA", .intGENKA, ":PRES", .intPRES, ":UKIN", .decUKIN, _
                            ":KAISYA", mintKaisya, ":MAKER", .intMAKER, ":HINBAN", .strHINBAN)
                End If
            End With
        End Sub

        '----- キー (S_DATE 0 = 問わない) で SITZH を引くコマンド
        Private Function fncKeyCommand(ByVal strSelect As String) As OracleCommand
            ' The filter uses mudtKey.intKAISYA rather than mintKaisya, and it runs outside any
            ' transaction.
            Dim strSQL As String

            strSQL = strSelect & " FROM SITZH WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND KUBN = :KUBN" & _
                     " AND SIIRE = :SIIRE AND DDATE = :DDATE AND DENP = :DENP"
            ' A nonzero intS_DATE adds the date condition. With 0, slips on any processing date
            ' match the remaining key.
            If mudtKey.intS_DATE <> 0 Then
                Return fncCommand(strSQL & " AND S_DATE = :S_DATE", Nothing, _
                                  ":KAISYA", mudtKey.intKAISYA, ":TENPO", mudtKey.intTENPO, ":KUBN", mudtKey.intKUBN, _
                                  ":SIIRE", mudtKey.intSIIRE, ":DDATE", mudtKey.intDDATE, ":DENP", mudtKey.intDENP, _
                                  ":S_DATE", mudtKey.intS_DATE)
            End If
            Return fncCommand(strSQL, Nothing, _
                              ":KAISYA", mudtKey.intKAISYA, ":TENPO", mudtKey.intTENPO, ":KUBN", mudtKey.intKUBN, _
                              ":SIIRE", mudtKey.intSIIRE, ":DDATE", mudtKey.intDDATE, ":DENP", mudtKey.intDENP)
        End Function

        '----- パラメータ付きのコマンド (objPrm は名前と値の組)
        Private Function fncCommand(ByVal strSQL As String, ByVal trn As OracleTransaction, ByVal ParamArray objPrm() As Object) As OracleCommand
            ' The command is bound to the shared connection and to trn, which is Nothing for reads
            ' outside a transaction. Callers own the returned command and dispose it through
            ' Using.
            Dim cmd As New OracleCommand(strSQL, gobjCommDB.mcnnMate, trn)
            Dim i As Integer

            ' objPrm holds name and value pairs in turn. An odd count makes objPrm(i + 1) run past
            ' the end and throw.
            For i = 0 To objPrm.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(objPrm(i)), objPrm(i + 1))
            Next
            Return cmd
        End Function

        '----- 1 文の実行
        Private Sub subExec(ByVal strSQL As String, ByVal trn As OracleTransaction, ByVal ParamArray objPrm() As Object)
            ' The affected row count is discarded. An UPDATE or DELETE that matches no rows, such
            ' as a HACYU key that is not found, is not treated as an error.
            Using cmd As OracleCommand = fncCommand(strSQL, trn, objPrm)
                cmd.ExecuteNonQuery()
            End Using
        End Sub

    End Class

End Namespace
