' Intercepts keyboard navigation keys before the focused control handles them and reports each one
' through a single event, so the wizard can be driven from the keyboard. The constructor numbers
' three parallel sets of six labels through their Tag values.
Option Strict On
Option Explicit On 
#Region "Imports"

Imports System.Windows.Forms.Form

#End Region

Friend Class frmWizard : Inherits Form

#Region "Events"

    Public Shadows Event NavigationKeyPressed(ByVal keyData As Keys)

#End Region

#Region "Initialization"

    ''' <summary>
    ''' keyData carries modifier flags, so Shift+Tab or Ctrl+Right match no case and fall through to
    ''' normal handling. Returning True consumes the key, so the focused control never receives it.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        Select Case keyData
            Case Keys.Return : RaiseEvent NavigationKeyPressed(Keys.Return) : Return True
            Case Keys.Escape : RaiseEvent NavigationKeyPressed(Keys.Escape) : Return True
            Case Keys.Space : RaiseEvent NavigationKeyPressed(Keys.Space) : Return True
            Case Keys.Right : RaiseEvent NavigationKeyPressed(Keys.Right) : Return True
            Case Keys.Left : RaiseEvent NavigationKeyPressed(Keys.Left) : Return True
            Case Keys.Up : RaiseEvent NavigationKeyPressed(Keys.Up) : Return True
            Case Keys.Down : RaiseEvent NavigationKeyPressed(Keys.Down) : Return True
            ' Tab is reported as Down, so handlers cannot tell the two apart.
            Case Keys.Tab : RaiseEvent NavigationKeyPressed(Keys.Down) : Return True
            Case Else : Return MyBase.ProcessCmdKey(msg, keyData)
        End Select
    End Function

    'Constructor
    Friend Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        chkLbl1.Tag = 1 : chkLbl2.Tag = 2 : chkLbl3.Tag = 3 : chkLbl4.Tag = 4 : chkLbl5.Tag = 5 : chkLbl6.Tag = 6
        ' Each set of labels gets the same 1 to 6 numbering, so a label's Tag equals that of its
        ' counterpart in the other two sets.
        rdLbl1.Tag = 1 : rdLbl2.Tag = 2 : rdLbl3.Tag = 3 : rdLbl4.Tag = 4 : rdLbl5.Tag = 5 : rdLbl6.Tag = 6
        lbl1.Tag = 1 : lbl2.Tag = 2 : lbl3.Tag = 3 : lbl4.Tag = 4 : lbl5.Tag = 5 : lbl6.Tag = 6

    End Sub

#End Region

End Class
