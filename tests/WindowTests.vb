''' <summary>Colours, overview, info, quit, the menus and the layouts.</summary>
Public Class WindowTests
    ''' <summary>
    ''' Opens the File menu and clicks its first row inside Answer. The dialog gets the swatch on
    ''' its sixth button before the named button is pressed, and the window names seen are returned.
    ''' </summary>
    Private Shared Function Colors(ByVal form As frm_Main, ByVal button As String, ByVal swatch As Color) As List(Of String)
        form.sysMenuFile.PerformClick()
        Return Ui.Answer(Sub() Ui.Click(form.advL_MenuSys, 0, 0),
                         New Action(Of Form)(Sub(dialog)
                                                 Dim buttons As List(Of Button) = dialog.Controls.OfType(Of Button)().ToList()
                                                 buttons(5).BackColor = swatch
                                                 buttons.Single(Function(b) b.Text = button).PerformClick()
                                             End Sub))
    End Function

    <Fact>
    Public Sub ColourDialogSavesTheNewButtonColourAndCancelChangesNothing()
        Dim form As frm_Main = Ui.Reset()
        Dim file As String = IO.Path.Combine(Ui.Folder, "int_colorcfg.xml")
        ' The colour file is restored in Finally and SetColorConfig reapplies it, so later tests
        ' start from the default colours.
        Dim original As String = IO.File.ReadAllText(file)
        Try
            Assert.Equal({"frm_pWColorSelector"}, Colors(form, "Cancel", Color.Red))
            Assert.Equal(original, IO.File.ReadAllText(file))
            Assert.Equal(Color.LightGray, form.cmdContacts.BackColor)
            Colors(form, "OK", Color.Red)
            ' Colours are compared by ARGB, because a named colour and one read back from the file
            ' are not equal as Color values.
            Assert.Equal(Color.Red.ToArgb(), form.cmdContacts.BackColor.ToArgb())
            ' Entry 5 of the saved colours belongs to the button colour, and entry 1, the list
            ' background, must keep its AliceBlue.
            Assert.Equal(Color.Red.ToArgb(), New cylaRia.int.ColorSelector.pW_cls_Colors().GetUsedColors(file)(5).ToArgb())
            Assert.Equal(Color.AliceBlue.ToArgb(), New cylaRia.int.ColorSelector.pW_cls_Colors().GetUsedColors(file)(1).ToArgb())
        Finally
            IO.File.WriteAllText(file, original)
            Ui.Raise(form, "SetColorConfig")
        End Try
    End Sub

    <Fact>
    Public Sub OverviewListsItsHelpTexts()
        Dim form As frm_Main = Ui.Reset()
        Dim rows As List(Of String) = Nothing
        form.sysMenuInfo.PerformClick()
        ' The rows are read inside the window's work, since Answer closes the window right after
        ' it.
        Dim seen As List(Of String) = Ui.Answer(Sub() Ui.Click(form.advL_MenuSys, 0, 0), New Action(Of Form)(Sub(overview) rows = Ui.Rows(CType(overview, frm_Overview).ladvHelp)))
        Assert.Equal({"frm_Overview"}, seen)
        Assert.Equal(15, rows.Count)
        Assert.Equal("Thank you for using myBirthdays!", rows(0))
        Assert.Equal("1.|Import your contacts from Pocket Outlook, or add them yourself.", rows(2))
        ' Ui.Rows joins a row's cells with "|" up to the first missing index, so this row has four
        ' cells.
        Assert.Equal("4|15|16|Add, edit and delete", rows(5))
    End Sub

    <Fact>
    Public Sub RegisterShowsTheUnregisteredStateRefusesAKeyAndCancelCloses()
        Dim form As frm_Main = Ui.Reset()
        form.sysMenuInfo.PerformClick()
        Assert.Equal("Register", form.advL_MenuSys.DataRows(1)(1))
        ' The click returns with the info window still open, so it is not shown modally and needs
        ' no Answer.
        Ui.Click(form.advL_MenuSys, 1, 0)
        Dim info As frm_Info = Application.OpenForms.OfType(Of frm_Info)().Single()
        Assert.StartsWith(" Version=1.0.0.0 en-US", info.lblVersNr.Text)
        Assert.Equal(Environment.UserName, info.lblOwnerName.Text)
        Assert.Equal(mod_Main.int_pW_LanguageText.getMessage("lbl_FillLicense"), info.lblLicenseInfo.Text)
        info.txtLicenseKey.Text = "1234-5678"
        ' Closing with a wrong key shows the message and keeps the window open; the copy stays
        ' unregistered.
        Assert.Equal({"The licence key is not valid."}, Ui.Answer(Sub() info.Close()))
        Assert.True(info.Visible)
        Assert.False(mod_Main.License.REGISTERED)
        Ui.Raise(info, "menIt_Cancel_Click")
        Assert.True(info.IsDisposed)
    End Sub

    <Fact>
    Public Sub QuitClosesTheWindowAndEndsTheProgram()
        Ui.Reset()
        ' The Quit row disposes this second window and ends the program. The handler on the shared
        ' main window records the reason and cancels that close, so later tests still have their
        ' window; it is removed in Finally.
        Dim other As New frm_Main
        Ui.Answer(Sub() other.Show())
        Dim reason As CloseReason = CloseReason.None
        Dim keep As FormClosingEventHandler = Sub(sender, e)
                                                  reason = e.CloseReason
                                                  e.Cancel = True
                                              End Sub
        AddHandler Ui.Main().FormClosing, keep
        Try
            other.sysMenuFile.PerformClick()
            Ui.Click(other.advL_MenuSys, 2, 0)
        Finally
            RemoveHandler Ui.Main().FormClosing, keep
        End Try
        Assert.True(other.IsDisposed)
        Assert.Equal(CloseReason.ApplicationExitCall, reason)
    End Sub

    <Fact>
    Public Sub MenusOpenTheirListAndCloseOnASecondChoiceOrAClickElsewhere()
        Dim form As frm_Main = Ui.Reset()
        form.sysMenuFile.PerformClick()
        Assert.True(form.advL_MenuSys.Visible)
        ' Each row reads as icon index and text.
        Assert.Equal({"1|Format", "0|Contact import", "2|Quit"}, Ui.Rows(form.advL_MenuSys))
        form.sysMenuFile.PerformClick()
        Assert.False(form.advL_MenuSys.Visible)
        form.sysMenuInfo.PerformClick()
        Assert.Equal({"4|Overview", "3|Register"}, Ui.Rows(form.advL_MenuSys))
        ' Choosing File while the Info list is open swaps in the three File rows instead of hiding
        ' the list.
        form.sysMenuFile.PerformClick()
        Assert.Equal(3, form.advL_MenuSys.DataRows.Count)
        Assert.True(form.advL_MenuSys.Visible)
        Ui.Raise(form, "pnlControlAdvL_Click")
        Assert.False(form.advL_MenuSys.Visible)
    End Sub

    <Fact>
    Public Sub EachWindowTakesThePortraitLandscapeAndNearSquareLayouts()
        Dim form As frm_Main = Ui.Reset()
        Dim size As Size = form.Size
        Try
            ' 340×250 is landscape, 250×340 portrait and 300×260 near square; each size moves the
            ' birthday list to its own bounds.
            form.Size = New Size(340, 250)
            Assert.Equal(New Point(80, 55), form.advL_Birthdays.Location)
            Assert.False(form.lblSortFunc.Visible)
            form.Size = New Size(250, 340)
            Assert.Equal(New Rectangle(0, 92, 240, 176), form.advL_Birthdays.Bounds)
            form.Size = New Size(300, 260)
            Assert.Equal(96, form.advL_Birthdays.Height)
        Finally
            form.Size = size
        End Try
        ' Resizing a window that was never shown applies its layout too.
        Dim editor As New frm_EditCont
        editor.Size = New Size(340, 250)
        Assert.False(editor.advContApp.ShowHeader)
        editor.Size = New Size(250, 340)
        Assert.True(editor.advContApp.ShowHeader)
        Assert.Equal(New Size(240, 118), editor.advContApp.Size)
        editor.Dispose()
        Dim app As New frm_EditApp
        app.Size = New Size(340, 250)
        Assert.Equal(New Point(244, 144), app.cmdOpenApp.Location)
        app.Dispose()
        Dim info As New frm_Info
        info.Size = New Size(340, 250)
        Assert.Equal(New Point(40, 0), info.pnlInfo.Location)
        info.Dispose()
        Dim overview As New frm_Overview
        overview.Size = New Size(300, 260)
        Assert.Equal(New Size(240, 188), overview.ladvHelp.Size)
        overview.Dispose()
    End Sub

    <Fact>
    Public Sub UnregisteredCopyLoadsFiveContactsLatestBirthdayFirst()
        Dim form As frm_Main = Ui.Reset()
        ' Six contacts have birthdays from 1971 to 1976 and one has none. The unregistered copy
        ' loads five, latest birthday first, so the 1971 contact and the one without a birthday
        ' are left out.
        For year As Integer = 1971 To 1976
            Ui.AddContact("Year" & year, New Date(year, 1, 1))
        Next
        Ui.AddContact("None", Nothing)
        form.LoadData()
        Assert.Equal({"Year1976, Max", "Year1975, Max", "Year1974, Max", "Year1973, Max", "Year1972, Max"},
                     form.dset.Tables("tblContacts").Rows.Cast(Of DataRow).Select(Function(row) CStr(row("fldFileAs"))))
        form.cmdContacts.PerformClick()
        ' At the limit, adding shows the register message, yet an editor still opens, which the
        ' last step disposes.
        Dim seen As List(Of String) = Ui.Answer(Sub() form.cmdAddContMenu.PerformClick())
        Assert.Equal({"The unregistered version shows only five contacts. Please register."}, seen)
        Application.OpenForms.OfType(Of frm_EditCont)().Single().Dispose()
    End Sub
End Class
