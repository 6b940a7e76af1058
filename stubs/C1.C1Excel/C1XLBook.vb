' Stand-in for ComponentOne's Excel component (C1.C1Excel), which no package registry serves.
' It holds only the members that FormMain calls; the .xlsx reading and writing is done by EPPlus.
' Sheet indexes are zero-based (row, column), as the callers use them.
Imports OfficeOpenXml
Imports OfficeOpenXml.Style

''' <summary>An Excel workbook loaded from and saved to an .xlsx file.</summary>
Public Class C1XLBook
    Implements IDisposable

    Private m_package As New ExcelPackage()

    Public Sub Load(ByVal fileName As String)
        Using fs As IO.FileStream = IO.File.OpenRead(fileName)
            m_package.Load(fs)
        End Using
    End Sub

    Public ReadOnly Property Sheets(ByVal name As String) As XLSheet
        Get
            Return New XLSheet(m_package.Workbook.Worksheets(name))
        End Get
    End Property

    Public Sub Save(ByVal fileName As String)
        m_package.SaveAs(New IO.FileInfo(fileName))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_package.Dispose()
    End Sub

End Class

''' <summary>One worksheet; its default indexer takes a zero-based (row, column).</summary>
Public Class XLSheet

    Private ReadOnly m_sheet As ExcelWorksheet

    Friend Sub New(ByVal sheet As ExcelWorksheet)
        m_sheet = sheet
    End Sub

    Default Public ReadOnly Property Item(ByVal row As Integer, ByVal col As Integer) As XLCell
        Get
            Return New XLCell(m_sheet.Cells(row + 1, col + 1))
        End Get
    End Property

End Class

''' <summary>One cell: its value (Nothing when empty) and its style.</summary>
Public Class XLCell

    Private ReadOnly m_range As ExcelRange

    Friend Sub New(ByVal range As ExcelRange)
        m_range = range
    End Sub

    Public Property Value() As Object
        Get
            Return m_range.Value
        End Get
        Set(ByVal value As Object)
            m_range.Value = value
        End Set
    End Property

    Public ReadOnly Property Style() As XLStyle
        Get
            Return New XLStyle(m_range.Style)
        End Get
    End Property

End Class

''' <summary>The style of one cell.</summary>
Public Class XLStyle

    Private ReadOnly m_style As ExcelStyle

    Friend Sub New(ByVal style As ExcelStyle)
        m_style = style
    End Sub

    Public WriteOnly Property AlignHorz() As XLAlignHorzEnum
        Set(ByVal value As XLAlignHorzEnum)
            If value = XLAlignHorzEnum.Center Then m_style.HorizontalAlignment = ExcelHorizontalAlignment.Center
        End Set
    End Property

End Class

Public Enum XLAlignHorzEnum
    Center
End Enum
