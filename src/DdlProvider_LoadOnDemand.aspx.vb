' Fills a grid and two Infragistics drop-down providers from XML files beside the page. Page_Load
' calls Load_Grid unconditionally, so all three are rebuilt on every request. The ledger-type
' provider's IDs are also flattened into HD_LedgerType. That field gates the company list's
' load-on-demand rebind. Requests whose value starts with "INIT" overwrite HD_LedgerType and
' HD_SearchName with values sent from the browser.
Imports System.Data
Imports Infragistics.Web.UI.ListControls
Imports Infragistics.Web.UI.Framework.Data
Imports Infragistics.Web.UI.GridControls
Imports System.Web.UI

Public Class DdlProvider_LoadOnDemand
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' There is no IsPostBack check, so the XML files are reread and the grid and both lists
        ' are rebound on postbacks too.
        Call Load_Grid()
    End Sub

    Private Sub Load_Grid()

        Dim DsGrid As New DataSet
        DsGrid.ReadXml(Server.MapPath("dsGrid.xml"))

        'Prepare the data 
        WDG_ThirdParty.DataSource = DsGrid
        WDG_ThirdParty.DataBind()

        Dim DsDropDown As New DataSet
        DsDropDown.ReadXml(Server.MapPath("dsType.xml"))

        'Map the DropDown data to a correct column in row collection
        Me.DDL_Ledger_Type_Lkup_ID_DropDownProvider.EditorControl.DataSource = DsDropDown

        Me.DDL_Ledger_Type_Lkup_ID_DropDownProvider.EditorControl.ValueField = "ID"
        Me.DDL_Ledger_Type_Lkup_ID_DropDownProvider.EditorControl.TextField = "DESCRIPTION"
        Me.DDL_Ledger_Type_Lkup_ID_DropDownProvider.EditorControl.DataBind()
        ' Inserted after DataBind, so this empty item sits above the bound rows and lets a row
        ' carry no ledger type.
        Me.DDL_Ledger_Type_Lkup_ID_DropDownProvider.EditorControl.Items.Insert(0, New DropDownItem("", ""))

        ' Builds a comma-separated list of the non-null IDs in HD_LedgerType, anew on each request;
        ' IDs 1, 2 and 5 give "1,2,5".
        Me.HD_LedgerType.Value = ""
        For Each Dr As DataRow In DsDropDown.Tables(0).Rows
            If IsDBNull(Dr("ID")) = False Then
                If Me.HD_LedgerType.Value = "" Then
                    Me.HD_LedgerType.Value = Dr("ID")
                Else
                    Me.HD_LedgerType.Value = Me.HD_LedgerType.Value & "," & Dr("ID")
                End If
            End If
        Next

        Dim DsCompany As New DataSet
        DsCompany.ReadXml(Server.MapPath("dsCompany.xml"))
        Me.DDL_LAST_NAME_DropDownProvider.EditorControl.DataSource = DsCompany

        Me.DDL_LAST_NAME_DropDownProvider.EditorControl.ValueField = "ID"
        Me.DDL_LAST_NAME_DropDownProvider.EditorControl.TextField = "LAST_NAME"

        Me.DDL_LAST_NAME_DropDownProvider.EditorControl.DataBind()
        ' Same empty first entry as the ledger-type list, so the company column can also stay
        ' empty.
        Me.DDL_LAST_NAME_DropDownProvider.EditorControl.Items.Insert(0, New DropDownItem("", ""))
    End Sub

    Protected Sub DDL_LAST_NAME_DropDownProvider_LoadOnDemand(sender As Object, e As System.EventArgs)

        Dim DsCompany As New DataSet

        ' Rebinds only when HD_LedgerType holds at least one ID; when it is empty, the company
        ' list keeps what Load_Grid bound earlier in the same request.
        If Me.HD_LedgerType.Value <> "" Then
            DsCompany.ReadXml(Server.MapPath("dsCompany.xml"))
            Me.DDL_LAST_NAME_DropDownProvider.EditorControl.DataSource = DsCompany

            Me.DDL_LAST_NAME_DropDownProvider.EditorControl.ValueField = "ID"
            Me.DDL_LAST_NAME_DropDownProvider.EditorControl.TextField = "LAST_NAME"
            Me.DDL_LAST_NAME_DropDownProvider.EditorControl.DataBind()
            Me.DDL_LAST_NAME_DropDownProvider.EditorControl.Items.Insert(0, New DropDownItem("", ""))
        End If


    End Sub

    Protected Sub DDL_LAST_NAME_DropDownProvider_ItemsRequested(sender As Object, e As Infragistics.Web.UI.ListControls.DropDownItemsRequestedEventArgs)

        Dim Current As String = Me.StringForNull(e.Value)
        ' e.Value is expected as three parts joined by "$$#$$", so "INIT$$#$$1,2$$#$$Smith" splits
        ' into "INIT", "1,2" and "Smith"; a missing value becomes "" through StringForNull and
        ' splits into a single empty part.
        Dim sRowID() As String = Current.Split(New String() {"$$#$$"}, StringSplitOptions.None)

        If sRowID.Length > 0 Then
            ' The tag test ignores case, so "init" matches as well; only INIT requests change the
            ' hidden fields, and the second and third parts are taken as ledger types and search
            ' name.
            If sRowID(0).ToUpper = "INIT" Then
                Me.HD_LedgerType.Value = sRowID(1)
                Me.HD_SearchName.Value = sRowID(2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Maps DBNull and Nothing to "" and anything else to its trimmed string, so callers can
    ''' compare with "" without a null check; " abc " gives "abc".
    ''' </summary>
    Public Shared Function StringForNull(ByVal x As Object) As String

        If IsDBNull(x) Then
            Return ""
        ElseIf x Is Nothing Then
            Return ""
        Else
            Return Trim(CStr(x))
        End If
    End Function
End Class
