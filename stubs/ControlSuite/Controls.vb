' Stand-in for the commercial control suite that the pages use: only the members they call, with
' plain HTML rendering and no client script.
Imports System.Web.UI
Imports Infragistics.Web.UI.Framework.Data
Imports Infragistics.Web.UI.ListControls

Namespace Infragistics.Web.UI.Framework.Data
    Public MustInherit Class FlatDataBoundControl
        Inherits Control

        Public Property DataSource As Object

        ' A DataSet stands for its first table, a DataTable for itself.
        Protected Function SourceTable() As DataTable
            If TypeOf DataSource Is DataSet Then Return DirectCast(DataSource, DataSet).Tables(0)
            Return DirectCast(DataSource, DataTable)
        End Function
    End Class
End Namespace

Namespace Infragistics.Web.UI.ListControls
    Public Class DropDownItem
        Public Sub New(text As String, value As String)
            Me.Text = text
            Me.Value = value
        End Sub

        Public Property Text As String
        Public Property Value As String
    End Class

    Public Class DropDownItemCollection
        Inherits List(Of DropDownItem)

        Public Function FindItemByValue(value As String) As DropDownItem
            Return Find(Function(item) item.Value = value)
        End Function
    End Class

    Public Class DropDownItemsRequestedEventArgs
        Inherits EventArgs

        Public Property Value As String
    End Class

    ' Renders a select named by its UniqueID. A postback whose __EVENTTARGET is that name asks
    ' for items: __EVENTARGUMENT becomes the Value of ItemsRequested.
    Public Class WebDropDown
        Inherits FlatDataBoundControl
        Implements IPostBackEventHandler

        Public Property TextField As String
        Public Property ValueField As String
        Public ReadOnly Property Items As New DropDownItemCollection
        Public ReadOnly Property SelectedItems As New List(Of DropDownItem)
        Public Event ItemsRequested As EventHandler(Of DropDownItemsRequestedEventArgs)

        Public Property SelectedItemIndex As Integer
            Get
                If SelectedItems.Count = 0 Then Return -1
                Return Items.IndexOf(SelectedItems(0))
            End Get
            Set(value As Integer)
                SelectedItems.Clear()
                SelectedItems.Add(Items(value))
            End Set
        End Property

        ' Binding replaces the items with one a row of the source.
        Public Overrides Sub DataBind()
            Items.Clear()
            For Each row As DataRow In SourceTable().Rows
                Items.Add(New DropDownItem(row(TextField).ToString(), row(ValueField).ToString()))
            Next
        End Sub

        Public Sub RaisePostBackEvent(eventArgument As String) Implements IPostBackEventHandler.RaisePostBackEvent
            RaiseEvent ItemsRequested(Me, New DropDownItemsRequestedEventArgs With {.Value = eventArgument})
        End Sub

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            writer.AddAttribute(HtmlTextWriterAttribute.Name, UniqueID)
            writer.RenderBeginTag(HtmlTextWriterTag.Select)
            For Each item As DropDownItem In Items
                writer.AddAttribute(HtmlTextWriterAttribute.Value, item.Value)
                If SelectedItems.Contains(item) Then writer.AddAttribute(HtmlTextWriterAttribute.Selected, "selected")
                writer.RenderBeginTag(HtmlTextWriterTag.Option)
                writer.WriteEncodedText(item.Text)
                writer.RenderEndTag()
            Next
            writer.RenderEndTag()
        End Sub
    End Class
End Namespace

Namespace Infragistics.Web.UI.GridControls
    ' Renders a table: a header of the column names, then a row a record, as they stood at DataBind.
    Public Class WebDataGrid
        Inherits FlatDataBoundControl

        Private Rows As DataTable

        Public Overrides Sub DataBind()
            Rows = SourceTable().Copy()
        End Sub

        Protected Overrides Sub Render(writer As HtmlTextWriter)
            writer.RenderBeginTag(HtmlTextWriterTag.Table)
            writer.RenderBeginTag(HtmlTextWriterTag.Tr)
            For Each column As DataColumn In Rows.Columns
                writer.RenderBeginTag(HtmlTextWriterTag.Th)
                writer.WriteEncodedText(column.ColumnName)
                writer.RenderEndTag()
            Next
            writer.RenderEndTag()
            For Each row As DataRow In Rows.Rows
                writer.RenderBeginTag(HtmlTextWriterTag.Tr)
                For Each value As Object In row.ItemArray
                    writer.RenderBeginTag(HtmlTextWriterTag.Td)
                    writer.WriteEncodedText(value.ToString())
                    writer.RenderEndTag()
                Next
                writer.RenderEndTag()
            Next
            writer.RenderEndTag()
        End Sub
    End Class

    ' Holds and renders its editor, which markup sets as the inner property <EditorControl …/>.
    <ParseChildren(True)>
    Public Class DropDownProvider
        Inherits Control
        Implements INamingContainer

        Public ReadOnly Property EditorControl As New WebDropDown

        Public Sub New()
            Controls.Add(EditorControl)
        End Sub
    End Class
End Namespace
