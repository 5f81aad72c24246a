Option Strict Off
Option Explicit On
Imports OpenNETCF
Imports InTheHand
Imports InTheHand.WindowsMobile.PocketOutlook
Imports InTheHand.Data
Imports System.Data
Imports InTheHand.Data.Adoce

Partial Public Class frm_Main
    Inherits System.Windows.Forms.Form
    'this form could actually be called the SQL database form ...

#Region " Variables & Controls "

    'this is the database
    'the class to handle PocketOutlook

#End Region

#Region " Private Methods "

    Private Sub SearchAppointments()

        'search Appointments
        Application.DoEvents()
        ' DoEvents lets the progress bar repaint, because this loop runs on the UI thread.
        progressImport.Value = 0
        progressImport.Visible = True
        progressImport.BringToFront()
        Application.DoEvents()

        Dim selectedAppointment As Appointment
        Dim appointmentFolder As AppointmentFolder = frmMain.clsPO.PO.Appointments
        Application.DoEvents()

        'get the number of items
        Dim intAppCount As Integer = appointmentFolder.Items.Count
        ' This early exit restores the controls and reloads the data, like the end of the method,
        ' so the form stays usable.
        If intAppCount = 0 Then
            'warn of no appointments
            MessageBox.Show(int_pW_LanguageText.getMessage("msgInf_NoAppointments"))
            'no point in going on
            pnlImport.Visible = False
            swImportSection = 0
            pnlControl.Enabled = True
            menuMain.MenuItems(0).Enabled = True
            menuMain.MenuItems(1).Enabled = True
            LoadData()

            'click birthdays button
            cmdBirthdays.PerformClick()

            Exit Sub
        End If

        'remove all datatables from the Dataset
        Try
            ' The tables are cleared so that Fill below loads fresh tables instead of merging rows
            ' into old ones.
            dset.Tables.Clear()
        Catch ex As Exception

        End Try
        'and add the ones we'll work with ...
        Dim strSql As String = "SELECT * FROM tblAppointments"
        Dim adptAppointments As New AdoceDataAdapter(strSql, intConDatabase)
        adptAppointments.Fill(dset, "tblAppointments")

        strSql = "SELECT * FROM tblContacts"
        Dim adptContacts As New AdoceDataAdapter(strSql, intConDatabase)
        adptContacts.Fill(dset, "tblContacts")
        'and check the number of records ...
        intAppCount = dset.Tables("tblContacts").Rows.Count
        'set ProgressBar
        progressImport.Value = 0
        progressImport.Minimum = 0
        ' The bar's value is set before the counter grows, so it runs from 0 to count-1 and never
        ' passes Maximum. With 3 contacts it shows 0, 1, 2 against a maximum of 3.
        progressImport.Maximum = intAppCount
        'reset appointment counter and show progress
        intAppCount = 0
        progressImport.Visible = True
        progressImport.BringToFront()
        Application.DoEvents()
        'this section becomes somewhat complicated ...
        For Each drMyContact As DataRow In dset.Tables("tblContacts").Rows
            'get name of Contact
            If drMyContact.Item("fldOID") <> "" Then
                If Not TypeOf drMyContact.Item("fldBirthday") Is DBNull Then
                    ' Date.MinValue counts as no date, the same as DBNull.
                    If drMyContact.Item("fldBirthday") <> Date.MinValue Then
                        'Try to find this Appointment:
                        Try
                            ' Find returns only the first appointment whose start equals the date,
                            ' formatted with the device's short date format, or Nothing when none
                            ' match. Any exception here skips this date for the contact and the
                            ' loop goes on.
                            selectedAppointment = appointmentFolder.Items.Find("[Start] = """ & Format(drMyContact.Item("fldBirthday"), "Short Date") & """")

                            If Not selectedAppointment Is Nothing Then
                                Dim drMyAppointment As DataRow
                                Dim strEventID As String
                                Try
                                    ' Select returns an empty array when no row has this calendar
                                    ' item id, so indexing (0) throws and the Catch below adds a
                                    ' new row. Any other exception in this Try is not caught
                                    ' there, so the date is skipped.
                                    drMyAppointment = dset.Tables("tblAppointments").Select("fldAppOID = '" & selectedAppointment.ItemId.ToString & "'")(0)
                                    ' A row that another contact still points at, such as the first
                                    ' of two contacts with the same date, stays with that contact.
                                    If dset.Tables("tblContacts").Select("fldContID <> '" & drMyContact.Item("fldContID") & "' AND (fldBDayAppID = '" & drMyAppointment.Item("fldEventID") & "' OR fldAnniAppID = '" & drMyAppointment.Item("fldEventID") & "')").Length > 0 Then Throw New InvalidOperationException()
                                    'Appointment exists - set values
                                    drMyAppointment.Item("fldContID") = drMyContact.Item("fldContID")
                                    drMyAppointment.Item("fldText") = selectedAppointment.Subject
                                    ' The existing row's event id is reused so the contact points
                                    ' at the same link row it had before.
                                    strEventID = drMyAppointment.Item("fldEventID")
                                    adptAppointments.Update(dset, "tblAppointments")
                                Catch ex As IndexOutOfRangeException
                                    drMyAppointment = dset.Tables("tblAppointments").NewRow
                                    ' A new link row gets a fresh GUID as its event id, which the
                                    ' contact then stores.
                                    strEventID = DBaseHandling.GetGuid()
                                    drMyAppointment.Item("fldEventID") = strEventID
                                    drMyAppointment.Item("fldAppOID") = selectedAppointment.ItemId.ToString
                                    drMyAppointment.Item("fldContID") = drMyContact.Item("fldContID")
                                    drMyAppointment.Item("fldText") = selectedAppointment.Subject
                                    drMyAppointment.Item("fldDefApp") = True

                                    dset.Tables("tblAppointments").Rows.Add(drMyAppointment)
                                    adptAppointments.Update(dset, "tblAppointments")
                                End Try
                                'now set the values ...
                                'set Event-ID
                                drMyContact.Item("fldBDayAppID") = strEventID
                                drMyContact.Item("fldReminderSet") = True
                                ' Each contact is written back as soon as it is linked, so earlier
                                ' links are kept if a later contact fails.
                                adptContacts.Update(dset, "tblContacts")
                            End If
                        Catch ex As System.Exception


                        End Try
                    End If
                End If
                ' The anniversary is checked whether or not the birthday matched, so one contact
                ' can get both ids. The reminder flag is set by either match.
                If Not TypeOf drMyContact.Item("fldAnniversary") Is DBNull Then
                    If drMyContact.Item("fldAnniversary") <> Date.MinValue Then
                        'Try to find this Appointment:
                        Try
                            selectedAppointment = appointmentFolder.Items.Find("[Start] = """ & Format(drMyContact.Item("fldAnniversary"), "Short Date") & """")

                            If Not selectedAppointment Is Nothing Then
                                Dim drMyAppointment As DataRow
                                Dim strEventID As String
                                Try
                                    drMyAppointment = dset.Tables("tblAppointments").Select("fldAppOID = '" & selectedAppointment.ItemId.ToString & "'")(0)
                                    If dset.Tables("tblContacts").Select("fldContID <> '" & drMyContact.Item("fldContID") & "' AND (fldBDayAppID = '" & drMyAppointment.Item("fldEventID") & "' OR fldAnniAppID = '" & drMyAppointment.Item("fldEventID") & "')").Length > 0 Then Throw New InvalidOperationException()
                                    'Appointment exists - set values
                                    drMyAppointment.Item("fldContID") = drMyContact.Item("fldContID")
                                    drMyAppointment.Item("fldText") = selectedAppointment.Subject
                                    strEventID = drMyAppointment.Item("fldEventID")
                                    adptAppointments.Update(dset, "tblAppointments")
                                Catch ex As IndexOutOfRangeException
                                    drMyAppointment = dset.Tables("tblAppointments").NewRow
                                    'adding a new entry is more complicated, 
                                    strEventID = DBaseHandling.GetGuid()
                                    'set ID
                                    drMyAppointment.Item("fldEventID") = strEventID
                                    drMyAppointment.Item("fldAppOID") = selectedAppointment.ItemId.ToString
                                    drMyAppointment.Item("fldContID") = drMyContact.Item("fldContID")
                                    drMyAppointment.Item("fldText") = selectedAppointment.Subject
                                    drMyAppointment.Item("fldDefApp") = True
                                    'add it
                                    dset.Tables("tblAppointments").Rows.Add(drMyAppointment)
                                    adptAppointments.Update(dset, "tblAppointments")
                                End Try
                                'now set the values ...
                                'set Event-ID
                                drMyContact.Item("fldAnniAppID") = strEventID
                                drMyContact.Item("fldReminderSet") = True
                                adptContacts.Update(dset, "tblContacts")
                            End If
                        Catch ex As System.Exception

                        End Try
                    End If
                End If
            End If
            'do an Evil Hack ...
            Application.DoEvents()
            'set ProgressBar
            progressImport.Value = intAppCount
            'append counter
            intAppCount = intAppCount + 1
        Next

        pnlImport.Visible = False
        ' Both exit paths reset swImportSection to 0.
        swImportSection = 0
        'reset everything
        LoadData()

        pnlControl.Enabled = True
        'click birthdays button
        cmdBirthdays.PerformClick()
    End Sub

#End Region

End Class
