' Builds a plain-text error report when the dialog is constructed, shows it read-only, and on
' request sends it to the report URL on a background thread while an overlay panel covers the
' form. The worker puts the application name, version and report text into a query string, reads a
' pipe-separated reply, and reports the outcome through two delegates, run on the UI thread by
' BeginInvoke: one sets the status label, the other turns the overlay into its finished state.
' Closing the form aborts the worker if one was started.
Imports System.Net

Public Class SendReportDialog
    Dim _URL As String = ""
    Dim _appName As String = ""
    Dim _appVersion As Version
    Dim _thr As Threading.Thread = Nothing
    Dim delUpdateLabel As UpdateStatusLabelDelegate = AddressOf UpdateStatusLabel
    Dim delShowSendFinished As CloseWindowDelegate = AddressOf ShowSendFinished


    Public Sub New(ByVal reportURL As String, ByVal appName As String, _
                   ByVal ex As Exception, ByVal appVer As Version, _
                   ByVal assems As Collections.ObjectModel.ReadOnlyCollection(Of System.Reflection.Assembly))
        ' Any failing step, such as a null exception or version, is skipped and the constructor
        ' carries on, so the report can come out partial.
        On Error Resume Next
        Me.InitializeComponent()
        _URL = reportURL
        _appName = appName
        _appVersion = appVer

        ' The designer title and the resource message both hold an %app% placeholder that takes
        ' the application name here.
        Me.Text = Me.Text.Replace("%app%", appName)
        Me.LabelMessage.Text = Me.LabelMessage.Text.Replace("%app%", appName)

        Me.TextBoxException.Text = "Application: " & appName & " " & appVer.ToString & vbNewLine & vbNewLine

        Me.TextBoxException.Text &= "Immediate Exception: " & vbNewLine & ex.ToString & vbNewLine & vbNewLine
        If ex.InnerException IsNot Nothing Then
            Me.TextBoxException.Text &= "Inner Exception: " & vbNewLine & ex.InnerException.ToString & vbNewLine & vbNewLine
        End If
        ' GetBaseException returns ex itself when there is no inner exception, so this section
        ' appears only for chained exceptions; with exactly one inner exception, the inner and
        ' base sections print the same text.
        If ex.GetBaseException IsNot ex Then
            Me.TextBoxException.Text &= "Base Exception: " & vbNewLine & ex.GetBaseException.ToString & vbNewLine & vbNewLine
        End If


        Me.TextBoxException.Text &= "Assemblies: " & vbNewLine
        ' Puts line breaks between entries only, so two assemblies give "A, v4.0" and "B, v4.0" on
        ' two lines, and an empty collection gives "None".
        Dim first As Boolean = True
        For Each assem In assems
            If first = False Then
                Me.TextBoxException.Text &= vbNewLine
            End If
            Me.TextBoxException.Text &= assem.FullName & ", " & assem.ImageRuntimeVersion
            first = False
        Next
        If first = True Then Me.TextBoxException.Text &= "None"
        Me.TextBoxException.Text &= vbNewLine & vbNewLine


    End Sub

    Private Sub SendReportDialog_Closing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        On Error Resume Next
        ' _thr stays Nothing until Send is clicked, so closing before sending aborts nothing.
        If _thr IsNot Nothing Then
            _thr.Abort()
        End If
    End Sub

    Private Sub CheckBoxOnTop_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxOnTop.CheckedChanged
        Me.TopMost = Me.CheckBoxOnTop.Checked
    End Sub

    Private Sub ButtonSendErrorReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSendErrorReport.Click
        Try
            Me.PanelSending.Visible = True
            ' Refresh paints the overlay before the worker starts, so the wait screen shows at
            ' once.
            Me.TopMost = False
            Me.Refresh()

            _thr = New Threading.Thread(AddressOf Me.SendReportThread)
            _thr.Start(Me.TextBoxException.Text)
        Catch

        End Try
    End Sub

    Private Sub SendReportThread(ByVal report As Object)
        Try
            Dim client As System.Net.WebClient
            Dim str As String
            Try
                Threading.Thread.Sleep(1000)
                client = New System.Net.WebClient()
                str = client.DownloadString(_URL & "?a=" & Web.HttpUtility.UrlEncode(_appName) & "&v=" & Web.HttpUtility.UrlEncode(_appVersion.ToString) & "&e=" & Web.HttpUtility.UrlEncode(CStr(report)))

                ' The reply must look like "STATUS|detail". "success|ok" counts as success because
                ' of ToUpper, "FAILURE|Bad input" shows "Details: Bad input", "OK|x" gives (1), a
                ' reply with no pipe gives (2), and any exception gives (3).
                If str.Split(New Char() {"|"c}).Length >= 2 Then
                    If str.Split(New Char() {"|"c})(0).ToUpper = "SUCCESS" Then
                        Me.BeginInvoke(delUpdateLabel, "Error Report Successfully Transmitted" & vbNewLine & vbNewLine & "Thank you!")
                    ElseIf str.Split(New Char() {"|"c})(0).ToUpper = "FAILURE" Then
                        Me.BeginInvoke(delUpdateLabel, "Failed to Send Error Report" & vbNewLine & "Details: " & str.Split(New Char() {"|"c})(1))
                    Else
                        Me.BeginInvoke(delUpdateLabel, "Failed to Send Error Report" & vbNewLine & "Details: Communications Failure (1)")
                    End If
                Else
                    Me.BeginInvoke(delUpdateLabel, "Failed to Send Error Report" & vbNewLine & "Details: Communications Failure (2)")
                End If
            Catch abEx As Threading.ThreadAbortException
                Return
            Catch
                Me.BeginInvoke(delUpdateLabel, "Failed to Send Error Report" & vbNewLine & "Details: Communications Failure (3)")
            End Try
        Finally
            ' Runs on every exit from the outer Try, including the abort return, when closing may
            ' already have destroyed the form's handle.
            If Me.IsHandleCreated Then Me.BeginInvoke(delShowSendFinished)
        End Try
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub


    Public Delegate Sub UpdateStatusLabelDelegate(ByVal str As String)

    Private Sub UpdateStatusLabel(ByVal str As String)
        LabelSendStatus.Text = str
    End Sub

    Public Delegate Sub CloseWindowDelegate()
    ''' <summary>
    ''' Stops the marquee, restores the cursor and relabels Cancel as Close; the form stays open
    ''' until that button closes it.
    ''' </summary>
    Private Sub ShowSendFinished()
        Me.ProgressBarSending.Style = ProgressBarStyle.Blocks
        Me.ProgressBarSending.Value = 0
        Me.PanelSending.Cursor = Cursors.Arrow
        Me.ButtonCancel.Text = "&Close"
    End Sub
End Class
