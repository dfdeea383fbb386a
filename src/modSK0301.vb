''' <summary>
''' SK0301 発注仕入入力: 共通の定義 (処理モード、画面項目、明細の構造体) とグローバル変数。
''' 開始処理 (fncStartMain / fncInitDB) などの処理は同じモジュールの別ファイルにある。
''' </summary>
Partial Public Module modSK0301

#Region "列挙・定数"

    ''' <summary>処理モード</summary>
    Public Enum 処理Mode
        新規 = 1
        変更 = 2
        削除 = 3
    End Enum

    ''' <summary>ヘッダー項目の番号 (コントロールの Tag, gudt項目Data の添字)。Imports されるので Enum にしない。</summary>
    Public Class KeyCtrl
        ''' <summary>
        ''' Declares what the module's parts share: the processing mode, the header item numbers,
        ''' the structures for screen items, colour and size rows and distribution shops, and the
        ''' global state. The settings and company values are filled by fncStartMain and fncInitDB,
        ''' and the dialog objects are created by fncStartMain, so they stay Nothing until a
        ''' successful start.
        ''' </summary>
        Public Const 区分 As Integer = 2
        Public Const 委託仕入 As Integer = 3
        Public Const 伝票印刷 As Integer = 4
        Public Const 店舗 As Integer = 5
        Public Const 仕入先 As Integer = 6
        Public Const 担当者 As Integer = 7
        Public Const 備考 As Integer = 8
        Public Const 処理日付 As Integer = 9
        Public Const 伝票日付 As Integer = 10
        Public Const 伝票番号 As Integer = 11
        ''' <summary>
        ''' Keep these values equal to 項目NO: both number the same header items 2 to 12 (発注伝番 here is
        ''' 発注伝票番号 there), and gudt項目Data ends at index 12.
        ''' </summary>
        Public Const 発注伝番 As Integer = 12
    End Class

    ''' <summary>画面定義XMLの項目番号 (gudt項目Data の添字)</summary>
    Public Enum 項目NO
        区分 = 2
        委託仕入 = 3
        伝票印刷 = 4
        店舗 = 5
        仕入先 = 6
        担当者 = 7
        備考 = 8
        処理日付 = 9
        伝票日付 = 10
        伝票番号 = 11
        発注伝票番号 = 12
    End Enum

#End Region

#Region "構造体"

    ''' <summary>画面項目の定義 (name,level,init,index,tabstop,focus,newset,memo1,memo2)</summary>
    Public Structure 項目
        Public strName As String
        Public intLevel As Integer
        Public intInit As Integer
        Public intIndex As Integer
        Public intTabStop As Integer
        Public intFocus As Integer
        Public strNewSet As String
        Public strMemo1 As String
        Public strMemo2 As String
    End Structure

    ''' <summary>明細1行のカラー・サイズ行 (mrsSubMEISAI の1行)</summary>
    Public Structure MrsSub
        ''' <summary>
        ''' subGetKOSU reads only decKOSU and decInSIIRE of these rows.
        ''' </summary>
        Public intGYO As Integer
        Public lngJAN As Long
        Public intSIZENO As Integer
        Public intCOLONO As Integer
        Public decKOSU As Decimal
        Public decInSIIRE As Decimal
        Public decNowSIIRE As Decimal
        Public decTAG As Decimal
        Public intTAG_Flag As Integer
        Public intHDATE As Integer
        Public intSIENDDATE As Integer
        Public intchkDelete As Integer
        Public intchkComplete As Integer
        Public strTenpoCD As String
        Public strTenpoNM As String
        Public strTenpoKOSU As String
        Public strTenpoInSIIRE As String
    End Structure

    ''' <summary>分配店舗 ("/" 区切り)</summary>
    Public Structure DistriTenpo
        ''' <summary>
        ''' fncShowAllTenpo fills one of these per chosen shop with strKOSU and strInSIIRE set to
        ''' "0"; a new instance's strings are Nothing until set.
        ''' </summary>
        Public strCD As String
        Public strNM As String
        Public strKOSU As String
        Public strInSIIRE As String
    End Structure

#End Region

#Region "グローバル変数"

    ''' <summary>
    ''' Holds one of the 処理Mode values 1 to 3; an enum field never assigned is 0, which is none of
    ''' them.
    ''' </summary>
    Public genmMode As 処理Mode
    Public gstrVER As String
    Public gstrName As String
    Public gstrPGMID As String = "SK0301"
    Public gstrAPL_PATH As String

    'データアクセス
    Public gobjCommDB As New ShareLibrary.CommonLibrary.clsCommDB
    Public gobjSITZ As New clsSITZ.ClsSITZ
    Public gobjHACY As New clsHACY.ClsHACY
    Public gobjBunpai As New clsBUNPAI.mclsBUNPAI
    Public gobjSiire As New clsSIIRE.mclsSIIRE
    Public gobjBumon As New clsBUMON.mclsBUMON
    Public gobjTanto As New clsTANTO.mclsTANTO
    Public gobjHinban As New clsHINBAN.mclsHINBAN
    Public gobjTag As New clsTAG.mclsTAG
    Public gobjSYOHN As New clsSYOHN.mclsSYOHN

    'ダイアログ (fncStartMain で作成)
    Public gobjPassWord As FrmPassWard.frmPassW
    ''' <summary>
    ''' Like gobjPassWord, Nothing until fncStartMain succeeds; gobjCommDB holds the settings and
    ''' the connection mcnnMate that the queries in these modules use.
    ''' </summary>
    Public gFrmMs_Get As ShareLibrary.CommonLibrary.FrmMs_Get
    Public mobjDENP_Get As ShareLibrary.CommonLibrary.FrmDENP_Get

    '画面定義 0:タイトル 1:プリンタ 2..12:ヘッダー項目
    Public gudt項目Data(12) As 項目

    '明細 (1から)
    Public gudtMeisai() As clsHACY.ClsHACY.Data_M
    Public gudtMeisai2() As clsHACY.ClsHACY.Data_M
    Public gudtIniValue() As clsHACY.ClsHACY.Data_M
    Public gudtKey() As clsHACY.ClsHACY.Data_Key
    Public gudtKey2() As clsHACY.ClsHACY.Data_Key
    ''' <summary>
    ''' An array of lists: each detail line owns its own list of colour and size rows, and an
    ''' element is Nothing until a list is assigned, which subGetKOSU treats as zero.
    ''' </summary>
    Public glstMrsSub() As List(Of MrsSub)
    Public glstMrsSub2() As List(Of MrsSub)
    Public gudtGoukei As clsSITZ.ClsSITZ.Data_T

    '設定
    Public gintIni会社 As Integer
    Public gintIni店舗 As Integer
    Public gintIni端末 As Integer
    Public glngIni担当者 As Long
    Public gintIni担当Level As Integer
    Public gintIni処理店舗 As Integer
    Public gintIni合計検証 As Integer
    Public gintIni伝票変更Pass As Integer
    Public gintIni伝票削除Pass As Integer
    Public gintIniSuperPassWord As Integer
    Public gintIni発仕分配 As Integer
    ''' <summary>
    ''' True for any nonzero 実行chk setting; fncStartMain fills it and the other Ini values from the
    ''' XML.
    ''' </summary>
    Public gblnIni実行chk As Boolean
    Public gstrIniCSV_WRITE_PATHLast As String

    '会社・仕入先の値
    Public gintLockDate As Integer
    ''' <summary>
    ''' fncInitDB sets this, gdec消費税率 and gintLockDate from the company row; without that row they
    ''' keep their earlier values.
    ''' </summary>
    Public gint端数処理 As Integer
    Public gdec消費税率 As Decimal
    Public gintTAXKUBN As Integer
    Public gintTAXCOMP As Integer
    Public gint発注区分 As Integer
    Public gint発注方法 As Integer

    '作業用
    Public gintIndex As Integer
    Public gintLastMGYO As Integer
    Public gintMaxMeisai As Integer
    Public gintReadMax As Integer
    Public gblnFlgGuidMsg残す As Boolean

    '処理モードの色と表示
    Public gcolB新規 As Color = Color.FromArgb(204, 255, 204)
    Public gcolB変更 As Color = Color.FromArgb(255, 255, 192)
    Public gcolB削除 As Color = Color.FromArgb(255, 204, 204)
    Public gcolBフリー As Color = Color.LightGray
    Public gcolB印字 As Color = Color.LightSteelBlue
    Public gcolF新規 As Color = Color.DarkGreen
    Public gcolF変更 As Color = Color.DarkBlue
    Public gcolF削除 As Color = Color.Red
    Public gcolFフリー As Color = Color.Black
    Public gcolF印字 As Color = Color.Black
    Public gcol選択行 As Color = Color.Yellow
    Public gstr新規処理 As String = "新規"
    Public gstr変更処理 As String = "変更"
    Public gstr削除処理 As String = "削除"

#End Region

End Module
