Imports System.Web.SessionState

Namespace ASP

    ''' <summary>
    ''' STAND-IN for the report renderer of the larger program, which is not part of this project:
    ''' ~/LabResult/ResultPrintPreview.aspx and ResultPrintPreviewSingle.aspx. The print home puts
    ''' the chosen rows into Session("PrintData") (Session("IndexData") for Page=ResultIndex) and
    ''' opens one of them. This page renders no report: it shows the query values it got and the
    ''' rows it finds in the session, or says that there is nothing to show.
    ''' </summary>
    Public Class resultprintpreview_aspx
        Inherits Page
        Implements IRequiresSessionState

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            Dim key As String = If(Request.QueryString("Page") = "ResultIndex", "IndexData", "PrintData")
            writer.Write("<!DOCTYPE html><html><head><title>Report preview (stand-in)</title></head><body>")
            writer.Write("<h3>Report preview stand-in: " & HttpUtility.HtmlEncode(Request.AppRelativeCurrentExecutionFilePath) & "</h3><table id=""tblQuery"" border=""1"" cellpadding=""4"">")
            For Each name As String In Request.QueryString.AllKeys
                writer.Write("<tr><th>" & HttpUtility.HtmlEncode(name) & "</th><td>" & HttpUtility.HtmlEncode(Request.QueryString(name)) & "</td></tr>")
            Next
            writer.Write("</table>")
            Dim rows As DataTable = TryCast(Session(key), DataTable)
            If IsNothing(rows) OrElse rows.Rows.Count = 0 Then
                writer.Write("<p id=""pNothing"">Nothing to show: Session(""" & key & """) holds no rows.</p>")
            Else
                writer.Write("<p>Session(""" & key & """): " & rows.Rows.Count & " rows.</p><table id=""tblRows"" border=""1"" cellpadding=""4""><tr>")
                For Each column As DataColumn In rows.Columns
                    writer.Write("<th>" & HttpUtility.HtmlEncode(column.ColumnName) & "</th>")
                Next
                writer.Write("</tr>")
                For Each row As DataRow In rows.Rows
                    writer.Write("<tr>")
                    For Each value As Object In row.ItemArray
                        writer.Write("<td>" & HttpUtility.HtmlEncode(Convert.ToString(value)) & "</td>")
                    Next
                    writer.Write("</tr>")
                Next
                writer.Write("</table>")
            End If
            writer.Write("</body></html>")
        End Sub

    End Class

End Namespace
