''' <summary>
''' Builds the Organization submenu under the main form's Options menu from a comma-separated
''' setting, and keeps the chosen organization in the site data. Startup fills the submenu and
''' checks the item matching the stored organization. Clicking an item stores its text, moves the
''' check mark, refreshes the status bar, reloads the checklist and recolors the menu strip.
''' </summary>
Module Mod_Organization

    Public Function Init_Organization() As Boolean

        Init_OrganizationAddMenuOptions()

        Return True

    End Function

    Public Sub Init_OrganizationAddMenuOptions()
        'get organizations and add to menu options 
        Dim organizations() As String
        Dim Organization As String
        ' Split does not trim, so "A, B" yields "A" and " B", and the second would not match a
        ' stored "B".
        organizations = Split(AppDefaults.DWS_ORGANIZATIONS, ",")

        With My.Forms.Frm_Main
            For Each Fromitem As ToolStripDropDownItem In .OptionsToolStripMenuItem.DropDownItems.OfType(Of ToolStripDropDownItem)
                If Fromitem.Name = "OrganizationToolStripMenuItem" Then
                    ' Clearing first lets this routine run again without adding duplicate items.
                    Fromitem.DropDownItems.Clear()
                    Exit For
                End If
            Next


            For Each Organization In organizations

                Dim MyOrganizationItem As New ToolStripMenuItem
                MyOrganizationItem.Text = Organization
                MyOrganizationItem.Name = Organization
                For Each Fromitem As ToolStripMenuItem In .OptionsToolStripMenuItem.DropDownItems.OfType(Of ToolStripDropDownItem)
                    If Fromitem.Name = "OrganizationToolStripMenuItem" Then
                        Fromitem.DropDownItems.Add(MyOrganizationItem)
                        ' The handler is attached only when the matching submenu is found, so each
                        ' added item gets one click handler.
                        AddHandler MyOrganizationItem.Click, AddressOf MyOrganizationMenuItems_Click
                    End If
                Next
            Next


            For Each Toolstripitem As ToolStripMenuItem In .OrganizationToolStripMenuItem.DropDownItems
                ' Item names equal their text, so with the list "A,B" and a stored "B", only B is
                ' checked.
                If Toolstripitem.Name = WinlinkConfig.Sitedata.Organization Then
                    Toolstripitem.CheckState = CheckState.Checked
                Else
                    Toolstripitem.CheckState = CheckState.Unchecked
                End If
            Next

        End With

        Toolstripstatus_organization()
    End Sub

    ''' <summary>
    ''' Menu Option was selected
    ''' </summary>
    Public Sub MyOrganizationMenuItems_Click(sender As Object, e As EventArgs)

        Dim MyItem As ToolStripMenuItem

        MyItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)

        ' Text and Name hold the same value, so storing Text keeps the match used at startup.
        WinlinkConfig.Sitedata.Organization = MyItem.Text

        With My.Forms.Frm_Main
            For Each Toolstripitem As ToolStripMenuItem In .OrganizationToolStripMenuItem.DropDownItems
                ' Unchecking every item before checking the clicked one leaves exactly one item
                ' checked.
                Toolstripitem.CheckState = CheckState.Unchecked
            Next
        End With
        MyItem.CheckState = CheckState.Checked

        Toolstripstatus_organization()

        'If the Organisation is changed, the checklist shouldn't be saved for the previous Organisation

        'Reload and reset new the Organizational checklist
        CheckItemsFromCheckFile()

        My.Forms.Frm_Main.SetColorMenuStrip()

    End Sub

    Public Sub Disable_OrganizationMenu()

        ' Only the parent item is disabled, and the checked state of its children stays as it is.
        My.Forms.Frm_Main.OrganizationToolStripMenuItem.Enabled = False

    End Sub

End Module
