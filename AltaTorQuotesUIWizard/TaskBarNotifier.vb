Namespace Global.AltaTor.Quotes.UI

    ''' <summary>
    ''' A small popup at the bottom right of the screen's working area. It appears over
    ''' timeToShow ms, stays timeToStay ms, disappears over timeToHide ms and closes itself.
    ''' </summary>
    Public Class TaskBarNotifier
        Inherits System.Windows.Forms.Form

        ''' <summary>
        ''' Raised by a click on the text while TextClickEnabled is True.
        ''' </summary>
        Public Event TextClick(ByVal sender As Object, ByVal e As EventArgs)
        Public TextClickEnabled As Boolean

        Private mTitle As New Label
        Private WithEvents mContent As New Label
        Private WithEvents mTimer As New Timer
        Private mActivate As Boolean
        ''' <summary>
        ''' 0 appearing, 1 staying, 2 disappearing, 3 done; mTimes holds the length of each.
        ''' </summary>
        Private mStep As Integer
        Private mTimes() As Integer
        Private mStepStarted As DateTime

        Public Sub New()
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Me.StartPosition = FormStartPosition.Manual
            Me.ShowInTaskbar = False
            Me.TopMost = True
            Me.BackColor = SystemColors.Info
            Me.Padding = New Padding(8)
            Me.ClientSize = New Size(260, 100)
            mTitle.Dock = DockStyle.Top
            mTitle.Font = New Font(Me.Font, FontStyle.Bold)
            mContent.Dock = DockStyle.Fill
            Me.Controls.Add(mContent)
            Me.Controls.Add(mTitle)
            mTimer.Interval = 20
        End Sub

        Public Overloads Sub Show(ByVal title As String, ByVal content As String)
            Show(title, content, 500, 3000, 500)
        End Sub

        ''' <summary>
        ''' With activate True the popup becomes the active window.
        ''' </summary>
        Public Overloads Sub Show(ByVal title As String, ByVal content As String, ByVal timeToShow As Integer, ByVal timeToStay As Integer, ByVal timeToHide As Integer, Optional ByVal activate As Boolean = False)
            Dim WorkingArea As Rectangle = Screen.PrimaryScreen.WorkingArea

            mTitle.Text = title
            mTitle.Visible = title <> ""
            mContent.Text = content
            mTimes = New Integer() {timeToShow, timeToStay, timeToHide}
            mActivate = activate
            Me.Location = New Point(WorkingArea.Right - Me.Width, WorkingArea.Bottom - Me.Height)
            mStep = 0
            mStepStarted = DateTime.Now
            mTimer_Tick(Me, EventArgs.Empty)
            MyBase.Show()
            If activate Then
                Dim Deadline As DateTime = DateTime.Now.AddSeconds(2)
                Me.Activate()
                ' A window manager makes it the active window a moment later, not at once.
                Do While Form.ActiveForm IsNot Me And DateTime.Now < Deadline
                    Application.DoEvents()
                Loop
            End If
            mTimer.Start()
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
            Get
                Return Not mActivate
            End Get
        End Property

        Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
            Dim Elapsed As Double = (DateTime.Now - mStepStarted).TotalMilliseconds

            Do While mStep < 3 AndAlso Elapsed >= mTimes(mStep)
                Elapsed -= mTimes(mStep)
                mStepStarted = mStepStarted.AddMilliseconds(mTimes(mStep))
                mStep += 1
            Loop
            Select Case mStep
                Case 0
                    Me.Opacity = Elapsed / mTimes(0)
                Case 1
                    Me.Opacity = 1
                Case 2
                    Me.Opacity = 1 - Elapsed / mTimes(2)
                Case Else
                    mTimer.Stop()
                    Me.Close()
            End Select
        End Sub

        Private Sub mContent_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mContent.Click
            If TextClickEnabled Then RaiseEvent TextClick(Me, e)
        End Sub

    End Class

End Namespace
