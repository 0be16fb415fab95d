''' <summary>
''' The hidden tray form: its icon's menu reaches every job, and its timer changes the quote
''' every Interval minutes.
''' </summary>
Public Class frmQuote

    ''' <summary>
    ''' Calls InitMenus first, so the icon already has its menu and timer set before it becomes
    ''' visible; the icon image is read from quotes.ico in the program's folder.
    ''' </summary>
    Public Sub AddIcon()
        InitMenus()
        Me.TrayIcon.Icon = New System.Drawing.Icon(AppDomain.CurrentDomain.BaseDirectory & "quotes.ico")
        Me.TrayIcon.Text = Language(1)
        Me.TrayIcon.Visible = True
    End Sub

    ''' <summary>
    ''' (Re)builds the menu and sets the timer, so both follow what the wizard has changed.
    ''' </summary>
    Public Sub InitMenus()
        ' Each call builds a new menu and replaces the old one, so calling this again after the
        ' wizard picks up new quote files and a new interval.
        Dim lQuotes As New AltaTor.Quotes.Data.Quotes
        Dim lSettings As New AltaTor.Quotes.Support.Settings
        Dim lMenu As New ContextMenu
        Dim lAddClipboard As MenuItem

        lMenu.MenuItems.Add(Language(10), AddressOf mnuChangeQuote_Click)
        lAddClipboard = lMenu.MenuItems.Add(Language(11))
        ' Adds one item for each file in the "files" folder, sorted by name. mnuAddClipboard_Click
        ' uses the item's text as the file name, so that text must stay exactly the name.
        For Each lFile As String In lQuotes.FileNames
            lAddClipboard.MenuItems.Add(lFile, AddressOf mnuAddClipboard_Click)
        Next
        lMenu.MenuItems.Add(Language(12), AddressOf mnuSignatures_Click)
        lMenu.MenuItems.Add(Language(13), AddressOf mnuWizard_Click)
        lMenu.MenuItems.Add(Language(14), AddressOf mnuUpdates_Click)
        ' A MenuItem whose text is "-" is shown as a separator line.
        lMenu.MenuItems.Add("-")
        lMenu.MenuItems.Add(Language(15), AddressOf mnuMoreQuotes_Click)
        lMenu.MenuItems.Add(Language(37), AddressOf mnuHelp_Click)
        lMenu.MenuItems.Add("-")
        lMenu.MenuItems.Add(Language(25), AddressOf mnuExit_Click)
        Me.TrayIcon.ContextMenu = lMenu

        ' Interval is in minutes; empty or 0 leaves the quote as it is.
        Me.QuoteTimer.Enabled = Val(lSettings.Read("Interval")) > 0
        ' The interval is converted from minutes to milliseconds. For example, "1.5" gives 90000;
        ' Val reads only the leading number, so "10 min" gives 600000.
        If Me.QuoteTimer.Enabled Then Me.QuoteTimer.Interval = CInt(Val(lSettings.Read("Interval")) * 60000)
    End Sub

#Region " Handlers "

    ''' <summary>
    ''' Any exception goes to ReportError instead of leaving the event handler, so the tray form
    ''' keeps running.
    ''' </summary>
    Private Sub mnuChangeQuote_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ChangeQuote()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub QuoteTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles QuoteTimer.Tick
        Try
            ChangeQuote()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuAddClipboard_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ' The sender is one of the submenu items from InitMenus, so its Text is a file name
            ' without a folder.
            AddClipboardToFile(CType(sender, MenuItem).Text)
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuSignatures_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Signature As frmSignature

        Try
            Signature = frmSignature.Singleton()
            ' An already visible form is left as it is. Otherwise ShowDialog returns only when the
            ' form closes, and the form is disposed after that.
            If Signature.Visible = False Then
                Signature.ShowDialog()
                Signature.Dispose()
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuWizard_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim Wizard As New WizardControl
        Wizard.Show("wizard_init.xml")
    End Sub

    Private Sub mnuUpdates_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            CheckUpdates()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuMoreQuotes_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Call New AltaTor.Quotes.Support.Misc().StartProgram(CFilePage)
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            Call New AltaTor.Quotes.Support.Misc().StartProgram(CHomepage)
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Hides the icon first, so it leaves the notification area before the program exits.
        Me.TrayIcon.Visible = False
        Application.Exit()
    End Sub

#End Region

End Class
