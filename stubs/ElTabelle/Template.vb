' Stand-in for the commercial El Tabelle grid (GrapeCity.Win.ElTabelle): the template (cell layout) of
' a sheet and the TemplateData text that the forms' .resx files hold.
Imports System.ComponentModel
Imports System.Globalization
Imports GrapeCity.Win.ElTabelle.Editors

Namespace GrapeCity.Win.ElTabelle

    ''' <summary>
    ''' Layout text of a sheet, one line per template cell:
    '''   column,row,key,editor,width,header,flags
    ''' editor: text | number | number:N (N decimals) | combo | button:caption | check.
    ''' width: width of the column in pixels, 0 hides it. header: column header text over the cell.
    ''' flags, space separated, may be left out: skip (the cursor skips the cell), lock (the user cannot
    ''' change it), off (disabled), tall (spans all rows of the record).
    ''' Empty lines and lines starting with # are ignored.
    ''' </summary>
    <TypeConverter(GetType(TemplateDataConverter))>
    Public Class TemplateData
        Friend ReadOnly mText As String

        Friend Sub New(ByVal text As String)
            mText = text
        End Sub
    End Class

    ''' <summary>Reads a TemplateData from the plain text in the .resx.</summary>
    Friend Class TemplateDataConverter
        Inherits TypeConverter

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As CultureInfo, ByVal value As Object) As Object
            If TypeOf value Is String Then Return New TemplateData(CStr(value))
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
    End Class

    Public Class Template
        Friend ReadOnly mCells As New List(Of TemplateCell)
        Friend ReadOnly mWidths As New List(Of Integer)
        Friend mRowCount As Integer = 1

        Friend Sub New(ByVal text As String)
            For Each strLine As String In text.Split(ControlChars.Lf)
                strLine = strLine.Trim
                If strLine = "" OrElse strLine.StartsWith("#") Then Continue For

                Dim strF() As String = (strLine & ",,,,,,").Split(","c)
                Dim tc As New TemplateCell
                tc.mColumn = CInt(strF(0))
                tc.mRow = CInt(strF(1))
                tc.mKey = strF(2).Trim
                tc.Editor = NewEditor(strF(3).Trim)
                tc.mHeader.mText = strF(5).Trim
                Dim strFlags As String = " " & strF(6).Trim & " "
                tc.mSkip = strFlags.Contains(" skip ")
                tc.mLock = strFlags.Contains(" lock ")
                tc.mOff = strFlags.Contains(" off ")
                tc.mSpan = If(strFlags.Contains(" tall "), 0, 1)
                mCells.Add(tc)

                Do While mWidths.Count <= tc.mColumn
                    mWidths.Add(0)
                Loop
                mWidths(tc.mColumn) = CInt(strF(4))
                mRowCount = Math.Max(mRowCount, tc.mRow + 1)
            Next
            For Each tc As TemplateCell In mCells
                If tc.mSpan = 0 Then tc.mSpan = mRowCount - tc.mRow
            Next
        End Sub

        Private Shared Function NewEditor(ByVal strSpec As String) As Editor
            Dim strArg As String = If(strSpec.Contains(":"), strSpec.Substring(strSpec.IndexOf(":") + 1), "")
            Select Case strSpec.Split(":"c)(0)
                Case "number"
                    Return New NumberEditor With {.mDecimals = CInt(Val(strArg))}
                Case "combo"
                    Return New ComboBoxEditor
                Case "button"
                    Return New ButtonEditor With {.mCaption = strArg}
                Case "check"
                    Return New CheckBoxEditor
                Case Else
                    Return New TextEditor
            End Select
        End Function

        Public ReadOnly Property Cells(ByVal column As Integer, ByVal row As Integer) As TemplateCell
            Get
                Return mCells.Find(Function(tc) tc.mColumn = column AndAlso tc.mRow = row)
            End Get
        End Property
    End Class

    ''' <summary>A cell of the template; records made after a change of Editor get a copy of it.</summary>
    Public Class TemplateCell
        Friend mColumn As Integer
        Friend mRow As Integer
        Friend mSpan As Integer
        Friend mKey As String
        Friend mSkip As Boolean
        Friend mLock As Boolean
        Friend mOff As Boolean
        Friend ReadOnly mHeader As New HeaderCell
        Private mEditor As Editor

        Public Property Editor() As Editor
            Get
                Return mEditor
            End Get
            Set(ByVal value As Editor)
                mEditor = value
            End Set
        End Property
    End Class

End Namespace
