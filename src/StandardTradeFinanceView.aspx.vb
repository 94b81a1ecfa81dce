' Lets a user filter a trade calendar by system ID, product and a from/to date range, and shows
' the matching rows in a paged grid. Search first runs ValidateDate, which only checks the dates
' and shows warnings. LoadStdViewTradeCalendar then rebuilds the filter parameters from the
' controls and calls a stored procedure on the branch connection. Paging re-runs the same query
' from the current control values, so filters changed without searching also change the next page
' shown. Clear resets every filter and empties the grid.
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports Pelravia.UserControls
Imports Pelravia

Partial Public Class StandardTradeFinanceView
    Inherits System.Web.UI.Page

#Region "Methods"

    ''' <summary>
    ''' Builds the parameter set only from filled controls. System ID and product are left out when
    ''' blank or "0", but both dates and the session account ID are always sent, and a blank date
    ''' stays at Date's default value.
    ''' </summary>
    Private Sub LoadStdViewTradeCalendar()
        Dim dsStdTradeCal As DataSet
        Dim dtFromDate As New Date
        Dim param As Dictionary(Of String, Object) = New Dictionary(Of String, Object)
        dsStdTradeCal = New DataSet
        Dim dtToDate As New Date

        Try
            If uxFromDate.Text.Trim <> "" Then
                ' Rebuilds the text from its first three slash-separated parts and relies on VB's
                ' implicit string-to-Date conversion, which follows the current culture.
                dtFromDate = String.Format("{0}/{1}/{2}", uxFromDate.Text.Split("/")(0), uxFromDate.Text.Split("/")(1), uxFromDate.Text.Split("/")(2))
            End If

            If uxToDate.Text.Trim <> "" Then
                dtToDate = String.Format("{0}/{1}/{2}", uxToDate.Text.Split("/")(0), uxToDate.Text.Split("/")(1), uxToDate.Text.Split("/")(2))
            End If

            If Not String.IsNullOrEmpty(uxSystemID.Text.Trim) Then
                ' CInt throws on non-numeric text; the search and paging handlers catch the
                ' rethrown exception and show its message.
                param.Add("@p_applicationId", CInt(uxSystemID.Text.Trim))
            End If


            If uxProduct.SelectedValue <> "0" Then
                param.Add("@p_productCode", uxProduct.SelectedValue)
            End If


            param.Add("@p_FromDate", dtFromDate)
            param.Add("@p_ToDate", dtToDate)
            param.Add("@p_AccountId", Session("HelpDesk_AccountId"))

            dsStdTradeCal = AdDataAccessComponent.Execute("pr_hd_GetStdViewTradeCalendar", param, Pelravia.Bank.SessionHelper.BranchConnectionStringName)
            If dsStdTradeCal IsNot Nothing Then
                ' Both branches bind the result so that an empty search replaces rows from an
                ' earlier search; only the message differs.
                If dsStdTradeCal.Tables(0).Rows.Count > 0 Then
                    Me.uxStdTradeGrid.DataSource = dsStdTradeCal
                    Me.uxStdTradeGrid.DataBind()

                Else
                    Me.uxStdTradeGrid.DataSource = dsStdTradeCal
                    Me.uxStdTradeGrid.DataBind()
                    MessageBox.Show("Record does not exists.")
                End If

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


#End Region


#Region "EVENT"

    Protected Sub uxSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxSearch.Click
        Try
            If ValidateDate() Then
                LoadStdViewTradeCalendar()
            Else
                Me.uxStdTradeGrid.DataSource = Nothing
                Me.uxStdTradeGrid.DataBind()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Protected Sub uxStdTradeGrid_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles uxStdTradeGrid.PageIndexChanging
        Try
            ' The grid keeps no data between postbacks, so the page index is set first and the
            ' query is run again to fill that page.
            Me.uxStdTradeGrid.PageIndex = e.NewPageIndex
            LoadStdViewTradeCalendar()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub


    Protected Sub uxClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxClear.Click
        Me.uxSystemID.Text = ""
        Me.uxProduct.SelectedValue = "0"
        Me.uxFromDate.Text = ""
        Me.uxToDate.Text = ""
        Me.uxStdTradeGrid.DataSource = Nothing
        Me.uxStdTradeGrid.DataBind()
    End Sub

    ''' <summary>
    ''' Returns True only when both dates are present, both parse, and To is not earlier than From;
    ''' each failure shows one warning.
    ''' </summary>
    Private Function ValidateDate() As Boolean
        Dim dtFromDate As Date
        Dim dtToDate As Date
        Dim strDateName As String
        Dim bRetVal As Boolean = True
        strDateName = ""
        Try
            If uxFromDate.Text.Trim = "" Then
                bRetVal = False
                MessageBox.Show("Enter From Date", MessageBox.eMessageType.Warning)
                ' Exit Function returns the function's own return value, which is still False
                ' here, so the early exits report failure.
                Exit Function
            End If
            If uxToDate.Text.Trim = "" Then
                bRetVal = False
                MessageBox.Show("Enter To Date", MessageBox.eMessageType.Warning)
                Exit Function
            End If

            If uxFromDate.Text.Trim <> "" Then
                strDateName = "From"
                ' strDateName is set before parsing, so a failed parse names the field that failed.
                ' Input with fewer than three slash-separated parts throws and gets the format
                ' message; text after a third slash is dropped.
                dtFromDate = String.Format("{0}/{1}/{2}", uxFromDate.Text.Split("/")(0), uxFromDate.Text.Split("/")(1), uxFromDate.Text.Split("/")(2))
            End If

            If uxToDate.Text.Trim <> "" Then
                strDateName = "To"
                dtToDate = String.Format("{0}/{1}/{2}", uxToDate.Text.Split("/")(0), uxToDate.Text.Split("/")(1), uxToDate.Text.Split("/")(2))
            End If

            ' Equal dates pass, giving a single-day range.
            If dtToDate < dtFromDate Then
                ValidateDate = False
                MessageBox.Show("To Date should be greater  than From Date", MessageBox.eMessageType.Warning)
                Exit Function
            End If

        Catch ex As Exception
            bRetVal = False
            MessageBox.Show("Enter " & strDateName & " Date in proper  format(DD/MM/YYYY)", MessageBox.eMessageType.Warning)

        End Try
        Return bRetVal
    End Function

#End Region
End Class
