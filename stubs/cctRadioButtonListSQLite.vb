Imports System.Data.SQLite

Namespace DataBase.SQLite

    ''' <summary>
    ''' Stand-in for the maker's cctRadioButtonListSQLite control, which no registry serves: a
    ''' scrolling panel with one radio button per row of the query set in SQL, read from the
    ''' SQLite file FNM. The first column is a row's code, the second its name.
    ''' </summary>
    Public Class cctRadioButtonListSQLite
        Inherits FlowLayoutPanel

        ' The SQLite library here has no encryption, so PWD is not applied.
        Public Property FNM As String
        Public Property PWD As String
        Public Property ShowCode As Boolean

        Public Sub New()
            WrapContents = False
            FlowDirection = FlowDirection.TopDown
        End Sub

        ' True lays the buttons side by side, False one under another.
        Public Property RepeatDirection As Boolean
            Get
                Return FlowDirection = FlowDirection.LeftToRight
            End Get
            Set(ByVal value As Boolean)
                FlowDirection = If(value, FlowDirection.LeftToRight, FlowDirection.TopDown)
            End Set
        End Property

        Public Sub Clear()
            Controls.Clear()
        End Sub

        Public WriteOnly Property SQL As String
            Set(ByVal value As String)
                Dim objTable As New DataTable
                Using objConnection As New SQLiteConnection("Data Source=" & FNM)
                    Dim objAdapter As New SQLiteDataAdapter(value, objConnection)
                    objAdapter.Fill(objTable)
                End Using
                For Each objRow As DataRow In objTable.Rows
                    Dim objButton As New RadioButton
                    objButton.AutoSize = True
                    objButton.Tag = CInt(objRow(0))
                    objButton.Text = If(ShowCode, objRow(0).ToString & " ", "") & objRow(1).ToString
                    Controls.Add(objButton)
                Next
            End Set
        End Property

        ' The code of the checked button; with none checked this throws.
        Public ReadOnly Property CODE As Integer
            Get
                For Each objButton As RadioButton In Controls
                    If objButton.Checked Then Return CInt(objButton.Tag)
                Next
                Throw New InvalidOperationException("No item is selected.")
            End Get
        End Property

    End Class

End Namespace
