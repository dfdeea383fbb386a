' Stand-in for the commercial El Tabelle grid (GrapeCity.Win.ElTabelle): cells, records, headers and
' the small collections a MultiRowSheet hands out.
Imports System.Drawing
Imports System.Windows.Forms
Imports GrapeCity.Win.ElTabelle.Editors

Namespace GrapeCity.Win.ElTabelle

    ''' <summary>A cell of one record; it has its own copy of the template's editor.</summary>
    Public Class MCell
        ''' <summary>
        ''' Models a multi-record grid sheet: each MRow builds one MCell per template cell of the
        ''' sheet, and each cell starts from its own copy of the template's editor, with that
        ''' editor's default value and the template's enabled and activation settings. Setting a
        ''' cell's text, value or editor runs it through the editor and reports the change to the
        ''' sheet, while colour and enabled changes redraw it. Row headers are numbered from 1, and
        ''' column headers come from the template cells.
        ''' </summary>
        Friend ReadOnly mSheet As MultiRowSheet
        Friend ReadOnly mTpl As TemplateCell
        Friend mValue As Object
        Private mEditor As Editor
        Private mEnabled As Boolean
        Private mCanActivate As Boolean
        Private mBackColor As Color = Color.Empty

        Friend Sub New(ByVal sheet As MultiRowSheet, ByVal tpl As TemplateCell)
            mSheet = sheet
            mTpl = tpl
            mEditor = tpl.Editor.Copy
            mValue = mEditor.DefaultValue
            mEnabled = Not tpl.mOff
            mCanActivate = Not tpl.mSkip
        End Sub

        ''' <summary>The cell's own editor; an editor set is copied, so it changes this cell only.</summary>
        Public Property Editor() As Editor
            Get
                Return mEditor
            End Get
            Set(ByVal value As Editor)
                mEditor = value.Copy
                mSheet.CellChanged(Me)
            End Set
        End Property

        Public Property Text() As String
            Get
                Return mEditor.Format(mValue)
            End Get
            Set(ByVal value As String)
                mValue = mEditor.Parse(If(value, ""))
                mSheet.CellChanged(Me)
            End Set
        End Property

        Public Property Value() As Object
            Get
                Return mValue
            End Get
            Set(ByVal value As Object)
                mValue = mEditor.Convert(value)
                mSheet.CellChanged(Me)
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value
                mSheet.Invalidate()
            End Set
        End Property

        Public Property CanActivate() As Boolean
            Get
                Return mCanActivate
            End Get
            Set(ByVal value As Boolean)
                mCanActivate = value
            End Set
        End Property

        Public Property BackColor() As Color
            Get
                Return mBackColor
            End Get
            Set(ByVal value As Color)
                mBackColor = value
                mSheet.Invalidate()
            End Set
        End Property
    End Class

    ''' <summary>A record: one cell for each template cell.</summary>
    Public Class MRow
        Friend ReadOnly mSheet As MultiRowSheet
        Friend ReadOnly mCells As New List(Of MCell)
        Friend ReadOnly mHeader As New HeaderCell
        Private mBackColor As Color = Color.Empty
        Private mEnabled As Boolean = True

        Friend Sub New(ByVal sheet As MultiRowSheet, ByVal intIndex As Integer)
            mSheet = sheet
            mHeader.mSheet = sheet
            mHeader.mText = (intIndex + 1).ToString
            For Each tc As TemplateCell In sheet.mTpl.mCells
                mCells.Add(New MCell(sheet, tc))
            Next
        End Sub

        ''' <summary>Colour of the record; Color.Empty gives the sheet's stripe colour.</summary>
        Public Property BackColor() As Color
            Get
                Return mBackColor
            End Get
            Set(ByVal value As Color)
                mBackColor = value
                mSheet.Invalidate()
            End Set
        End Property

        ''' <summary>False locks the whole record: the cursor skips it.</summary>
        Public Property Enabled() As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value
                mSheet.Invalidate()
            End Set
        End Property
    End Class

    Public Class MRowCollection
        Private ReadOnly mSheet As MultiRowSheet

        Friend Sub New(ByVal sheet As MultiRowSheet)
            mSheet = sheet
        End Sub

        Default Public ReadOnly Property Item(ByVal mrow As Integer) As MRow
            Get
                Return mSheet.mRecs(mrow)
            End Get
        End Property
    End Class

    ''' <summary>A row header (Caption) or a column header (Value); both show the same text.</summary>
    Public Class HeaderCell
        Friend mSheet As MultiRowSheet
        Friend mText As String = ""

        Public Property Caption() As String
            Get
                Return mText
            End Get
            Set(ByVal value As String)
                mText = If(value, "")
                If mSheet IsNot Nothing Then mSheet.Invalidate()
            End Set
        End Property

        Public Property Value() As Object
            Get
                Return mText
            End Get
            Set(ByVal value As Object)
                Caption = If(value Is Nothing, "", value.ToString)
            End Set
        End Property
    End Class

    ''' <summary>One header per record, left of it.</summary>
    Public Class RowHeaders
        Private ReadOnly mSheet As MultiRowSheet
        Private mMaxMHeaders As Integer

        Friend Sub New(ByVal sheet As MultiRowSheet)
            mSheet = sheet
        End Sub

        Public Property MaxMHeaders() As Integer
            Get
                Return mMaxMHeaders
            End Get
            Set(ByVal value As Integer)
                mMaxMHeaders = value
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal mrow As Integer, ByVal column As Integer, ByVal row As Integer) As HeaderCell
            Get
                Return mSheet.mRecs(mrow).mHeader
            End Get
        End Property
    End Class

    ''' <summary>The column headers: one over each template cell, in the same rows.</summary>
    Public Class ColumnHeaders
        Private ReadOnly mSheet As MultiRowSheet
        Private mAllowResize As DirectionMode

        Friend Sub New(ByVal sheet As MultiRowSheet)
            mSheet = sheet
        End Sub

        Public Property AllowResize() As DirectionMode
            Get
                Return mAllowResize
            End Get
            Set(ByVal value As DirectionMode)
                mAllowResize = value
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal column As Integer, ByVal row As Integer) As HeaderCell
            Get
                Dim hc As HeaderCell = mSheet.mTpl.Cells(column, row).mHeader
                hc.mSheet = mSheet
                Return hc
            End Get
        End Property
    End Class

    Public Class RowFooters
        Private mMaxMFooters As Integer

        Public Property MaxMFooters() As Integer
            Get
                Return mMaxMFooters
            End Get
            Set(ByVal value As Integer)
                mMaxMFooters = value
            End Set
        End Property
    End Class

    ''' <summary>Keys taken from the sheet; the callers only pass {-1} (no action), so such a key does nothing.</summary>
    Public Class ShortcutCollection
        Friend ReadOnly mKeys As New List(Of Keys)

        Public Sub Add(ByVal key As Keys, ByVal actions As Integer())
            mKeys.Add(key)
        End Sub
    End Class

    ''' <summary>Position of a cell: record, template column, template row.</summary>
    Public Class MPosition
        Friend ReadOnly mRecord As Integer
        Friend ReadOnly mTplRow As Integer
        Private ReadOnly mColumn As Integer

        Public Sub New(ByVal mrow As Integer, ByVal column As Integer, ByVal row As Integer)
            mRecord = mrow
            mColumn = column
            mTplRow = row
        End Sub

        Public ReadOnly Property Column() As Integer
            Get
                Return mColumn
            End Get
        End Property
    End Class

End Namespace
