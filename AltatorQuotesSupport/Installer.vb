Option Explicit On 
Option Strict On
Imports AltaTor.Quotes.Data
Imports System.IO

<System.ComponentModel.RunInstaller(True)> Public Class Installer
    Inherits System.Configuration.Install.Installer

    Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

        'Add initialization code after the call to InitializeComponent

    End Sub

    'Installer overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer


    ''' <summary>
    ''' These start with a backslash to be appended to the Program Files path, e.g. "C:\Program
    ''' Files" gives "C:\Program Files\altator\quotes\quotes.exe".
    ''' </summary>
    Private Const CQUOTES As String = "\altator\quotes\quotes.exe"
    Private Const CFILES As String = "\altator\quotes\files"


    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub


    Protected Overrides Sub OnAfterInstall(ByVal savedState As System.Collections.IDictionary)
        MyBase.OnAfterInstall(savedState)

        ' Errors are shown and swallowed so installation still completes.
        Try
            Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles)
            If File.Exists(path & CQUOTES) Then
                ' Wait is False so setup does not block until Quotes exits.
                Shell(path & CQUOTES, AppWinStyle.MinimizedFocus, False)
            Else
                MsgBox("The installer cannot start Quotes automatically, do it manually through the start menu.")
            End If

        Catch ex As Exception
            MsgBox("Error occured, installation will continue. " & ex.Message)
        End Try
    End Sub

    Protected Overrides Sub OnAfterUninstall(ByVal savedState As System.Collections.IDictionary)
        MyBase.OnAfterUninstall(savedState)

        Try

            ' Answering No keeps all data so an upgrade can reuse it.
            If MsgBox("Do you want to delete all Quotes files, signatures and settings? Don't do this if you are upgrading to a newer version of Quotes.", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' remove data and settings
                Dim settings As New AltaTor.Quotes.Support.Settings()
                ' Signatures go before settings; if RemoveAll throws, settings and program
                ' files are left in place.
                Dim signature As New AltaTor.Quotes.Data.Signature()
                signature.RemoveAll()
                settings.Remove()

                ' remove all program files
                Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ProgramFiles) & CFILES
                ' Only top-level files are deleted, so if the folder holds any subfolder the
                ' Directory.Delete below throws. A missing folder also throws here; both reach
                ' the catch.
                For Each fileName As String In Directory.GetFiles(path)
                    File.Delete(fileName)
                Next

                ' remove the files directory
                Directory.Delete(path)
            End If

        Catch ex As Exception
            MsgBox("Error occured, uninstall will continue. " & ex.Message)
        End Try
    End Sub
End Class
