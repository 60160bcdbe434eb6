' Stand-in for the Crystal Reports runtime, which is Windows-only and served by no package
' registry. It holds only the members the program's report and viewer code uses. The viewer is a
' renderer stand-in: a plain control that draws one address label for each row of the data
' source that its report was given.
Imports System.ComponentModel

Namespace Global.CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private ReadOnly definition As New ReportDefinition
        Private source As DataTable

        Public ReadOnly Property ReportDefinition() As ReportDefinition
            Get
                Return definition
            End Get
        End Property

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            source = dataTable
        End Sub

        ''' <summary>The rows handed in by SetDataSource; the viewer draws from them.</summary>
        Public ReadOnly Property DataSource() As DataTable
            Get
                Return source
            End Get
        End Property
    End Class

    Public MustInherit Class ReportClass
        Inherits ReportDocument

        Public MustOverride Property ResourceName() As String
        Public MustOverride Property NewGenerator() As Boolean
        Public MustOverride Property FullResourceName() As String
    End Class

    Public Class ReportDefinition
        ''' <summary>
        ''' Starts empty and nothing in this stub fills it, while the real report definition lists
        ''' the sections of the report's design.
        ''' </summary>
        Public ReadOnly Property Sections() As New List(Of Section)
    End Class

    Public Class Section
    End Class

End Namespace

Namespace Global.CrystalDecisions.ReportSource

    Public Interface ICachedReport
        Property IsCacheable() As Boolean
        Property ShareDBLogonInfo() As Boolean
        Property CacheTimeOut() As TimeSpan
        Function CreateReport() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Function GetCustomizedCacheKey(ByVal request As CrystalDecisions.Shared.RequestContext) As String
    End Interface

    Public NotInheritable Class CachedReportConstants
        Public Shared ReadOnly DEFAULT_TIMEOUT As TimeSpan = TimeSpan.FromHours(6)
    End Class

End Namespace

Namespace Global.CrystalDecisions.Shared

    Public Class ExportOptions
    End Class

    Public Class RequestContext
    End Class

End Namespace

Namespace Global.CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits ScrollableControl

        Private Const LabelWidth As Integer = 290
        Private Const LabelHeight As Integer = 120
        Private Const Gap As Integer = 10
        Private report As Object

        Public Sub New()
            AutoScroll = True
            BackColor = Color.White
            DoubleBuffered = True
        End Sub

        Public Property ActiveViewIndex() As Integer
        Public Property BorderStyle() As System.Windows.Forms.BorderStyle
        ''' <summary>
        ''' Only stored here. The real viewer uses the formula to select the records it shows, while
        ''' this stub draws every row of the data source.
        ''' </summary>
        Public Property SelectionFormula() As String
        Public Property ViewTimeSelectionFormula() As String

        Public Property ReportSource() As Object
            Get
                Return report
            End Get
            Set(ByVal value As Object)
                ' Only a ReportDocument is drawn. The real viewer also accepts a report file path,
                ' which this stub shows as no labels.
                report = value
                Dim rows As Integer = LabelTexts().Count
                Dim perLine As Integer = Columns()
                AutoScrollMinSize = New Size(0, ((rows + perLine - 1) \ perLine) * (LabelHeight + Gap) + Gap)
                Invalidate()
            End Set
        End Property

        ''' <summary>One text a row: name, address, the "City, ST" line, zip, then phone and web site where the row has them.</summary>
        Public Function LabelTexts() As List(Of String)
            Dim texts As New List(Of String)
            Dim doc As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(report, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If doc Is Nothing OrElse doc.DataSource Is Nothing Then Return texts
            For Each row As DataRow In doc.DataSource.Rows
                Dim lines As New List(Of String)
                For Each column As String In New String() {"Name", "Address", "City", "Zip", "PhoneNo", "Website"}
                    Dim value As String = row(column).ToString().Trim()
                    If value <> "" AndAlso value <> "N/A" Then lines.Add(value)
                Next
                texts.Add(String.Join(Environment.NewLine, lines.ToArray()))
            Next
            Return texts
        End Function

        Private Function Columns() As Integer
            Return Math.Max(1, (ClientSize.Width - Gap) \ (LabelWidth + Gap))
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim texts As List(Of String) = LabelTexts()
            e.Graphics.TranslateTransform(AutoScrollPosition.X, AutoScrollPosition.Y)
            For i As Integer = 0 To texts.Count - 1
                Dim box As New Rectangle(Gap + (i Mod Columns()) * (LabelWidth + Gap), Gap + (i \ Columns()) * (LabelHeight + Gap), LabelWidth, LabelHeight)
                e.Graphics.DrawRectangle(Pens.Gray, box)
                box.Inflate(-8, -6)
                e.Graphics.DrawString(texts(i), Font, Brushes.Black, box)
            Next
        End Sub

        Protected Overrides Sub OnResize(ByVal e As EventArgs)
            MyBase.OnResize(e)
            Invalidate()
        End Sub
    End Class

End Namespace
