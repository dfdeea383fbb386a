' Designer half of a Windows form: it disposes the form's component container, declares the
' WithEvents labels, panel and NnsTextBox controls, and holds form-wide state shared with the
' other partial part, such as the screen-definition XML path, its loaded XmlData, and flags for
' cancellation, error handling and key tracking.
Option Explicit On

Imports System.Data.OracleClient
Imports System.Xml
Imports GrapeCity.Win.ElTabelle

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSK0301
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The null check covers a form whose container was never created; when disposing is False
        ' (a finalizer call), managed components are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblKOSU As System.Windows.Forms.Label
    Friend WithEvents txtTAX As NnsTextBox.NnsTextBox
    Friend WithEvents lblDKEI As System.Windows.Forms.Label
    Friend WithEvents lblUKEI As System.Windows.Forms.Label
    Friend WithEvents txtDDate As NnsTextBox.NnsTextBox
    Friend WithEvents PnlHatyu As System.Windows.Forms.Panel
    Friend WithEvents lblH_Denp As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtH_Denp As NnsTextBox.NnsTextBox

    ''' <summary>
    ''' The path starts with a backslash, so a base folder has to be put in front of it before the
    ''' file can be opened.
    ''' </summary>
    Const C_FILE_MyXML As String = "\INI\SK0301_発注仕入入力.xml"       '画面定義ファイル名
    Dim mblnChk_Cancel As Boolean                 '処理中断フラグ

    Dim mblnERR_On As Boolean                     'Trueの場合エラー処理中・・・

    Dim mblnFlgUpKey As Boolean                   '(事前)商品コードキー押下フラグ

    Dim mXml画面定義 As XmlData    'XML定義

    Dim mblnFlgMrsNG As Boolean                   'Trueの場合、一覧からの次項設定をしない
    Dim mintFindGYO As Integer                    '商品コード検索で見つけた行

End Class
