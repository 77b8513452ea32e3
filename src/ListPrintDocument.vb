Imports System.Drawing.Printing

''' <summary>
''' 一覧の印刷文書（属性管理情報と署名簿帳票が使います）。表題、列見出し、DataTable の行をページに分けて描き、下にページ番号を付けます。
''' 列幅は見出しと値の幅から決め、用紙に収まらなければ縮めます。
''' プリンタへはポイント単位で描きます（Mono の印刷は既定の単位では文字だけがポイントで置かれ、線や余白とずれるため）。プレビューは既定の単位です。
''' </summary>
Public Class ListPrintDocument
    Inherits PrintDocument

    Private ReadOnly mTitle As String
    Private ReadOnly mTable As DataTable
    ''' <summary>
    ''' Both fonts are created once per document and reused on every page, and all row heights below
    ''' come from mFont.
    ''' </summary>
    Private ReadOnly mFont As New Font("MS UI Gothic", 10.0!)
    Private ReadOnly mTitleFont As New Font("MS UI Gothic", 14.0!, FontStyle.Bold)
    ''' <summary>
    ''' mRow is the index of the next table row to print and mPage the number of the page being
    ''' drawn; both survive between OnPrintPage calls, so they are reset in OnBeginPrint to let a
    ''' second print or preview of the same document start again from row 0.
    ''' </summary>
    Private mRow, mPage As Integer

    Public Sub New(ByVal strTitle As String, ByVal table As DataTable)
        mTitle = strTitle
        mTable = table
        Me.DocumentName = strTitle
    End Sub

    Protected Overrides Sub OnBeginPrint(ByVal e As PrintEventArgs)
        MyBase.OnBeginPrint(e)
        mRow = 0
        mPage = 0
    End Sub

    Protected Overrides Sub OnPrintPage(ByVal e As PrintPageEventArgs)
        MyBase.OnPrintPage(e)
        Dim g As Graphics = e.Graphics
        ' k turns hundredths of an inch into the drawing unit: it stays 1 for the default unit and
        ' becomes 0.72 for points, so a margin of 100 becomes 72 pt.
        Dim k As Single = 1.0! '1/100 インチあたりの単位
        If Not Me.PrintController.IsPreview Then
            g.PageUnit = GraphicsUnit.Point
            k = 0.72!
        End If
        Dim area As New RectangleF(e.MarginBounds.X * k, e.MarginBounds.Y * k, e.MarginBounds.Width * k, e.MarginBounds.Height * k)
        ' GetHeight is given the resolution of the current unit (100 per inch, or 72 for points),
        ' so the height comes out in the same unit as area; the extra 4·k is spacing between rows.
        Dim lineHeight As Single = mFont.GetHeight(100 * k) + 4 * k
        mPage += 1

        '列幅：見出しと値の最大幅。用紙幅を超えるなら比例して縮める
        Dim widths(mTable.Columns.Count - 1) As Single
        ' The widths are measured again on every page from all rows, so every page gets the same
        ' column layout.
        For c As Integer = 0 To mTable.Columns.Count - 1
            widths(c) = g.MeasureString(mTable.Columns(c).ColumnName, mFont).Width
            For Each row As DataRow In mTable.Rows
                widths(c) = Math.Max(widths(c), g.MeasureString(row(c).ToString, mFont).Width)
            Next
            widths(c) += 8 * k
        Next
        ' Example: widths summing to 1000 with an area 650 wide give scale 0.65; a narrower table
        ' keeps scale 1, so columns are never stretched, and Math.Max avoids dividing by zero when
        ' there are no columns.
        Dim scale As Single = Math.Min(1.0!, area.Width / Math.Max(1.0!, widths.Sum))

        Dim y As Single = area.Top
        g.DrawString(mTitle, mTitleFont, Brushes.Black, area.Left, y)
        y += mTitleFont.GetHeight(100 * k) + 8 * k
        drawRow(g, area.Left, y, widths, scale, lineHeight, mTable.Columns.Cast(Of DataColumn).Select(Function(col) col.ColumnName).ToArray)
        y += lineHeight
        g.DrawLine(Pens.Black, area.Left, y - 2 * k, area.Right, y - 2 * k)
        ' A row is drawn only if one more line still fits below it, which keeps the bottom line
        ' free for the page number.
        Do While mRow < mTable.Rows.Count AndAlso y + lineHeight <= area.Bottom - lineHeight
            drawRow(g, area.Left, y, widths, scale, lineHeight, mTable.Rows(mRow).ItemArray.Select(Function(v) v.ToString).ToArray)
            y += lineHeight
            mRow += 1
        Loop
        g.DrawString(mPage & " ページ　（全 " & mTable.Rows.Count & " 件）", mFont, Brushes.Black, area.Left, area.Bottom - lineHeight + 4 * k)
        ' With an empty table, a single page is printed with only the title, header and page line.
        e.HasMorePages = mRow < mTable.Rows.Count
    End Sub

    Private Sub drawRow(ByVal g As Graphics, ByVal x As Single, ByVal y As Single, ByVal widths() As Single, ByVal scale As Single, ByVal lineHeight As Single, ByVal texts() As String)
        For c As Integer = 0 To texts.Length - 1
            g.DrawString(texts(c), mFont, Brushes.Black, New RectangleF(x, y, widths(c) * scale, lineHeight))
            x += widths(c) * scale
        Next
    End Sub
End Class
