' Stand-ins for the Dundas chart (Dundas.Charting.WebControl) and gauge (Dundas.Gauges.WebControl)
' web controls, commercial renderers that cannot be had here; they hold only the members the pages
' call. They do the data work for real and render plain HTML that shows what was computed: a chart's
' titles, and each series' legend text with its points as a table; a gauge's background colour,
' its ranges and its visible pointers with their values. No images.
Imports System.Collections.ObjectModel
Imports System.Data.Common
Imports System.Drawing
Imports System.Web
Imports System.Web.UI

Namespace Dundas

    ''' <summary>
    ''' A series, gauge, scale, range or pointer: the markup declares it by name, the pages look it
    ''' up by that name.
    ''' </summary>
    Public Class NamedElement
        Public Property Name As String
    End Class

    Public Class NamedCollection(Of T As NamedElement)
        Inherits Collection(Of T)

        Default Public Overloads ReadOnly Property Item(ByVal name As String) As T
            Get
                For Each Element As T In Me
                    If Element.Name = name Then Return Element
                Next
                Throw New ArgumentException("'" & name & "' is not declared in the markup.")
            End Get
        End Property
    End Class

End Namespace

Namespace Dundas.Charting.WebControl

    Public Enum ChartImageType
        Png = 5
    End Enum

    Public Enum AnimationTheme
        EaseInOut
        Progressive
        Random
    End Enum

    <ParseChildren(True)>
    Public Class Chart
        Inherits Global.System.Web.UI.WebControls.WebControl

        Private Bound As Object

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        ''' <summary>An OLE DB command whose rows feed the series that name a ValueMemberX.</summary>
        Public Property DataSource As Object
        ''' <summary>
        ''' ImageType and AnimationTheme are only stored here. The stub draws no picture, so the
        ''' image format and animation that Dundas applies to its rendered chart have no effect.
        ''' </summary>
        Public Property ImageType As ChartImageType
        Public Property AnimationTheme As AnimationTheme

        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property Series As New NamedCollection(Of Global.Dundas.Charting.WebControl.Series)

        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property Titles As New Collection(Of Title)

        Public Overrides Sub DataBind()
            Bound = DataSource
            Dim Command As DbCommand = CType(DataSource, DbCommand)
            Dim Opened As Boolean = Command.Connection.State = Data.ConnectionState.Closed
            If Opened Then Command.Connection.Open()
            For Each Line In Series
                If Line.ValueMemberX <> "" Then Line.Points.Clear()
            Next
            Using Reader As DbDataReader = Command.ExecuteReader()
                While Reader.Read()
                    For Each Line In Series
                        If Line.ValueMemberX <> "" Then Line.Points.Add(New KeyValuePair(Of String, Double)(Reader(Line.ValueMemberX).ToString(), CDbl(Reader(Line.ValueMembersY))))
                    Next
                End While
            End Using
            If Opened Then Command.Connection.Close()
        End Sub

        ''' <summary>
        ''' A page that sets a DataSource and leaves DataBind uncalled still gets its data drawn.
        ''' </summary>
        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            If DataSource IsNot Nothing AndAlso DataSource IsNot Bound Then DataBind()
            MyBase.Render(writer)
        End Sub

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            For Each Caption In Titles
                writer.Write("<h3>" & HttpUtility.HtmlEncode(Caption.Text) & "</h3>")
            Next
            For Each Line In Series
                writer.Write("<table class=""series"" id=""" & ClientID & "_" & Line.Name & """><caption>" &
                             HttpUtility.HtmlEncode(If(Line.LegendText, Line.Name)) & "</caption>")
                For Each Point In Line.Points
                    writer.Write("<tr><td>" & HttpUtility.HtmlEncode(Point.Key) & "</td><td>" & Point.Value & "</td></tr>")
                Next
                writer.Write("</table>")
            Next
        End Sub
    End Class

    Public Class Title
        Public Property Text As String
    End Class

    Public Class Series
        Inherits NamedElement

        Public Property ValueMemberX As String
        Public Property ValueMembersY As String
        Public Property LegendText As String
        Public ReadOnly Property Points As New DataPointCollection
    End Class

    ''' <summary>Each point is an X label with its Y value.</summary>
    Public Class DataPointCollection
        Inherits List(Of KeyValuePair(Of String, Double))

        ''' <summary>
        ''' Only the first Y sequence is read. Any further Y sequences, which Dundas binds as extra
        ''' Y values of each point, are ignored by this stub.
        ''' </summary>
        Public Sub DataBindXY(ByVal xValue As IEnumerable, ByVal ParamArray yValues() As IEnumerable)
            Clear()
            Dim Y As IEnumerator = yValues(0).GetEnumerator()
            For Each X As Object In xValue
                Y.MoveNext()
                Add(New KeyValuePair(Of String, Double)(CStr(X), CDbl(Y.Current)))
            Next
        End Sub
    End Class

End Namespace

Namespace Dundas.Gauges.WebControl

    Public Enum NeedleStyle
        Style2
    End Enum

    Public Enum RangeGradientType
        LeftRight
    End Enum

    <ParseChildren(True)>
    Public Class GaugeContainer
        Inherits Global.System.Web.UI.WebControls.WebControl

        Public Sub New()
            MyBase.New(HtmlTextWriterTag.Div)
        End Sub

        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property CircularGauges As New NamedCollection(Of CircularGauge)

        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            For Each Gauge In CircularGauges
                For Each Range In Gauge.Ranges
                    writer.Write(String.Format("<div class=""range"">{0}: {1:0.00} - {2:0.00} {3}</div>",
                                               Range.Name, Range.StartValue, Range.EndValue, Range.FillColor.Name))
                Next
                For Each Pointer In Gauge.Pointers
                    If Pointer.Visible Then writer.Write(String.Format("<div class=""pointer"">{0}: {1:0.00}</div>", Pointer.Name, Pointer.Value))
                Next
            Next
        End Sub
    End Class

    Public Class CircularGauge
        Inherits NamedElement

        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property Scales As New NamedCollection(Of ScaleBase)

        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property Ranges As New NamedCollection(Of RangeBase)

        <PersistenceMode(PersistenceMode.InnerProperty)>
        Public ReadOnly Property Pointers As New NamedCollection(Of PointerBase)
    End Class

    Public Class ScaleBase
        Inherits NamedElement

        ''' <summary>
        ''' Minimum, Maximum and Interval are kept but never drawn, whereas Dundas lays out its
        ''' scale from them. The range gradient settings and the needle's style and width below are
        ''' likewise stored without effect.
        ''' </summary>
        Public Property Minimum As Double
        Public Property Maximum As Double
        Public Property Interval As Double
    End Class

    Public Class RangeBase
        Inherits NamedElement

        Public Property StartValue As Double
        Public Property EndValue As Double
        Public Property FillColor As Color
        Public Property FillGradientEndColor As Color
        Public Property FillGradientType As RangeGradientType
    End Class

    Public Class PointerBase
        Inherits NamedElement

        Public Property Value As Double
        Public Property Visible As Boolean = True
        Public Property NeedleStyle As NeedleStyle
        Public Property Width As Single
    End Class

End Namespace
