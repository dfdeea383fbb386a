' マスターの読込 (仕入先・部門・担当者・品番・タグ・在庫)
Imports System.Data.OracleClient
Imports SK0301.modSK0301

Namespace Global.clsSIIRE
    ''' <summary>仕入先 (ブランド) マスター</summary>
    Public Class mclsSIIRE
        ''' <summary>
        ''' Element layout for mudtSIIRE. The caller fills mintKAISYA and mintCD as the lookup key,
        ''' and fnc仕入先_get fills the remaining six fields from the SIIRE row.
        ''' </summary>
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintCD As Integer
            Public mstrNM As String
            Public mintSOUGAKU As Integer
            Public mintTAXKUBN As Integer
            Public mintTAXCOMP As Integer
            Public mintHAKUBN As Integer
            Public mintHAHOU As Integer
        End Structure

        ''' <summary>
        ''' Only element 0 is read or written in this class. The caller must allocate the array (for
        ''' example ReDim mudtSIIRE(0)) and set the key before calling fnc仕入先_get, because the
        ''' function indexes element 0 without allocating it.
        ''' </summary>
        Public mudtSIIRE() As Data

        ''' <summary>mudtSIIRE(0) の会社・コードで読む。有れば True</summary>
        Public Function fnc仕入先_get() As Boolean
            ' The query runs on the shared gobjCommDB.mcnnMate connection with no transaction.
            ' That connection must already be open, because ExecuteReader does not open it.
            Dim cmd As New OracleCommand("SELECT NM, SOUGAKU, TAXKUBN, TAXCOMP, HAKUBN, HAHOU FROM SIIRE WHERE KAISYA = :KAISYA AND CD = :CD", gobjCommDB.mcnnMate)
            ' Parameters are bound by name, so the order of the AddWithValue calls does not
            ' matter. The values are taken from element 0 at call time.
            cmd.Parameters.AddWithValue(":KAISYA", mudtSIIRE(0).mintKAISYA)
            cmd.Parameters.AddWithValue(":CD", mudtSIIRE(0).mintCD)
            Using rdr As OracleDataReader = cmd.ExecuteReader()
                ' When no row matches, the fields of element 0 are left as they were. A name or
                ' value from an earlier successful read is not cleared by a failed one.
                If Not rdr.Read() Then Return False
                With mudtSIIRE(0)
                    .mstrNM = rdr("NM").ToString
                    ' Each numeric column goes through CInt, which needs a non-null value. A NULL
                    ' column raises an exception that propagates to the caller, because there is
                    ' no Try here.
                    .mintSOUGAKU = CInt(rdr("SOUGAKU"))
                    .mintTAXKUBN = CInt(rdr("TAXKUBN"))
                    .mintTAXCOMP = CInt(rdr("TAXCOMP"))
                    .mintHAKUBN = CInt(rdr("HAKUBN"))
                    .mintHAHOU = CInt(rdr("HAHOU"))
                End With
            End Using
            ' True is reached only after every selected column has been copied into element 0.
            Return True
        End Function
    End Class
End Namespace

Namespace Global.clsBUMON
    ''' <summary>部門 (アイテム区分) マスター</summary>
    Public Class mclsBUMON
        ''' <summary>
        ''' Element layout for mudtBUMON. mintKAISYA and mintCD are the key set by the caller;
        ''' mstrNM, mintSIZEKUBN and mintSIRTAX are filled by fnc部門_get.
        ''' </summary>
        Public Structure Data
            Public mintKAISYA As Integer
            Public mintCD As Integer
            Public mstrNM As String
            Public mintSIZEKUBN As Integer
            Public mintSIRTAX As Integer
        End Structure

        ''' <summary>
        ''' As with mudtSIIRE, only element 0 is used, and it must be allocated and keyed by the
        ''' caller before the lookup.
        ''' </summary>
        Public mudtBUMON() As Data

        ''' <summary>mudtBUMON(0) の会社・コードで読む。有れば True</summary>
        Public Function fnc部門_get() As Boolean
            ' The query runs on the shared connection outside any transaction, so it sees only
            ' committed BUMON rows, plus any changes pending on that connection.
            Dim cmd As New OracleCommand("SELECT NM, SIZEKUBN, SIRTAX FROM BUMON WHERE KAISYA = :KAISYA AND CD = :CD", gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue(":KAISYA", mudtBUMON(0).mintKAISYA)
            cmd.Parameters.AddWithValue(":CD", mudtBUMON(0).mintCD)
            Using rdr As OracleDataReader = cmd.ExecuteReader()
                ' A missing row returns False without touching element 0, so stale values from a
                ' previous lookup remain.
                If Not rdr.Read() Then Return False
                With mudtBUMON(0)
                    .mstrNM = rdr("NM").ToString
                    .mintSIZEKUBN = CInt(rdr("SIZEKUBN"))
                    .mintSIRTAX = CInt(rdr("SIRTAX"))
                End With
            End Using
            ' True means all three columns were copied. The caller can then use mintSIZEKUBN and
            ' mintSIRTAX straight from element 0.
            Return True
        End Function
    End Class
End Namespace

Namespace Global.clsTANTO
    ''' <summary>担当者マスター</summary>
    Public Class mclsTANTO
        ''' <summary>
        ''' mintKAISYA and mlngCD form the lookup key and must be set before fncTANTO_Check. The
        ''' other three fields are outputs.
        ''' </summary>
        Public mintKAISYA As Integer
        Public mlngCD As Long
        ''' <summary>
        ''' Receives the PASSWORD column converted with CInt, so the stored value has to be numeric.
        ''' </summary>
        Public mintPassWord As Integer
        Public mstrTANTO_Name As String
        Public mintLevel As Integer

        ''' <summary>mintKAISYA・mlngCD の担当者を読む。有れば True</summary>
        Public Function fncTANTO_Check() As Boolean
            ' Unlike the SIIRE and BUMON lookups, this one reads its key from plain fields of the
            ' class rather than from an array element.
            Dim cmd As New OracleCommand("SELECT NM, PASSWORD, TLEVEL FROM TANTO WHERE KAISYA = :KAISYA AND CD = :CD", gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue(":KAISYA", mintKAISYA)
            cmd.Parameters.AddWithValue(":CD", mlngCD)
            Using rdr As OracleDataReader = cmd.ExecuteReader()
                ' On no match the output fields keep whatever they held before, so callers should
                ' branch on the return value, not on mstrTANTO_Name.
                If Not rdr.Read() Then Return False
                mstrTANTO_Name = rdr("NM").ToString
                mintPassWord = CInt(rdr("PASSWORD"))
                ' TLEVEL is stored in mintLevel as an Integer. A NULL here raises an exception
                ' rather than returning False.
                mintLevel = CInt(rdr("TLEVEL"))
            End Using
            Return True
        End Function
    End Class
End Namespace

Namespace Global.clsHINBAN
    ''' <summary>品番マスター</summary>
    Public Class mclsHINBAN
        ''' <summary>
        ''' Element layout for mudtHINBAN, filled only by Fnc品番_Get. Its name field mstrHINBAN_Nm is
        ''' separate from the class field mstrHINBAN_NM that Fnc品番_Check fills.
        ''' </summary>
        Public Structure Data
            Public mstrHINBAN_Nm As String
            Public mintKISETU As Integer
            Public mintITEM As Integer
            Public mintKIKAKCD1 As Integer
            Public mintKIKAKCD2 As Integer
            Public mintKIKAKCD3 As Integer
            Public mintKIKAKCD4 As Integer
            Public mintKIKAKCD5 As Integer
            Public mintKIKAKCD6 As Integer
            Public mintHINKUBN1 As Integer
            Public mintHINKUBN2 As Integer
            Public mintLABELNO As Integer
            Public mintITAK As Integer
            Public mdecUKIN As Decimal
            Public mdecGENKA As Decimal
            Public mdecPRES As Decimal
        End Structure

        ''' <summary>
        ''' mintKAISYA, mintMAKER and mstrHINBAN are the key shared by Fnc品番_Check and Fnc品番_Get.
        ''' Both methods must see the same values if a check is followed by a full read.
        ''' </summary>
        Public mintKAISYA As Integer
        Public mintMAKER As Integer
        Public mstrHINBAN As String
        Public mstrHINBAN_NM As String
        Public mudtHINBAN() As Data

        ''' <summary>mintKAISYA・mintMAKER・mstrHINBAN の品番が有れば True (名称は mstrHINBAN_NM)</summary>
        Public Function Fnc品番_Check() As Boolean
            ' Only NM is selected, so this is a light existence check. On a match the name lands
            ' in mstrHINBAN_NM, not in mudtHINBAN.
            Dim cmd As New OracleCommand("SELECT NM FROM HINBAN WHERE KAISYA = :KAISYA AND MAKER = :MAKER AND HINBAN = :HINBAN", gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue(":KAISYA", mintKAISYA)
            cmd.Parameters.AddWithValue(":MAKER", mintMAKER)
            cmd.Parameters.AddWithValue(":HINBAN", mstrHINBAN)
            Using rdr As OracleDataReader = cmd.ExecuteReader()
                ' No match leaves mstrHINBAN_NM unchanged.
                If Not rdr.Read() Then Return False
                mstrHINBAN_NM = rdr("NM").ToString
            End Using
            Return True
        End Function

        ''' <summary>同じキーの品番を mudtHINBAN(0) に読む。有れば True</summary>
        Public Function Fnc品番_Get() As Boolean
            ' Although every column is selected, only the sixteen named columns below are copied
            ' into mudtHINBAN(0).
            Dim cmd As New OracleCommand("SELECT * FROM HINBAN WHERE KAISYA = :KAISYA AND MAKER = :MAKER AND HINBAN = :HINBAN", gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue(":KAISYA", mintKAISYA)
            cmd.Parameters.AddWithValue(":MAKER", mintMAKER)
            cmd.Parameters.AddWithValue(":HINBAN", mstrHINBAN)
            ' The ReDim runs before the query, so any earlier data is discarded even when the
            ' lookup finds nothing. A failed read leaves one zeroed element whose string field is
            ' Nothing.
            ReDim mudtHINBAN(0)
            Using rdr As OracleDataReader = cmd.ExecuteReader()
                ' With no row, False is returned and mudtHINBAN(0) stays in its freshly cleared
                ' state.
                If Not rdr.Read() Then Return False
                With mudtHINBAN(0)
                    .mstrHINBAN_Nm = rdr("NM").ToString
                    .mintKISETU = CInt(rdr("KISETU"))
                    .mintITEM = CInt(rdr("ITEM"))
                    .mintKIKAKCD1 = CInt(rdr("KIKAKCD1"))
                    .mintKIKAKCD2 = CInt(rdr("KIKAKCD2"))
                    .mintKIKAKCD3 = CInt(rdr("KIKAKCD3"))
                    .mintKIKAKCD4 = CInt(rdr("KIKAKCD4"))
                    .mintKIKAKCD5 = CInt(rdr("KIKAKCD5"))
                    .mintKIKAKCD6 = CInt(rdr("KIKAKCD6"))
                    .mintHINKUBN1 = CInt(rdr("HINKUBN1"))
                    .mintHINKUBN2 = CInt(rdr("HINKUBN2"))
                    .mintLABELNO = CInt(rdr("LABELNO"))
                    .mintITAK = CInt(rdr("ITAK"))
                    ' UKIN, GENKA and PRES are converted with CDec and keep their fractional part.
                    ' The code columns above go through CInt.
                    .mdecUKIN = CDec(rdr("UKIN"))
                    .mdecGENKA = CDec(rdr("GENKA"))
                    .mdecPRES = CDec(rdr("PRES"))
                End With
            End Using
            Return True
        End Function
    End Class
End Namespace

Namespace Global.clsTAG
    ''' <summary>タグ (値札) ファイル</summary>
    Public Class mclsTAG
        ''' <summary>
        ''' mintKAISYA through mintMGYO are the ten key fields bound into the WHERE clause below.
        ''' All of them must be set, because none is treated as a wildcard.
        ''' </summary>
        Public mintKAISYA As Integer
        Public mintS_DATE As Integer
        Public mintTENPO As Integer
        Public mintDENPNO As Integer
        Public mintKUBN As Integer
        Public mintSIIRE As Integer
        Public mintDENP As Integer
        Public mintSEQ As Integer
        Public mintGYO As Integer
        Public mintMGYO As Integer
        ''' <summary>
        ''' mdecKOSU, mintHDATE and mintLABELNO are outputs, written only when at least one TAG row
        ''' matches.
        ''' </summary>
        Public mdecKOSU As Decimal
        Public mintHDATE As Integer
        Public mintLABELNO As Integer

        ''' <summary>キーのタグが有れば True (枚数・発行日・ラベルNoを返す)</summary>
        Public Function FncTAG_KOSU_Check() As Boolean
            ' An aggregate query without GROUP BY always returns exactly one row. That is why the
            ' Read below is not tested. COUNT(*) distinguishes the no-match case.
            Dim cmd As New OracleCommand("SELECT COUNT(*) AS CNT, SUM(KOSU) AS KOSU, MAX(HDATE) AS HDATE, MAX(LABELNO) AS LABELNO FROM TAG" & _
                                         " WHERE KAISYA = :KAISYA AND S_DATE = :S_DATE AND TENPO = :TENPO AND DENPNO = :DENPNO AND KUBN = :KUBN" & _
                                         " AND SIIRE = :SIIRE AND DENP = :DENP AND SEQ = :SEQ AND GYO = :GYO AND MGYO = :MGYO", gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue(":KAISYA", mintKAISYA)
            cmd.Parameters.AddWithValue(":S_DATE", mintS_DATE)
            cmd.Parameters.AddWithValue(":TENPO", mintTENPO)
            cmd.Parameters.AddWithValue(":DENPNO", mintDENPNO)
            cmd.Parameters.AddWithValue(":KUBN", mintKUBN)
            cmd.Parameters.AddWithValue(":SIIRE", mintSIIRE)
            cmd.Parameters.AddWithValue(":DENP", mintDENP)
            cmd.Parameters.AddWithValue(":SEQ", mintSEQ)
            cmd.Parameters.AddWithValue(":GYO", mintGYO)
            cmd.Parameters.AddWithValue(":MGYO", mintMGYO)
            Using rdr As OracleDataReader = cmd.ExecuteReader()
                rdr.Read()
                ' With no matching rows, SUM and MAX return NULL. This test must come before the
                ' conversions, or CDec and CInt would fail on DBNull. The outputs keep their
                ' previous values when False is returned.
                If CInt(rdr("CNT")) = 0 Then Return False
                ' The values are totals over all matching rows. For example, two rows with KOSU 3
                ' and 2 give mdecKOSU 5, while mintHDATE and mintLABELNO are the largest values
                ' among those rows.
                mdecKOSU = CDec(rdr("KOSU"))
                mintHDATE = CInt(rdr("HDATE"))
                mintLABELNO = CInt(rdr("LABELNO"))
            End Using
            Return True
        End Function
    End Class
End Namespace

Namespace Global.clsSYOHN
    ''' <summary>商品在庫</summary>
    Public Class mclsSYOHN
        ''' <summary>
        ''' mintKaisya, mintTenpo, mstrHINBAN, mintCOLONO and mintSIZENO form the ZAIKO key and must
        ''' be set before the call.
        ''' </summary>
        Public mintKaisya As Integer
        Public mintTenpo As Integer
        Public mstrHINBAN As String
        Public mintCOLONO As Integer
        Public mintSIZENO As Integer
        ''' <summary>
        ''' Output only. It is always assigned by Fnc在庫取得_選択, either with the stored quantity or
        ''' with 0.
        ''' </summary>
        Public mdecZKOSU As Decimal

        ''' <summary>キーの在庫数を mdecZKOSU に (無ければ 0)。有れば True</summary>
        Public Function Fnc在庫取得_選択() As Boolean
            Dim cmd As New OracleCommand("SELECT ZKOSU FROM ZAIKO WHERE KAISYA = :KAISYA AND TENPO = :TENPO AND HINBAN = :HINBAN AND COLONO = :COLONO AND SIZENO = :SIZENO", gobjCommDB.mcnnMate)
            cmd.Parameters.AddWithValue(":KAISYA", mintKaisya)
            cmd.Parameters.AddWithValue(":TENPO", mintTenpo)
            cmd.Parameters.AddWithValue(":HINBAN", mstrHINBAN)
            cmd.Parameters.AddWithValue(":COLONO", mintCOLONO)
            cmd.Parameters.AddWithValue(":SIZENO", mintSIZENO)
            ' ExecuteScalar returns the first column of the first row, or Nothing when the query
            ' returns no rows.
            Dim objKOSU As Object = cmd.ExecuteScalar()
            If objKOSU Is Nothing Then
                ' Zeroing here means callers can use mdecZKOSU directly as the on-hand quantity
                ' even when no ZAIKO row exists. The False return still tells them the row was
                ' absent.
                mdecZKOSU = 0
                Return False
            End If
            ' CDec needs a non-null ZKOSU. A row that exists with a NULL quantity raises an
            ' exception instead of taking the zero path.
            mdecZKOSU = CDec(objKOSU)
            Return True
        End Function
    End Class
End Namespace
