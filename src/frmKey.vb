''' <summary>
''' Collects a product key typed as four four-character groups, then closes the form once the key is
''' accepted. The TextChanged handlers move focus from box to box and turn on the submit button when
''' every box is full. On submit, the groups are joined with dashes and passed to CalculateKey. Its
''' result is stored in iMenuOptions and sets the state of three menu items on frmMDI. Only an
''' accepted key is saved, both to the application settings and to the SystemConfiguration table.
''' </summary>
Public Class frmKey

    Private Sub txtProductKey_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtProductKey.KeyUp
    End Sub

    Private Sub txtProductKey_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductKey.TextChanged
        ' The button turns on only when all four boxes hold exactly four characters, so lengths
        ' 4,4,4,3 leave it unchanged; only the Shown handler turns it off.
        If Len(Me.txtProductKey.Text) = 4 And Len(Me.txtProductKey2.Text) = 4 And Len(Me.txtProductKey3.Text) = 4 And Len(Me.txtProductKey1.Text) = 4 Then
            cmdSubmit.Enabled = True
        End If
    End Sub

    Private Sub txtProductKey1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductKey1.TextChanged
        If Len(Me.txtProductKey.Text) = 4 And Len(Me.txtProductKey2.Text) = 4 And Len(Me.txtProductKey3.Text) = 4 And Len(Me.txtProductKey1.Text) = 4 Then
            cmdSubmit.Enabled = True
        End If
        ' Focus moves forward as each box fills: first to second, second to third, and third to
        ' the box named txtProductKey, which holds the last group.
        If Len(Me.txtProductKey1.Text) = 4 Then
            Me.txtProductKey2.Select()
        End If
    End Sub

    Private Sub txtProductKey3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductKey3.TextChanged
        If Len(Me.txtProductKey.Text) = 4 And Len(Me.txtProductKey2.Text) = 4 And Len(Me.txtProductKey3.Text) = 4 And Len(Me.txtProductKey1.Text) = 4 Then
            cmdSubmit.Enabled = True
        End If
        If Len(Me.txtProductKey3.Text) = 4 Then
            Me.txtProductKey.Select()
        End If
    End Sub

    Private Sub txtProductKey2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtProductKey2.TextChanged
        If Len(Me.txtProductKey.Text) = 4 And Len(Me.txtProductKey2.Text) = 4 And Len(Me.txtProductKey3.Text) = 4 And Len(Me.txtProductKey1.Text) = 4 Then
            cmdSubmit.Enabled = True
        End If
        If Len(Me.txtProductKey2.Text) = 4 Then
            Me.txtProductKey3.Select()
        End If
    End Sub

    Private Sub frmKey_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtProductKey1.Select()
        ' The button is turned off after the form appears, so Submit stays off until the length
        ' checks pass.
        cmdSubmit.Enabled = False

    End Sub

    Private Sub cmdSubmit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSubmit.Click
        Dim ls As String = ""
        Dim lsm As String = ""
        Dim liMenuOption As Integer = 0
        Dim lsPK1 As String = ""
        Dim lsPK2 As String = ""
        Dim lsPK3 As String = ""
        Dim lsPK4 As String = ""
        Dim lsProductKey As String = ""

        On Error GoTo PROC_ERR

        ' Prefixing "" turns a Nothing Text into an empty string before Trim.
        lsPK1 = Trim("" & txtProductKey1.Text)
        lsPK2 = Trim("" & txtProductKey2.Text)
        lsPK3 = Trim("" & txtProductKey3.Text)
        lsPK4 = Trim("" & txtProductKey.Text)
        ' Groups ABCD, EFGH, IJKL and MNOP give "ABCD-EFGH-IJKL-MNOP".
        lsProductKey = lsPK1 & "-" & lsPK2 & "-" & lsPK3 & "-" & lsPK4
        liMenuOption = CalculateKey(lsProductKey)
        iMenuOptions = liMenuOption
        Select Case iMenuOptions
            ' Only 15 and 30 are accepted: 15 disables the three menu items and 30 enables them.
            Case 15
                frmMDI.EnterProductKeyToolStripMenuItem.Enabled = False
                frmMDI.GenerateReunionAttendeeReportsToolStripMenuItem.Enabled = False
                frmMDI.AboutNorreLioToolStripMenuItem1.Enabled = False
            Case 30
                frmMDI.EnterProductKeyToolStripMenuItem.Enabled = True
                frmMDI.GenerateReunionAttendeeReportsToolStripMenuItem.Enabled = True
                frmMDI.AboutNorreLioToolStripMenuItem1.Enabled = True
            Case Else
                ' Any other value resets the shared option to 0 and exits before saving, so the
                ' form stays open.
                iMenuOptions = 0
                ShowMessage("Invalid Product Key Entered", False)
                Exit Sub
        End Select

        SaveSetting("NorreLio", "Startup", "ProductKey", lsProductKey)
        sQueryString = "Update SystemConfiguration "
        ' Single quotes are doubled so an apostrophe in the key cannot end the SQL literal.
        sQueryString = sQueryString & "Set ProductKey = '" & lsProductKey.Replace("'", "''") & "'"
        sQueryString = sQueryString & "WHERE RecordID = 1"
        InsertIntoTable(sQueryString)

        ShowMessage("Product Key Accepted.", False)

        Me.Close()

        Exit Sub

PROC_ERR:
        ' Any runtime error jumps here; the message shows the error number and text, and the form
        ' stays open.
        ShowMessage(Me.Name & " - cmdSubmit_Click:  " & Err.Number & " " & Err.Description, True)
    End Sub

    Private Sub frmKey_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = gsFormHeader & ":  Enter Product Key"
    End Sub
End Class
