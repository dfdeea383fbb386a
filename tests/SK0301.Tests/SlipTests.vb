Imports HACY = clsHACY.ClsHACY
Imports SITZ = clsSITZ.ClsSITZ
Imports clsBUNPAI

''' <summary>Purchase orders, distribution and purchase slips on a throw-away database (seed in db/seed.sql).</summary>
Public Class SlipTests

    ''' <summary>
    ''' Company 1, type 1; fields passed as 0 are left open, as in the lookup by order number alone
    ''' and the search by product code.
    ''' </summary>
    Private Shared Function OrderKey(ByVal intS_DATE As Integer, ByVal intTENPO As Integer, ByVal intSIIRE As Integer, ByVal intDENP As Integer) As HACY
        Dim obj As New HACY
        obj.mintKaisya = 1
        obj.mudtKey.intKAISYA = 1
        obj.mudtKey.intS_DATE = intS_DATE
        obj.mudtKey.intTENPO = intTENPO
        obj.mudtKey.intKUBN = 1
        obj.mudtKey.intSIIRE = intSIIRE
        obj.mudtKey.intDENP = intDENP
        Return obj
    End Function

    ''' <summary>A slip with its key; totals are left to the test.</summary>
    Private Shared Function NewSlip(ByVal intS_DATE As Integer, ByVal intTENPO As Integer, ByVal intSIIRE As Integer, ByVal intDENP As Integer) As SITZ
        ' The slip date is also its DDATE, the date a later read finds the slip by
        ' (FncSITZ_Check_SEQ with S_DATE 0).
        Dim obj As New SITZ
        obj.mintKaisya = 1
        obj.mintTNMTNO = 1
        obj.mlngTANTO = 1
        obj.mstrPGMID = "SK0301"
        obj.mudtKey.intKAISYA = 1
        obj.mudtKey.intS_DATE = intS_DATE
        obj.mudtKey.intTENPO = intTENPO
        obj.mudtKey.intKUBN = 1
        obj.mudtKey.intSIIRE = intSIIRE
        obj.mudtKey.intDDATE = intS_DATE
        obj.mudtKey.intDENP = intDENP
        Return obj
    End Function

    ''' <summary>
    ''' A new purchase line (intGYO 0) receiving decKOSU of order line D of objHACY, as
    ''' fncToObjSITZfromMeisai builds it: cumulative received quantity, completion when the order is
    ''' met, receipt date and slip number.
    ''' </summary>
    Private Shared Function NewLine(ByVal objSITZ As SITZ, ByVal w As Integer, ByVal objHACY As HACY, ByVal D As Integer, ByVal decKOSU As Decimal) As SITZ.Data_M
        Dim udt As New SITZ.Data_M
        With objHACY.mudtM(D)
            udt.intLine = w
            udt.intMGyo = .intMGYO
            udt.lngTANTO = .lngTANTO
            udt.intMAKER = .intMAKER
            udt.intBUMON = .intBUMON
            udt.lngJAN = .lngJAN
            udt.intJAN_Flag = 1
            udt.intHINBAN_Flag = 1
            udt.intTAXKUBN = .intTAXKUBN
            udt.strHINBAN = .strHINBAN
            udt.strNAME = "品名"
            udt.intCOLONO = .intCOLONO
            udt.intSIZENO = .intSIZENO
            udt.intKISETU = .intKISETU
            udt.intNDATE = .intNDATE
            udt.intGENKA = .intGENKA
            udt.intPRES = .intPRES
            udt.decKOSU = decKOSU
            udt.decDKIN = .decDKIN
            udt.decDKINS = .decDKINS
            udt.decDKINN = .decDKINS
            udt.decUKIN = .decUKIN
            udt.decUKINS = .decUKINS
            udt.decUKINN = .decUKINS
            udt.decDKEI = .decDKIN * decKOSU
            udt.decDKEIS = .decDKINS * decKOSU
            udt.decDKEIN = .decDKINS * decKOSU
            udt.decUKEI = .decUKIN * decKOSU
            udt.decUKEIS = .decUKINS * decKOSU
            udt.decUKEIN = .decUKINS * decKOSU
            udt.decKKEIN = .intGENKA * decKOSU
            udt.decPKEIN = .intPRES * decKOSU

            udt.intHSDate = objHACY.mudtK(D).intS_DATE
            udt.intHTenpo = objHACY.mudtK(D).intTENPO
            udt.intHSiire = objHACY.mudtK(D).intSIIRE
            udt.intHDenp = objHACY.mudtK(D).intDENP
            udt.intHGyo = .intGYO
            udt.intHSIDate = objSITZ.mudtKey.intS_DATE
            udt.intHSIKosu = CInt(decKOSU + .decSIKOSU)
            udt.intHSIDenp = objSITZ.mudtKey.intDENP
            udt.intHSIENDDate = If(.decKOSU <= decKOSU, objSITZ.mudtKey.intS_DATE, 0)
        End With
        Return udt
    End Function

    ''' <summary>
    ''' One store's share of a purchase line: the line number, the receiving store and the pieces.
    ''' </summary>
    Private Shared Function NewMD(ByVal intLine As Integer, ByVal intOutTenpo As Integer, ByVal intKosu As Integer) As SITZ.Data_MD
        Dim udt As New SITZ.Data_MD
        udt.intLine = intLine
        udt.intOutTenpo = intOutTenpo
        udt.intKosu = intKosu
        Return udt
    End Function

    ''' <summary>
    ''' A key holding only slip number 5003 reads both order slips that share it, dated 20261202 and
    ''' 20261206, one line each.
    ''' </summary>
    <Fact>
    Public Sub OrderNumberAloneReadsBothDatesAndCheckTellsThemApart()
        StartNewDatabase()
        Dim obj As HACY = OrderKey(0, 0, 0, 5003)

        Assert.True(obj.FncHACYU_DATA_Get(0))
        Assert.Equal(2, obj.mintM_Raed_Max)
        Assert.Equal(20261202, obj.mudtK(1).intS_DATE)
        Assert.Equal(20261206, obj.mudtK(2).intS_DATE)
        Assert.Equal(6D, obj.mudtM(2).decKOSU)
        ' the key is now the first slip read, which holds one of the two lines
        Assert.Equal({20261202, 10, 1003}, {obj.mudtKey.intS_DATE, obj.mudtKey.intTENPO, obj.mudtKey.intSIIRE})
        Assert.Equal(1, obj.FncHACYU_Check(False))
    End Sub

    <Fact>
    Public Sub FindHinbanGroupsOpenLinesBySlip()
        StartNewDatabase()
        Dim obj As HACY = OrderKey(0, 10, 1001, 0)

        Assert.True(obj.FncFindHinban("A-100"))
        Assert.Equal(3, obj.mintM_Raed_Max)
        Assert.Equal({5001, 5001, 5002}, {obj.mudtK(1).intDENP, obj.mudtK(2).intDENP, obj.mudtK(3).intDENP})
        Assert.Equal({1, 2, 1}, {obj.mudtM(1).intGYO, obj.mudtM(2).intGYO, obj.mudtM(3).intGYO})
    End Sub

    <Fact>
    Public Sub InsertThenReadBack()
        Dim strDB As String = StartNewDatabase()
        Dim objHACY As HACY = OrderKey(20261201, 10, 1001, 5001)
        objHACY.FncHACYU_DATA_Get(0)

        ' order 5001: all 10 of line 1 (6 to store 1, 4 to store 2, 10 tags), 4 of 10 of line 2
        Dim obj As SITZ = NewSlip(20261215, 10, 1001, 9101)
        ' Index 0 is unused; lines are 1 to mintM_udt_Max.
        ReDim obj.mudtM(2)
        obj.mudtM(1) = NewLine(obj, 1, objHACY, 1, 10)
        obj.mudtM(1).intTAG_Flag = 2
        obj.mudtM(1).decTAGKOSU = 10
        obj.mudtM(2) = NewLine(obj, 2, objHACY, 2, 4)
        obj.mintM_udt_Max = 2
        obj.mudtMD = {Nothing, NewMD(1, 1, 6), NewMD(1, 2, 4), NewMD(2, 1, 4)}
        obj.mintMD_udt_Max = 3
        obj.mudtT.decTKOSU = 14
        ' The slip total is the 14 pieces at 2,310 each, 32,340.
        obj.mudtT.decTDKEIN = 14 * 2310D
        obj.mudtT.strMEMO = "入荷"

        Assert.True(obj.FncSITZ_Insert_Syori())
        ' The seed already holds slip 9001 as SEQ 1, so the new slip is given SEQ 2.
        Assert.Equal(2, obj.mudtKey.intSEQ)

        Dim objRead As SITZ = NewSlip(0, 10, 1001, 9101)
        objRead.mudtKey.intDDATE = 20261215
        ' Found by store, brand, number and DDATE, the slip counts 1; after a delete or a failed
        ' insert the same check gives 0.
        Assert.Equal(1, objRead.FncSITZ_Check_SEQ())
        Assert.True(objRead.FncSITZ_SEQ_Get())
        Assert.True(objRead.FncSITZ_DATA_Get())
        Assert.Equal(20261215, objRead.mudtKey.intS_DATE)
        Assert.Equal(14D, objRead.mudtT.decTKOSU)
        Assert.Equal(32340D, objRead.mudtT.decTDKEIN)
        Assert.Equal("入荷", objRead.mudtT.strMEMO)
        Assert.Equal(2, objRead.mintM_Raed_Max)
        Assert.Equal({1, 2}, {objRead.mudtM(1).intGYO, objRead.mudtM(2).intGYO})
        Assert.Equal({10D, 4D}, {objRead.mudtM(1).decKOSU, objRead.mudtM(2).decKOSU})
        Assert.Equal({20261201, 5001, 2}, {objRead.mudtM(2).intHSDate, objRead.mudtM(2).intHDenp, objRead.mudtM(2).intHGyo})

        ' The distribution rows are keyed by the slip's SEQ (2), not by its number 9101; each is
        ' read as store/line/pieces.
        Dim objBunpai As New mclsBUNPAI With {.mintKAISYA = 1, .mintBFLAG = 2, .mintSDATE = 20261215, .mintDENP = 2}
        Assert.True(objBunpai.Fnc分配_Read(" ORDER BY TENPO, OUTTENPO, MGYO, GYO"))
        Assert.Equal({"1/1/6", "1/2/4", "2/1/4"},
                     Array.ConvertAll(objBunpai.mudtBUNPAI, Function(b) b.mintOUTTENPO & "/" & b.mintGYO & "/" & b.mintKOSU))

        ' the order lines: line 1 received and complete, line 2 open with 4 received
        objHACY.FncHACYU_DATA_Get(0)
        Assert.Equal({10D, 4D}, {objHACY.mudtM(1).decSIKOSU, objHACY.mudtM(2).decSIKOSU})
        Assert.Equal({20261215, 0}, {objHACY.mudtM(1).intSIENDDATE, objHACY.mudtM(2).intSIENDDATE})
        Assert.Equal({20261215, 9101}, {objHACY.mudtM(2).intSIDATE, objHACY.mudtM(2).intSIDENP})
        Assert.Equal(10L, CLng(Scalar(strDB, "SELECT KOSU FROM TAG WHERE DENPNO = 36 AND SEQ = 2 AND GYO = 1 AND DENP = 9101")))
    End Sub

    <Fact>
    Public Sub UpdateRemovesOneLineAndAddsOne()
        Dim strDB As String = StartNewDatabase()
        ' slip 9001 (SEQ 1) holds 3 of order 5004 line 1
        Dim obj As SITZ = NewSlip(20261210, 20, 1002, 9001)
        obj.mudtKey.intSEQ = 1
        obj.FncSITZ_DATA_Get()

        ' line 1 deleted: the order line goes back to 3 - 3 = 0 received
        Dim udtOld As SITZ.Data_M = obj.mudtM(1)
        udtOld.intLine = 1
        ' intchkDelete 1 removes the line, and intHSIKosu 0 is what its order line is set back to.
        udtOld.intchkDelete = 1
        udtOld.intJAN_Flag = 1
        udtOld.intHSIKosu = 0
        ' a typed line of B-300 in a new size, its JAN not yet registered
        Dim udtNew As SITZ.Data_M = udtOld
        udtNew.intLine = 2
        udtNew.intGYO = 0
        udtNew.intMGyo = 2
        udtNew.intchkDelete = 0
        udtNew.intSIZENO = 2
        udtNew.lngJAN = 4900000000052
        ' JAN flag 0 makes the update register the new JAN, as the JAN count checked below shows.
        udtNew.intJAN_Flag = 0
        udtNew.decKOSU = 2
        udtNew.intHDenp = 0
        udtNew.intHGyo = 0
        obj.mudtM = {Nothing, udtOld, udtNew}
        obj.mintM_udt_Max = 2
        obj.mudtMD = {Nothing, NewMD(2, 1, 2)}
        obj.mintMD_udt_Max = 1
        obj.mudtT.decTKOSU = 2

        Assert.True(obj.FncSITZ_Update_Syori())

        Dim objRead As SITZ = NewSlip(0, 0, 0, 0)
        objRead.mudtKey.intSEQ = 1
        Assert.True(objRead.FncSITZ_DATA_Get())
        Assert.Equal(9001, objRead.mudtKey.intDENP)
        Assert.Equal(2D, objRead.mudtT.decTKOSU)
        Assert.Equal(1, objRead.mintM_Raed_Max)
        Assert.Equal({2, 2}, {objRead.mudtM(1).intGYO, objRead.mudtM(1).intSIZENO})
        Assert.Equal(0D, CDec(Scalar(strDB, "SELECT SIKOSU FROM HACYU WHERE DENP = 5004 AND GYO = 1")))
        Assert.Equal(1L, CLng(Scalar(strDB, "SELECT COUNT(*) FROM JAN WHERE TENPO = 20 AND JAN = 4900000000052 AND SIZENO = 2")))
        Assert.Equal("2/2", CStr(Scalar(strDB, "SELECT GYO || '/' || KOSU FROM BUNPAI WHERE BFLAG = 2 AND DENP = 1")))
    End Sub

    <Fact>
    Public Sub DeleteRestoresTheOrderLine()
        Dim strDB As String = StartNewDatabase()
        Dim obj As SITZ = NewSlip(20261210, 20, 1002, 9001)
        obj.mudtKey.intSEQ = 1
        obj.FncSITZ_DATA_Get()
        ' as the form computes it in delete mode: 3 received - 3 before + 3 now - 3 taken out
        obj.mudtM(1).intJAN_Flag = 1
        obj.mudtM(1).intHSIKosu = 0
        obj.mudtM(1).intHSIENDDate = 0
        obj.mintM_udt_Max = 1

        Assert.True(obj.FncSITZ_Delete_Syori())

        Assert.Equal(0, obj.FncSITZ_Check_SEQ())
        Assert.Equal(0L, CLng(Scalar(strDB, "SELECT COUNT(*) FROM SITZM WHERE SEQ = 1")))
        Dim objBunpai As New mclsBUNPAI With {.mintKAISYA = 1, .mintBFLAG = 2, .mintSDATE = 20261210, .mintDENP = 1}
        Assert.True(objBunpai.Fnc分配_Read(" ORDER BY TENPO, OUTTENPO, MGYO, GYO"))
        Assert.Empty(objBunpai.mudtBUNPAI)
        Assert.Equal("0/0", CStr(Scalar(strDB, "SELECT SIKOSU || '/' || SIENDDATE FROM HACYU WHERE DENP = 5004 AND GYO = 1")))
    End Sub

    ''' <summary>
    ''' The line claims its JAN is unregistered, so the insert tries to add a JAN that is already
    ''' there and returns False.
    ''' </summary>
    <Fact>
    Public Sub FailingInsertLeavesNothingBehind()
        Dim strDB As String = StartNewDatabase()
        Dim objHACY As HACY = OrderKey(20261201, 10, 1001, 5001)
        objHACY.FncHACYU_DATA_Get(0)

        ' the line says its JAN is not registered, but 4900000000011 is: the JAN key breaks after
        ' the header, the line and the order line were written
        Dim obj As SITZ = NewSlip(20261215, 10, 1001, 9102)
        obj.mudtM = {Nothing, NewLine(obj, 1, objHACY, 1, 10)}
        obj.mudtM(1).intJAN_Flag = 0
        obj.mintM_udt_Max = 1
        obj.mudtMD = {Nothing, NewMD(1, 1, 10)}
        obj.mintMD_udt_Max = 1

        Assert.False(obj.FncSITZ_Insert_Syori())

        ' read through the program's own connection, which would see its own uncommitted writes
        Assert.Equal(0, obj.FncSITZ_Check_SEQ())
        objHACY.FncHACYU_DATA_Get(1)
        Assert.Equal({0D, 0}, {objHACY.mudtM(1).decSIKOSU, CDec(objHACY.mudtM(1).intSIENDDATE)})
        ' The one detail row left is seeded slip 9001's line.
        Assert.Equal(1L, CLng(Scalar(strDB, "SELECT COUNT(*) FROM SITZM")))
    End Sub

End Class
