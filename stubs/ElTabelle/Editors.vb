' Stand-in for the commercial El Tabelle grid (GrapeCity.Win.ElTabelle): the cell editors. An editor
' decides how a cell's value is shown as text and read back from it.
Imports System.Drawing
Imports System.Globalization

Namespace GrapeCity.Win.ElTabelle.Editors

    ''' <summary>Base of the editors; a text editor as it stands.</summary>
    Public MustInherit Class Editor

        Friend Overridable Function DefaultValue() As Object
            Return Nothing
        End Function

        Friend Overridable Function Format(ByVal value As Object) As String
            If value Is Nothing Then Return ""
            Return value.ToString
        End Function

        ''' <summary>Value from the text typed or set.</summary>
        Friend Overridable Function Parse(ByVal text As String) As Object
            Return text
        End Function

        ''' <summary>Value from an object set through Value.</summary>
        Friend Overridable Function Convert(ByVal value As Object) As Object
            Return value
        End Function

        ''' <summary>True when the cell is edited in the text box laid over it.</summary>
        Friend Overridable Function Typed() As Boolean
            Return True
        End Function

        Friend Overridable Function Copy() As Editor
            Return CType(MemberwiseClone(), Editor)
        End Function
    End Class

    Public Class TextEditor
        Inherits Editor
    End Class

    ''' <summary>Value is a Decimal (Nothing when the text is empty); the text has thousands separators.</summary>
    Public Class NumberEditor
        Inherits Editor

        Friend mDecimals As Integer

        Friend Overrides Function DefaultValue() As Object
            Return 0D
        End Function

        Friend Overrides Function Format(ByVal value As Object) As String
            If value Is Nothing Then Return ""
            Return CDec(value).ToString("#,##0" & If(mDecimals > 0, "." & New String("0"c, mDecimals), ""), CultureInfo.InvariantCulture)
        End Function

        Friend Overrides Function Parse(ByVal text As String) As Object
            Dim decW As Decimal
            If text.Trim = "" Then Return Nothing
            If Decimal.TryParse(text, NumberStyles.Number, CultureInfo.InvariantCulture, decW) Then Return decW
            Return 0D
        End Function

        Friend Overrides Function Convert(ByVal value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull OrElse TypeOf value Is String Then Return Parse(If(TryCast(value, String), ""))
            Return CDec(value)
        End Function
    End Class

    ''' <summary>Editable combo: the text is typed or picked from Items. An Integer set as Value picks that item.</summary>
    Public Class ComboBoxEditor
        Inherits Editor

        Private mItems As New ArrayList

        Public ReadOnly Property Items() As ArrayList
            Get
                Return mItems
            End Get
        End Property

        Friend Overrides Function Convert(ByVal value As Object) As Object
            If TypeOf value Is Integer AndAlso CInt(value) >= 0 AndAlso CInt(value) < mItems.Count Then Return mItems(CInt(value))
            Return Format(value)
        End Function

        Friend Overrides Function Copy() As Editor
            Dim objW As ComboBoxEditor = CType(MemberwiseClone(), ComboBoxEditor)
            objW.mItems = New ArrayList(mItems)
            Return objW
        End Function
    End Class

    ''' <summary>A button showing its caption in ForeColor.</summary>
    Public Class ButtonEditor
        Inherits Editor

        Friend mCaption As String = ""
        Private mForeColor As Color = Color.Black

        Public Property ForeColor() As Color
            Get
                Return mForeColor
            End Get
            Set(ByVal value As Color)
                mForeColor = value
            End Set
        End Property

        Friend Overrides Function Typed() As Boolean
            Return False
        End Function
    End Class

    ''' <summary>Value is 0 or 1.</summary>
    Public Class CheckBoxEditor
        Inherits Editor

        Friend Overrides Function DefaultValue() As Object
            Return 0
        End Function

        Friend Overrides Function Parse(ByVal text As String) As Object
            Return If(Val(text) <> 0, 1, 0)
        End Function

        Friend Overrides Function Convert(ByVal value As Object) As Object
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return 0
            Return If(CDbl(value) <> 0, 1, 0)
        End Function

        Friend Overrides Function Typed() As Boolean
            Return False
        End Function
    End Class

End Namespace
