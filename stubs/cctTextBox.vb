''' <summary>
''' Stand-in for the maker's cctTextBox control, which no registry serves: a plain TextBox with
''' the members the forms' designers set. It adds no checks to what TextBox does.
''' </summary>
Public Class cctTextBox
    Inherits TextBox

    Public Enum genm_StyleMode
        ModeNone
        NormalMode
    End Enum

    Public Property BlackList As String
    Public Property WhiteList As String
    Public Property FormatString As String
    Public Property clrError As Color
    Public Property clrGotFocus As Color
    Public Property MaxDate As Date
    Public Property MinDate As Date
    Public Property MaxTime As Date
    Public Property MinTime As Date
    Public Property MaxFigure As Short
    Public Property MaxValue As Decimal
    Public Property MinValue As Decimal
    Public Property StyleMode As genm_StyleMode

    ' The box's text.
    Public Property Value As String
        Get
            Return Text
        End Get
        Set(ByVal value As String)
            Text = value
        End Set
    End Property

End Class
