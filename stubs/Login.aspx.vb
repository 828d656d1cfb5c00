Imports System.Web.SessionState
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Domain

Namespace ASP

    ''' <summary>
    ''' STAND-IN for the sign-in of the larger program, which is not part of this project
    ''' (~/Login.aspx, where GenFunction.CheckSession sends a browser without a session). A plain
    ''' form: the user code is looked up in the users table; hospital, counter and lab outlet are
    ''' taken as given. It sets the session values that the print home reads and goes on to it.
    ''' </summary>
    Public Class login_aspx
        Inherits Page
        Implements IRequiresSessionState

        Private ReadOnly UserCode As New TextBox With {.ID = "txtUserCode"}
        Private ReadOnly Hospital As New DropDownList With {.ID = "cmbHospital"}
        Private ReadOnly CounterCode As New TextBox With {.ID = "txtCounterCode", .Text = "C01"}
        Private ReadOnly LabOutlet As New TextBox With {.ID = "txtLabOutlet", .Text = "LB01"}
        Private ReadOnly Message As New Label With {.ID = "lblMessage", .ForeColor = Drawing.Color.DarkRed}
        Private WithEvents SignIn As New Button With {.ID = "btnSignIn", .Text = "Sign in"}

        Protected Overrides Sub OnInit(ByVal e As EventArgs)
            MyBase.OnInit(e)
            Dim form As New HtmlForm With {.ID = "form1"}
            Controls.Add(New LiteralControl("<!DOCTYPE html><html><head><title>Sign in</title></head><body><h3>Lab result print: sign in</h3>"))
            Controls.Add(form)
            Controls.Add(New LiteralControl("</body></html>"))
            For Each field As KeyValuePair(Of String, WebControl) In New Dictionary(Of String, WebControl) From {
                    {"User code", UserCode}, {"Hospital", Hospital}, {"Counter", CounterCode}, {"Lab outlet", LabOutlet}}
                form.Controls.Add(New LiteralControl("<p><label>" & field.Key & " "))
                form.Controls.Add(field.Value)
                form.Controls.Add(New LiteralControl("</label></p>"))
            Next
            form.Controls.Add(SignIn)
            form.Controls.Add(New LiteralControl("<p>"))
            form.Controls.Add(Message)
            form.Controls.Add(New LiteralControl("</p>"))
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            If Not IsPostBack Then
                Hospital.DataSource = New LabResultBLL().GetMultiHospitals("")
                Hospital.DataTextField = "MHC_DESC"
                Hospital.DataValueField = "MH_CODE"
                Hospital.DataBind()
            End If
        End Sub

        Private Sub SignIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SignIn.Click
            Dim user As DataTable = Query("SELECT us_code, usc_name FROM users WHERE us_code = @code", Param("code", UserCode.Text.Trim().ToUpperInvariant()))
            If user.Rows.Count = 0 Then
                Message.Text = "Unknown user code."
                Return
            End If
            Session("UserCode") = user.Rows(0)("us_code")
            Session("UserName") = user.Rows(0)("usc_name")
            Session("HoCode") = Hospital.SelectedValue
            Session("CounterCode") = CounterCode.Text.Trim()
            Session("LbCode") = LabOutlet.Text.Trim()
            Response.Redirect("~/LabResult/ResultPrintHome.aspx", False)
        End Sub

    End Class

End Namespace
