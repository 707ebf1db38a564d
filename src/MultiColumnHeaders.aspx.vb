' Each page request fills an editable grid and two dropdown editors from XML files in the page's
' folder. The grid gets the first table from dsGrid.xml, keyed on its ID column. Each dropdown
' shows a text column, keeps ID as the value, and is given a blank first entry.
Imports Infragistics.Web.UI.ListControls
Imports Infragistics.Web.UI.Framework.Data
Imports System.Data
Public Class MultiColumnHeaders
    Inherits System.Web.UI.Page

    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents UpdatePanel1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents WDG_ThirdParty_Multi_Column As Global.Infragistics.Web.UI.GridControls.WebDataGrid
    Protected WithEvents DropDownProvider1 As Global.Infragistics.Web.UI.GridControls.DropDownProvider
    Protected WithEvents DropDownProvider2 As Global.Infragistics.Web.UI.GridControls.DropDownProvider
    Protected WithEvents DIV1 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Hidden1 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Hidden2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Button1 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents Button2 As Global.System.Web.UI.WebControls.Button
    Protected WithEvents Button3 As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents LBL_Msg As Global.System.Web.UI.WebControls.Label
    Protected WithEvents BT_Submit As Global.System.Web.UI.WebControls.Button
    Protected WithEvents img1 As Global.System.Web.UI.HtmlControls.HtmlImage

    ''' <summary>
    ''' Runs on every request, postbacks included, so the three XML files are re-read and all
    ''' controls are rebound each time.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Load_Grid()

    End Sub
    Private Sub Load_Grid()
        'Loads data XML file and sets as grid source
        Dim ds As New DataSet
        ds.ReadXml(Server.MapPath("dsGrid.xml"))
        Dim key(1) As DataColumn
        ' Tables(0) is the first table ReadXml built from the file, and it must have an ID column.
        ' The array declared with upper bound 1 holds two slots, and only slot 0 is set here.
        key(0) = ds.Tables(0).Columns("ID")
        ds.Tables(0).PrimaryKey = key
        WDG_ThirdParty_Multi_Column.DataSource = ds
        WDG_ThirdParty_Multi_Column.DataBind()

        'Loads data for DropDown Column1 XML file and sets as dropdown source.
        Dim ds1 As New DataSet
        ds1.ReadXml(Server.MapPath("dsType.xml"))
        ' Each dropdown binds its own DataSet, so the two editors share no state with the grid's
        ' data.
        DropDownProvider1.EditorControl.DataSource = ds1
        DropDownProvider1.EditorControl.ValueField = "ID"
        DropDownProvider1.EditorControl.TextField = "DESCRIPTION"
        DropDownProvider1.EditorControl.DataBind()
        ' Inserting at index 0 after DataBind puts a blank entry ahead of the bound rows, so a
        ' cell can be set back to empty.
        DropDownProvider1.EditorControl.Items.Insert(0, New DropDownItem("", ""))
        'Loads data for DropDown Column2 XML file and sets as dropdown source.
        Dim ds2 As New DataSet
        ds2.ReadXml(Server.MapPath("dsCompany.xml"))
        DropDownProvider2.EditorControl.DataSource = ds2
        DropDownProvider2.EditorControl.ValueField = "ID"
        DropDownProvider2.EditorControl.TextField = "LAST_NAME"
        DropDownProvider2.EditorControl.DataBind()
        ' This mirrors the first dropdown, but the displayed text comes from LAST_NAME in
        ' dsCompany.xml.
        DropDownProvider2.EditorControl.Items.Insert(0, New DropDownItem("", ""))
    End Sub

End Class
