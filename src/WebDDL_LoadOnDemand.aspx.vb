' Shows a load-on-demand company drop-down (wcType) filled from dsCompany.xml and filtered by the
' text in HD_SearchType. It pre-selects the entity held in HD_Entity_ID and HD_Entity_Name.
' Page_Load seeds those hidden fields only on the first request. ItemsRequested just clears the
' items, while PreRender rebuilds the list through Load_Data and then restores the selection.
' Load_Data and the PreRender selection both test for an entity ID above zero with empty search
' text, and the two tests must stay in step.
Imports Infragistics.Web.UI.GridControls
Imports Infragistics.Web.UI.ListControls
Imports Infragistics.Web.UI.LayoutControls
Imports Infragistics.Web.UI.Framework.Data
Imports System.Data
Public Class WebDDL_LoadOnDemand

    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Me.IsPostBack Then
            Me.HD_SearchType.Value = ""
            Me.HD_Entity_ID.Value = 46196
            Me.HD_Entity_Name.Value = "Jordan Sample Holder"
        End If
    End Sub

    Private Sub wcType_ItemsRequested(sender As Object, e As DropDownItemsRequestedEventArgs) Handles wcType.ItemsRequested
        ' Only clears the items; the list is refilled in PreRender from the current search text.
        Me.wcType.Items.Clear()
    End Sub

    Private Sub wcType_PreRender(sender As Object, e As EventArgs) Handles wcType.PreRender

        Call Load_Data()
        If Me.DoubleForNull(Me.HD_Entity_ID.Value) > 0 AndAlso Me.HD_SearchType.Value = "" Then
            wcType.SelectedItems.Clear()
            ' The match normally lands at index 1, because Load_Data puts the blank row at 0 and
            ' the current entity directly after it.
            If Me.wcType.Items.IndexOf(Me.wcType.Items.FindItemByValue(Me.DoubleForNull(Me.HD_Entity_ID.Value))) <> -1 Then
                Me.wcType.SelectedItemIndex = Me.wcType.Items.IndexOf(Me.wcType.Items.FindItemByValue(Me.DoubleForNull(Me.HD_Entity_ID.Value)))
            End If
        End If
    End Sub

    Private Sub Load_Data()
        Dim DR As DataRow
        Dim DsCompany As New DataSet
        Dim DTCompany As New DataTable

        Dim CompanyDataView As DataView
        ' Single quotes in the search text are doubled for the DataView expression, so O'Neil
        ' becomes 'O''Neil'; empty text gives LIKE '%%', which matches every non-null name.
        Dim sFilter As String = "LAST_NAME LIKE '%' + ISNULL('" & Me.StringForNull(Me.HD_SearchType.Value).Replace("'", "''") & "', '') + '%'"

        DsCompany.ReadXml(Server.MapPath("dsCompany.xml"))

        'since we want to always have the current value in a data list for function,
        If Me.HD_SearchType.Value = "" Then
            ' With no search text, the current entity is filtered out here and re-added at the top
            ' below, so it appears once and outside the sort; ID 7 gives "ID <> 7 AND LAST_NAME
            ' LIKE ...".
            sFilter = "ID <> " & Me.DoubleForNull(Me.HD_Entity_ID.Value) & " AND " & sFilter
        End If
        CompanyDataView = New DataView(DsCompany.Tables(0), sFilter, "LAST_NAME", DataViewRowState.CurrentRows)
        DTCompany = CompanyDataView.ToTable

        If Me.DoubleForNull(Me.HD_Entity_ID.Value) > 0 AndAlso Me.HD_SearchType.Value = "" Then
            DR = DTCompany.NewRow
            DR("ID") = Me.HD_Entity_ID.Value
            DR("LAST_NAME") = Me.HD_Entity_Name.Value
            DTCompany.Rows.InsertAt(DR, 0)
        End If

        'always make first item blank
        DR = DTCompany.NewRow
        DR("ID") = "0"
        DR("LAST_NAME") = ""
        ' Inserted after the entity row, so the final order is the blank row, then the current
        ' entity, then the filtered names sorted by LAST_NAME.
        DTCompany.Rows.InsertAt(DR, 0)

        Me.wcType.DataSource = DTCompany
        Me.wcType.TextField = "LAST_NAME"
        Me.wcType.ValueField = "ID"
        Me.wcType.DataBind()
    End Sub

    ''' <summary>
    ''' Returns 0 for Nothing, DBNull or text that IsNumeric rejects, so "abc" and "" both give 0
    ''' and fail the "&gt; 0" entity checks; "12.5" gives 12.5.
    ''' </summary>
    Public Shared Function DoubleForNull(ByVal x As Object) As Double

        If IsNothing(x) Then
            Return 0
        ElseIf IsDBNull(x) = True Then
            Return 0
        ElseIf IsNumeric(x) = False Then
            Return 0
        Else
            Return CDbl(x)
        End If

    End Function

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
