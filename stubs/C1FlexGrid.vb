' Stand-in for the C1.Win.C1FlexGrid grid, which no package registry here serves: a grid built on
' the stock WinForms DataGridView, whose column headers are row 0.

Namespace C1.Win.C1FlexGrid

    Public Enum ClearFlags
        UserData
    End Enum

    Public Enum FocusRectEnum
        None
    End Enum

End Namespace

Namespace C1.Win.C1FlexGrid.Classic

    Public Enum ExplorerBarSettings
        SortShow
    End Enum

    Public Enum SelModeSettings
        ByRow
    End Enum

    ''' <summary>
    ''' One column of the grid, as ColumnCollection hands it out.
    ''' </summary>
    Public Class Column
        Private ReadOnly m_column As DataGridViewColumn

        Friend Sub New(ByVal theColumn As DataGridViewColumn)
            m_column = theColumn
        End Sub

        Public Property Name As String
            Get
                Return m_column.Name
            End Get
            Set(ByVal value As String)
                m_column.Name = value
            End Set
        End Property

        ''' <summary>
        ''' The header text, shown in row 0.
        ''' </summary>
        Public Property Caption As String
            Get
                Return m_column.HeaderText
            End Get
            Set(ByVal value As String)
                m_column.HeaderText = value
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return m_column.Visible
            End Get
            Set(ByVal value As Boolean)
                m_column.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' A width under the column's minimum, such as 0 for a hidden column, is taken as the minimum.
        ''' </summary>
        Public Property Width As Integer
            Get
                Return m_column.Width
            End Get
            Set(ByVal value As Integer)
                m_column.Width = Math.Max(value, m_column.MinimumWidth)
            End Set
        End Property

        ''' <summary>
        ''' AddItem converts the column's parts to this type.
        ''' </summary>
        Public Property DataType As Type
            Get
                Return m_column.ValueType
            End Get
            Set(ByVal value As Type)
                m_column.ValueType = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Row 0 is the header row: Rows counts it, and Row is 1 for the first entry.
    ''' </summary>
    Public Class C1FlexGridClassic
        Inherits DataGridView

        Public Property ColumnInfo As String
        Public Property StyleInfo As String
        Public Property ExplorerBar As ExplorerBarSettings
        Public Property FixedCols As Integer
        Public Property FocusRect As FocusRectEnum
        Public Property GridColorFixed As Color
        Public Property NodeOpenPicture As Image
        Public Property NodeClosedPicture As Image
        Public Property OutlineCol As Integer
        Public Property TreeColor As Color

        Public Sub New()
            AllowUserToAddRows = False
            AllowUserToDeleteRows = False
            [ReadOnly] = True
            RowHeadersVisible = False
            MultiSelect = False
        End Sub

        Public Property BackColorSel As Color
            Get
                Return DefaultCellStyle.SelectionBackColor
            End Get
            Set(ByVal value As Color)
                DefaultCellStyle.SelectionBackColor = value
            End Set
        End Property

        Public Property ForeColorSel As Color
            Get
                Return DefaultCellStyle.SelectionForeColor
            End Get
            Set(ByVal value As Color)
                DefaultCellStyle.SelectionForeColor = value
            End Set
        End Property

        ''' <summary>
        ''' ByRow, the only setting, selects whole rows.
        ''' </summary>
        Public Shadows Property SelectionMode As SelModeSettings
            Get
                Return SelModeSettings.ByRow
            End Get
            Set(ByVal value As SelModeSettings)
                MyBase.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End Set
        End Property

        ''' <summary>
        ''' The number of rows with the header row, so Rows = 1 leaves only the header.
        ''' </summary>
        Public Shadows Property Rows As Integer
            Get
                Return MyBase.Rows.Count + 1
            End Get
            Set(ByVal value As Integer)
                MyBase.RowCount = value - 1
            End Set
        End Property

        Public Property Cols As Integer
            Get
                Return Columns.Count
            End Get
            Set(ByVal value As Integer)
                While Columns.Count < value
                    Columns.Add(New DataGridViewTextBoxColumn())
                End While
                While Columns.Count > value
                    Columns.RemoveAt(Columns.Count - 1)
                End While
            End Set
        End Property

        Public ReadOnly Property ColumnCollection(ByVal index As Integer) As Column
            Get
                Return New Column(Columns(index))
            End Get
        End Property

        ''' <summary>
        ''' True makes the last column fill the rest of the grid's width.
        ''' </summary>
        Public Property ExtendLastCol As Boolean
            Get
                Return Columns.Count > 0 AndAlso Columns(Columns.Count - 1).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End Get
            Set(ByVal value As Boolean)
                If Columns.Count > 0 Then
                    Columns(Columns.Count - 1).AutoSizeMode = If(value, DataGridViewAutoSizeColumnMode.Fill, DataGridViewAutoSizeColumnMode.NotSet)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The selected row, the header being row 0; 0 when no entry is selected.
        ''' </summary>
        Public ReadOnly Property Row As Integer
            Get
                Return CurrentCellAddress.Y + 1
            End Get
        End Property

        ''' <summary>
        ''' The row at the other end of the selection: with one row selected, Row itself.
        ''' </summary>
        Public ReadOnly Property RowSel As Integer
            Get
                Return Row
            End Get
        End Property

        ''' <summary>
        ''' Appends one row whose cells are the tab-separated parts of the text, each converted to its
        ''' column's DataType; parts beyond the last column are dropped.
        ''' </summary>
        Public Sub AddItem(ByVal text As String)
            Dim parts As String() = text.Split(ControlChars.Tab)
            Dim values(Math.Min(parts.Length, Columns.Count) - 1) As Object
            For i As Integer = 0 To values.Length - 1
                Dim valueType As Type = Columns(i).ValueType
                If valueType Is Nothing OrElse valueType Is GetType(Object) Then
                    values(i) = parts(i)
                Else
                    values(i) = Convert.ChangeType(parts(i), valueType)
                End If
            Next
            MyBase.Rows.Add(values)
        End Sub

        ''' <summary>
        ''' UserData is what the grid keeps in each cell's Tag, which this clears.
        ''' </summary>
        Public Sub Clear(ByVal flags As C1.Win.C1FlexGrid.ClearFlags)
            For Each gridRow As DataGridViewRow In MyBase.Rows
                For Each cell As DataGridViewCell In gridRow.Cells
                    cell.Tag = Nothing
                Next
            Next
        End Sub

        Public Sub AutoSizeRows()
            AutoResizeRows()
        End Sub
    End Class

End Namespace
