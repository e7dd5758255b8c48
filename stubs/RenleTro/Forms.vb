' Stand-ins for the maker's Windows Forms helpers (RenleTro.Windows.Forms and
' RenleTro.OnScreenKeyboardButton), which no registry serves. Only the members that the program calls.

Imports System.Text.RegularExpressions

Namespace RenleTro.Windows.Forms

    ''' <summary>A message box in large type for the station's touch screen.</summary>
    Public NotInheritable Class BigMessageBox

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon) As DialogResult
            Return Show(text, caption, buttons, icon, MessageBoxDefaultButton.Button1, CType(0, MessageBoxOptions))
        End Function

        Public Shared Function Show(text As String, caption As String, buttons As MessageBoxButtons, icon As MessageBoxIcon,
                                    defaultButton As MessageBoxDefaultButton, options As MessageBoxOptions) As DialogResult
            Dim results() As DialogResult
            Select Case buttons
                Case MessageBoxButtons.OKCancel : results = {DialogResult.OK, DialogResult.Cancel}
                Case MessageBoxButtons.AbortRetryIgnore : results = {DialogResult.Abort, DialogResult.Retry, DialogResult.Ignore}
                Case MessageBoxButtons.YesNoCancel : results = {DialogResult.Yes, DialogResult.No, DialogResult.Cancel}
                Case MessageBoxButtons.YesNo : results = {DialogResult.Yes, DialogResult.No}
                Case MessageBoxButtons.RetryCancel : results = {DialogResult.Retry, DialogResult.Cancel}
                Case Else : results = {DialogResult.OK}
            End Select

            Using frm As New Form With {.Text = caption, .Font = New Font(FontFamily.GenericSansSerif, 18.0!),
                                        .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen,
                                        .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False}
                Dim message As New Label With {.Text = text, .Location = New Point(20, 20)}
                frm.Controls.Add(message)
                message.Size = message.GetPreferredSize(New Size(700, 0))
                Dim x As Integer = 20
                Dim choices As New List(Of Button)
                For Each result As DialogResult In results
                    Dim button As New Button With {.Text = result.ToString(), .DialogResult = result, .AutoSize = True}
                    frm.Controls.Add(button)
                    button.Location = New Point(x, message.Bottom + 20)
                    x += button.Width + 10
                    choices.Add(button)
                Next
                frm.ClientSize = New Size(Math.Max(message.Right, x) + 20, choices(0).Bottom + 20)
                frm.AcceptButton = choices(Math.Min(CInt(defaultButton) \ &H100, results.Length - 1))
                Return frm.ShowDialog()
            End Using
        End Function

    End Class

    ''' <summary>Puts each value into its control and keeps the control's rule; IsControlValid tests
    ''' the control's current text and moves the focus to a control that fails.</summary>
    Public Class FormValidator

        Public Event MovingFocusToControl(ctrl As Control)

        Private ReadOnly Rules As New Dictionary(Of Control, Func(Of String, Boolean))

        Public Sub AddNotBlank(ctrl As Control, value As Object)
            Add(ctrl, CStr(value), Function(text) text.Trim() <> "")
        End Sub

        Public Sub AddCustomRegEx(ctrl As Control, value As Object, pattern As String, allowBlank As Boolean)
            Add(ctrl, CStr(value), Function(text) (allowBlank AndAlso text = "") OrElse Regex.IsMatch(text, pattern))
        End Sub

        Public Sub AddInteger(ctrl As Control, value As Integer, minimum As Integer, maximum As Integer,
                              allowBlank As Boolean, useThousandsSeparator As Boolean)
            Dim style As Globalization.NumberStyles = If(useThousandsSeparator, Globalization.NumberStyles.AllowThousands, Globalization.NumberStyles.AllowLeadingSign)
            Add(ctrl, value.ToString(If(useThousandsSeparator, "N0", "D")),
                Function(text)
                    Dim number As Integer
                    If allowBlank AndAlso text = "" Then Return True
                    Return Integer.TryParse(text, style, Globalization.CultureInfo.CurrentCulture, number) AndAlso number >= minimum AndAlso number <= maximum
                End Function)
        End Sub

        Public Function IsControlValid(ctrl As Control) As Boolean
            Dim rule As Func(Of String, Boolean) = Nothing
            If Not Rules.TryGetValue(ctrl, rule) OrElse rule(ctrl.Text) Then Return True
            RaiseEvent MovingFocusToControl(ctrl)
            ctrl.Focus()
            Return False
        End Function

        Private Sub Add(ctrl As Control, text As String, rule As Func(Of String, Boolean))
            ctrl.Text = text
            Rules(ctrl) = rule
        End Sub

    End Class

End Namespace

Namespace RenleTro

    ''' <summary>A small button: a click gives the focus back to FocusControl and opens the machine's
    ''' on-screen keyboard (onboard) where one is installed.</summary>
    Public Class OnScreenKeyboardButton
        Inherits Button

        Public Property FocusControl As Control

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If FocusControl IsNot Nothing Then FocusControl.Focus()
            Try
                Diagnostics.Process.Start("onboard")
            Catch ex As ComponentModel.Win32Exception
            End Try
        End Sub

    End Class

End Namespace
