' Stand-ins for the ComponentOne WinForms controls the module's designers use: each a plain WinForms control
' that accepts the designers' settings and does what the module's code asks of it.
Imports System.ComponentModel

Namespace C1.Win.C1Input
    Public Enum FormatTypeEnum
        DefaultFormat
    End Enum
    <Flags> Public Enum NumericInputKeyFlags
        None
    End Enum
    Public Enum VisualStyle
        Custom
    End Enum

    ''' <summary>
    ''' A TextBox whose Value is its text converted to DataType (DBNull when empty).
    ''' </summary>
    Public Class C1TextBox
        Inherits TextBox
        Implements ISupportInitialize
        Public Property DataType As Type = GetType(String)
        ''' <summary>
        ''' FormatType, NumericInputKeys and VisualStyleBaseStyle are only stored in this stub,
        ''' which formats nothing and filters no keys, unlike C1TextBox, which shows and edits its
        ''' value according to its format type.
        ''' </summary>
        Public Property FormatType As FormatTypeEnum
        Public Property NumericInputKeys As NumericInputKeyFlags
        Public Property VisualStyleBaseStyle As VisualStyle
        Public Property Value As Object
            Get
                If Text.Trim.Length = 0 Then Return DBNull.Value
                Return Convert.ChangeType(Text.Trim, DataType)
            End Get
            Set(ByVal value As Object)
                Text = Convert.ToString(value)
            End Set
        End Property
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace C1.Win.C1List
    Public Enum LineStyleEnum
        None
    End Enum
    Public Class GridLines
        Public Property Style As LineStyleEnum
    End Class
    Public Class C1DataColumn
        Public Property DataField As String
    End Class
    Public Class C1DisplayColumn
        Public Property Visible As Boolean = True
    End Class
    Public Class Split
        Public ReadOnly Property DisplayColumns As New List(Of C1DisplayColumn)
    End Class

    ''' <summary>
    ''' A bound combo: binding a DataSource picks nothing; a user's pick raises SelectedValueChanged.
    ''' </summary>
    Public Class C1Combo
        Inherits ComboBox
        Implements ISupportInitialize
        Private binding As Boolean
        Public Property AddItemSeparator As Char
        Public Property AllowColMove As Boolean
        Public Property AutoCompletion As Boolean
        Public Property AutoDropDown As Boolean
        Public Property Caption As String
        Public Property CaptionVisible As Boolean
        Public Property CharacterCasing As CharacterCasing
        Public Property ColumnHeaders As Boolean
        Public Property DeadAreaBackColor As Color
        Public Property EditorBackColor As Color
        Public Property EditorFont As Font
        Public Property EditorForeColor As Color
        Public Property ExtendRightColumn As Boolean
        Public ReadOnly Property Images As New List(Of Image)
        ''' <summary>
        ''' LimitToList, AutoCompletion and the other look-and-feel settings are only stored, so any
        ''' typed text is kept, unlike C1Combo, which refuses text that is not in its list when
        ''' LimitToList is set.
        ''' </summary>
        Public Property LimitToList As Boolean
        Public Property MatchEntryTimeout As Long
        Public Property MouseCursor As Cursor
        Public ReadOnly Property RowDivider As New GridLines
        Public Property RowSubDividerColor As Color
        Public Property PropBag As String
        Public ReadOnly Property Columns As New List(Of C1DataColumn)
        Public ReadOnly Property Splits As New List(Of Split) From {New Split}

        Public Shadows Property DataSource As Object
            Get
                Return MyBase.DataSource
            End Get
            Set(ByVal value As Object)
                binding = True
                MyBase.DataSource = value
                SelectedIndex = -1
                binding = False
                Columns.Clear()
                Splits(0).DisplayColumns.Clear()
                If Items.Count > 0 Then
                    For Each p As PropertyDescriptor In TypeDescriptor.GetProperties(Items(0))
                        Columns.Add(New C1DataColumn With {.DataField = p.Name})
                        Splits(0).DisplayColumns.Add(New C1DisplayColumn)
                    Next
                End If
            End Set
        End Property

        Protected Overrides Sub OnSelectedValueChanged(ByVal e As EventArgs)
            If Not binding Then MyBase.OnSelectedValueChanged(e)
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace C1.Win.C1FlexGrid
    Public Enum TreeStyleFlags
        None
    End Enum
    Public Class GridTree
        Public Property Column As Integer
        Public Property Style As TreeStyleFlags
    End Class

    Public Class Row
        Private ReadOnly cells As New Dictionary(Of Integer, Object)
        Default Public Property Item(ByVal col As Integer) As Object
            Get
                Dim v As Object = Nothing
                cells.TryGetValue(col, v)
                Return v
            End Get
            Set(ByVal value As Object)
                cells(col) = value
            End Set
        End Property
    End Class

    Public Class RowCollection
        Private ReadOnly list As New List(Of Row)
        Public Property DefaultSize As Integer = 17
        Public Property Count As Integer
            Get
                Return list.Count
            End Get
            Set(ByVal value As Integer)
                While list.Count < value
                    list.Add(New Row)
                End While
                If list.Count > value Then list.RemoveRange(value, list.Count - value)
            End Set
        End Property
        Public Function Add() As Row
            list.Add(New Row)
            Return list(list.Count - 1)
        End Function
        Default Public ReadOnly Property Item(ByVal index As Integer) As Row
            Get
                Return list(index)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Rows of cells, row 0 holding the captions; grid(row, col) reads or writes a cell.
    ''' </summary>
    Public Class C1FlexGrid
        Inherits Control
        Implements ISupportInitialize
        ''' <summary>
        ''' AllowEditing is only stored, because this grid has no cell editor, unlike C1FlexGrid,
        ''' which lets the user edit cells when it is True.
        ''' </summary>
        Public Property AllowEditing As Boolean
        ''' <summary>
        ''' ColumnInfo and Tree are stored but never read, so the column count comes only from the
        ''' highest column index written, unlike C1FlexGrid, which sets up its columns from the
        ''' ColumnInfo string.
        ''' </summary>
        Public Property ColumnInfo As String
        Public ReadOnly Property Rows As New RowCollection
        Public ReadOnly Property Tree As New GridTree
        Private cols As Integer = 1
        Default Public Property Item(ByVal row As Integer, ByVal col As Integer) As Object
            Get
                Return Rows(row)(col)
            End Get
            Set(ByVal value As Object)
                Rows(row)(col) = value
                cols = Math.Max(cols, col + 1)
                Invalidate()
            End Set
        End Property
        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim w = Width \ cols
            For r = 0 To Rows.Count - 1
                For c = 0 To cols - 1
                    Dim cell As New Rectangle(c * w, r * Rows.DefaultSize, w, Rows.DefaultSize)
                    e.Graphics.DrawRectangle(Pens.Gray, cell)
                    e.Graphics.DrawString(Convert.ToString(Rows(r)(c)), Font, Brushes.Black, cell)
                Next
            Next
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace C1.Win.C1Sizer
    Public Enum AutoSizeEnum
        None
        Grid
    End Enum
    Public Class C1Sizer
        Inherits Panel
        Implements ISupportInitialize
        Public Shadows Property AutoSizeMode As AutoSizeEnum
        ''' <summary>
        ''' AutoSizeMode and GridDefinition are ignored, so child controls keep their own bounds,
        ''' unlike C1Sizer, which lays them out on the grid that the definition describes.
        ''' </summary>
        Public Property GridDefinition As String
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace C1.Win.C1Ribbon
    Public Class C1StatusBar
        Inherits StatusStrip
        Implements ISupportInitialize
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
