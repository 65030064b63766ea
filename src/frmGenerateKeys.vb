''' <summary>
''' Runs four batch jobs against the database, each started by its own button and each reporting
''' progress in lblProcessing before ending with "Done". One builds product keys by pairing every
''' PKBulkSource row with every PKKeyPositions row and inserting the joined text into
''' ProductKeyListing. Another walks ProductKeyListing and stores CalculateKey's result for each key
''' in iMenuOptions, so it has nothing to work on until keys exist. The other two reformat
''' bare-digit phone numbers and ZIP codes in Seniors. All handlers share sQueryString and
''' gconDatabaseCNX, and the key builder also uses gconDatabaseCNX2 so that two readers can be open
''' at once.
''' </summary>
Public Class frmGenerateKeys

    Private Sub cmdGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGo.Click

        CreateKeys()

    End Sub

    ''' <summary>
    ''' Produces one key for each pairing of an outer row and an inner row, so N source rows and M
    ''' position rows give N × M inserts, in IDNumber order on both sides.
    ''' </summary>
    Private Sub CreateKeys()

        Dim cmdCategory As System.Data.SqlClient.SqlCommand

        Dim sPosition1 As String = ""
        Dim sPosition2 As String = ""
        Dim sPosition3 As String = ""
        Dim sPosition4 As String = ""
        Dim sPosition5 As String = ""
        Dim sPosition6 As String = ""
        Dim sPosition7 As String = ""
        Dim sPosition8 As String = ""
        Dim sPosition9 As String = ""
        Dim sPosition10 As String = ""
        Dim sPosition11 As String = ""
        Dim sPosition12 As String = ""
        Dim sPosition13 As String = ""
        Dim sPosition14 As String = ""
        Dim sPosition15 As String = ""
        Dim sPosition16 As String = ""

        Dim sProductKey As String = ""

        ' Position3 and Position9 are left out here because they come from PKKeyPositions in the
        ' inner loop; the other fourteen parts stay fixed while the inner loop runs.
        sQueryString = "SELECT IDNumber, Position1, Position2, Position4, Position5, Position6, Position7, Position8, "
        sQueryString = sQueryString & "Position10, Position11, Position12, Position13, Position14, Position15, Position16 "
        sQueryString = sQueryString & "FROM PKBulkSource "
        sQueryString = sQueryString & "ORDER BY IDNumber"

        ' Opens the shared connection only when it is closed, so a connection left open by an
        ' earlier handler is reused rather than opened twice.
        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        cmdCategory = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)

        ' The command keeps its own copy of the query text, so reassigning sQueryString inside the
        ' loop does not disturb this reader.
        Using ResultsReader3 As SqlClient.SqlDataReader = cmdCategory.ExecuteReader()
            If ResultsReader3.HasRows = True Then
                Do While ResultsReader3.Read()
                    ' Concatenating with "" turns a NULL column into an empty string before Trim,
                    ' so a missing part just drops out of the key instead of raising an error.
                    sPosition1 = Trim("" & ResultsReader3.Item("Position1"))
                    sPosition2 = Trim("" & ResultsReader3.Item("Position2"))

                    sPosition4 = Trim("" & ResultsReader3.Item("Position4"))
                    sPosition5 = Trim("" & ResultsReader3.Item("Position5"))
                    sPosition6 = Trim("" & ResultsReader3.Item("Position6"))
                    sPosition7 = Trim("" & ResultsReader3.Item("Position7"))
                    sPosition8 = Trim("" & ResultsReader3.Item("Position8"))

                    sPosition10 = Trim("" & ResultsReader3.Item("Position10"))
                    sPosition11 = Trim("" & ResultsReader3.Item("Position11"))
                    sPosition12 = Trim("" & ResultsReader3.Item("Position12"))
                    sPosition13 = Trim("" & ResultsReader3.Item("Position13"))
                    sPosition14 = Trim("" & ResultsReader3.Item("Position14"))
                    sPosition15 = Trim("" & ResultsReader3.Item("Position15"))
                    sPosition16 = Trim("" & ResultsReader3.Item("Position16"))

                    ' Reruns the same query for every outer row, so the whole PKKeyPositions table
                    ' is read again each time.
                    sQueryString = "SELECT IDNumber, Position3, Position9 "
                    sQueryString = sQueryString & "FROM PKKeyPositions "
                    sQueryString = sQueryString & "ORDER BY IDNumber"

                    ' A second connection is needed because SqlClient allows only one open reader
                    ' per connection by default, and ResultsReader3 still holds gconDatabaseCNX.
                    If gconDatabaseCNX2.State = ConnectionState.Closed Then
                        gconDatabaseCNX2.Open()
                    End If

                    Dim cmdCategory2 As SqlClient.SqlCommand
                    cmdCategory2 = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX2)
                    Using ResultsReader4 As SqlClient.SqlDataReader = cmdCategory2.ExecuteReader()
                        If ResultsReader4.HasRows = True Then
                            Do While ResultsReader4.Read()
                                ' Parts go into the key out of numeric order: Position9 fills the
                                ' third slot of the first group and Position3 the first slot of
                                ' the third group. If every part held one character, the result
                                ' would be four groups of four joined by hyphens, 19 characters
                                ' long.
                                sPosition3 = Trim("" & ResultsReader4.Item("Position3"))
                                sPosition9 = Trim("" & ResultsReader4.Item("Position9"))

                                'Now Write the PK
                                sProductKey = sPosition1 & sPosition2 & sPosition9 & sPosition4 & "-"
                                sProductKey = sProductKey & sPosition5 & sPosition6 & sPosition7 & sPosition8 & "-"
                                sProductKey = sProductKey & sPosition3 & sPosition10 & sPosition11 & sPosition12 & "-"
                                sProductKey = sProductKey & sPosition13 & sPosition14 & sPosition15 & sPosition16

                                'Insert
                                sQueryString = "INSERT INTO ProductKeyListing (ProductKey) "
                                ' Doubling any single quote keeps it inside the SQL string
                                ' literal, so a key containing ' is stored as is and does not end
                                ' the literal early.
                                sQueryString = sQueryString & "Values ('" & Replace(sProductKey, "'", "''") & "')"
                                InsertIntoTable2(sQueryString)

                                ' Refresh forces the label to repaint straight away, since the
                                ' loop runs on the UI thread and normal painting waits until the
                                ' handler returns.
                                Me.lblProcessing.Text = "Processing:  " & sProductKey
                                Me.lblProcessing.Refresh()

                            Loop
                        End If
                    End Using
                Loop
            End If
        End Using


        Me.lblProcessing.Text = "Done"
        Me.lblProcessing.Refresh()

    End Sub

    ''' <summary>
    ''' Reads every listing row and writes CalculateKey's integer for that row's key back into
    ''' iMenuOptions, matching rows by IDNumber.
    ''' </summary>
    Private Sub cmdCalculate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalculate.Click
        Dim lIDNumber As Integer = 0
        Dim lActualMenuOptions As Integer = 0

        Dim cmdCategory As System.Data.SqlClient.SqlCommand

        Dim sProductKey As String = ""

        sQueryString = "SELECT IDNumber, iMenuOptions, ProductKey "
        sQueryString = sQueryString & "FROM ProductKeyListing "
        sQueryString = sQueryString & "ORDER BY IDNumber"

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        cmdCategory = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)

        Using ResultsReader3 As SqlClient.SqlDataReader = cmdCategory.ExecuteReader()
            If ResultsReader3.HasRows = True Then
                Do While ResultsReader3.Read()
                    ' Joining "0" in front turns the value into text that is then converted to
                    ' Integer: an ID of 42 becomes "042" and then 42, and a NULL becomes "0" and
                    ' then 0.
                    lIDNumber = 0 & ResultsReader3.Item("IDNumber")
                    sProductKey = Trim("" & ResultsReader3.Item("ProductKey"))

                    Me.lblProcessing.Text = "Processing:  " & sProductKey
                    Me.lblProcessing.Refresh()

                    ' Each row gets its own call, so a key's value depends only on that key's
                    ' text.
                    Dim lClaculatedKey As Integer = CalculateKey(sProductKey)

                    'Update the Values
                    sQueryString = "Update ProductKeyListing "
                    sQueryString = sQueryString & "Set iMenuOptions = " & lClaculatedKey & " "
                    sQueryString = sQueryString & "Where IDNumber = " & lIDNumber

                    InsertIntoTable(sQueryString)

                Loop
            End If
        End Using

        Me.lblProcessing.Text = "Done"
        Me.lblProcessing.Refresh()

    End Sub

    ''' <summary>
    ''' Rewrites phone numbers stored as ten bare digits into the form "(123) 456-7890" and leaves
    ''' every other value untouched.
    ''' </summary>
    Private Sub cmdPhone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPhone.Click
        Dim lIDNumber As Integer = 0
        Dim cmdSelect As System.Data.SqlClient.SqlCommand
        Dim sNewNumber As String
        Dim sPhoneNumber As String = ""

        sNewNumber = ""

        sQueryString = "SELECT IDNumber, PhoneNumber "
        sQueryString = sQueryString & "FROM Seniors "
        ' Skips empty numbers in SQL; values that are NULL also fail this comparison and are not
        ' returned.
        sQueryString = sQueryString & "Where PhoneNumber <> '' "
        sQueryString = sQueryString & "ORDER BY IDNumber"

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        cmdSelect = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)

        Using srSeniors As SqlClient.SqlDataReader = cmdSelect.ExecuteReader()
            If srSeniors.HasRows = True Then
                Do While srSeniors.Read()
                    lIDNumber = 0 & srSeniors.Item("IDNumber")
                    sPhoneNumber = Trim("" & srSeniors.Item("PhoneNumber"))
                    ' Removing spaces lets "123 456 7890" pass the digit checks below as
                    ' "1234567890".
                    sPhoneNumber = Replace(sPhoneNumber, " ", "")

                    ' Numbers that already contain parentheses or hyphens fail IsNumeric, so
                    ' running the button again does not reformat them a second time.
                    If IsNumeric(sPhoneNumber) Then

                        Me.lblProcessing.Text = "Processing:  " & sPhoneNumber
                        Me.lblProcessing.Refresh()

                        If Len(sPhoneNumber) = 10 Then
                            ' Mid is 1-based: for "1234567890" the parts are "123", "456" and
                            ' "7890", giving "(123) 456-7890".
                            sNewNumber = "(" & Mid(sPhoneNumber, 1, 3) & ") " & Mid(sPhoneNumber, 4, 3) & "-" & Mid(sPhoneNumber, 7, 4)

                            'Update the Values
                            sQueryString = "Update Seniors "
                            sQueryString = sQueryString & "Set PhoneNumber = '" & sNewNumber & "' "
                            sQueryString = sQueryString & "Where IDNumber = " & lIDNumber

                            InsertIntoTable(sQueryString)

                        End If
                    End If

                Loop
            End If
        End Using

        Me.lblProcessing.Text = "Done"
        Me.lblProcessing.Refresh()

    End Sub

    ''' <summary>
    ''' Rewrites ZIP codes stored as nine bare digits into the ZIP+4 form and leaves five-digit and
    ''' already-hyphenated codes as they are.
    ''' </summary>
    Private Sub cmdZip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZip.Click
        Dim lIDNumber As Integer = 0
        Dim cmdSelect As System.Data.SqlClient.SqlCommand
        Dim sNewZipCode As String
        Dim sZipCode As String = ""

        sNewZipCode = ""

        sQueryString = "SELECT IDNumber, Zip "
        sQueryString = sQueryString & "FROM Seniors "
        sQueryString = sQueryString & "Where Zip <> '' "
        sQueryString = sQueryString & "ORDER BY IDNumber"

        If gconDatabaseCNX.State = ConnectionState.Closed Then
            gconDatabaseCNX.Open()
        End If

        cmdSelect = New SqlClient.SqlCommand(sQueryString, gconDatabaseCNX)

        Using srSeniors As SqlClient.SqlDataReader = cmdSelect.ExecuteReader()
            If srSeniors.HasRows = True Then
                Do While srSeniors.Read()
                    lIDNumber = 0 & srSeniors.Item("IDNumber")
                    sZipCode = Trim("" & srSeniors.Item("Zip"))
                    sZipCode = Replace(sZipCode, " ", "")

                    ' A code such as "12345-6789" fails this check, so rows that are already
                    ' formatted are skipped on a rerun.
                    If IsNumeric(sZipCode) Then

                        Me.lblProcessing.Text = "Processing:  " & sZipCode
                        Me.lblProcessing.Refresh()

                        ' Only nine-digit values are changed, so a plain five-digit code such as
                        ' "12345" is left alone.
                        If Len(sZipCode) = 9 Then
                            ' For "123456789" this gives "12345" & "-" & "6789", that is
                            ' "12345-6789".
                            sNewZipCode = Mid(sZipCode, 1, 5) & "-" & Mid(sZipCode, 6, 4)

                            'Update the Values
                            sQueryString = "Update Seniors "
                            sQueryString = sQueryString & "Set Zip = '" & sNewZipCode & "' "
                            sQueryString = sQueryString & "Where IDNumber = " & lIDNumber

                            InsertIntoTable(sQueryString)

                        End If
                    End If

                Loop
            End If
        End Using

        ' Set only after the reader has been used up and closed, so "Done" means every returned
        ' row has been looked at.
        Me.lblProcessing.Text = "Done"
        Me.lblProcessing.Refresh()

    End Sub
End Class
