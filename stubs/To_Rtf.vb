' Replacement for the maker's library To_Rtf (RTF writer of the calculation note), which can't be had.
' Only the members the program calls, written from how it calls them. Generate() writes a complete
' 7-bit ASCII RTF document: text, bold, underline, font sizes, paragraphs, tabs, tables whose cells
' are declared by width, and PNG pictures.

Namespace To_Rtf

    Public Enum RtfColor As Integer
        Black = &HFF000000
    End Enum

    ''' <summary>Holds the document being written; text goes to the open cell, the open row or the body.</summary>
    Public Class RtfAnsiWriter

        Public Enum RtfColor As Integer
            Black = &HFF000000
        End Enum

        Protected ReadOnly Output As TextWriter
        Protected ReadOnly Body As New StringBuilder()
        Protected RowDefs As StringBuilder
        Protected RowCells As StringBuilder
        Protected Cell As StringBuilder
        Protected RowGap As Integer
        Protected CellRight As Integer
        Protected DeclaredCells As Integer
        Protected EndedCells As Integer
        Protected GroupDepth As Integer

        Public Sub New(output As TextWriter)
            Me.Output = output
        End Sub

        ''' <summary>Appends raw RTF where the text currently goes.</summary>
        Protected Sub Emit(raw As String)
            If Cell IsNot Nothing Then
                Cell.Append(raw)
            ElseIf RowCells IsNot Nothing Then
                RowCells.Append(raw)
            Else
                Body.Append(raw)
            End If
        End Sub

        Public Sub WriteString(text As String)
            If text Is Nothing Then Return
            Dim sb As New StringBuilder()
            Dim i As Integer = 0
            While i < text.Length
                Dim c As Char = text(i)
                Select Case c
                    Case "\"c : sb.Append("\\")
                    Case "{"c : sb.Append("\{")
                    Case "}"c : sb.Append("\}")
                    Case ControlChars.Tab : sb.Append("\tab ")
                    Case ControlChars.Cr
                        sb.Append("\line ")
                        If i + 1 < text.Length AndAlso text(i + 1) = ControlChars.Lf Then i += 1
                    Case ControlChars.Lf : sb.Append("\line ")
                    Case Else
                        If AscW(c) < 128 Then
                            sb.Append(c)
                        Else
                            sb.Append("\u").Append(CShort(AscW(c) - If(AscW(c) > 32767, 65536, 0)).ToString()).Append("?")
                        End If
                End Select
                i += 1
            End While
            Emit(sb.ToString())
        End Sub

        Public Sub WriteStartGroup()
            CloseRow()
            Body.Append("{")
            GroupDepth += 1
        End Sub

        Public Sub WriteEndGroup()
            CloseRow()
            If GroupDepth = 0 Then Return
            Body.Append("}")
            GroupDepth -= 1
        End Sub

        ''' <summary>Writes the open row (its cell definitions, then its cells) to the body.</summary>
        Protected Sub CloseRow()
            If RowDefs Is Nothing Then Return
            If Cell IsNot Nothing Then EndCellCore()
            While DeclaredCells < EndedCells
                CellRight += 1000
                RowDefs.Append("\cellx").Append(CellRight)
                DeclaredCells += 1
            End While
            While EndedCells < DeclaredCells
                RowCells.Append("\pard\intbl \cell ")
                EndedCells += 1
            End While
            Body.Append("\trowd\trgaph").Append(RowGap).Append("\trleft0").Append(RowDefs.ToString()).Append(" ")
            Body.Append(RowCells.ToString()).Append("\row\pard ")
            RowDefs = Nothing : RowCells = Nothing
        End Sub

        Protected Sub EndCellCore()
            RowCells.Append("\pard\intbl ").Append(Cell.ToString()).Append("\cell ")
            Cell = Nothing
            EndedCells += 1
        End Sub
    End Class

    Public Class RtfAnsiTextWriter
        Inherits RtfAnsiWriter

        Public Enum VerticalAlign
            Top = 0
            Center = 1
            Middle = 1
            Mid = 1
            VA_CENTER = 1
        End Enum

        Public Enum Colors As Integer
            Black = &HFF000000
        End Enum

        Public Enum ParagraphColor As Integer
            _Black = &HFF000000
        End Enum

        Public Enum Align
            Left = 0
            Center = 1
        End Enum

        Private ReadOnly Font As Font
        Private ReadOnly ColorTable As New List(Of Integer) From {&HFF000000}
        Private Generated As Boolean

        Public Sub New(output As TextWriter, font As Font)
            MyBase.New(output)
            Me.Font = font
        End Sub

        Public ReadOnly Property Black As Integer
            Get
                Return &HFF000000
            End Get
        End Property

        Public WriteOnly Property FontSize As Integer
            Set(value As Integer)
                Emit("\fs" & (2 * value).ToString() & " ")
            End Set
        End Property

        Public WriteOnly Property Bold As Boolean
            Set(value As Boolean)
                Emit(If(value, "\b ", "\b0 "))
            End Set
        End Property

        Public WriteOnly Property Underline As Boolean
            Set(value As Boolean)
                Emit(If(value, "\ul ", "\ulnone "))
            End Set
        End Property

        Public Sub NewLine()
            Emit("\line ")
        End Sub

        Public Sub NewParagraph(Optional alignment As Align = Align.Left)
            If Cell IsNot Nothing Then
                Emit("\par ")
                Return
            End If
            CloseRow()
            Body.Append("\par\pard").Append(If(alignment = Align.Center, "\qc ", "\ql "))
        End Sub

        Public Sub InsertTab()
            Emit("\tab ")
        End Sub

        ''' <summary>Embeds the picture as PNG at once (callers dispose it right after), scaled to the page width.</summary>
        Public Sub InsertImage(image As Image)
            Dim png As Byte()
            Using ms As New MemoryStream()
                image.Save(ms, Imaging.ImageFormat.Png)
                png = ms.ToArray()
            End Using
            Dim w As Integer = image.Width * 15, h As Integer = image.Height * 15
            Dim scale As Double = Math.Min(1.0, Math.Min(9000.0 / w, 12500.0 / h))
            Dim sb As New StringBuilder()
            sb.Append("{\pict\pngblip\picw").Append(image.Width).Append("\pich").Append(image.Height)
            sb.Append("\picwgoal").Append(CInt(w * scale)).Append("\pichgoal").Append(CInt(h * scale)).Append(" ")
            For i As Integer = 0 To png.Length - 1
                sb.Append(png(i).ToString("x2"))
                If i Mod 64 = 63 Then sb.Append(vbCrLf)
            Next
            sb.Append("}")
            Emit(sb.ToString())
        End Sub

        Public Sub BeginRow(gap As Integer, p2 As Integer, p3 As Integer, p4 As Integer, p5 As Integer)
            CloseRow()
            RowDefs = New StringBuilder() : RowCells = New StringBuilder()
            RowGap = gap : CellRight = 0 : DeclaredCells = 0 : EndedCells = 0
        End Sub

        Public Sub DeclareCell(width As Integer, Optional borderColor As Integer = &HFF000000,
                               Optional vAlign As VerticalAlign = VerticalAlign.Top,
                               Optional marginLeft As Integer = 10, Optional marginTop As Integer = 10,
                               Optional marginRight As Integer = 10, Optional marginBottom As Integer = 10)
            If RowDefs Is Nothing Then BeginRow(70, 70, 70, 70, 70)
            Dim cf As Integer = ColorTable.IndexOf(borderColor)
            If cf < 0 Then ColorTable.Add(borderColor) : cf = ColorTable.Count - 1
            RowDefs.Append(If(vAlign = VerticalAlign.Top, "\clvertalt", "\clvertalc"))
            For Each side As String In {"t", "l", "b", "r"}
                RowDefs.Append("\clbrdr").Append(side).Append("\brdrs\brdrw10\brdrcf").Append(cf + 1)
            Next
            CellRight += width
            RowDefs.Append("\cellx").Append(CellRight)
            DeclaredCells += 1
        End Sub

        Public Sub DeclareCell(width As Integer, borderColor As Color, vAlign As VerticalAlign,
                               marginLeft As Integer, marginTop As Integer,
                               marginRight As Integer, marginBottom As Integer)
            DeclareCell(width, borderColor.ToArgb(), vAlign, marginLeft, marginTop, marginRight, marginBottom)
        End Sub

        Public Sub BeginCell(Optional flag As Boolean = True)
            If RowDefs Is Nothing Then BeginRow(70, 70, 70, 70, 70)
            If Cell IsNot Nothing Then EndCellCore()
            Cell = New StringBuilder()
        End Sub

        Public Sub EndCell()
            If Cell IsNot Nothing Then EndCellCore()
        End Sub

        Public Sub EndRow()
            CloseRow()
        End Sub

        ''' <summary>A heading; sizes below 6 are heading levels and are printed at 14 pt.</summary>
        Public Sub Write_RTF_Paragraph_Titre(size As Integer, text As String)
            CloseRow()
            Body.Append("\par\pard\sb120\sa60{\b\fs").Append(2 * If(size < 6, 14, size)).Append(" ")
            WriteString(text)
            Body.Append("}\par\pard ")
        End Sub

        Public Sub Write_RTF_Paragraph_Texte(text As String, Optional retrait As Boolean = True)
            CloseRow()
            Body.Append(If(retrait, "\pard\li284 ", "\pard "))
            WriteString(text)
            Body.Append("\par\pard ")
        End Sub

        Public Sub Write_RTF_Paragraph_Fin_Alinea()
            CloseRow()
            Body.Append("\par\pard ")
        End Sub

        ''' <summary>Writes the whole document into the TextWriter and flushes it (the writer stays open).</summary>
        Public Sub Generate()
            If Generated Then Return
            Generated = True
            CloseRow()
            While GroupDepth > 0
                Body.Append("}")
                GroupDepth -= 1
            End While
            Dim sb As New StringBuilder()
            sb.Append("{\rtf1\ansi\ansicpg1252\deff0\deflang1036\uc1{\fonttbl{\f0\froman\fcharset0 ")
            sb.Append(Font.Name).Append(";}}{\colortbl;")
            For Each argb As Integer In ColorTable
                Dim c As Color = Color.FromArgb(argb)
                sb.Append("\red").Append(c.R).Append("\green").Append(c.G).Append("\blue").Append(c.B).Append(";")
            Next
            sb.Append("}\paperw11906\paperh16838\margl1134\margr1134\margt1134\margb1134\viewkind4\pard\plain\f0\fs")
            sb.Append(CInt(2 * Font.SizeInPoints)).Append(" ")
            sb.Append(Body.ToString()).Append("\par}")
            Output.Write(sb.ToString())
            Output.Flush()
        End Sub
    End Class

End Namespace
