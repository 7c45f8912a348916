' Generates, plays and solves a 9x9 sudoku on a Map of 81 cells, where grid index = row * 9 +
' column. Initialize builds a full random grid by backtracking, then removes digits while the
' puzzle keeps exactly one solution, and writes the values and the given flags into the cells. The
' solver methods copy cell values into an Integer array with GetGrid, work on that array and write
' it back with SetGrid, which asks CheckSolved whether to raise Solved. One candidate bitmask (bit
' d for digit d), built by Candidates, serves the solver, the checks on typed keys and the painted
' hints.
Imports System.ComponentModel
Imports Norritor.Team.Controls

Namespace Games.Sudoku

    ''' <summary>
    ''' Игровое поле судоку 9x9: генерация головоломки, ввод цифр, подсказки и решатель.
    ''' Заданные цифры помечены Cell.Selected = True, пустая ячейка имеет значение 0.
    ''' </summary>
    Public Class SudokuMap
        Inherits Map

        'Сколько заданных цифр остается на уровне 1..4. Для уровня "Экстрим" (0) цифры
        'убираются, пока у головоломки остается одно решение (обычно остается 22-26).
        Private Shared ReadOnly Givens As Integer() = {40, 34, 28, 0}

        ''' <summary>
        ''' One generator shared by FillRandom and RemoveValues, so repeated Initialize calls give
        ''' different puzzles.
        ''' </summary>
        Private rand As New Random()
        ''' <summary>
        ''' Stays 1 until Initialize sets it.
        ''' </summary>
        Private m_Level As Integer = 1
        ''' <summary>
        ''' Last clicked cell. Nothing after Initialize, so keys do nothing until a cell is clicked.
        ''' </summary>
        Private m_Current As Cell

        Private _BlockColor As Color = Color.LightGray
        Private _ValueColor As Color = Color.Black
        Private _HintColor As Color = Color.Green
        Private _OneValueCellColor As Color = Color.FromArgb(204, 255, 153)
        Private _CurrentCellFrameColor As Color = Color.Red
        Private _DisableInvalidValue As Boolean
        Private _UseHints As Boolean
        Private _ShowOneValueCell As Boolean
        Private _Overley As Boolean = True

        ''' <summary>
        ''' Происходит, когда поле заполнено и ни одна цифра не повторяется в ряду, столбце или блоке.
        ''' </summary>
        Public Event Solved As EventHandler

        Public Sub New()
            MyBase.New()
            ' Nine by nine cells of 40 pixels; the font sizes in OnPaint scale from this height.
            Me.CellsCount = New Size(9, 9)
            Me.CellSize = New Size(40, 40)
        End Sub

#Region " Свойства "

        <Category("Appearance")> _
        Public Property BlockColor() As Color
            Get
                Return _BlockColor
            End Get
            Set(ByVal value As Color)
                _BlockColor = value
                ' Each appearance and behavior setter repaints at once, whether or not the value
                ' changed.
                Invalidate()
            End Set
        End Property

        <Category("Appearance")> _
        Public Property ValueColor() As Color
            Get
                Return _ValueColor
            End Get
            Set(ByVal value As Color)
                _ValueColor = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance")> _
        Public Property HintColor() As Color
            Get
                Return _HintColor
            End Get
            Set(ByVal value As Color)
                _HintColor = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance")> _
        Public Property OneValueCellColor() As Color
            Get
                Return _OneValueCellColor
            End Get
            Set(ByVal value As Color)
                _OneValueCellColor = value
                Invalidate()
            End Set
        End Property

        <Category("Appearance")> _
        Public Property CurrentCellFrameColor() As Color
            Get
                Return _CurrentCellFrameColor
            End Get
            Set(ByVal value As Color)
                _CurrentCellFrameColor = value
                Invalidate()
            End Set
        End Property

        'Запрещает ввод цифры, которая уже стоит в ряду, столбце или блоке ячейки.
        <Category("Behavior")> _
        Public Property DisableInvalidValue() As Boolean
            Get
                Return _DisableInvalidValue
            End Get
            Set(ByVal value As Boolean)
                _DisableInvalidValue = value
                Invalidate()
            End Set
        End Property

        'Показывает в пустых ячейках возможные значения.
        <Category("Behavior")> _
        Public Property UseHints() As Boolean
            Get
                Return _UseHints
            End Get
            Set(ByVal value As Boolean)
                _UseHints = value
                Invalidate()
            End Set
        End Property

        'Закрашивает пустые ячейки, у которых только одно возможное значение.
        <Category("Behavior")> _
        Public Property ShowOneValueCell() As Boolean
            Get
                Return _ShowOneValueCell
            End Get
            Set(ByVal value As Boolean)
                _ShowOneValueCell = value
                Invalidate()
            End Set
        End Property

        'Подсвечивает ряд, столбец и блок текущей ячейки.
        <Category("Behavior")> _
        Public Property Overley() As Boolean
            Get
                Return _Overley
            End Get
            Set(ByVal value As Boolean)
                _Overley = value
                Invalidate()
            End Set
        End Property

        <Browsable(False)> _
        Public ReadOnly Property Level() As Integer
            Get
                ' Set only by Initialize, which stores the level exactly as passed.
                Return m_Level
            End Get
        End Property

#End Region

#Region " Игра "

        ''' <summary>
        ''' Создает новую головоломку указанного уровня (1 - Легкий ... 4 - Экстрим).
        ''' </summary>
        Public Sub Initialize(ByVal level As Integer)
            ' Clamps the level to 1..4 before indexing Givens. Level 3 picks index 2 (28 givens),
            ' while level 7 clamps to 4, whose target 0 means removing digits while the solution
            ' stays unique.
            Dim target As Integer = Givens(Math.Min(Math.Max(level, 1), 4) - 1)
            Dim grid As Integer()
            ' Regenerates from scratch whenever RemoveValues cannot get down to the target. For
            ' target 0 it always succeeds, so one pass is enough.
            Do
                grid = New Integer(80) {}
                FillRandom(grid, 0)
            Loop Until RemoveValues(grid, target)
            For i As Integer = 0 To 80
                Cells(i).Value = grid(i)
                ' Given cells are marked Selected; OnKeyDown refuses to change them, and OnPaint
                ' draws them in ValueColor.
                Cells(i).Selected = grid(i) <> 0
            Next
            m_Level = level
            m_Current = Nothing
            Invalidate()
        End Sub

        ''' <summary>
        ''' Заполняет ячейки, значение которых следует из логики. oneStep = True: одну ячейку,
        ''' возвращает, найдена ли она. Иначе - пока поле не заполнено (True) или пока есть что
        ''' заполнить (False).
        ''' </summary>
        Public Function SolvePuzzle(ByVal oneStep As Boolean) As Boolean
            Dim grid As Integer() = GetGrid()
            ' Contradictions throw here, before any cell is changed.
            CheckGrid(grid)
            Dim found As Boolean
            Do
                ' Each FillForced call places at most one digit, so the loop repeats until none is
                ' found, unless only one step was asked for.
                found = FillForced(grid)
            Loop While found AndAlso Not oneStep
            ' Partial progress is written back even when the board stays unfinished.
            SetGrid(grid)
            If oneStep Then Return found
            ' True only when no empty cell is left; false when forced moves stall.
            Return Array.IndexOf(grid, 0) < 0
        End Function

        ''' <summary>
        ''' Дорешивает поле перебором с возвратом.
        ''' </summary>
        Public Sub BruteForce()
            Dim grid As Integer() = GetGrid()
            CheckGrid(grid)
            ' With limit 1, CountSolutions leaves its first solution in grid. A result of 0 throws
            ' before SetGrid, so the board is left unchanged.
            If CountSolutions(grid, 1) = 0 Then
                Throw New InvalidOperationException("Решение не найдено")
            End If
            SetGrid(grid)
        End Sub

        Private Function GetGrid() As Integer()
            Dim grid As Integer() = New Integer(80) {}
            For i As Integer = 0 To 80
                grid(i) = Cells(i).Value
            Next
            Return grid
        End Function

        Private Sub SetGrid(ByVal grid As Integer())
            Dim changed As Boolean = False
            For i As Integer = 0 To 80
                ' Counts only real differences, so writing back an unchanged grid does not trigger
                ' the Solved check.
                If Cells(i).Value <> grid(i) Then
                    Cells(i).Value = grid(i)
                    changed = True
                End If
            Next
            Invalidate()
            If changed Then CheckSolved()
        End Sub

        Private Sub CheckSolved()
            Dim grid As Integer() = GetGrid()
            ' A board with any empty cell is never reported as solved.
            If Array.IndexOf(grid, 0) >= 0 Then Return
            For i As Integer = 0 To 80
                ' A digit missing from its own candidates means it repeats in its row, column or
                ' block.
                If (Candidates(grid, i) And (1 << grid(i))) = 0 Then Return
            Next
            ' Raised on every check that finds the board full and valid, whether the last digit
            ' came from a key, SolvePuzzle or BruteForce.
            RaiseEvent Solved(Me, EventArgs.Empty)
        End Sub

#End Region

#Region " Решатель "

        'Битовая маска цифр (бит d для цифры d), которые можно поставить в ячейку index,
        'не считая значения самой ячейки.
        Private Shared Function Candidates(ByVal grid As Integer(), ByVal index As Integer) As Integer
            ' Index 40 gives row 4 and column 4. Its block starts at ((4 \ 3) * 3) * 9 + (4 \ 3) *
            ' 3 = 30, and k = 4 lands back on 40 itself.
            Dim col As Integer = index Mod 9, row As Integer = index \ 9
            Dim used As Integer = 0
            For k As Integer = 0 To 8
                Dim r As Integer = row * 9 + k, c As Integer = k * 9 + col
                Dim b As Integer = ((row \ 3) * 3 + k \ 3) * 9 + (col \ 3) * 3 + k Mod 3
                ' The index itself is skipped so a filled cell's own digit does not rule itself
                ' out. Empty neighbors only set bit 0.
                If r <> index Then used = used Or (1 << grid(r))
                If c <> index Then used = used Or (1 << grid(c))
                If b <> index Then used = used Or (1 << grid(b))
            Next
            ' &H3FE keeps bits 1..9 and drops bit 0, which empty cells set.
            Return &H3FE And Not used
        End Function

        Private Shared Function BitCount(ByVal mask As Integer) As Integer
            Dim n As Integer = 0
            While mask <> 0
                ' Each step clears the lowest set bit, so mask &H24 (bits 2 and 5) ends in two
                ' steps.
                mask = mask And (mask - 1)
                n += 1
            End While
            Return n
        End Function

        'Исключение, если цифра повторяется в ряду, столбце или блоке, или у пустой ячейки нет
        'ни одного возможного значения.
        Private Shared Sub CheckGrid(ByVal grid As Integer())
            For i As Integer = 0 To 80
                Dim mask As Integer = Candidates(grid, i)
                ' An empty cell with no candidates is a dead end. A filled cell whose digit is not
                ' its own candidate duplicates a neighbor.
                If (grid(i) = 0 AndAlso mask = 0) OrElse (grid(i) <> 0 AndAlso (mask And (1 << grid(i))) = 0) Then
                    Throw New InvalidOperationException("Значения на поле противоречат друг другу")
                End If
            Next
        End Sub

        'Ставит одну вынужденную цифру: единственную возможную в ячейке или единственное
        'место цифры в ряду, столбце или блоке.
        Private Shared Function FillForced(ByVal grid As Integer()) As Boolean
            For i As Integer = 0 To 80
                If grid(i) = 0 Then
                    Dim mask As Integer = Candidates(grid, i)
                    If mask = 0 Then Throw New InvalidOperationException("Значения на поле противоречат друг другу")
                    If BitCount(mask) = 1 Then
                        ' A single-bit mask is 2^d. CInt rounds to the nearest integer, so mask 32
                        ' gives 5 even if the logarithm comes out slightly off.
                        grid(i) = CInt(Math.Log(mask, 2))
                        ' Returns after one placement, so the next call works from candidates that
                        ' include this digit.
                        Return True
                    End If
                End If
            Next
            ' Hidden singles are tried only when no cell has a single candidate.
            For unit As Integer = 0 To 26
                For d As Integer = 1 To 9
                    Dim place As Integer = -1, count As Integer = 0
                    For k As Integer = 0 To 8
                        Dim index As Integer = UnitCell(unit, k)
                        If grid(index) = d Then
                            ' The digit is already in this unit, so count is pushed past 1 and the
                            ' unit is skipped.
                            count = 2
                            Exit For
                        End If
                        If grid(index) = 0 AndAlso (Candidates(grid, index) And (1 << d)) <> 0 Then
                            place = index
                            count += 1
                        End If
                    Next
                    ' Count 0, meaning no place for d, is skipped here without an error.
                    If count = 1 Then
                        grid(place) = d
                        Return True
                    End If
                Next
            Next
            Return False
        End Function

        'k-я ячейка группы: 0-8 ряды, 9-17 столбцы, 18-26 блоки.
        Private Shared Function UnitCell(ByVal unit As Integer, ByVal k As Integer) As Integer
            ' Unit 5, k 2 gives 47 (row 5). Unit 12, k 2 gives 18 + 3 = 21 (column 3). Unit 22 is
            ' block 4, whose k 0 is 30.
            If unit < 9 Then Return unit * 9 + k
            If unit < 18 Then Return k * 9 + unit - 9
            Dim b As Integer = unit - 18
            Return ((b \ 3) * 3 + k \ 3) * 9 + (b Mod 3) * 3 + k Mod 3
        End Function

        'Считает решения (не больше limit) перебором; при limit = 1 оставляет в grid первое из них.
        Private Shared Function CountSolutions(ByVal grid As Integer(), ByVal limit As Integer) As Integer
            ' Branches on the empty cell with the fewest candidates. bestCount starts at 10 so
            ' that any empty cell beats it.
            Dim best As Integer = -1, bestMask As Integer = 0, bestCount As Integer = 10
            For i As Integer = 0 To 80
                If grid(i) = 0 Then
                    Dim mask As Integer = Candidates(grid, i)
                    Dim n As Integer = BitCount(mask)
                    If n < bestCount Then
                        best = i
                        bestMask = mask
                        bestCount = n
                        ' An empty cell with no candidates means this branch has no solution.
                        If n = 0 Then Return 0
                    End If
                End If
            Next
            ' No empty cell left: the grid itself is one solution.
            If best < 0 Then Return 1
            Dim total As Integer = 0
            For d As Integer = 1 To 9
                If (bestMask And (1 << d)) <> 0 Then
                    grid(best) = d
                    ' Passes on only the remaining quota. With limit 2, after one solution is
                    ' found, the next branch is asked for at most 1.
                    total += CountSolutions(grid, limit - total)
                    ' Returns without clearing the cell, so with limit 1 the grid keeps the
                    ' solution found.
                    If total >= limit Then Return total
                End If
            Next
            ' Clears the cell after all its digits fail, so the caller sees it empty again.
            grid(best) = 0
            Return total
        End Function

        'Заполняет поле случайным образом, начиная с ячейки index.
        Private Function FillRandom(ByVal grid As Integer(), ByVal index As Integer) As Boolean
            ' Reaching index 81 means every cell holds a digit.
            If index = 81 Then Return True
            Dim mask As Integer = Candidates(grid, index)
            Dim digits As New List(Of Integer)
            For d As Integer = 1 To 9
                ' Inserting each digit at a random position from 0 to the list's length gives a
                ' random order of the allowed digits.
                If (mask And (1 << d)) <> 0 Then digits.Insert(rand.Next(digits.Count + 1), d)
            Next
            For Each d As Integer In digits
                grid(index) = d
                ' Backtracks to the next digit when no later cell can be filled.
                If FillRandom(grid, index + 1) Then Return True
            Next
            ' Clears the cell before failing, so earlier cells see it as empty.
            grid(index) = 0
            Return False
        End Function

        'Убирает цифры в случайном порядке, пока решение единственно; False, если до target
        'дойти не удалось.
        Private Function RemoveValues(ByVal grid As Integer(), ByVal target As Integer) As Boolean
            Dim order As New List(Of Integer)
            For i As Integer = 0 To 80
                ' The same random insertion shuffles all 81 indexes into the removal order.
                order.Insert(rand.Next(order.Count + 1), i)
            Next
            Dim left As Integer = 81
            For Each i As Integer In order
                ' Checked before each removal, so removal stops exactly at the target.
                If left = target Then Return True
                Dim value As Integer = grid(i)
                grid(i) = 0
                ' Works on a copy because CountSolutions can leave digits in its argument. A limit
                ' of 2 is enough to tell one solution from several.
                If CountSolutions(CType(grid.Clone(), Integer()), 2) = 1 Then
                    left -= 1
                Else
                    ' Removing this digit allowed more than one solution, so it is put back and
                    ' stays a given.
                    grid(i) = value
                End If
            Next
            ' Target 0 accepts any outcome. Otherwise, for example with target 28, ending the pass
            ' with 30 givens returns False and Initialize starts over.
            Return left = target OrElse target = 0
        End Function

#End Region

#Region " Мышь и клавиатура "

        Protected Overrides Sub OnCellClick(ByVal e As CellEventArgs)
            ' Any cell becomes current, including givens, so it gets the frame and overlay even
            ' though keys cannot change it.
            m_Current = e.Cell
            Invalidate()
            MyBase.OnCellClick(e)
        End Sub

        Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            ' Keys are ignored until a cell is clicked, and always on given cells.
            If m_Current Is Nothing OrElse m_Current.Selected Then Return
            Dim value As Integer
            Select Case e.KeyCode
                Case Keys.D0 To Keys.D9
                    ' D0..D9 and NumPad0..NumPad9 are contiguous key codes, so the difference is
                    ' the digit. 0 clears the cell, as Delete and Back do.
                    value = e.KeyCode - Keys.D0
                Case Keys.NumPad0 To Keys.NumPad9
                    value = e.KeyCode - Keys.NumPad0
                Case Keys.Delete, Keys.Back
                    value = 0
                Case Else
                    Return
            End Select
            'Та же цифра ничего не меняет.
            If value = m_Current.Value Then Return
            Dim index As Integer = Cells.IndexOf(m_Current)
            ' Only non-zero digits are checked. Candidates ignores the cell's own value, so
            ' replacing a typed digit with another allowed one passes.
            If value <> 0 AndAlso DisableInvalidValue AndAlso (Candidates(GetGrid(), index) And (1 << value)) = 0 Then Return
            m_Current.Value = value
            Invalidate()
            ' Checked after each accepted key, so Solved fires when the last needed digit is
            ' typed.
            CheckSolved()
        End Sub

#End Region

#Region " Отрисовка "

        Private Function BlockBounds(ByVal col As Integer, ByVal row As Integer, ByVal width As Integer, ByVal height As Integer) As Rectangle
            ' Unions the bounds of the first and last cell. Column and row are cell coordinates,
            ' and width and height are counts of cells.
            Return Rectangle.Union(Cells(col, row).Bounds, Cells(col + width - 1, row + height - 1).Bounds)
        End Function

        Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
            MyBase.OnPaintBackground(e)
            Dim g As Graphics = e.Graphics
            Using brush As New SolidBrush(BlockColor)
                ' Blocks 0, 2, 4, 6 and 8 are the corners and the center, giving a checkerboard.
                ' Block 2 starts at column 6, row 0.
                For b As Integer = 0 To 8 Step 2
                    g.FillRectangle(brush, BlockBounds((b Mod 3) * 3, (b \ 3) * 3, 3, 3))
                Next
            End Using
            Dim grid As Integer() = GetGrid()
            If ShowOneValueCell Then
                Using brush As New SolidBrush(OneValueCellColor)
                    For i As Integer = 0 To 80
                        ' Drawn after block shading, so it covers the shading on those cells.
                        If grid(i) = 0 AndAlso BitCount(Candidates(grid, i)) = 1 Then g.FillRectangle(brush, Cells(i).Bounds)
                    Next
                End Using
            End If
            If Overley AndAlso m_Current IsNot Nothing Then
                ' Alpha 48 keeps the fill translucent. Where the row or column crosses the current
                ' block the fills overlap and look darker.
                Using brush As New SolidBrush(Color.FromArgb(48, CurrentCellFrameColor))
                    g.FillRectangle(brush, BlockBounds(0, m_Current.Y, 9, 1))
                    g.FillRectangle(brush, BlockBounds(m_Current.X, 0, 1, 9))
                    g.FillRectangle(brush, BlockBounds((m_Current.X \ 3) * 3, (m_Current.Y \ 3) * 3, 3, 3))
                End Using
            End If
        End Sub

        Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
            MyBase.OnPaint(pe)
            Dim g As Graphics = pe.Graphics
            Dim grid As Integer() = GetGrid()
            Using format As New StringFormat(), _
                  bigFont As New Font(Font.FontFamily, CellSize.Height * 0.55F, FontStyle.Bold, GraphicsUnit.Pixel), _
                  smallFont As New Font(Font.FontFamily, CellSize.Height * 0.24F, FontStyle.Regular, GraphicsUnit.Pixel), _
                  givenBrush As New SolidBrush(ValueColor), typedBrush As New SolidBrush(ForeColor), hintBrush As New SolidBrush(HintColor)
                format.Alignment = StringAlignment.Center
                format.LineAlignment = StringAlignment.Center
                For i As Integer = 0 To 80
                    Dim r As Rectangle = Cells(i).Bounds
                    If grid(i) <> 0 Then
                        ' Givens use ValueColor; typed digits use the control's ForeColor.
                        g.DrawString(grid(i).ToString(), bigFont, If(Cells(i).Selected, givenBrush, typedBrush), r, format)
                    ElseIf UseHints Then
                        Dim mask As Integer = Candidates(grid, i)
                        For d As Integer = 1 To 9
                            If (mask And (1 << d)) <> 0 Then
                                ' Digit d goes into a 3x3 sub-grid of the cell. Digit 5 gets the
                                ' center slot, and digit 7 gets the bottom-left slot.
                                Dim hint As New RectangleF(r.X + ((d - 1) Mod 3) * r.Width / 3.0F, r.Y + ((d - 1) \ 3) * r.Height / 3.0F, r.Width / 3.0F, r.Height / 3.0F)
                                g.DrawString(d.ToString(), smallFont, hintBrush, hint, format)
                            End If
                        Next
                    End If
                Next
            End Using
            If m_Current IsNot Nothing Then
                Using pen As New Pen(CurrentCellFrameColor, 2)
                    Dim r As Rectangle = m_Current.Bounds
                    ' Shrinking by one pixel keeps the 2-pixel frame inside the cell.
                    r.Inflate(-1, -1)
                    g.DrawRectangle(pen, r)
                End Using
            End If
        End Sub

#End Region

    End Class
End Namespace
