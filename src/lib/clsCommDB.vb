Imports System.Data.OracleClient
Imports System.IO
Imports System.Xml.Serialization
Imports SK0301.modSK0301

Namespace Global.ShareLibrary.CommonLibrary

    ''' <summary>共通の設定ファイル (INI\SK0301.xml) の内容</summary>
    Public Structure XmlIni
        ''' <summary>
        ''' Every setting is a string field, and XmlSerializer writes each public field as one XML
        ''' element.
        ''' </summary>
        Public Xml会社 As String
        Public Xml店舗 As String
        Public Xml端末 As String
        Public Xml名称 As String
        Public XmlDB As String
        Public Xml担当者 As String
        Public Xml担当Level As String
        Public XmlCSV_WRITE_PATHLast As String
        Public Xml処理店舗 As String
        Public Xml伝票変更Pass As String
        Public Xml伝票削除Pass As String
        Public XmlSuperPassWord As String
        Public Xml合計検証 As String
        Public Xml実行chk As String
        Public Xml発仕分配 As String
    End Structure

    ''' <summary>共通のDB接続と設定</summary>
    Public Class clsCommDB
        Public mcnnMate As New OracleConnection
        Public Xml初期設定 As XmlIni

        ''' <summary>終了処理: 設定 (Xml初期設定) を設定ファイルに書き戻す</summary>
        Public Sub psb共通終了()
            Dim cXml As New XmlSerializer(GetType(XmlIni))
            ' Passing False for append makes the writer overwrite the file with the whole current
            ' Xml初期設定 in the system's default encoding, so setting changes made during the run are
            ' kept.
            Using sw As New StreamWriter(gstrAPL_PATH & C_FILE_INI, False, Text.Encoding.Default)
                cXml.Serialize(sw, Xml初期設定)
            End Using
        End Sub
    End Class

End Namespace
