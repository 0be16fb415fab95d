' Drives a modal questionnaire, navigable by keyboard and mouse, from an XML string, and writes
' the user's choices back into that same XML. Show picks the named Wizard element. Its pages form
' a chain in which each Page is the first Page child of the one before, so moving forward descends
' and moving back climbs to the parent. Each page's Question children are laid out in six fixed
' rows of label, bullet, check box and radio button. One field holds the scroll offset and another
' holds the cursor's absolute question index. Answers are stored as Answer attributes on the
' Question elements. Save raises Finished with the whole document, TheEnd raises Cancelled, and
' both clear the shared instance so the next Singleton call starts fresh.
Option Explicit On 
Imports pelmerix.CQuotes
Imports System.IO
Imports System.Xml
Imports System.Reflection
Imports System.Runtime.InteropServices


''' <summary>
''' Only one instance is reachable, through Singleton; the private constructor keeps callers from
''' creating others.
''' </summary>
Public Class Pages
    Dim WizardForm As frmWizard
    ''' <summary>
    ''' Declared WithEvents so that AboutForm_MouseUp is wired to whichever dialog ShowAbout
    ''' returns.
    ''' </summary>
    WithEvents AboutForm As AltaTor.Quotes.UI.AboutDialog


    ''' <summary>
    ''' Holds the parsed wizard XML. Show builds the form only while this is Nothing, and Save and
    ''' TheEnd set it back to Nothing.
    ''' </summary>
    Dim mWizardDocument As Xml.XmlDocument
    ''' <summary>
    ''' Scroll offset: the index of the Question shown in the first of the six rows. Up keeps it at
    ''' 0 or above, and Down keeps it at or below the question count minus 6.
    ''' </summary>
    Dim mCheckListNumber As Integer ' the page number of the check box list
    ''' <summary>
    ''' Absolute index of the cursor's Question on the current page, not relative to the offset; the
    ''' cursor's row is this value minus mCheckListNumber.
    ''' </summary>
    Dim mCheckListItemNumber As Integer ' the item number of the cheklist the cursor is at
    ''' <summary>
    ''' One-based position of the current page in the nested chain. It is 0 until the first NextPage
    ''' and is shown in lblNav.
    ''' </summary>
    Dim mPageNumber As Integer
    ''' <summary>
    ''' Four parallel lists, indexed by row 0 to 5 and filled in Show, so that rows can be addressed
    ''' by number instead of by control name.
    ''' </summary>
    Dim mLabelCollection As New ArrayList
    Dim mBulletCollection As New ArrayList
    Dim mCheckBoxCollection As New ArrayList
    Dim mRadioButtonCollection As New ArrayList
    ''' <summary>
    ''' Starts as the Wizard element itself, then moves down and up the chain of nested Page
    ''' elements.
    ''' </summary>
    Dim mWizardPage As XmlNode ' this variable will always hold a Page node (in one of the Wizard documents)
    Dim mRootPage As XmlNode
    Dim mPageCount As Integer
    Dim mWizard As XmlNode


    Private Shared mSingletonPages As Pages

    ' holds the value for when all the checkboxes/radio buttons
    ' are being toggled - to prevent them from firing an event
    Dim settingValues As Boolean

    ''' <summary>
    ''' Finished carries the full document XML, including Answer attributes; TextClicked carries a
    ''' question's Callback attribute value.
    ''' </summary>
    Public Event Finished(ByVal Results As String)
    Public Event Cancelled()
    Public Event TextClicked(ByVal CallBackIdentifier As String)

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Creates the shared instance on first use. After Save or TheEnd clears it, the next call
    ''' returns a new instance, so event handlers must be attached again.
    ''' </summary>
    Public Shared Function Singleton() As Pages
        If mSingletonPages Is Nothing Then
            mSingletonPages = New Pages()
        End If
        Return mSingletonPages
    End Function

    ''' <summary>
    ''' Does nothing while a wizard is already loaded, and throws when no Wizard element has the
    ''' given Name attribute. The call blocks in ShowDialog until the form closes.
    ''' </summary>
    Public Sub Show(ByVal WizardData As String, ByVal Wizard As String)
        If mWizardDocument Is Nothing Then
            mWizardDocument = New XmlDocument()
            mWizardDocument.LoadXml(WizardData)

            If mWizardDocument.SelectSingleNode("Wizards/Wizard[@Name='" & Wizard & "']") Is Nothing Then
                Throw New Exception("Incorrect Wizard data")
            Else
                mRootPage = mWizardDocument.SelectSingleNode("Wizards/Wizard[@Name='" & Wizard & "']")
                ' Before the first NextPage the current node is the Wizard element, which is why
                ' the NextPage call below lands on its first Page child.
                mWizardPage = mRootPage
            End If

            WizardForm = New frmWizard
            'Add our labels to the collection
            'so we can access them
            'Labels
            mLabelCollection.Add(WizardForm.lbl1)
            ' Rows are added in order 1 to 6, so each list index is one less than the row label's
            ' Tag, as Label_CheckedChanged and Label_MouseOver assume.
            mBulletCollection.Add(WizardForm.lblBullet1)
            mCheckBoxCollection.Add(WizardForm.chkLbl1)
            mRadioButtonCollection.Add(WizardForm.rdLbl1)
            mLabelCollection.Add(WizardForm.lbl2)
            mBulletCollection.Add(WizardForm.lblBullet2)
            mCheckBoxCollection.Add(WizardForm.chkLbl2)
            mRadioButtonCollection.Add(WizardForm.rdLbl2)
            mLabelCollection.Add(WizardForm.lbl3)
            mBulletCollection.Add(WizardForm.lblBullet3)
            mCheckBoxCollection.Add(WizardForm.chkLbl3)
            mRadioButtonCollection.Add(WizardForm.rdLbl3)
            mLabelCollection.Add(WizardForm.lbl4)
            mBulletCollection.Add(WizardForm.lblBullet4)
            mCheckBoxCollection.Add(WizardForm.chkLbl4)
            mRadioButtonCollection.Add(WizardForm.rdLbl4)
            mLabelCollection.Add(WizardForm.lbl5)
            mBulletCollection.Add(WizardForm.lblBullet5)
            mCheckBoxCollection.Add(WizardForm.chkLbl5)
            mRadioButtonCollection.Add(WizardForm.rdLbl5)
            mLabelCollection.Add(WizardForm.lbl6)
            mBulletCollection.Add(WizardForm.lblBullet6)
            mCheckBoxCollection.Add(WizardForm.chkLbl6)
            mRadioButtonCollection.Add(WizardForm.rdLbl6)
            'Keyboard stuff 
            'Keyboard Navigation
            AddHandler WizardForm.NavigationKeyPressed, AddressOf Keyboard_Clicked

            'Handle mouse over events
            AddHandler WizardForm.lblUp.MouseEnter, AddressOf Buttons_Entered
            ' Hover images are swapped on enter and restored from current state on leave.
            AddHandler WizardForm.lblUp.MouseLeave, AddressOf Buttons_Left
            AddHandler WizardForm.lblDown.MouseEnter, AddressOf Buttons_Entered
            AddHandler WizardForm.lblDown.MouseLeave, AddressOf Buttons_Left
            AddHandler WizardForm.lblNext.MouseEnter, AddressOf Buttons_Entered
            AddHandler WizardForm.lblNext.MouseLeave, AddressOf Buttons_Left
            AddHandler WizardForm.lblBack.MouseEnter, AddressOf Buttons_Entered
            AddHandler WizardForm.lblBack.MouseLeave, AddressOf Buttons_Left
            AddHandler WizardForm.lblSave.MouseEnter, AddressOf Buttons_Entered
            AddHandler WizardForm.lblSave.MouseLeave, AddressOf Buttons_Left
            'Handle click events
            AddHandler WizardForm.lblUp.Click, AddressOf lblUp_Clicked
            AddHandler WizardForm.lblDown.Click, AddressOf lblDown_Clicked
            AddHandler WizardForm.lblNext.Click, AddressOf lblNext_Clicked
            AddHandler WizardForm.lblBack.Click, AddressOf lblBack_Clicked
            AddHandler WizardForm.lblExit.Click, AddressOf lblEnd_Clicked
            AddHandler WizardForm.lblSave.Click, AddressOf lblSave_Clicked
            'Checkboxes

            AddHandler WizardForm.chkLbl1.Click, AddressOf Check_CheckedChanged
            ' Check boxes and radio buttons both report through Check_CheckedChanged on Click,
            ' which passes their Tag to GiveAnswer as the one-based row.
            AddHandler WizardForm.chkLbl2.Click, AddressOf Check_CheckedChanged
            AddHandler WizardForm.chkLbl3.Click, AddressOf Check_CheckedChanged
            AddHandler WizardForm.chkLbl4.Click, AddressOf Check_CheckedChanged
            AddHandler WizardForm.chkLbl5.Click, AddressOf Check_CheckedChanged
            AddHandler WizardForm.chkLbl6.Click, AddressOf Check_CheckedChanged
            'Radio Buttons
            AddHandler WizardForm.rdLbl1.Click, AddressOf Check_CheckedChanged
            AddHandler WizardForm.rdLbl2.Click, AddressOf Check_CheckedChanged
            AddHandler WizardForm.rdLbl3.Click, AddressOf Check_CheckedChanged
            AddHandler WizardForm.rdLbl4.Click, AddressOf Check_CheckedChanged
            AddHandler WizardForm.rdLbl5.Click, AddressOf Check_CheckedChanged
            AddHandler WizardForm.rdLbl6.Click, AddressOf Check_CheckedChanged
            'Labels
            AddHandler WizardForm.lbl1.Click, AddressOf Label_CheckedChanged
            ' Hovering a row label moves the keyboard cursor to that row; TextIsClicked relies on
            ' this when a Text row is clicked.
            AddHandler WizardForm.lbl1.MouseEnter, AddressOf Label_MouseOver
            AddHandler WizardForm.lbl2.Click, AddressOf Label_CheckedChanged
            AddHandler WizardForm.lbl2.MouseEnter, AddressOf Label_MouseOver
            AddHandler WizardForm.lbl3.Click, AddressOf Label_CheckedChanged
            AddHandler WizardForm.lbl3.MouseEnter, AddressOf Label_MouseOver
            AddHandler WizardForm.lbl4.Click, AddressOf Label_CheckedChanged
            AddHandler WizardForm.lbl4.MouseEnter, AddressOf Label_MouseOver
            AddHandler WizardForm.lbl5.Click, AddressOf Label_CheckedChanged
            AddHandler WizardForm.lbl5.MouseEnter, AddressOf Label_MouseOver
            AddHandler WizardForm.lbl6.Click, AddressOf Label_CheckedChanged
            AddHandler WizardForm.lbl6.MouseEnter, AddressOf Label_MouseOver

            ' Counted once here and reused by ResetNavigationButtons for the page counter.
            mPageCount = PageCount()
            'display first page
            NextPage()

            ' Opens the about dialog alongside the wizard; a mouse release on it is handled by
            ' AboutForm_MouseUp.
            AboutForm = AltaTor.Quotes.UI.AboutDialog.ShowAbout("Wizard", ImageHelper("wizard.png"), False)
            ' Keeps the wizard above other windows, including the about dialog that was just
            ' opened.
            WizardForm.TopMost = True
            Highlight()
            WizardForm.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Public way to finish; it behaves like Save, so Finished is raised with the current answers.
    ''' </summary>
    Public Sub Close()
        Save()
    End Sub

    ''' <summary>
    ''' Releasing the mouse on the about dialog brings the wizard back to the front.
    ''' </summary>
    Private Sub AboutForm_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles AboutForm.MouseUp
        Me.WizardForm.TopMost = True
        Me.WizardForm.Show()
    End Sub

    ''' <summary>
    ''' Receives keys from the form's NavigationKeyPressed event. Right and Left reset the cursor to
    ''' the first question before paging, so the highlight lands on row 0 even when the page does
    ''' not change. Enter finishes through Save and Escape cancels through TheEnd.
    ''' </summary>
    Private Sub Keyboard_Clicked(ByVal e As Keys)
        Select Case e
            Case Keys.Right
                mCheckListItemNumber = 0
                NextPage()
                Highlight()
            Case Keys.Left
                mCheckListItemNumber = 0
                FormerPage()
                Highlight()
            Case Keys.Down
                DownHelper()
            Case Keys.Up
                UpHelper()
            Case Keys.Space
                SpaceHelper()
            Case Keys.Enter
                Save()
            Case Keys.Escape
                TheEnd()
        End Select
    End Sub
    Public Sub NextPage()
        ' Descends to the first Page child of the current node; nothing changes on the last page.
        ' Header, arrow images, scroll buttons and rows are then redrawn in that order, each
        ' reading the new mWizardPage.
        If Not mWizardPage.SelectSingleNode("Page") Is Nothing Then
            mPageNumber += 1
            ' A new page is shown from its first question, whatever the last one was scrolled to.
            mCheckListNumber = 0
            mWizardPage = mWizardPage.SelectSingleNode("Page")
            SetHeaderAndDescription(CType(mWizardPage, XmlElement))
            ResetNavigationButtons()
            ResetVerticalNavigation()
            ' show checklist
            ReOrderCheckRadioList()
        End If
    End Sub

    Public Sub FormerPage()
        ' Climbs only when the parent is a Page, so the first page never returns to the Wizard
        ' element.
        If mWizardPage.ParentNode.Name = "Page" Then
            mPageNumber -= 1
            mCheckListNumber = 0
            mWizardPage = mWizardPage.ParentNode()
            SetHeaderAndDescription(CType(mWizardPage, XmlElement))
            ResetNavigationButtons()
            ResetVerticalNavigation()
            ' show checklist
            ReOrderCheckRadioList()
        End If
    End Sub

#Region "Handle Mouse Clicks"
    Private Sub lblUp_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Up()
    End Sub

    Private Sub lblDown_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Down()
    End Sub

    Private Sub lblBack_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        ' Does the same as the Left key, but checks first, so on the first page the offset and
        ' cursor are left untouched.
        If mWizardPage.ParentNode.Name = "Page" Then
            mCheckListNumber = 0
            mCheckListItemNumber = 0
            FormerPage()
            Highlight()
        End If
    End Sub
    Private Sub lblNext_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        ' Does the same as the Right key, but on the last page the offset and cursor are left
        ' untouched.
        If Not mWizardPage.SelectSingleNode("Page") Is Nothing Then
            mCheckListNumber = 0
            mCheckListItemNumber = 0
            NextPage()
            Highlight()
        End If
    End Sub
    Private Sub lblSave_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        Save()
    End Sub
    Private Sub lblEnd_Clicked(ByVal sender As Object, ByVal e As EventArgs)
        TheEnd()
    End Sub
#End Region

#Region "Buttons_Entered and Buttons_Left"

    ''' <summary>
    ''' Swaps in the hover image unless the label's Tag holds an image name containing gray.
    ''' ResetNavigationButtons and ResetVerticalNavigation store such names for disabled arrows.
    ''' </summary>
    Private Sub Buttons_Entered(ByVal sender As Object, ByVal e As EventArgs)
        Dim lbl As Label = CType(sender, Label)
        Dim imgName As String

        If InStr(CType(lbl.Tag, String), "gray") = 0 Then
            Select Case lbl.Name
                Case "lblNext"
                    imgName = "next_over.png"
                Case "lblBack"
                    imgName = "back_over.png"
                Case "lblUp"
                    imgName = "up_over.png"
                Case "lblDown"
                    imgName = "down_over.png"
                Case "lblSave"
                    imgName = "save_over.png"
            End Select

            lbl.Image = ImageHelper(imgName)
        End If
    End Sub

    ''' <summary>
    ''' Redraws all four arrow images from current state rather than only the one the pointer left.
    ''' </summary>
    Private Sub Buttons_Left(ByVal sender As Object, ByVal e As EventArgs)
        ResetVerticalNavigation()
        ResetNavigationButtons()
    End Sub


#End Region

#Region "Labels, CheckBoxes & RadioButtons"
    ''' <summary>
    ''' Makes the row text act like its control. On a Check page a click toggles the row's box, on a
    ''' Radio page it selects the row, and on a Text page it follows the question's Link or
    ''' Callback. The Tag is the one-based row, so Tag 2 is list index 1.
    ''' </summary>
    Private Sub Label_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim lbl As Label = CType(sender, Label)
        Dim node As XmlElement = CType(mWizardPage, XmlElement)
        'Are the values being set by ReorderCheckRadio? If so
        'We are toggling them here so we don't want to fire the event
        If settingValues = False Then
            Select Case node.GetAttribute("Type")
                Case "Check"
                    mCheckBoxCollection(CInt(lbl.Tag - 1)).Checked = Not mCheckBoxCollection(CInt(lbl.Tag - 1)).Checked
                    GiveAnswer(CInt(lbl.Tag), mCheckBoxCollection(CInt(lbl.Tag - 1)).Checked)
                Case "Radio"
                    mRadioButtonCollection(CInt(lbl.Tag - 1)).Checked = True
                    GiveAnswer(CInt(lbl.Tag), mRadioButtonCollection(CInt(lbl.Tag - 1)).Checked)
                Case "Text"
                    ' TextIsClicked reads mCheckListItemNumber, which Label_MouseOver set when the
                    ' pointer entered this label.
                    TextIsClicked()

            End Select
        End If
    End Sub
    Private Sub Label_MouseOver(ByVal sender As Object, ByVal e As EventArgs)
        Dim lbl As Label = CType(sender, Label)
        ' Converts the row to an absolute question index; for example, Tag 3 with offset 4 gives
        ' question 6.
        mCheckListItemNumber = CInt(lbl.Tag - 1 + mCheckListNumber)
        Highlight()
    End Sub

    ''' <summary>
    ''' Reads Tag and Checked late-bound from whichever check box or radio button raised Click, and
    ''' records the new state.
    ''' </summary>
    Private Sub Check_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        If settingValues = False Then
            With sender
                Me.GiveAnswer(CInt(.Tag), CBool(.Checked))

            End With
        End If
    End Sub
    ''' <summary>
    ''' index is a one-based row, and the Question written is index minus one plus the offset; row 2
    ''' with offset 3 writes question 4. CStr stores True or False, which ReOrderCheckRadioList
    ''' reads back without regard to case. Pages of Type Text store nothing.
    ''' </summary>
    Private Sub GiveAnswer(ByVal index As Int32, ByVal value As Boolean)
        Dim node As XmlElement = CType(mWizardPage, XmlElement)
        Dim answerNode As XmlElement

        Select Case node.GetAttribute("Type")
            Case "Check"
                answerNode = CType(mWizardPage.SelectNodes("Question").Item(index - 1 + mCheckListNumber), XmlElement)
                answerNode.SetAttribute("Answer", CStr(value))
            Case "Radio"
                'Remove all the answer nodes
                For Each answerNode In mWizardPage.SelectNodes("Question")
                    answerNode.RemoveAttribute("Answer")
                Next
                'Set the new Answer Node
                'This is the only answer Node
                answerNode = CType(mWizardPage.SelectNodes("Question").Item(index - 1 + mCheckListNumber), XmlElement)
                answerNode.SetAttribute("Answer", CStr(value))
        End Select

    End Sub


#End Region

#Region "Re-Order Checkboxes"
    ''' <summary>
    ''' Redraws the six rows from the questions starting at the offset and restores each control's
    ''' Checked state from the Answer attributes. settingValues stays True throughout, so the
    ''' handlers ignore anything that happens while the rows are set.
    ''' </summary>
    Private Sub ReOrderCheckRadioList()
        Dim Answered As Boolean
        Dim FontFamilyName As String
        Dim FontSize As Single
        Dim node As XmlElement = CType(mWizardPage, XmlElement)

        Dim mElement As XmlElement
        Dim i As Integer
        settingValues = True
        'First set everything to False
        For i = 0 To 5
            ' Every row starts hidden, so rows beyond the question count stay hidden.
            mLabelCollection(i).Visible = False
            CType(mCheckBoxCollection(i), System.Windows.Forms.CheckBox).visible = False
            CType(mRadioButtonCollection(i), System.Windows.Forms.RadioButton).visible = False
            CType(mBulletCollection(i), System.Windows.Forms.Label).visible = False

            ' A row is used only when the page has more than i questions. Because the offset stays
            ' between 0 and count minus 6, i plus the offset stays inside the list.
            If i <= mWizardPage.SelectNodes("Question").Count - 1 Then
                mLabelCollection(i).Visible = True
                mElement = CType(mWizardPage.SelectNodes("Question").Item(i + mCheckListNumber), XmlElement)
                If Not mElement Is Nothing Then

                    Select Case node.GetAttribute("Type")
                        Case "Check"
                            CType(mCheckBoxCollection(i), System.Windows.Forms.CheckBox).visible = True

                        Case "Radio"
                            CType(mRadioButtonCollection(i), System.Windows.Forms.RadioButton).visible = True
                        Case "Text"
                            If mElement.GetAttribute("Bullet") = "true" Then
                                CType(mBulletCollection(i), System.Windows.Forms.Label).visible = True
                            End If
                    End Select
                    mLabelCollection(i).Text = mElement.InnerText


                    ' Keeps the label's current font family and changes only size and style.
                    FontFamilyName = CType(mLabelCollection(i), Label).Font.FontFamily.Name
                    'Set the right font size
                    If mElement.GetAttribute("Size") = "Small" Then
                        ' A Size of Small gives 8 points; any other or missing value gives 14.25.
                        FontSize = 8

                    Else
                        FontSize = 14.25

                    End If
                    'Set Font
                    CType(mLabelCollection(i), Label).Font = New Font(FontFamilyName, FontSize, System.Drawing.FontStyle.Regular)
                    ' A missing Answer reads as an empty string, so unanswered questions show
                    ' unchecked.
                    If mElement.GetAttribute("Answer").ToLower = "true" Then
                        Answered = True
                    Else
                        Answered = False
                    End If

                    'Set the font if it is a link or CallBack
                    If mElement.GetAttribute("Link").Length > 0 Then
                        ' A Link or a Callback underlines the text, and having both gives the same
                        ' result.
                        CType(mLabelCollection(i), Label).Font = New Font(FontFamilyName, FontSize, System.Drawing.FontStyle.Underline)

                    End If
                    If mElement.GetAttribute("Callback").Length > 0 Then
                        CType(mLabelCollection(i), Label).Font = New Font(FontFamilyName, FontSize, System.Drawing.FontStyle.Underline)

                    End If

                    Select Case node.GetAttribute("Type")
                        Case "Check"
                            ' A question marked Text=true on a Check or Radio page is shown as
                            ' plain text with no box, and its Answer is not applied.
                            If mElement.GetAttribute("Text") = "true" Then
                                'Set them as visible=false
                                CType(mCheckBoxCollection(i), System.Windows.Forms.CheckBox).visible = False

                            Else
                                CType(mCheckBoxCollection(i), System.Windows.Forms.CheckBox).Checked = Answered
                            End If
                        Case "Radio"
                            If mElement.GetAttribute("Text") = "true" Then
                                'Set them as visible=false
                                CType(mRadioButtonCollection(i), System.Windows.Forms.RadioButton).visible = False

                            Else
                                CType(mRadioButtonCollection(i), System.Windows.Forms.RadioButton).Checked = Answered
                            End If
                    End Select

                End If
            End If
        Next
        ' From here on, clicks are recorded as answers again.
        settingValues = False
    End Sub
#End Region

#Region "Reset Header & Descripton"
    ''' <summary>
    ''' Missing Header or Description attributes give empty text.
    ''' </summary>
    Private Sub SetHeaderAndDescription(ByVal wizardElement As XmlElement)
        WizardForm.lblHeader.Text = wizardElement.GetAttribute("Header")
        WizardForm.lblDescription.Text = wizardElement.GetAttribute("Description")
    End Sub

#End Region

#Region "Enable/Disable Buttons"

    ''' <summary>
    ''' Chooses enabled or gray arrow images depending on whether a child or parent Page exists, and
    ''' stores each file name in the Tag for Buttons_Entered. It then refreshes the counter, for
    ''' example 2 / 5.
    ''' </summary>
    Private Sub ResetNavigationButtons()
        Dim Back As String 'Back
        Dim Forward As String 'Next
        'Normally a ">" on the next button means there is 
        'Additional information to be displayed 
        'I.E. they are more pages - press for more information
        'When it is disabled we don't want them to click ">"

        'Enable / Disable Next Button
        If Not mWizardPage.SelectSingleNode("Page") Is Nothing Then
            Forward = "next.png"
        Else
            Forward = "next_gray.png"
        End If
        'Enable / Disable Back Button
        If mWizardPage.ParentNode.Name = "Page" Then
            Back = "back.png"
        Else
            Back = "back_gray.png"
        End If
        WizardForm.lblSave.Image = ImageHelper("save.png")
        WizardForm.lblNext.Image = ImageHelper(Forward)
        WizardForm.lblBack.Image = ImageHelper(Back)
        WizardForm.lblNext.Tag = Forward
        WizardForm.lblBack.Tag = Back


        WizardForm.lblNav.Text = mPageNumber & " / " & mPageCount

    End Sub

    'Counts the pages
    Private Function PageCount() As Integer
        ' Walks the chain of first Page children from the Wizard element. The loop counts one
        ' extra step for the final Nothing, hence i - 1; three nested pages give i = 4 and a
        ' result of 3.
        Dim i As Integer
        Dim n As XmlNode
        n = mRootPage
        On Error Resume Next
        While Not n Is Nothing
            n = n.SelectSingleNode("Page")
            i += 1
        End While
        Return i - 1

    End Function
#End Region

#Region "Helper Functions - ImageHelper, NavigationHelper, Highlight"
    Private Function ImageHelper(ByVal BitmapName As String) As Bitmap
        ' Loads an image embedded in this assembly under a fixed resource prefix.
        ' GetManifestResourceStream returns Nothing when no resource has that exact name.
        Dim thestream As Stream = Assembly.GetCallingAssembly.GetManifestResourceStream("AltaTor.Quotes.UI.Wizard." & BitmapName)

        Return CType(Image.FromStream(thestream), Bitmap)

    End Function

    Private Sub ResetVerticalNavigation()

        ' Up and down buttons appear only when a page has more than six questions. With 9
        ' questions, offset 0 grays up, offset 3 or more grays down, and offsets 1 and 2 enable
        ' both.
        If mWizardPage.SelectNodes("Question").Count > 6 Then
            'Check the current page and work out whether to display the up and down button
            Dim up As String
            Dim down As String

            If mCheckListNumber = 0 Then
                ' they are at the top so disable up
                up = "up_gray.png"
                down = "down.png"

            ElseIf mCheckListNumber >= mWizardPage.SelectNodes("Question").Count - 6 Then
                ' they are at the bottom so disable down
                up = "up.png"
                down = "down_gray.png"
            Else
                ' they somewhere in the middle so enable both
                up = "up.png"
                down = "down.png"
            End If
            WizardForm.lblUp.Visible = True
            WizardForm.lblDown.Visible = True
            WizardForm.lblUp.Tag = up
            WizardForm.lblDown.Tag = down
            WizardForm.lblUp.Image = ImageHelper(up)
            WizardForm.lblDown.Image = ImageHelper(down)

        Else
            'No up and down buttons
            WizardForm.lblUp.Visible = False
            WizardForm.lblDown.Visible = False


        End If

    End Sub
    Private Sub Highlight()
        ' Highlights within the visible window that starts at the offset. When the cursor lies
        ' above the window, rows 0 to 5 are checked by absolute index instead.
        If mCheckListItemNumber - mCheckListNumber >= 0 Then
            HighLightHelper(mCheckListNumber, mCheckListNumber + 5)
        Else
            HighLightHelper(0, 5)
        End If

    End Sub

    ''' <summary>
    ''' Walks question indices From to ToFor while labelIndex counts rows 0 to 5. Only the row whose
    ''' index equals the cursor can get the highlight colour; every other row is cleared. On Text
    ''' pages only questions with a Link or Callback are highlighted, and on other pages only
    ''' questions with no Text attribute.
    ''' </summary>
    Private Sub HighLightHelper(ByVal From As Integer, ByVal ToFor As Integer)
        Dim labelIndex As Integer
        Dim i As Integer
        Dim mNode As XmlElement = CType(mWizardPage, XmlElement)
        Dim item As XmlElement
        For i = From To ToFor

            If mCheckListItemNumber = i Then
                item = CType(mWizardPage.SelectNodes("Question").Item(i), XmlElement)
                If Not item Is Nothing Then
                    If mNode.GetAttribute("Type") = "Text" Then
                        If Not mWizardPage.SelectNodes("Question").Item(i) Is Nothing Then
                            If item.GetAttribute("Link") = "" And item.GetAttribute("Callback") = "" Then
                                CType(mLabelCollection(labelIndex), Label).BackColor = Color.Transparent
                            Else
                                CType(mLabelCollection(labelIndex), Label).BackColor = Color.FromArgb(45, 45, 110)
                            End If
                        End If
                    Else
                        If item.GetAttribute("Text") = "" Then
                            'Set the background colour using non Color.Blue
                            CType(mLabelCollection(labelIndex), Label).BackColor = Color.FromArgb(45, 45, 110)
                        Else
                            ' don't have any background
                            CType(mLabelCollection(labelIndex), Label).BackColor = Color.Transparent
                        End If

                    End If
                End If
            Else
                '{ no highlight }
                CType(mLabelCollection(labelIndex), Label).BackColor = Color.Transparent

            End If
            labelIndex += 1
        Next
    End Sub

#End Region

#Region "Cursor and Space BarKeyboardFunctionality"


    ''' <summary>
    ''' Moves the cursor up one question, never below 0. Inside the window only the highlight moves;
    ''' above it, the list scrolls up one row through Up.
    ''' </summary>
    Private Sub UpHelper()
        mCheckListItemNumber -= 1
        If mCheckListItemNumber < 0 Then
            mCheckListItemNumber = 0
        End If
        If mCheckListItemNumber >= mCheckListNumber Then
            Highlight()
        ElseIf mCheckListNumber > 0 Then
            Up()
        End If
    End Sub

    Private Sub DownHelper()
        ' The guard stops at the last question only when the list is unscrolled; for scrolled
        ' lists the clamp after Down keeps the cursor on the last index. With 8 questions, cursor
        ' 5 at offset 0 becomes 6, which is more than 5 rows past the offset, so Down scrolls to
        ' offset 1 and row 5 is highlighted.
        If Not (mCheckListNumber = 0 And mCheckListItemNumber = mWizardPage.SelectNodes("Question").Count - 1) Then
            mCheckListItemNumber += 1
            If mCheckListItemNumber - mCheckListNumber > 5 Then
                Down()
                If mCheckListItemNumber >= mWizardPage.SelectNodes("Question").Count - 1 Then
                    mCheckListItemNumber = mWizardPage.SelectNodes("Question").Count - 1
                End If
            End If
            Highlight()
        End If
    End Sub

    ''' <summary>
    ''' Space acts on the cursor's row, which is the cursor minus the offset, and passes that row to
    ''' GiveAnswer as a one-based value. Check rows toggle. Radio rows can only be selected, so an
    ''' already selected radio is left alone. Text rows follow their Link or Callback.
    ''' </summary>
    Private Sub SpaceHelper()
        Dim mElement As XmlElement = CType(mWizardPage, XmlElement)
        Select Case mElement.GetAttribute("Type")
            Case "Check"
                If mCheckListItemNumber - mCheckListNumber >= 0 Then
                    mCheckBoxCollection(mCheckListItemNumber - mCheckListNumber).checked = Not mCheckBoxCollection(mCheckListItemNumber - mCheckListNumber).checked
                    GiveAnswer(mCheckListItemNumber - mCheckListNumber + 1, mCheckBoxCollection(mCheckListItemNumber - mCheckListNumber).checked)
                Else
                    ' When the cursor lies above the window, the cursor value itself is used as
                    ' the row.
                    mCheckBoxCollection(mCheckListItemNumber).checked = Not mCheckBoxCollection(mCheckListItemNumber).checked
                    GiveAnswer(mCheckListItemNumber + 1, mCheckBoxCollection(mCheckListItemNumber).checked)
                End If

            Case "Radio"
                If mCheckListItemNumber - mCheckListNumber >= 0 Then
                    If Not mRadioButtonCollection(mCheckListItemNumber - mCheckListNumber).checked Then
                        mRadioButtonCollection(mCheckListItemNumber - mCheckListNumber).checked = True
                        GiveAnswer(mCheckListItemNumber - mCheckListNumber + 1, mRadioButtonCollection(mCheckListItemNumber - mCheckListNumber).checked)
                    End If
                Else
                    If Not mRadioButtonCollection(mCheckListItemNumber).checked Then
                        mRadioButtonCollection(mCheckListItemNumber).checked = True
                        GiveAnswer(mCheckListItemNumber + 1, mRadioButtonCollection(mCheckListItemNumber).checked)

                    End If
                End If
            Case "Text"

                TextIsClicked()

        End Select
    End Sub
    Private Sub TextIsClicked()
        ' Uses the question at the cursor's absolute index. A Link is handed to StartProgram and a
        ' Callback is raised through TextClicked; a question with both does both.
        Dim mElement As XmlElement = CType(mWizardPage.SelectNodes("Question").Item(mCheckListItemNumber), XmlElement)
        If mElement.GetAttribute("Link").Length > 0 Then
            Dim mLink As New AltaTor.Quotes.Support.Misc
            mLink.StartProgram(mElement.GetAttribute("Link"))
        End If
        If mElement.GetAttribute("Callback").Length > 0 Then
            RaiseEvent TextClicked(mElement.GetAttribute("Callback"))
        End If


    End Sub

#End Region

#Region "Save and End"
    ''' <summary>
    ''' Finishing path: it closes the form and the about dialog, then raises Finished with the
    ''' document and all its Answer attributes. The document and the shared instance are dropped
    ''' only after the event has been raised.
    ''' </summary>
    Private Sub Save()
        mCheckListNumber = 0
        WizardForm.Close()
        AltaTor.Quotes.UI.AboutDialog.CloseAbout("Wizard")
        RaiseEvent Finished(mWizardDocument.OuterXml)
        'make nothing
        mRootPage = Nothing
        mWizardDocument = Nothing
        ' The next Singleton call builds a new instance with empty row lists.
        mSingletonPages = Nothing

    End Sub
    ''' <summary>
    ''' Scrolls the window up one question. At offset 0 the value is clamped back and nothing is
    ''' redrawn, and the highlight is not moved here.
    ''' </summary>
    Private Sub Up()
        'Check if we should allow up
        If mWizardPage.SelectNodes("Question").Count > 5 Then
            mCheckListNumber -= 1
            If mCheckListNumber < 0 Then
                mCheckListNumber = 0
            Else
                ResetVerticalNavigation()
                ReOrderCheckRadioList()

            End If


        End If
    End Sub
    Private Sub Down()
        'Check if we should allow down
        If mWizardPage.SelectNodes("Question").Count > 5 AndAlso mCheckListNumber < mWizardPage.SelectNodes("Question").Count - 6 Then
            mCheckListNumber += 1
            ResetVerticalNavigation()
            ReOrderCheckRadioList()
        End If


    End Sub
    ''' <summary>
    ''' Cancel path: it works like Save but raises Cancelled without the XML, and only after the
    ''' shared instance has already been cleared.
    ''' </summary>
    Private Sub TheEnd()
        'make nothing
        mCheckListNumber = 0
        WizardForm.Close()
        AltaTor.Quotes.UI.AboutDialog.CloseAbout("Wizard")
        mWizardDocument = Nothing
        mSingletonPages = Nothing
        RaiseEvent Cancelled()

    End Sub
#End Region

End Class
